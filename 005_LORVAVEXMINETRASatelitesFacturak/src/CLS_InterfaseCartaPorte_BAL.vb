' Provides overridable hooks for a carta porte interface, where saving and mailing do nothing
' unless a subclass overrides them. Comprobante creation is handed to the operation business
' object that is passed in.
Imports System.Data.SqlClient
Imports Oracle.ManagedDataAccess.Client
Imports LORVAVEX.MINETRA.CustomExceptions
Imports LORVAVEX.MINETRA.Satelites.Facturak.DataLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.FacturakEnums
Imports LORVAVEX.MINETRA.Framework.Security.Seguridad


Public Class CLS_InterfaseCartaPorte_BAL

#Region "Variables Privadas"

#End Region

#Region "Variables Publicas"

#End Region

#Region "Propiedades"

#End Region

#Region "Constructores"

#End Region

#Region "Metodos"

    ''' <summary>
    ''' With this empty body, a call has no effect unless a derived class supplies one.
    ''' </summary>
    Public Overridable Sub SaveCartaPorte(ByVal OperacionInfo As CLS_OperacionInfo, ByVal EncabezadoId As Integer)
    End Sub

    ''' <summary>
    ''' As with saving, mailing happens only in an override.
    ''' </summary>
    Public Overridable Sub SendByMail(ByVal comprobanteinfo As CLS_ComprobanteInfo)
    End Sub

    Public Overridable Function CreateCfdWithLorvavexLibrary(ByVal OperacionBAL As CLS_OperacionBAL, ByVal OperacionInfo As CLS_OperacionInfo, ByVal AddendaInfo As CLS_AddendaInfo) As CLS_ComprobanteInfo
        ' Both arguments are passed unchanged, so the result comes from
        ' CreateCfdWithLorvavexLibrary2; a Nothing OperacionBAL raises NullReferenceException
        ' here.
        Return OperacionBAL.CreateCfdWithLorvavexLibrary2(OperacionInfo, AddendaInfo)
    End Function

#End Region

End Class
