' Libro "ComprobantesACancelar" (tabla ComprobantesACancelar, columnas en ComprobantesACancelar_Cols).
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.DataLayer
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.PROCNASA.BackgroundTask

Namespace BusinessLayer
    ''' <summary>
    ''' Cancelación masiva de CFDI emitidos: los comprobantes a cancelar se mandan cancelar al SAT
    ''' y cada uno guarda en el libro su acuse y el estado que el SAT le da.
    ''' </summary>
    Partial Public Class CLS_ComprobantesACancelar_BAL
        ''' <summary>Motivo de cancelación cuando la fila no trae columna Motivo: 02, comprobante emitido con errores sin relación.</summary>
        Private Const MotivoPredeterminado As String = "02"

        ''' <summary>
        ''' Comprobantes del libro que no se han cancelado.
        ''' </summary>
        Public Function GetVigentes() As DataTable
            Return (New CLS_ComprobantesACancelar_DAL).GetVigentes()
        End Function

        ''' <summary>
        ''' Cancela ante el SAT cada fila (columnas UUID, RFCEmisor, RFCReceptor, Total, Serie, Folio,
        ''' FechaEmision) y guarda el resultado en el libro. Informa por CallBack: Iniciar,
        ''' ActualizarProgreso (Obj = índice, IntValue = total), CancelacionImportada (Obj = fila y
        ''' comprobante), y al final CancelacionCompleta, CancelacionDetenida o CancelarResultado
        ''' (error), seguido de Terminar. El error de una fila queda en sus Observaciones y el lote sigue.
        ''' </summary>
        Public Sub CancelacionMasiva(ByVal Filas As List(Of DataRow), ByVal CallBack As CLS_BackgroundCallBack)
            Try
                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "Iniciar"})
                Dim DAL As New CLS_ComprobantesACancelar_DAL
                Dim CFDI As New CLS_CancelacionCFDI
                For i As Integer = 0 To Filas.Count - 1
                    If CallBack.CancellationPending Then
                        CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "CancelacionDetenida"})
                        Return
                    End If
                    Dim Fila As DataRow = Filas(i)
                    Dim UUID As String = Convert.ToString(Fila("UUID")).Trim.ToUpper
                    CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "ActualizarProgreso", .MssgGral = String.Format("Cancelando {0}", UUID), .Obj = i, .IntValue = Filas.Count})
                    Dim Item As CLS_ComprobantesACancelar_Info = If(DAL.GetEntityObject(UUID), New CLS_ComprobantesACancelar_Info With {.UUID = UUID})
                    Item.RFCEmisor = Convert.ToString(Fila("RFCEmisor")).Trim
                    Item.RFCReceptor = Convert.ToString(Fila("RFCReceptor")).Trim
                    Item.Serie = Convert.ToString(Fila("Serie"))
                    Item.Folio = Convert.ToString(Fila("Folio"))
                    Try
                        Item.Total = CDbl(Fila("Total"))
                        If Not IsDBNull(Fila("FechaEmision")) Then Item.FechaEmision = CDate(Fila("FechaEmision"))
                        Item.Acuse = CFDI.CancelarCFDI(UUID, Item.RFCEmisor, Item.RFCReceptor, Item.Total,
                                                       If(Fila.Table.Columns.Contains("Motivo") AndAlso Not IsDBNull(Fila("Motivo")), CStr(Fila("Motivo")), MotivoPredeterminado))
                        Item.Observaciones = String.Empty
                    Catch ex As Exception
                        Item.Observaciones = ex.Message
                    End Try
                    Try
                        Dim Estatus = CFDI.ConsultarEstatus(UUID, Item.RFCEmisor, Item.RFCReceptor, Item.Total)
                        Item.Estatus = Estatus.Estado
                        Item.EsCancelable = Estatus.EsCancelable
                        Item.EstatusCancelacion = Estatus.EstatusCancelacion
                        Item.Cancelado = Estatus.Estado = "Cancelado"
                    Catch ex As Exception
                        Item.Observaciones = String.Join(" ", Item.Observaciones, ex.Message).Trim
                    End Try
                    If Item.Id > 0 Then DAL.Update(Item) Else Item.Id = DAL.Insert(Item)
                    CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "CancelacionImportada", .Obj = New Dictionary(Of String, Object) From {{"Row", Fila}, {"Item", Item}}})
                Next
                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "CancelacionCompleta"})
            Catch ex As Exception
                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "CancelarResultado", .MssgError = ex.Message})
            Finally
                CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "Terminar"})
            End Try
        End Sub
    End Class
End Namespace
