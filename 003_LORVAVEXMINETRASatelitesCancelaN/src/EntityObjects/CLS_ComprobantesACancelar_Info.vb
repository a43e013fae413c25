Namespace EntityObjects
    ''' <summary>
    ''' Columnas del libro ComprobantesACancelar.
    ''' </summary>
    Public NotInheritable Class ComprobantesACancelar_Cols
        ''' <summary>
        ''' Each constant's value is the column name itself, so rows can be indexed by these names.
        ''' Renaming a book field means changing the value here as well.
        ''' </summary>
        Public Const Id As String = "Id"
        Public Const FechaEmision As String = "FechaEmision"
        Public Const FechaTimbrado As String = "FechaTimbrado"
        Public Const Serie As String = "Serie"
        Public Const Folio As String = "Folio"
        Public Const RFCEmisor As String = "RFCEmisor"
        Public Const RFCReceptor As String = "RFCReceptor"
        Public Const UUID As String = "UUID"
        Public Const Total As String = "Total"
        Public Const Cancelado As String = "Cancelado"
        Public Const Estatus As String = "Estatus"
        Public Const EsCancelable As String = "EsCancelable"
        Public Const EstatusCancelacion As String = "EstatusCancelacion"
        Public Const Acuse As String = "Acuse"
        Public Const Observaciones As String = "Observaciones"
    End Class

    ''' <summary>
    ''' Comprobante emitido que se va a cancelar, con el resultado de su cancelación.
    ''' </summary>
    Public Class CLS_ComprobantesACancelar_Info
        ''' <summary>
        ''' Zero means the comprobante is not stored yet. CancelacionMasiva inserts when Id is zero
        ''' and updates when it is above zero.
        ''' </summary>
        Public Property Id As Integer
        ''' <summary>
        ''' Date cannot be null, so when the source row has a NULL FechaEmision, CancelacionMasiva
        ''' leaves this value as it was.
        ''' </summary>
        Public Property FechaEmision As Date
        Public Property FechaTimbrado As Date
        Public Property Serie As String
        Public Property Folio As String
        Public Property RFCEmisor As String
        Public Property RFCReceptor As String
        Public Property UUID As String
        ''' <summary>
        ''' The same Total is sent to both CancelarCFDI and ConsultarEstatus.
        ''' </summary>
        Public Property Total As Double
        ''' <summary>
        ''' True only when the SAT status query returns the exact state "Cancelado".
        ''' </summary>
        Public Property Cancelado As Boolean
        Public Property Estatus As String
        Public Property EsCancelable As String
        Public Property EstatusCancelacion As String
        ''' <summary>
        ''' Holds whatever CancelarCFDI returned. It is left unchanged when that call throws.
        ''' </summary>
        Public Property Acuse As String
        ''' <summary>
        ''' Cleared after a successful cancellation. Otherwise it holds the cancellation error and
        ''' any status-query error, joined by a space.
        ''' </summary>
        Public Property Observaciones As String
    End Class
End Namespace
