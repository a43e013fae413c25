Imports System.Threading
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.BackgroundTask
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.PROCNASA.DataAccess

Namespace EntityObject.Procesos
    ''' <summary>
    ''' Identidad de un proceso de MINETRA: quién es, cómo corre (automático, con ventana) y su Servidor Cero.
    ''' </summary>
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
    ''' Proceso "Eliminar Registros de ValidaNET": en un hilo aparte borra las facturas recibidas (eFact_ReceivedCFD)
    ''' con fecha entre las dos dadas (la final incluida). Se presenta al Servidor Cero del proceso
    ''' (SERVER0IP:SERVER0PORT) y le contesta su avance; con ventana informa cada paso por OnCallback
    ''' (SHOWLOADING, SHOWMSSG, FINISHED, SHOWERROR, HIDELOADING).
    ''' </summary>
    Public Class CLS_control
        Public Event OnCallback(ByVal sender As Object, ByVal e As CLS_BackgroundResponseInfo)

#Region "Atributos"
        Private ReadOnly ProcessInfo As EntityObject.Procesos.CLS_LorvavexProcess_Info
        Private isAuto As Boolean
        Private withServer0 As Boolean
        Private withForm As Boolean
        Private Avance As String = String.Empty
#End Region

#Region "Constructores"
        Public Sub New()
            Me.New(New EntityObject.Procesos.CLS_LorvavexProcess_Info, String.Empty)
        End Sub

        Public Sub New(ByVal ProcessInfo As EntityObject.Procesos.CLS_LorvavexProcess_Info, ByVal ProcessName As String)
            Me.ProcessInfo = ProcessInfo
            isAuto = ProcessInfo.ISAUTO
            withServer0 = ProcessInfo.SERVER0
            withForm = ProcessInfo.FORM
        End Sub
#End Region

#Region "Métodos"
        Public Sub SetIsAuto(ByVal Value As Boolean)
            isAuto = Value
        End Sub

        Public Sub SetWithServer0(ByVal Value As Boolean)
            withServer0 = Value
        End Sub

        Public Sub SetWithForm(ByVal Value As Boolean)
            withForm = Value
        End Sub

        ''' <summary>Arranca el proceso en segundo plano con las fechas inicial y final (texto de fecha).</summary>
        Public Sub Start(ByVal FechaIni As String, ByVal FechaFin As String)
            Dim Hilo As New Thread(Sub() Ejecutar(FechaIni, FechaFin)) With {.IsBackground = True}
            Hilo.Start()
        End Sub

        Private Sub Ejecutar(ByVal FechaIni As String, ByVal FechaFin As String)
            Dim Monitor As CLS_ServerZeroClient = Nothing
            Try
                Monitor = New CLS_ServerZeroClient(New CLS_ServerZeroClient.Client_Info With {.Id = ProcessInfo.PROCESSID, .Name = ProcessInfo.NAME, .Module = ProcessInfo.MODULE,
                                                                                          .Description = ProcessInfo.DESCRIPTION, .Monitorable = withServer0})
                AddHandler Monitor.OnResquest, Sub(s, r) s.SendResponse(New CLS_ServerZeroClient.Response(r.Id) With {.OK = True, .Description = Avance})
                Monitor.Connect(ProcessInfo.SERVER0IP, ProcessInfo.SERVER0PORT, 1000)
            Catch ex As Exception
                Monitor = Nothing
                Console.WriteLine("CLS_control.Start: {0}", ex.Message)
            End Try
            Try
                Informar("SHOWLOADING", ProcessInfo.NAME, "Eliminando registros")
                Dim Ini As Date = CDate(FechaIni).Date, Fin As Date = CDate(FechaFin).Date.AddDays(1)
                Dim Eliminados As Integer = SqlHelper.ExecuteNonQuery(String.Format("DELETE FROM {0} WHERE InvoiceDate >= @p0 AND InvoiceDate < @p1",
                                                                                    SqlHelper.GetHeaderTableName(CLS_ReceivedComprobanteBAL.ReceivedBookName)), [GLOBAL].CONFIG.SystemConnectionString, Ini, Fin)
                Informar("SHOWMSSG", String.Format("Se eliminaron {0} registro(s) del {1:yyyy/MM/dd} al {2:yyyy/MM/dd}.", Eliminados, Ini, Fin.AddDays(-1)), Nothing)
                Informar("FINISHED", Nothing, Nothing)
            Catch ex As Exception
                If Not withForm Then Throw New Exception(String.Format("CLS_control.Start: {0}", ex.Message))
                Informar("SHOWERROR", String.Format("CLS_control.Start: {0}", ex.Message), Nothing)
            Finally
                Informar("HIDELOADING", Nothing, Nothing)
                If Monitor IsNot Nothing Then Monitor.Disconnect()
            End Try
        End Sub

        ''' <summary>Anota el paso como avance del proceso y, con ventana, lo informa a quien escucha.</summary>
        Private Sub Informar(ByVal Paso As String, ByVal Mensaje As String, ByVal Detalle As String)
            Avance = String.Format("{0} {1}", Paso, Mensaje).Trim
            If withForm Then RaiseEvent OnCallback(Me, New CLS_BackgroundResponseInfo With {.StepCustom = Paso, .MssgGral = Mensaje, .MssgDet = Detalle})
        End Sub
#End Region
    End Class
End Namespace
