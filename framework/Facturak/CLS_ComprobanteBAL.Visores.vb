' Libros "Comprobantes" (emitidos, Facturak) y "RecibidasConPago" (recibidos, ValidaNET), con las columnas de
' CLS_ComprobanteInfo que se guardan (Id, UUID, Version, Serie, Folio, Fecha, EmisorRFC, EmisorNombre, ReceptorRfc,
' ReceptorNombre, Total, Xml, AcuseCancelacion, OperationType, OperationId, OperationBookId); el estado de un CFDI
' lo da el servicio del SAT (dirección en Config99.xml, ServicioSAT).
Imports System.Collections.Specialized
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
    ''' <summary>
    ''' Estado de un CFDI según el SAT.
    ''' </summary>
    Public Class CLS_CfdiStatusInfo
        Public Property RfcEmisor As String
        Public Property RfcReceptor As String
        Public Property Total As Double
        Public Property UUID As String
        ''' <summary>Código de la consulta: "S - ..." cuando el SAT encontró el comprobante, "N - ..." cuando no.</summary>
        Public Property CodigoEstatus As String
        ''' <summary>Vigente, Cancelado o No Encontrado.</summary>
        Public Property Estado As String
        Public Property EsCancelable As String
        Public Property EstatusCancelacion As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_ComprobanteBAL
        Public Const BookName As String = "Comprobantes"
        Private _ConnectionString As String

        ''' <summary>Base del proyecto; si no se asigna, la del sistema en uso.</summary>
        Public Property ConnectionString As String
            Get
                Return If(_ConnectionString, [GLOBAL].CONFIG.SystemConnectionString)
            End Get
            Set(value As String)
                _ConnectionString = value
            End Set
        End Property

