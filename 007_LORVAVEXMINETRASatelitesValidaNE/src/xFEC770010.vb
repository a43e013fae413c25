''' <summary>
''' Lets a user enter a start and end date and run a fixed background process through a
''' business-layer control object. On load it creates the splash, replaces the control with one
''' built from GetProcess, and subscribes to its callback. The button sets the control for a manual,
''' form-driven run without the server and starts it. Progress comes back through the callback,
''' which drives the splash and message boxes by step name. The load handler must run first, since
''' the splash and the callback subscription are set up only there.
''' </summary>
Public Class xFEC770010

#Region "Fields"
    Private control As New BusinessLayer.Procesos.CLS_control
    Private splash As PROCNASA.Controls.CTRL_LoadingSplash

#End Region

#Region "Constructors"
    Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
    End Sub

#End Region

#Region "Methods"
    'Form Methods

    Private Sub xFEC770010_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            FormNameBarStaticItem.Caption = Me.Name
            ' The splash is bound to this form and reused by every callback step, so it must exist
            ' before Start is called.
            splash = New PROCNASA.Controls.CTRL_LoadingSplash(Me)
            Dim objProcess As EntityObject.Procesos.CLS_LorvavexProcess_Info = Me.GetProcess
            ' Replaces the field's default instance; the callback handler is attached only to this
            ' new one.
            control = New BusinessLayer.Procesos.CLS_control(objProcess, "")
            AddHandler control.OnCallback, AddressOf start_OnCallback
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        Try

            ' Either date empty is rejected; Start runs only when both are filled.
            If dtFechaIni.Text = "" Or dtFechaFin.Text = "" Then
                MsgBox("Debe ingresar su UUID")
            Else
                ' These setters run on every click, so the run is manual and form-driven whatever
                ' the ISAUTO, SERVER0 and FORM values set in GetProcess, where FORM is False.
                control.SetIsAuto(False)
                control.SetWithServer0(False)
                control.SetWithForm(True)
                control.Start(dtFechaIni.Text, dtFechaFin.Text)
            End If
        Catch ex As Exception
            MsgBox(String.Format("Error:{0}", ex.Message), MsgBoxStyle.OkOnly, "Informacion")
        End Try
    End Sub

    Private Sub start_OnCallback(ByVal sender As Object, ByVal e As PROCNASA.BackgroundTask.CLS_BackgroundResponseInfo)

        Try
            ' Step names not listed here fall through with no action.
            Select Case e.StepCustom
                Case "SHOWLOADING"
                    ' The flag stays False from SHOWLOADING until a HIDELOADING step arrives.
                    bEnableEvents = False
                    splash.Show(e.MssgGral, e.MssgDet)
                Case "FINISHED"
                    splash.SetProgressValue(100)
                    splash.Refresh()
                    ' The one-second pause keeps the full bar visible before the completion
                    ' message appears.
                    Threading.Thread.Sleep(1000)
                    MessageBox.Show("Proceso finalizado.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case "HIDELOADING"
                    bEnableEvents = True
                    splash.Hide()
                Case "SHOWMSSG"
                    MessageBox.Show(e.MssgGral, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case "SHOWERROR"
                    MessageBox.Show(e.MssgGral, "Información", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Información", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each call builds a new description with fixed identity text; only the server address and
    ''' port come from global configuration.
    ''' </summary>
    Private Function GetProcess() As EntityObject.Procesos.CLS_LorvavexProcess_Info
        Dim ObjProcess As New EntityObject.Procesos.CLS_LorvavexProcess_Info With
        {
            .ID = "1",
            .PROCESSID = "2e7c2574-e1e2-4d39-be02-dc11788e9020",
            .MODULE = "ValidaNET",
            .NAME = "Eliminar Registros de ValidaNET",
            .DESCRIPTION = "Eliminar las ordenes de compra registradas en ValidaNET.",
            .ISAUTO = False,
            .SERVER0 = False,
            .FORM = False,
            .SERVER0IP = PROCNASA.GLOBAL.CONFIG.SERVER0IP,
            .SERVER0PORT = PROCNASA.GLOBAL.CONFIG.SERVER0PORT
        }

        Return ObjProcess
    End Function
#End Region

End Class
