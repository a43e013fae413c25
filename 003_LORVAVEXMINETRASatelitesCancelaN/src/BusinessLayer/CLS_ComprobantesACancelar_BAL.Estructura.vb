Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.DataLayer

Namespace BusinessLayer
    Partial Public Class CLS_ComprobantesACancelar_BAL

        ''' <summary>
        ''' Estructura del libro ComprobantesACancelar (columnas de ComprobantesACancelar_Cols y el nombre del emisor que pide CancelInvoicesForm).
        ''' </summary>
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            ' Each spec is name:type. Only CAMPO fields carry a length, for example 36 for UUID.
            ' FECHA, NUMERICO, CHECK and MEMO fields have none. NombreEmisor belongs to the book
            ' but has no constant in ComprobantesACancelar_Cols and no property on
            ' CLS_ComprobantesACancelar_Info.
            Return CLS_BookStructure.Create(AssemblyName, CLS_ComprobantesACancelar_DAL.BookName, "Comprobantes a cancelar", "FechaEmision:FECHA", "FechaTimbrado:FECHA",
                                            "Serie:CAMPO:25", "Folio:CAMPO:40", "RFCEmisor:CAMPO:13", "RFCReceptor:CAMPO:13", "UUID:CAMPO:36", "Total:NUMERICO", "Cancelado:CHECK",
                                            "Estatus:CAMPO:100", "EsCancelable:CAMPO:100", "EstatusCancelacion:CAMPO:100", "Acuse:MEMO", "Observaciones:MEMO", "NombreEmisor:CAMPO:255")
        End Function
    End Class
End Namespace
