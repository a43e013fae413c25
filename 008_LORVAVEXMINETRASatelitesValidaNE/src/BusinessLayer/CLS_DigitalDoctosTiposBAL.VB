Imports System.Collections.Generic
Imports System.Data
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.DataLayer

Namespace BusinessLayer
Public Class CLS_DigitalDoctosTiposBAL

#Region "Constants"

    Public Const BookName As String = "Digital_DoctosTipos"

#End Region


#Region "Constructors"

    Private _da As CLS_DigitalDoctosTiposDAL
    Public Sub New()
        _da = New CLS_DigitalDoctosTiposDAL()
    End Sub

#End Region


#Region "Connection"

    ''' <summary>
    ''' Obtiene o establece el ConnectionString a usar
    ''' </summary>
    Public Property ConnectionString() As String
        Get
            Return _da.ConnectionString
        End Get
        Set(ByVal value As String)
            _da.ConnectionString = value
        End Set
    End Property

#End Region


#Region "Entity"

    ''' <summary>
    ''' Obtiene el detalle de los tipos de documentos.
    ''' </summary>
    ''' <param name="Id">Identificador unico.</param>
    ''' <returns>Entidad.</returns>
    Public Function GetEntityObject(ByVal Id As Integer) As CLS_DigitalDoctosTiposInfo
        Return _da.GetEntityObject(Id)
    End Function

    ''' <summary>
    ''' Obtiene la lista de los tipos de documentos.
    ''' </summary>
    ''' <param name="DigitalDoctosTiposInfo">Entidad digital doctos tipos.</param>
    ''' <returns>La lista para el tipo de documento.</returns>
    Public Function FindBy(ByVal DigitalDoctosTiposInfo As CLS_DigitalDoctosTiposInfo) As List(Of CLS_DigitalDoctosTiposInfo)
        Return _da.FindBy(DigitalDoctosTiposInfo)
    End Function

    ''' <summary>
    ''' Obtiene un datatable con los tipos de documentos por clase padre.
    ''' </summary>
    ''' <returns>Tabla.</returns>
    Public Function GetDocumentTiposTable() As DataTable
        Return _da.GetDocumentTiposTable()
    End Function

#End Region

End Class
End Namespace
