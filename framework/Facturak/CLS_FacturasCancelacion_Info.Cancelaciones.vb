' Datos del comprobante que completan una solicitud de cancelación (columnas TipoComprobante VARCHAR(5),
' ComprobanteId, ComprobanteBookId, OperacionId, OperacionBookId INT del libro "FacturasCancelacion"), la fecha
' de la última consulta de su estado al SAT (FechaVerificacion DATETIME) y los
' nombres de las columnas que las pantallas de cancelaciones leen de las consultas de CLS_FacturasCancelacion_BAL.
Namespace LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
    Partial Public Class CLS_FacturasCancelacion_Info
#Region "Columnas de las consultas"
        Public Const gFieldName_UUID As String = "UUID"
        Public Const gFieldName_RFCEmisor As String = "RFCEmisor"
        ''' <summary>RFC de la compañía (el cliente de la licencia): el emisor en Emitidas, el receptor en Recibidas.</summary>
        Public Const gFieldName_CustomerRFC As String = "CustomerRFC"
        Public Const gFieldNameComprobanteId_Estatus As String = "EstatusCancelacion"
        Public Const gFieldNameComprobanteId_FolioNumber As String = "FolioNumber"
        ''' <summary>Id de la solicitud en su libro; liga el renglón con su detalle (GetCancelacionesDetails).</summary>
        Public Const gFieldNameComprobanteId_BookId As String = "IdCancelacion"
        Public Const g_xV_FechaAceptacionRechazo As String = "FechaAceptacionRechazo"
        ''' <summary>UUID de la solicitud en su detalle (GetCancelacionesDetails).</summary>
        Public Const gFieldNameComprobanteDettId_ComprobanteId As String = "ComprobanteUUID"
#End Region

#Region "Comprobante de la solicitud"
        ''' <summary>Primera letra del tipo de comprobante (I, E, T, N, P).</summary>
        Public Property TipoComprobante As String
        Public Property ComprobanteId As Integer
        Public Property ComprobanteBookId As Integer
        Public Property OperacionId As Integer
        Public Property OperacionBookId As Integer
        ''' <summary>Última vez que se consultó al SAT el estado de la solicitud.</summary>
        Public Property FechaVerificacion As Date

        ''' <summary>RFC de la compañía, el emisor: CancelationForm (modo 1) agrupa por él y con él busca el proyecto. Solo lectura, no es columna del libro.</summary>
        Public ReadOnly Property RFC As String
            Get
                Return RFCEmisor
            End Get
        End Property
#End Region
    End Class
End Namespace