#Region "Consultas"
        ''' <summary>
        ''' Regresa el comprobante con el UUID en el libro BookId (Id en MAESTRA), o Nothing.
        ''' </summary>
        Public Function GetComprobante2(ByVal UUID As String, ByVal BookId As Integer) As CLS_ComprobanteInfo
            Try
                Dim Libro As Object = SqlHelper.ExecuteScalar("SELECT Nombre FROM MAESTRA WHERE Id = @p0", ConnectionString, BookId)
                If Libro Is Nothing Then Throw New Exception(String.Format("El libro {0} no está registrado.", BookId))
                Return LeerComprobante(CStr(Libro), UUID, ConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ComprobanteBAL.GetComprobante2: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Regresa el comprobante emitido con el UUID (libro Comprobantes), o Nothing.
        ''' </summary>
        Public Function GetComprobanteByUUID(ByVal UUID As String) As CLS_ComprobanteInfo
            Try
                Return LeerComprobante(BookName, UUID, ConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ComprobanteBAL.GetComprobanteByUUID: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' XML del comprobante con el UUID en el libro BookId (con 0 o menos, en el de comprobantes emitidos);
        ''' vacío cuando no está.
        ''' </summary>
        Public Function GetXml(ByVal UUID As String, ByVal BookId As Integer) As String
            Return If(If(BookId > 0, GetComprobante2(UUID, BookId), GetComprobanteByUUID(UUID))?.CFDXML, String.Empty)
        End Function

        ''' <summary>
        ''' Acuse de cancelación del comprobante, buscado como en GetXml; vacío cuando no está o no se canceló.
        ''' </summary>
        Public Function GetXmlAcuseCancelado(ByVal UUID As String, ByVal BookId As Integer) As String
            Return If(If(BookId > 0, GetComprobante2(UUID, BookId), GetComprobanteByUUID(UUID))?.AcuseCancelacion, String.Empty)
        End Function

        ''' <summary>
        ''' Tipo de comprobante del SAT que corresponde al tipo de operación (su clave en el libro TipoOperacion).
        ''' </summary>
        Public Function GetCFDTypeByOperType(ByVal OperationType As Integer) As TypeCFD
            Try
                Dim Tabla As String = CLS_BookStructure.GetTableName(CLS_TipoComprobanteBAL.BookName, ConnectionString)
                Dim Clave As String = CStr(SqlHelper.ExecuteScalar(String.Format("SELECT Clave FROM {0} WHERE Id = @p0", Tabla), ConnectionString, OperationType)).Trim
                For Each Tipo As TypeCFD In [Enum].GetValues(GetType(TypeCFD))
                    If Clave.Length > 0 AndAlso Tipo.ToString.StartsWith(Clave, StringComparison.OrdinalIgnoreCase) Then Return Tipo
                Next
                Throw New Exception(String.Format("El tipo de operación {0} no tiene una clave de comprobante válida.", OperationType))
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ComprobanteBAL.GetCFDTypeByOperType: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Consulta al SAT el estado del CFDI identificado por los RFC, el total y el UUID.
        ''' </summary>
        Public Shared Function GetCfdiStatus(ByVal RfcEmisor As String, ByVal RfcReceptor As String, ByVal Total As Double, ByVal UUID As String) As CLS_CfdiStatusInfo
            Try
                Dim x As XElement = CLS_CancelacionCFDI.LlamarSAT("consulta", New NameValueCollection From {{"uuid", UUID}, {"emisor", RfcEmisor}, {"receptor", RfcReceptor},
                                                                                                          {"total", Total.ToString(Globalization.CultureInfo.InvariantCulture)}})
                Return New CLS_CfdiStatusInfo With {.RfcEmisor = RfcEmisor, .RfcReceptor = RfcReceptor, .Total = Total, .UUID = UUID, .CodigoEstatus = x.<CodigoEstatus>.Value,
                                                    .Estado = x.<Estado>.Value, .EsCancelable = x.<EsCancelable>.Value, .EstatusCancelacion = x.<EstatusCancelacion>.Value}
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ComprobanteBAL.GetCfdiStatus: {0}", ex.Message))
            End Try
        End Function
#End Region

        ''' <summary>
        ''' Lee del libro el comprobante con el UUID y anota el libro de donde salió.
        ''' </summary>
        Friend Shared Function LeerComprobante(ByVal Libro As String, ByVal UUID As String, ByVal ConnectionString As String) As CLS_ComprobanteInfo
            Dim c As CLS_ComprobanteInfo = CLS_LibroEntidades.Leer(Of CLS_ComprobanteInfo)(Libro, "UUID", UUID, ConnectionString)
            If c IsNot Nothing Then c.ComprobanteBookId = New CLS_Book With {.ConnectionString = ConnectionString}.GetBookId(Libro)
            Return c
        End Function
    End Class

    ''' <summary>
    ''' Comprobantes recibidos (libro RecibidasConPago de ValidaNET).
    ''' </summary>
    Partial Public Class CLS_ReceivedComprobanteBAL
        Public Const BookName As String = "RecibidasConPago"
        Private _ConnectionString As String

        ''' <summary>Base del proyecto; si no se asigna, la del sistema en uso.</summary>
        Public Property ConnectionString As String
            Get
                Return If(_ConnectionString, [GLOBAL].CONFIG.SystemConnectionString)
            End Get
            Set(value As String)
                _ConnectionString = value
            End Set
        End Property

        ''' <summary>Regresa el comprobante recibido con el UUID, o Nothing; si no está en RecibidasConPago, lo busca en el libro eFact_ReceivedCFD donde ValidaNET importa.</summary>
        Public Function GetComprobante(ByVal UUID As String) As CLS_ComprobanteInfo
            Try
                Dim c As CLS_ComprobanteInfo = CLS_ComprobanteBAL.LeerComprobante(BookName, UUID, ConnectionString)
                If c Is Nothing AndAlso New CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = ConnectionString}.GetHeaderTableName(ReceivedBookName) <> "" Then c = CLS_ComprobanteBAL.LeerComprobante(ReceivedBookName, UUID, ConnectionString)
                Return c
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ReceivedComprobanteBAL.GetComprobante: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>XML del comprobante recibido; vacío cuando no está.</summary>
        Public Function GetXml(ByVal UUID As String) As String
            Return If(GetComprobante(UUID)?.CFDXML, String.Empty)
        End Function

        ''' <summary>Acuse de cancelación del comprobante recibido; vacío cuando no está o no se canceló.</summary>
        Public Function GetXmlAcuseCancelado(ByVal UUID As String) As String
            Return If(GetComprobante(UUID)?.AcuseCancelacion, String.Empty)
        End Function
    End Class
End Namespace
