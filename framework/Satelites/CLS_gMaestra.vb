' Archivo de comprobantes de Guardata (libro "gMaestra") y su copia de los comprobantes del SAT que lleva
' AuditaNET (libro "gMaestraSAT"), en la base del proyecto de Guardata. Columnas de ambos: ID, UUID, XML,
' AcuseCancelado, Origen, TipoComprobante, FechaFacturacion, RFCEmisor, RFCReceptor, RazonSocialEmisor,
' RazonSocialReceptor, Serie, Folio, Total.
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.Satelites.Guardata.Core.EntityObjects
Imports LORVAVEX.PROCNASA

Namespace LORVAVEX.MINETRA.Satelites.Guardata.Core.EntityObjects
    ''' <summary>
    ''' Comprobante guardado en el archivo de Guardata.
    ''' </summary>
    Public Class CLS_gMaestraInfo
        Public Property ID As Integer
        Public Property UUID As String
        Public Property XML As String
        ''' <summary>Acuse (XML) de la cancelación; vacío si el comprobante no se canceló.</summary>
        Public Property AcuseCancelado As String
        ''' <summary>Proceso que archivó el comprobante, por ejemplo "Cancelación de comprobante".</summary>
        Public Property Origen As String
        Public Property TipoComprobante As String
        Public Property FechaFacturacion As Date
        Public Property RFCEmisor As String
        Public Property RFCReceptor As String
        Public Property RazonSocialEmisor As String
        Public Property RazonSocialReceptor As String
        Public Property Serie As String
        Public Property Folio As String
        Public Property Total As Double
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.Entity
    ''' <summary>
    ''' El comprobante del archivo de Guardata con el nombre que le da Facturak.
    ''' </summary>
    Public Class CLS_gMaestraInfo
        Inherits Guardata.Core.EntityObjects.CLS_gMaestraInfo
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.Business
    ''' <summary>
    ''' Consultas de Facturak al archivo de comprobantes de Guardata.
    ''' </summary>
    Public Class CLS_gMaestraBAL
        Public Const BookName As String = "gMaestra"
        Private _ConnectionString As String

        ''' <summary>Base del proyecto de Guardata; si no se asigna, la del sistema en uso.</summary>
        Public Property ConnectionString As String
            Get
                Return If(_ConnectionString, [GLOBAL].CONFIG.SystemConnectionString)
            End Get
            Set(value As String)
                _ConnectionString = value
            End Set
        End Property

        ''' <summary>
        ''' Regresa el comprobante archivado con el UUID, o Nothing. Sin ConnectionString usa la del objeto.
        ''' </summary>
        Public Function GetEntityObjectsByUUID(ByVal UUID As String, Optional ByVal ConnectionString As String = Nothing) As Entity.CLS_gMaestraInfo
            Try
                Return CLS_LibroEntidades.Leer(Of Entity.CLS_gMaestraInfo)(BookName, "UUID", UUID, If(ConnectionString, Me.ConnectionString))
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_gMaestraBAL.GetEntityObjectsByUUID: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>XML del comprobante archivado; vacío cuando no está.</summary>
        Public Function GetXML(ByVal UUID As String) As String
            Return If(GetEntityObjectsByUUID(UUID)?.XML, String.Empty)
        End Function

        ''' <summary>Acuse de cancelación del comprobante archivado; vacío cuando no está o no se canceló.</summary>
        Public Function GetAcuseCancelado(ByVal UUID As String) As String
            Return If(GetEntityObjectsByUUID(UUID)?.AcuseCancelado, String.Empty)
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.AuditaNET.Core.EntityObjects
    ''' <summary>
    ''' Libro y campo llave de los comprobantes del SAT que lleva AuditaNET.
    ''' </summary>
    Public Class CLS_gMaestraSATFieldNames
        Public Property Libro As String = "gMaestraSAT"
        Public Property UUID As String = "UUID"
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.AuditaNET.Core.DataLayer
    ''' <summary>
    ''' Lectura del libro de comprobantes del SAT de AuditaNET.
    ''' </summary>
    Public Class CLS_gMaestraSAT_DAL
        Inherits CoreFoundation.CLS_BaseDataObject

        ''' <summary>Regresa el comprobante cuyo campo llave vale UUID, o Nothing.</summary>
        Public Function GetEntityObjectByUUID(ByVal UUID As String, ByVal Campos As EntityObjects.CLS_gMaestraSATFieldNames) As CLS_gMaestraInfo
            Try
                Return CLS_LibroEntidades.Leer(Of CLS_gMaestraInfo)(Campos.Libro, Campos.UUID, UUID, ConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_gMaestraSAT_DAL.GetEntityObjectByUUID: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.AuditaNET.Core.BusinessLayer
    ''' <summary>
    ''' Consultas a los comprobantes del SAT de AuditaNET.
    ''' </summary>
    Public Class CLS_gMaestraSAT_BAL
        Public Property gMaestraDAL As New DataLayer.CLS_gMaestraSAT_DAL

        ''' <summary>Regresa el comprobante con el UUID en la base de la conexión dada, o Nothing.</summary>
        Public Function GetEntityObjectByUUID(ByVal UUID As String, ByVal ConnectionString As String) As CLS_gMaestraInfo
            gMaestraDAL.ConnectionString = ConnectionString
            Return GetEntityObjectsByUUID(UUID, New EntityObjects.CLS_gMaestraSATFieldNames)
        End Function

        ''' <summary>Regresa el comprobante con el UUID según los nombres de libro y campo dados, o Nothing.</summary>
        Public Function GetEntityObjectsByUUID(ByVal UUID As String, ByVal Campos As EntityObjects.CLS_gMaestraSATFieldNames) As CLS_gMaestraInfo
            Return gMaestraDAL.GetEntityObjectByUUID(UUID, Campos)
        End Function

        ''' <summary>XML del comprobante; vacío cuando no está.</summary>
        Public Function GetXML(ByVal UUID As String) As String
            Return If(GetEntityObjectsByUUID(UUID, New EntityObjects.CLS_gMaestraSATFieldNames)?.XML, String.Empty)
        End Function

        ''' <summary>Acuse de cancelación del comprobante; vacío cuando no está o no se canceló.</summary>
        Public Function GetAcuseCancelado(ByVal UUID As String) As String
            Return If(GetEntityObjectsByUUID(UUID, New EntityObjects.CLS_gMaestraSATFieldNames)?.AcuseCancelado, String.Empty)
        End Function
    End Class
End Namespace
