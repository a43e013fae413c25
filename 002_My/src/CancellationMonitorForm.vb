' Runs a Windows Forms monitor that checks, for each configured project, for pending cancellation
' answers on client and supplier fiscal receipts, and logs every step to the on-screen list and a
' daily history file. Load replays today's history, creates the timer and builds the
' configuration, which may start the monitor at once. The Start/Stop button's large image index is
' the shared running state (2 means stopped). Each timer tick sets the next interval and calls
' SearchForCancelations. That method gates each side on its schedule check, switches the global
' project context per project, gathers messages and result rows, notifies administrators, and
' exports and e-mails grid reports. In silent mode the form runs one tick and then closes itself.
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.PROCNASA.EntityObjects
Imports LORVAVEX.PROCNASA.DataAccess

Partial Public NotInheritable Class CancellationMonitorForm

#Region "Miembros"
    'Control de interrupción del proceso de consulta
    Dim _StopExecute As Boolean = False

    'Variables de control para mensajes automáticos
    Private _AutomaticCancellationClientAnswers As Boolean = True
    ''' <summary>
    ''' Both answer flags start True and SearchForCancelations needs them False (outside silent
    ''' mode), so the first search after loading skips both passes. Its Finally sets them False, so
    ''' from the second tick onward the schedule checks decide.
    ''' </summary>
    Private _AutomaticCancellationSupplierAnswers As Boolean = True

    'Archivos de control de ultima consulta a clientes
    Private _ClientCancellationLastDateFile As String = String.Empty
    ''' <summary>
    ''' Set after each client pass to the negated result of ConsultarRespuestasPendientesDeClientes,
    ''' so it reflects the last project that reached that call. When True, CheckAvalilable may allow
    ''' retry runs between scheduled hours.
    ''' </summary>
    Private _HasAttempsClient As Boolean = False
    ''' <summary>
    ''' Counts client retry runs granted by CheckAvalilable. It is compared with
    ''' GeneralConfig.Attemps and reset to 0 once a pass ends with _HasAttempsClient False.
    ''' </summary>
    Private _AttempsClient As Integer = 0

    'Archivos de control de ultima consulta a proveedores
    Private _SupplierCancellationLastDateFile As String = String.Empty
    ''' <summary>
    ''' Supplier counterpart of _HasAttempsClient. It is set from
    ''' ConsultarRespuestasPendientesAProveedores and read by CheckAvalilableSupplier.
    ''' </summary>
    Private _HasAttempsSupplier As Boolean = False
    ''' <summary>
    ''' Supplier retry counter. It is incremented by CheckAvalilableSupplier and reset when a
    ''' supplier pass leaves nothing pending.
    ''' </summary>
    Private _AttempsSupplier As Integer = 0

    'Configuraciones
    Dim _CancelationConfig As CLS_CancelacionConfig_Info

    'Operaciones de negocio
    Private _Cancelacion As CLS_CancelacionCFDI

    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so the tick handler and everything it
    ''' calls can touch controls directly without marshalling.
    ''' </summary>
    Private _monitor As System.Windows.Forms.Timer

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Only builds the designer controls. Configuration and the timer are created in Load, so
    ''' SetSilent must be called before the form is shown for silent mode to affect loading.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'Esta llamada es requerida por el Diseñador de Windows Forms.
        InitializeComponent()

    End Sub

#End Region

#Region "Propiedades"

    ''' <summary>
    ''' Backs silent mode. When set, the form starts minimised, AutomaticEnabled is forced on, both
    ''' search passes bypass their schedule gates, errors close the form instead of showing message
    ''' boxes, and the form closes after the first tick.
    ''' </summary>
    Private _ExecuteOnStartup As Boolean
    Public Function IsSilent() As Boolean
        Return _ExecuteOnStartup
    End Function
    Public Sub SetSilent(value As Boolean)
        _ExecuteOnStartup = value
    End Sub

#End Region

#Region "Manejo de eventos"

    ''' <summary>
    ''' Procesamiento principal del programa
    ''' </summary>
    Private Sub WM_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' ShowHistorial runs before any SetVar call so that today's existing history is listed
        ' first and new entries follow it. SetVar clears the list only when today's file does not
        ' exist yet.
        Try
            If IsSilent() Then
                Me.WindowState = FormWindowState.Minimized
            End If
            ShowHistorial()
            ' Passing VERSION_INFO itself hits a dedicated Case in SetVar and writes a separator
            ' line instead of a timestamped entry.
            SetVar(VERSION_INFO, True)
            SetVar(VAR_ANSWER_PROV_MSG_SENDED, True)
            FormNameBarStaticItem.Caption = Me.Name
            Me.Focus()

            SetLogItemChecked(True)

            'Programar una tarea
            _monitor = New System.Windows.Forms.Timer
            ' The timer must exist before SetProjectConfiguracion runs. That method may click
            ' StartStopButton, whose handler calls _monitor.Start.
            _monitor.Interval = 1000
            AddHandler _monitor.Tick, AddressOf SetCheckBoxMonitorCheck

            _ClientCancellationLastDateFile = IO.Path.Combine(Environment.CurrentDirectory, "CancelacionClienteUltimaHoraRevision.txt")
            _SupplierCancellationLastDateFile = IO.Path.Combine(Environment.CurrentDirectory, "CancelacionProveedorUltimaHoraRevision.txt")

            ' Errors from SetProjectConfiguracion arrive already wrapped with a project-loading
            ' message. The Catch below either closes the form (silent) or shows that message.
            Me.SetProjectConfiguracion()

            Me.LogListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        Catch ex As Exception
            If IsSilent() Then
                Me.Close()
            Else
                MessageBox.Show(String.Format("Ocurrió un error al realizar la carga de la consulta de descuentos. El detalle del error es [{0}].", ex.Message), TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Evento clic en el botón de configuración
    ''' </summary>
    Private Sub ExecuteMainProcess(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles SettingsButton.ItemClick

        ' bEnableEvents works as a reentrancy guard. It is cleared while a handler runs, so
        ' programmatic PerformClick calls are ignored unless the flag is set back to True around
        ' them.
        If bEnableEvents Then

            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor

            'Esta corriendo la monitorización no hay necesidad de iniciar
            If Not _StopExecute Then

                ' Running state is read from the Start/Stop button image before anything changes,
                ' so the Finally block knows whether to restart the monitor.
                Dim monitorRunning As Boolean = MonitorMustBeExecuted()

                If monitorRunning Then
                    ' The toggle runs only while events are enabled: the monitor stops while the settings are open.
                    bEnableEvents = True
                    StartStopButton.PerformClick()
                    bEnableEvents = False
                End If

                Try

                    Dim _wind As New CancelationConfigForm2

                    _wind.SetConfig(_CancelationConfig)

                    ' With more than one project, Attemps is forced to 0 so the retry branch in
                    ' both schedule checks can never pass. For example, with 2 projects and
                    ' Attemps 3 the limit becomes 0, and 0 < 0 is false.
                    If _CancelationConfig.ProjectsConfig.Count > 1 Then
                        _CancelationConfig.GeneralConfig.Attemps = 0
                    End If

                    _wind.ShowDialog()

                Catch ex As Exception
                    If IsSilent() Then
                        Me.Close()
                    Else
                        MessageBox.Show(String.Format("Ocurrió un error al intentar ejecutar el proceso deseado. El detalle del error es [{0}].", ex.Message), TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                Finally

                    ' bEnableEvents is restored before the restart click below. Otherwise
                    ' MonitorCancelationStartStop would ignore that click and the monitor would
                    ' stay stopped.
                    Me.Cursor = Cursors.Default
                    bEnableEvents = True

                    If monitorRunning Then
                        StartStopButton.PerformClick()
                    End If

                End Try

            End If

        End If
    End Sub

    Private Sub MonitorCancelationStartStop(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles StartStopButton.ItemClick

        ' Uses the same bEnableEvents guard as the settings handler, so nested or programmatic
        ' clicks are dropped unless explicitly allowed.
        If bEnableEvents Then

            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor

            Try

                ' Image index 2 means stopped and 3 means running. MonitorMustBeExecuted reads
                ' this index, so changing it here is what switches the whole form's notion of
                ' running.
                If StartStopButton.ImageOptions.LargeImageIndex = 2 Then

                    ' Settings stay disabled while monitoring. EnableControls keeps the same rule
                    ' when a search finishes.
                    SettingsButton.Enabled = False

                    ' The interval is reset to one second so the first tick after starting comes
                    ' quickly, whatever longer interval earlier ticks left on the timer.
                    _monitor.Interval = 1000
                    _monitor.Start()
                    StartStopButton.ImageOptions.LargeImageIndex = 3
                    StartStopButton.Caption = "Detener"

                    'Colocar en el historial
                    SetVar(VERSION_INFO, True)
                    SetVar("Inicia cancelación automática de comprobantes fiscales.", True)

                Else

                    ' Stopping re-enables settings and restores index 2. Resize, closing and the
                    ' tick handler then treat the monitor as idle.
                    SettingsButton.Enabled = True

                    _monitor.Interval = 1000
                    _monitor.Stop()
                    StartStopButton.ImageOptions.LargeImageIndex = 2
                    StartStopButton.Caption = "Arrancar"

                    'Colocar en el historial
                    SetVar(VERSION_INFO, True)
                    SetVar("Detiene cancelación automática de comprobantes fiscales.", True)

                End If

            Catch ex As Exception
                If IsSilent() Then
                    Me.Close()
                Else
                    MessageBox.Show(String.Format("Ocurrió un error al intentar ejecutar el proceso deseado. El detalle del error es [{0}].", ex.Message), TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

            Finally

                Me.Cursor = Cursors.Default
                bEnableEvents = True

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Timer del proceso de monitorización
    ''' </summary>
    Private Sub SetCheckBoxMonitorCheck(sender As Object, e As EventArgs)

        'Detener termporalmente el programador
        Try

            ' The timer is stopped for the duration of the search so no further tick is raised
            ' until the pass finishes. The new interval applies when it is started again in
            ' Finally.
            _monitor.Stop()
            ' TimeInterval is in seconds. For example, 60 becomes 60000 ms, while 2 gives 2000 and
            ' is raised to 3000 below. A value of zero or less makes the Timer.Interval setter
            ' throw, so the search is skipped and the error is logged instead.
            _monitor.Interval = _CancelationConfig.GeneralConfig.TimeInterval * 1000
            If _monitor.Interval < 3000 Then
                'No puedo poner menos de 3 segundos en cada programacion
                _monitor.Interval = 3000
            End If

            Me.SearchForCancelations()

        Catch ex As Exception
            SetVar(String.Format("Ocurrió un error al intentar establecer la monitorización de respuestas. El detalle del error es [{0}].", ex.Message), True)
        Finally

            ' The timer restarts only while the button still shows the running state, so a monitor
            ' stopped during the pass stays stopped.
            If MonitorMustBeExecuted() Then
                'Ejecutar programador
                _monitor.Start()
            End If

            ' In silent mode one pass is the whole job. The two-second sleep blocks the UI thread
            ' before the form closes.
            If IsSilent() Then
                'Programacion de cierre
                System.Threading.Thread.Sleep(2000)
                Me.Close()
            End If

        End Try

    End Sub
    ''' <summary>
    ''' Minimising while the monitor runs sends the window to the tray. ShowNotification repeats the
    ''' minimised and tray-icon checks itself.
    ''' </summary>
    Private Sub grdResultsLog_Resize(sender As System.Object, e As EventArgs) Handles Me.Resize
        If MonitorMustBeExecuted() Then
            'Hay monitor
            ShowNotification()
        End If
    End Sub
    ''' <summary>
    ''' Writes a separator and a closing entry into the daily history, so each session in the file
    ''' ends with a marker.
    ''' </summary>
    Private Sub ApplicationAutomaticCancellationsForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            SetVar(VERSION_INFO, True)
            SetVar("Se cierra el servicio de cancelación de comprobantes y notas.", True)
        Catch ex As Exception
            If IsSilent() Then
                Me.Close()
            Else
                MessageBox.Show(String.Format("Ocurrió un error al intentar cerrar la monitorización de respuestas. El detalle del error es [{0}].", ex.Message), TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Only an interactive session with the monitor running asks for confirmation. Any answer other
    ''' than Yes sets Cancel, and silent mode always closes without asking.
    ''' </summary>
    Private Sub eApplicationAutomaticCancellations_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If MonitorMustBeExecuted() AndAlso Not IsSilent() Then
            e.Cancel = Not MessageBox.Show("El proceso de cancelación automática de comprobantes fiscales está en ejecución, ¿desea detenerlo y cerrar este programa?", String.Empty, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
        End If
    End Sub
    ''' <summary>
    ''' In silent mode the tray icon does not bring the window back.
    ''' </summary>
    Private Sub TrayIcon_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles TrayIcon.MouseDoubleClick
        If Not IsSilent() Then
            ShowForm()
        End If
    End Sub
#End Region

#Region "Rutinas de monitorización de respuestas a cancelación de comprobantes"

    ''' <summary>
    ''' Any image index other than 2 counts as running. The Start/Stop handler only ever sets 2 or
    ''' 3.
    ''' </summary>
    Private Function MonitorMustBeExecuted() As Boolean
        Return StartStopButton.ImageOptions.LargeImageIndex <> 2
    End Function

    ''' <summary>
    ''' The path is built the same way as in SetVar: folder HistorialCancelacionComprobantes, file
    ''' CancelacionHistorial_ plus the current time formatted with FORMAT_FECHA_HOY. Each line of
    ''' that file becomes one list item.
    ''' </summary>
    Private Sub ShowHistorial()

        Try

            Dim _failedLogPath = IO.Path.Combine(IO.Path.Combine(Environment.CurrentDirectory, "HistorialCancelacionComprobantes"), String.Format("CancelacionHistorial_{0}", Now.ToString(FORMAT_FECHA_HOY)))

            If IO.File.Exists(_failedLogPath) Then

                Dim _lines = IO.File.ReadAllLines(_failedLogPath)

                For Each _line In _lines
                    LogListView.Items.Add(_line)
                Next

            End If

            Me.LogListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            ' With an empty list the index is -1. The empty Catch means a missing, unreadable or
            ' empty history never stops loading.
            LogListView.EnsureVisible(LogListView.Items.Count - 1)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds one line to the list and appends it to the current history file. An empty value logs
    ''' VERSION_INFO alone. VERSION_INFO logs "VERSION_INFO. Hay otra ejecución.". Any other text
    ''' with _addOnHistory True becomes "[time] - text [Versión V]", and with False becomes "text
    ''' [versión V]" without a time. Failures are rethrown with a history-specific message, so
    ''' callers inside Catch blocks can still throw.
    ''' </summary>
    Private Sub SetVar(_value As String, _addOnHistory As Boolean)

        Try

            Dim message As String

            Dim _historyPath = IO.Path.Combine(Environment.CurrentDirectory, "HistorialCancelacionComprobantes")
            Dim _failedLogPath = IO.Path.Combine(_historyPath, String.Format("CancelacionHistorial_{0}", Now.ToString(FORMAT_FECHA_HOY)))

            If Not IO.Directory.Exists(_historyPath) Then
                IO.Directory.CreateDirectory(_historyPath)
            End If

            ' The history file is only created by the append below, so a missing file means a new
            ' period. Clearing the list here rolls the visible log over at the same moment.
            If Not IO.File.Exists(_failedLogPath) Then
                LogListView.Items.Clear()
            End If

            message = String.Empty

            Select Case _value
                Case String.Empty
                    message = VERSION_INFO
                Case VERSION_INFO
                    message = String.Format("{0}. Hay otra ejecución.", VERSION_INFO)
                Case Else

                    If _addOnHistory Then
                        'Agregar
                        message = String.Format("[{0}] - {1} [Versión {2}]", Now.ToString(FORMAT_FECHA_HORA), _value, VERSION_INFO)
                    Else
                        'Tambien en el historial
                        message = String.Format("{0} [versión {1}]", _value, VERSION_INFO)
                    End If

            End Select

            LogListView.Items.Add(message)
            LogListView.EnsureVisible(LogListView.Items.Count - 1)

            IO.File.AppendAllText(_failedLogPath, message & Environment.NewLine)

        Catch ex As Exception

            Throw New Exception(String.Format("Error al registrar el historial de cancelaciones. El detalle del error es [{0}].", ex.Message))

        End Try


    End Sub


    ''' <summary>
    ''' Logs each entry of a message list without a timestamp. A Nothing or empty list logs nothing,
    ''' and any failure is rethrown carrying only the original message.
    ''' </summary>
    Private Sub SetVar(_value As List(Of String))

        Try

            If _value IsNot Nothing AndAlso _value.Count > 0 Then
                For Each msg In _value
                    SetVar(msg, False)
                Next
            End If

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the non-public instance property named LogItem on the list view through reflection.
    ''' Searches call it with False at the start and True at the end. Any failure, including the
    ''' property not being found, is ignored, so it never interrupts the caller.
    ''' </summary>
    Private Sub SetLogItemChecked(_check As Boolean)

        Try

            Dim prop As System.Reflection.PropertyInfo = _
               GetType(ListView).GetProperty("LogItem", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
            prop.SetValue(LogListView, _check, Nothing)

        Catch ex As Exception
        End Try

    End Sub

    'Realiza una validacion si el monitor se esta ejecutando se minimiza al SysTray
    Private Sub ShowNotification()
        ' Acts only on the first minimise while the tray icon is hidden. It removes the form from
        ' the taskbar and shows the tray icon, and ShowForm reverses exactly these steps.
        If Me.WindowState = FormWindowState.Minimized AndAlso Not TrayIcon.Visible Then
            Me.Hide()
            TrayIcon.Visible = True
            If Not IsSilent() Then
                'Mostrar solo si no se ejecuta automaticamente
                TrayIcon.BalloonTipTitle = "Cancelación de comprobantes"
                TrayIcon.BalloonTipText = "Es hora de buscar si hay menasjes sobre cancelación de comprobantes. Esta ventana se minimizó para reducir su área de pantalla utilizada."
                TrayIcon.ShowBalloonTip(3000)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores only when the form is in the tray, which avoids re-showing a window that was never
    ''' hidden.
    ''' </summary>
    Private Sub ShowForm()
        If TrayIcon.Visible Then
            Me.Show()
            Me.WindowState = FormWindowState.Normal
            TrayIcon.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Decides whether the client pass is due. First, each DailyHours entry is skipped if the last
    ''' check was today at or after that hour, and the pass is due if the current time has reached
    ''' it. For example, with hours 09:00 and 15:00, last check today 10:30 and now 16:00, 09:00 is
    ''' skipped and 15:00 makes it due. Otherwise a retry is granted when pending answers remain,
    ''' the counter is below Attemps and TimeAttemp minutes have passed since the last check.
    ''' </summary>
    Private Function CheckAvalilable() As Boolean

        Dim InitialSearchDate As Date

        Try

            'Obtener hora inicio de los archivos
            InitialSearchDate = GetLastCheckedDateFromFile()

            'Hora 
            If _CancelationConfig.DailyHours IsNot Nothing AndAlso _CancelationConfig.DailyHours.Count > 0 Then

                'Buscar
                For Each _hour In _CancelationConfig.DailyHours

                    ' The skip rule applies only when the last check falls on today. If it was
                    ' yesterday, any hour already reached today makes the pass due.
                    If Now.Date = InitialSearchDate.Date Then
                        'Misma fecha y menor hora
                        If InitialSearchDate.TimeOfDay >= _hour.Hour.TimeOfDay Then
                            Continue For
                        End If
                    End If

                    If Now.TimeOfDay >= _hour.Hour.TimeOfDay Then
                        Return True
                    End If

                Next

            End If

            'Revisar intentos
            If _HasAttempsClient AndAlso (_AttempsClient < _CancelationConfig.GeneralConfig.Attemps) Then
                'Aun hay unos intentos
                If Now >= InitialSearchDate.AddMinutes(_CancelationConfig.GeneralConfig.TimeAttemp) Then
                    ' The counter rises only when a retry is actually granted. For example, with
                    ' Attemps 3, TimeAttemp 30, last check 10:00 and now 10:31, the count goes
                    ' from 0 to 1 and the pass runs.
                    _AttempsClient += 1
                    Return True
                End If
            End If

            'No hay oportunidad
            Return False

        Catch ex As Exception
            SetVar(String.Format("Error al validar ejecución del programa. El detalle del error es [{0}].", ex.Message), True)
            Return False
        End Try


    End Function


    ''' <summary>
    ''' Returns the last client check time stored as text and parsed with CDate. A missing file is
    ''' created holding now minus one day, so every hour already reached today counts as not yet
    ''' served. A read or parse failure is logged and yesterday is returned without rewriting the
    ''' file.
    ''' </summary>
    Private Function GetLastCheckedDateFromFile() As DateTime
        Try

            If IO.File.Exists(_ClientCancellationLastDateFile) Then
                Return CDate(IO.File.ReadAllText(_ClientCancellationLastDateFile))
            Else
                Return SetLastCheckedDateFromFile(Now.AddDays(-1))
            End If

        Catch ex As Exception
            SetVar(String.Format("Error al obtener la última fecha en la que se hizo la última revisión de cancelaciones del cliente. El detalle del error es [{0}].", ex.Message), True)
            Return Now.AddDays(-1)
        End Try
    End Function
    ''' <summary>
    ''' CStr and CDate both use the current culture, so a value written here is read back by
    ''' GetLastCheckedDateFromFile under the same settings. The value is returned even if writing
    ''' fails, in which case the file keeps its old time.
    ''' </summary>
    Private Function SetLastCheckedDateFromFile(_value As DateTime) As DateTime

        Try

            IO.File.WriteAllText(_ClientCancellationLastDateFile, CStr(_value))

        Catch ex As Exception
            SetVar(String.Format("Error al establecer la última fecha en la que se hizo la última revisión de cancelaciones del cliente. El detalle del error es [{0}].", ex.Message), True)
        End Try

        Return _value

    End Function

    ''' <summary>
    ''' Mirrors CheckAvalilable for the supplier pass. It uses the supplier time file and the
    ''' supplier retry flag and counter, so the two sides keep independent schedules and retry
    ''' budgets.
    ''' </summary>
    Private Function CheckAvalilableSupplier() As Boolean

        Dim InitialSearchDate As Date

        Try

            'Obtener hora inicio de los archivos
            InitialSearchDate = GetLastCheckedDateFromFileSupplier()

            'Hora 
            If _CancelationConfig.DailyHours IsNot Nothing AndAlso _CancelationConfig.DailyHours.Count > 0 Then

                'Buscar
                For Each _hour In _CancelationConfig.DailyHours

                    If Now.Date = InitialSearchDate.Date Then
                        'Misma fecha y menor hora
                        If InitialSearchDate.TimeOfDay >= _hour.Hour.TimeOfDay Then
                            Continue For
                        End If
                    End If

                    If Now.TimeOfDay >= _hour.Hour.TimeOfDay Then
                        Return True
                    End If

                Next

            End If

            'Revisar intentos
            If _HasAttempsSupplier AndAlso (_AttempsSupplier < _CancelationConfig.GeneralConfig.Attemps) Then
                'Aun hay unos intentos
                If Now >= InitialSearchDate.AddMinutes(_CancelationConfig.GeneralConfig.TimeAttemp) Then
                    _AttempsSupplier += 1
                    Return True
                End If
            End If

            'No hay oportunidad
            Return False

        Catch ex As Exception
            SetVar(String.Format("Error al validar ejecución del programa. El detalle del error es [{0}].", ex.Message), True)
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Supplier version of GetLastCheckedDateFromFile. A missing file is seeded with now minus one
    ''' day, and failures return yesterday after logging.
    ''' </summary>
    Private Function GetLastCheckedDateFromFileSupplier() As DateTime

        Try

            If IO.File.Exists(_SupplierCancellationLastDateFile) Then
                Return CDate(IO.File.ReadAllText(_SupplierCancellationLastDateFile))
            Else
                Return SetLastCheckedDateFromFileSupplier(Now.AddDays(-1))
            End If

        Catch ex As Exception
            SetVar(String.Format("Error al obtener la última fecha en la que se hizo la última revisión de cancelaciones del cliente. El detalle del error es [{0}].", ex.Message), True)
            Return Now.AddDays(-1)
        End Try
    End Function
    ''' <summary>
    ''' Writes the supplier check time and returns the value whether or not the write succeeded.
    ''' </summary>
    Private Function SetLastCheckedDateFromFileSupplier(_value As DateTime) As DateTime

        Try

            IO.File.WriteAllText(_SupplierCancellationLastDateFile, CStr(_value))

        Catch ex As Exception
            SetVar(String.Format("Error al establecer la última fecha en la que se hizo la última revisión de cancelaciones del cliente. El detalle del error es [{0}].", ex.Message), True)
        End Try

        Return _value
    End Function

    ''' <summary>
    ''' Disables both buttons while a pass runs, so the monitor cannot be toggled or reconfigured
    ''' mid-search.
    ''' </summary>
    Private Sub AbleControls()
        Try
            SettingsButton.Enabled = False
            StartStopButton.Enabled = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Start/Stop is always re-enabled. Settings come back only when stopped, matching the rule in
    ''' the Start/Stop handler.
    ''' </summary>
    Private Sub EnableControls()
        Try
            'Si el monitor no esta en ejecución
            If Not MonitorMustBeExecuted() Then
                SettingsButton.Enabled = True
            End If
            StartStopButton.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the business object used later for notifications. It reads company info for the
    ''' current global project and seeds a default configuration with that RFC and ProjectCode. The
    ''' object returned by LoadOrSaveFromFile replaces the seeded one, then the project-count and
    ''' silent-mode rules are applied. Any failure is rethrown wrapped, which Load turns into a
    ''' message or a close.
    ''' </summary>
    Private Sub SetProjectConfiguracion()

        Try
            'Preparar variables de negocio
            _Cancelacion = New CLS_CancelacionCFDI
            _Cancelacion.Interface2Guardata = New CLS_Interface2Guardata
            _Cancelacion.InvoiceFunctions = New CLS_Invoices

            Dim CompaniaInfo = (New CLS_CompaniaBAL).GetCompaniaInfo

            If CompaniaInfo Is Nothing Then
                Throw New Exception("No se pudo cargar la información de la compañía.")
            End If

            'Inicializar las configuraciones
            _CancelationConfig = New CLS_CancelacionConfig_Info
            ' CInt throws if ProjectCode is not numeric. The Catch of this method then reports it
            ' as a project-loading error.
            _CancelationConfig.ProjectsConfig.Add(New CancelacionConfigProjectsConfig With {.RFC = CompaniaInfo.Rfc, .ProjectId = CInt(LORVAVEX.PROCNASA.[GLOBAL].CONFIG.ProjectCode)})
            _CancelationConfig = _CancelationConfig.LoadOrSaveFromFile(ARCHIVO_CONFIGURACION_PROYECTOS)

            If _CancelationConfig.ProjectsConfig.Count > 1 Then
                _CancelationConfig.GeneralConfig.Attemps = 0
            End If

            If IsSilent() Then
                ' Setting the flag on the loaded object makes the next step start the monitor in
                ' silent runs.
                _CancelationConfig.GeneralConfig.AutomaticEnabled = True
            End If

            ' PerformClick goes through MonitorCancelationStartStop, which only acts if
            ' bEnableEvents is True at that moment. This is why the timer was created earlier in
            ' Load.
            If _CancelationConfig.GeneralConfig.AutomaticEnabled Then
                'Si es automática pues que el monitor este preparado
                StartStopButton.PerformClick()
            End If

            _ClientCancellationLastDateFile = IO.Path.Combine(Environment.CurrentDirectory, "CancelacionClienteUltimaHoraRevision.txt")
            _SupplierCancellationLastDateFile = IO.Path.Combine(Environment.CurrentDirectory, "CancelacionProveedorUltimaHoraRevision.txt")

            'Inicializar variables de negocio
            GetLastCheckedDateFromFile()
            ' Both reads create a missing time file seeded with yesterday, so the first schedule
            ' check has a baseline.
            GetLastCheckedDateFromFileSupplier()

        Catch ex As Exception
            Throw New Exception(String.Format("Error al cargar la información financiera del proyecto. El detalle del error es [{0}].", ex.Message))
        End Try

    End Sub

    ''' <summary>
    ''' Runs a client pass and then a supplier pass, each only when enabled in GeneralConfig and due
    ''' or silent. Per project, each pass switches the global context, logs the company RFC, queries
    ''' pending answers into a message list, and merges matching cancellation rows into its table.
    ''' If either pass ran, it notifies administrators per project, exports each table through the
    ''' grid to an xls file and e-mails the files. Finally it resets the answer flags and restores
    ''' the UI.
    ''' </summary>
    Private Sub SearchForCancelations()

        Dim bodyMessage As String = String.Empty
        Dim textoAttemps As String
        Dim dsCancelations = New DataTable
        Dim dsCancelations_Supplier = New DataTable

        ' Keyed by ProjectId. The client pass adds one list per project and the supplier pass
        ' appends to it or adds it. A ProjectId listed twice makes Add throw, and that project's
        ' error is logged.
        Dim messagesPorProyect = New Dictionary(Of Integer, List(Of String))

        'Clientes 
        If _CancelationConfig.GeneralConfig.SearchForClientCancellation Then

            Try

                ' OrElse makes silent mode skip the schedule. AndAlso means CheckAvalilable, which
                ' may increment the retry counter, is only evaluated once the first search after
                ' loading has passed.
                If ((Not _AutomaticCancellationClientAnswers) AndAlso CheckAvalilable()) OrElse IsSilent() Then

                    ' Marks that a pass ran. This drives the notification and report stage and the
                    ' UI restore in Finally, and makes the settings handler ignore clicks
                    ' meanwhile.
                    _StopExecute = True

                    'Configuraciones y variables post revisiones o intentos
                    _AutomaticCancellationClientAnswers = True

                    SetLogItemChecked(False)

                    AbleControls()
                    SetProgramMessage("Espere a que se realice el proceso de monitoreo de respuestas de cancelación de comprobantes.")

                    bodyMessage += "Mensaje automático."

                    'Enviar El numero de intentos
                    textoAttemps = String.Empty
                    ' The counter was already incremented by CheckAvalilable. For example, with
                    ' two of three retries used the suffix is " (2/3)", added both to the balloon
                    ' text and to the log line.
                    If _HasAttempsClient Then
                        textoAttemps = String.Format(" ({0}/{1})", _AttempsClient, _CancelationConfig.GeneralConfig.Attemps)
                        bodyMessage += textoAttemps
                    End If

                    SetVar(VERSION_INFO, True)
                    SetVar("Todos los clientes. Buscando respuestas de cancelación de comprobantes." & textoAttemps, True)

                    'Recorrer cada proyecto 
                    For Each primaryObjProject In _CancelationConfig.ProjectsConfig

                        Try

                            'Cambiar contexto al proyecto
                            If Not ConfigureProject(primaryObjProject.ProjectId) Then
                                Throw New Exception("No se pudo configurar el proyecto.")
                            End If

                            'Buscar información financiera del proyecto
                            Dim CompaniaInfo = (New CLS_CompaniaBAL).GetCompaniaInfo

                            If CompaniaInfo Is Nothing Then
                                Throw New Exception("No se pudo cargar la información de la compañía.")
                            End If

                            'Contexto al proyecto
                            SetVar(String.Format("Buscando respuestas de cancelación de comprobantes: RFC [{0}].", CompaniaInfo.Rfc), True)

                            Dim suppliers As New List(Of String)
                            'Buscar listado de proveedores a recibir cancelaciones
                            Dim _cancelation = New CLS_CancelacionCFDI
                            ' Overwritten for every project, so after the loop it reflects the
                            ' last project that reached this call. The list is filled with the
                            ' messages that are logged and later passed to NotificarAdministrador.
                            _HasAttempsClient = Not _cancelation.ConsultarRespuestasPendientesDeClientes(_CancelationConfig.GeneralConfig.AfterHour, suppliers, Nothing, False)
                            'Revisar los que si
                            If _cancelation.LastConsultedUUIDs IsNot Nothing AndAlso _cancelation.LastConsultedUUIDs.Count > 0 Then
                                Dim dsInvoicesclients = (New CLS_FacturasCancelacion_BAL).GetCancelaciones(_cancelation.LastConsultedUUIDs)
                                If dsInvoicesclients IsNot Nothing Then
                                    dsCancelations.Merge(dsInvoicesclients)
                                End If
                            End If
                            ' Registering the list here lets the notification stage find this
                            ' project's messages. A project that fails before this line gets no
                            ' entry.
                            messagesPorProyect.Add(primaryObjProject.ProjectId, suppliers)
                            SetVar(suppliers)

                        Catch ex As Exception
                            SetVar(String.Format("Proyecto RFC [{0}]. Proceso con problemas. El detalle del error es [{1}].", primaryObjProject.RFC, ex.Message), True)
                            'Continuar con los demas
                        End Try

                    Next

                    If Not _HasAttempsClient Then
                        _AttempsClient = 0
                    End If

                    ' Written after the loop even when individual projects failed, since their
                    ' errors are caught inside it. This time anchors the next hour and retry
                    ' checks.
                    SetLastCheckedDateFromFile(Now)

                End If

            Catch ex As Exception
                SetVar(String.Format("Todos los clientes. Proceso con problemas. El detalle del error es [{0}].", ex.Message), True)
            End Try

        End If

        'Recorrer la parte de proveedores
        If _CancelationConfig.GeneralConfig.SearchForSupplierCancellation Then
            Try

                If ((Not _AutomaticCancellationSupplierAnswers) AndAlso CheckAvalilableSupplier()) OrElse IsSilent() Then

                    _StopExecute = True

                    'Configuraciones y variables post revisiones o intentos
                    _AutomaticCancellationSupplierAnswers = True

                    SetLogItemChecked(False)

                    AbleControls()
                    SetProgramMessage("Espere a que se realice el proceso de monitoreo de respuestas de cancelación de comprobantes.")

                    ' When the client pass already wrote text, VERSION_INFO is appended as a
                    ' separator before the supplier part of the balloon text.
                    If Not String.IsNullOrWhiteSpace(bodyMessage) Then
                        bodyMessage += VERSION_INFO
                    End If
                    bodyMessage += "Mensaje automático."

                    'Enviar El numero de intentos
                    textoAttemps = String.Empty
                    If _HasAttempsSupplier Then
                        textoAttemps = String.Format(" ({0}/{1})", _AttempsSupplier, _CancelationConfig.GeneralConfig.Attemps)
                        bodyMessage += textoAttemps
                    End If

                    SetVar(VERSION_INFO, True)
                    SetVar("Todos los proveedores. Buscando respuestas de cancelación de comprobantes." & textoAttemps, True)

                    'Recorrer proyecto 
                    For Each primaryObjProject In _CancelationConfig.ProjectsConfig

                        Try

                            'Cambiar contexto al proyecto
                            If Not ConfigureProject(primaryObjProject.ProjectId) Then
                                Throw New Exception("No se pudo configurar el proyecto.")
                            End If

                            'Buscar información financiera del proyecto
                            Dim CompaniaInfo = (New CLS_CompaniaBAL).GetCompaniaInfo

                            If CompaniaInfo Is Nothing Then
                                Throw New Exception("No se pudo cargar la información de la compañía.")
                            End If

                            'Contexto al proyecto
                            SetVar(String.Format("Buscando respuestas de cancelación de comprobantes: RFC [{0}].", CompaniaInfo.Rfc), True)

                            Dim suppliers As New List(Of String)
                            'Buscar listado de proveedores a recibir cancelaciones
                            Dim _cancelation = New CLS_CancelacionCFDI
                            _HasAttempsSupplier = Not _cancelation.ConsultarRespuestasPendientesAProveedores(suppliers, False)
                            ' AutoCompletarInformacionComprobantes is called after the query and
                            ' before LastConsultedUUIDs is read for this project's rows.
                            _cancelation.AutoCompletarInformacionComprobantes()
                            'Revisar los que si
                            If _cancelation.LastConsultedUUIDs IsNot Nothing AndAlso _cancelation.LastConsultedUUIDs.Count > 0 Then
                                Dim dsInvoicesclients = (New CLS_FacturasCancelacion_BAL).GetCancelaciones(_cancelation.LastConsultedUUIDs)
                                If dsInvoicesclients IsNot Nothing Then
                                    dsCancelations_Supplier.Merge(dsInvoicesclients)
                                End If
                            End If

                            ' Supplier messages are appended to the client list for the same
                            ' project, so one notification covers both sides. A Nothing list is
                            ' replaced first.
                            If messagesPorProyect.ContainsKey(primaryObjProject.ProjectId) Then
                                Dim _listHelp As List(Of String) = messagesPorProyect(primaryObjProject.ProjectId)

                                If _listHelp Is Nothing Then
                                    _listHelp = New List(Of String)
                                End If
                                _listHelp.AddRange(suppliers)

                                messagesPorProyect(primaryObjProject.ProjectId) = _listHelp
                            Else
                                messagesPorProyect.Add(primaryObjProject.ProjectId, suppliers)
                            End If

                            SetVar(suppliers)

                        Catch ex As Exception
                            SetVar(String.Format("Proyecto RFC [{0}]. Proceso con problemas. El detalle del error es [{1}].", primaryObjProject.RFC, ex.Message), True)
                            'Continuar con los demas
                        End Try

                    Next

                    If Not _HasAttempsSupplier Then
                        _AttempsSupplier = 0
                    End If

                    SetLastCheckedDateFromFileSupplier(Now)

                End If

            Catch ex As Exception
                SetVar(String.Format("Todos los proveedores. Proceso con problemas. El detalle del error es [{0}].", ex.Message), True)
            End Try

        End If

        Try

            'Notificacion de actualización de información a los usuarios
            If TrayIcon.Visible Then
                'No mandar si hay algun mensaje
                If Not String.IsNullOrEmpty(bodyMessage.Trim) Then
                    ' The balloon is shown only while the form sits in the tray and some pass
                    ' added text to bodyMessage.
                    TrayIcon.BalloonTipTitle = "Cancelación de comprobantes"
                    TrayIcon.BalloonTipText = String.Format("Nueva información de cancelación de comprobantes. {0}", bodyMessage)
                    TrayIcon.ShowBalloonTip(5000)
                End If
            End If

            ' The notification and report stage runs only when at least one pass ran in this call.
            If _StopExecute Then
                For Each primaryObjProject In _CancelationConfig.ProjectsConfig
                    Try

                        'Cambiar contexto al proyecto
                        If Not ConfigureProject(primaryObjProject.ProjectId) Then
                            Throw New Exception("No se pudo configurar el proyecto.")
                        End If

                        SetVar(VERSION_INFO, True)
                        ' The indexer throws when the project has no entry in messagesPorProyect.
                        ' That error is caught and logged for the project, and the loop moves on.
                        ' ConfigureProject runs first so the call works in that project's context.
                        If _Cancelacion.NotificarAdministrador(messagesPorProyect(primaryObjProject.ProjectId)) Then
                            SetVar(String.Format("El proyecto [RFC={0}], su notificación fue enviada correctamente con las cancelaciones.", primaryObjProject.RFC), True)
                        End If

                    Catch ex As Exception
                        SetVar(String.Format("Proyecto RFC [{0}]. Proceso con problemas. El detalle del error es [{1}].", primaryObjProject.RFC, ex.Message), True)
                        'Continuar con los demas notificaciones a clientes
                    End Try
                Next

                Try

                    ' Reports are written under NotificacionClientes in the current directory with
                    ' fixed names, so each run overwrites the previous files.
                    Dim reportsPath As String = IO.Path.Combine(Environment.CurrentDirectory, "NotificacionClientes")

                    If Not IO.Directory.Exists(reportsPath) Then
                        IO.Directory.CreateDirectory(reportsPath)
                    End If

                    Dim lsPaths As List(Of String) = New List(Of String)

                    If dsCancelations IsNot Nothing AndAlso dsCancelations.Rows.Count > 0 Then

                        ' Adds a column holding the readable status. Each row's
                        ' GRD_CANCELACION_COLUMN value is cast to eEstatusCancelacion and
                        ' converted to text.
                        If Not dsCancelations.Columns.Contains(GRD_CANCELACION_COLUMN_NAME) Then
                            dsCancelations.Columns.Add(GRD_CANCELACION_COLUMN_NAME)
                        End If

                        For Each _row As DataRow In dsCancelations.Rows
                            _row(GRD_CANCELACION_COLUMN_NAME) = CLS_CancelacionCFDI.GetEstatusCancelacion(CType(_row(GRD_CANCELACION_COLUMN), CLS_ComprobanteInfo.eEstatusCancelacion))
                        Next

                        ' One grid serves both reports. It is bound to the client table, grouped
                        ' by ProjectId and exported, then rebound to the supplier table, grouped
                        ' by RfcProveedor and exported. Because ExportToXls writes what the grid
                        ' currently shows, each bind must come just before its export.
                        ResultsGrid.DataSource = dsCancelations

                        Dim column As DevExpress.XtraGrid.Columns.GridColumn = ResultsView.Columns("ProjectId")

                        If column IsNot Nothing Then
                            ResultsView.Columns(column.FieldName).Group()
                        End If

                        Dim _Path = System.IO.Path.Combine(reportsPath, "ReporteCancelaciones_Cliente.xls")
                        ResultsGrid.ExportToXls(_Path)
                        lsPaths.Add(_Path)

                    End If


                    If dsCancelations_Supplier IsNot Nothing AndAlso dsCancelations_Supplier.Rows.Count > 0 Then

                        If Not dsCancelations_Supplier.Columns.Contains(GRD_CANCELACION_COLUMN_NAME) Then
                            dsCancelations_Supplier.Columns.Add(GRD_CANCELACION_COLUMN_NAME)
                        End If

                        For Each _row As DataRow In dsCancelations_Supplier.Rows
                            _row(GRD_CANCELACION_COLUMN_NAME) = CLS_CancelacionCFDI.GetEstatusCancelacion(CType(_row(GRD_CANCELACION_COLUMN), CLS_ComprobanteInfo.eEstatusCancelacion))
                        Next

                        ResultsGrid.DataSource = dsCancelations_Supplier

                        Dim column As DevExpress.XtraGrid.Columns.GridColumn = ResultsView.Columns("RfcProveedor")

                        If column IsNot Nothing Then
                            ResultsView.Columns(column.FieldName).Group()
                        End If

                        Dim _Path = System.IO.Path.Combine(reportsPath, "ReporteCancelaciones_Proveedor.xls")
                        ResultsGrid.ExportToXls(_Path)
                        lsPaths.Add(_Path)

                    End If

                    ' The e-mail is sent only when a report was written and EmailConfig exists.
                    ' Otherwise the files stay in the reports folder.
                    If lsPaths IsNot Nothing AndAlso lsPaths.Count > 0 Then
                        If _CancelationConfig.EmailConfig IsNot Nothing Then
                            'Enviar correo
                            Dim _emailsent As New CLS_EmailSenderInfo
                            _emailsent.SmtpServer = _CancelationConfig.EmailConfig.Server
                            _emailsent.SmtpPort = _CancelationConfig.EmailConfig.Port
                            _emailsent.SmtpLogin = _CancelationConfig.EmailConfig.Login
                            ' The stored password is decrypted only when building the message, so
                            ' the configuration never holds it as plain text.
                            _emailsent.SmtpPassword = CLS_Encryption.Decrypt(_CancelationConfig.EmailConfig.Password)
                            _emailsent.EnableSSL = _CancelationConfig.EmailConfig.EnableSSL
                            _emailsent.HighPriority = True
                            _emailsent.DisplayName = "Notificación de cancelación"
                            _emailsent.Subject = "Notificación de cancelación"
                            _emailsent.Body = "Se adjuntan los registros existentes con estatus de Cancelación Cliente"
                            _emailsent.Sender = _emailsent.SmtpLogin

                            _emailsent.ReceiverList = New System.Collections.Specialized.StringCollection
                            _emailsent.ReceiverList.Add(_CancelationConfig.GeneralConfig.AdminEmail)
                            'Líneas adicionales, si el email se configuró con errores
                            If _emailsent Is Nothing Then
                                Throw New Exception("No se pudo cargar la información de envio de correo en la página de configuración.")
                            End If

                            ' Incomplete SMTP settings throw before sending. The outer Catch logs
                            ' the message and the report files are kept.
                            If String.IsNullOrWhiteSpace(_emailsent.SmtpServer) OrElse _emailsent.SmtpPort <= 0 OrElse String.IsNullOrWhiteSpace(_emailsent.SmtpLogin) OrElse String.IsNullOrWhiteSpace(_emailsent.SmtpPassword) Then
                                Throw New Exception("La información de envio por correo no está correctamente configurada. Se necesita el servidor, puerto y usuarios correctos para realizar la tarea.")
                            End If

                            Dim receiver = New List(Of String)
                            For Each _emailing In _emailsent.ReceiverList
                                If Not String.IsNullOrWhiteSpace(_emailing) AndAlso CLS_Email.IsValidEmailAddress(_emailing) Then
                                    receiver.Add(_emailing)
                                End If
                            Next

                            ' AdminEmail is the only candidate receiver. If it is blank or fails
                            ' IsValidEmailAddress, nothing is sent and the error is logged.
                            If (receiver.Count <= 0) Then
                                Throw New Exception("No se pudo cargar la información de las configuraciones, los destinatarios del email están vacios o corruptos.")
                            End If

                            'Mensaje
                            CLS_Email.SendEmailMessage(_emailsent.SmtpServer, _emailsent.SmtpPort, _emailsent.SmtpLogin, _emailsent.SmtpPassword, _emailsent.Sender, _emailsent.DisplayName, receiver, _emailsent.Subject, _emailsent.Body, False, True, lsPaths, _emailsent.EnableSSL)

                            SetVar(String.Format("El Correo fue enviado correctamente con éxito al siguiente destinatario [{0}].", _CancelationConfig.GeneralConfig.AdminEmail), True)

                            'Borrar los reportes que se mandaron
                            Try

                                ' Files are deleted only after a successful send. Deletion errors
                                ' are ignored so they cannot turn a delivered e-mail into a logged
                                ' failure.
                                For Each _file In lsPaths
                                    If Not String.IsNullOrWhiteSpace(_file) AndAlso System.IO.File.Exists(_file) Then
                                        System.IO.File.Delete(_file)
                                    End If
                                Next

                            Catch
                            End Try

                        End If
                    End If

                Catch ex As Exception
                    SetVar(ex.Message, True)
                End Try
            End If

        Catch ex As Exception
            SetVar(ex.Message, True)
        Finally

            ' Resetting both flags lets later ticks go through the schedule checks instead of the
            ' first-run skip.
            _AutomaticCancellationClientAnswers = False
            _AutomaticCancellationSupplierAnswers = False

            ' Controls were disabled only when a pass ran, so they are restored under the same
            ' condition.
            If _StopExecute Then
                'Permitir ejecución de thread
                SetLogItemChecked(True)
                EnableControls()
                SetProgramMessage(String.Empty)
                _StopExecute = False
            End If

        End Try


    End Sub

    ''' <summary>
    ''' Switches the global CONFIG to the given project. It returns False for an id of zero or less,
    ''' a project not found locally or through the license service, or any exception, which the
    ''' empty Catch absorbs. On success it writes name, license data, code and three connection
    ''' strings, plus the aliases CONN_STRING_SIST (Estuder), CONN_STRING_PASS and CONN_STRING_BOOK
    ''' (Ebook). The global context stays on the last project configured after a search.
    ''' </summary>
    Public Function ConfigureProject(_ProjectId As Integer) As Boolean

        ' Assigning to the function name sets the default result. The early exits and the empty
        ' Catch all fall through and return False.
        ConfigureProject = False

        Try

            If _ProjectId > 0 Then

                Dim _licenseProxy As New CLS_LicenseServiceProxy
                _licenseProxy.LicenseServiceActive()
                'Se revisa en el sistema si no existe primero
                Dim project = (New CLS_Project).GetProjectFromSys(_ProjectId)

                ' The local system lookup is tried first. The license service is asked only when
                ' it returns Nothing, and an Id of zero still counts as not found.
                If project Is Nothing Then
                    project = _licenseProxy.GetProject(_ProjectId)
                End If

                If project IsNot Nothing AndAlso project.Id > 0 Then

                    With LORVAVEX.PROCNASA.[GLOBAL].CONFIG
                        .ProjectName = project.ConfigurationName
                        .LicenseSerial = project.LicenseSerial
                        .LicenseObjectId = project.LicenseObjectId

                        .ProjectCode = CStr(project.Id)

                        .SystemConnectionString = SqlHelper.BuildSQLConnectionString(project.EbookServer, project.EbookUser, project.EbookPassword, project.EbookDatabase)
                        .EstuderConnectionString = SqlHelper.BuildSQLConnectionString(project.EstuderServer, project.EstuderUser, project.EstuderPassword, project.EstuderDatabase)
                        .PassConnectionString = SqlHelper.BuildSQLConnectionString(project.PasswordServer, project.PasswordUser, project.PasswordPassword, project.PasswordDatabase)
                        .CONN_STRING_SIST = .EstuderConnectionString
                        .CONN_STRING_PASS = .PassConnectionString
                        .CONN_STRING_BOOK = .SystemConnectionString
                    End With

                    Return True

                End If

            End If

        Catch ex As Exception
        End Try

    End Function

#End Region


End Class
