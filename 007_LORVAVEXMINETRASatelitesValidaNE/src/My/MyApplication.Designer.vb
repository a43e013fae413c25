Namespace My
	
	Partial Friend Class MyApplication
		
		Public AppParams As String = ""
		Public ExistParam As Boolean = False
		Public OptionParameters As System.Collections.Specialized.StringCollection
		Public Const Server As String = "ConnectionServer"
		Private ClientStream As System.IO.Pipes.NamedPipeClientStream
		
		<Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
		Public Sub New()
			MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
			Me.IsSingleInstance = false
			Me.EnableVisualStyles = true
			Me.SaveMySettingsOnExit = true
			Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
		End Sub
		
		<Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
		Protected Overrides Sub OnCreateMainForm()
			Me.MainForm = Global.LORVAVEX.MINETRA.Satelites.ValidaNET.xVEM100011
		End Sub
	End Class
End Namespace
