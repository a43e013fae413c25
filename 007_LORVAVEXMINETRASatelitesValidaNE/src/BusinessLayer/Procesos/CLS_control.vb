Imports LORVAVEX.PROCNASA.BackgroundTask
Imports LORVAVEX.PROCNASA.DataAccess

Namespace EntityObject.Procesos
    ''' <summary>Un proceso de ValidaNET: su Id, su módulo y cómo corre (automático, con el Servidor Cero, con ventana).</summary>
    Public Class CLS_LorvavexProcess_Info
        Public Property ID As String
        Public Property PROCESSID As String
        Public Property [MODULE] As String
        Public Property NAME As String
        Public Property DESCRIPTION As String
        Public Property ISAUTO As Boolean
        Public Property SERVER0 As Boolean
        Public Property FORM As Boolean
        Public Property SERVER0IP As String
        Public Property SERVER0PORT As Integer
    End Class
End Namespace

Namespace BusinessLayer.Procesos
    ''' <summary>
    ''' Proceso "Eliminar Registros de ValidaNET": borra las facturas recibidas importadas (FHA_ALTA) entre dos fechas y avisa
    ''' sus pasos por OnCallback (SHOWLOADING, FINISHED, HIDELOADING, SHOWMSSG, SHOWERROR).
    ''' </summary>
    Public Class CLS_control
        Public Event OnCallback(ByVal sender As Object, ByVal e As CLS_BackgroundResponseInfo)
        Private ReadOnly Proceso As New EntityObject.Procesos.CLS_LorvavexProcess_Info

        Public Sub New()
        End Sub

        Public Sub New(ByVal Proceso As EntityObject.Procesos.CLS_LorvavexProcess_Info, ByVal Parametros As String)
            Me.Proceso = Proceso
        End Sub

        Public Sub SetIsAuto(ByVal Valor As Boolean)
            Proceso.ISAUTO = Valor
        End Sub
        Public Sub SetWithServer0(ByVal Valor As Boolean)
            Proceso.SERVER0 = Valor
        End Sub
        Public Sub SetWithForm(ByVal Valor As Boolean)
            Proceso.FORM = Valor
        End Sub

        Private Sub Avisar(ByVal Paso As String, ByVal Mensaje As String, Optional ByVal Detalle As String = "")
            RaiseEvent OnCallback(Me, New CLS_BackgroundResponseInfo With {.StepCustom = Paso, .MssgGral = Mensaje, .MssgDet = Detalle})
        End Sub

        ''' <summary>Borra las facturas recibidas importadas del día Inicio al día Fin (incluido).</summary>
        Public Sub Start(ByVal Inicio As String, ByVal Fin As String)
            Try
                Avisar("SHOWLOADING", Proceso.NAME, Proceso.DESCRIPTION)
                Dim Tabla As String = SqlHelper.GetHeaderTableName(Facturak.BusinessLayer.CLS_ReceivedComprobanteBAL.ReceivedBookName)
                Dim n As Integer = SqlHelper.ExecuteNonQuery(String.Format("DELETE FROM {0} WHERE FHA_ALTA >= @p0 AND FHA_ALTA < @p1", Tabla), PROCNASA.[GLOBAL].CONFIG.SystemConnectionString,
                                                            CDate(Inicio).Date, CDate(Fin).Date.AddDays(1))
                Avisar("FINISHED", String.Format("{0} factura(s) eliminada(s).", n))
                Avisar("HIDELOADING", String.Empty)
                Avisar("SHOWMSSG", String.Format("{0} factura(s) eliminada(s).", n))
            Catch ex As Exception
                Avisar("HIDELOADING", String.Empty)
                Avisar("SHOWERROR", ex.Message)
            End Try
        End Sub
    End Class
End Namespace
