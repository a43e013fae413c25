Imports System.IO
Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.EntityObjects

''' <summary>
''' CancelaNET's settings screens (002_My) driven through their own handlers, against the database, the SMTP sink
''' and the WELLARIO stand-in. The modal boxes the handlers open are answered by Responder.
''' </summary>
Public Class PantallasConfiguracionTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so the configuration is reloaded and the project
    ''' code is reset to "1" before every test.
    ''' </summary>
    Public Sub New()
        Configuracion.Cargar()
        [GLOBAL].CONFIG.ProjectCode = "1"
    End Sub

    <Fact>
    Public Sub ConfiguracionGeneral_GuardaElTimbradorElegido()
        Dim bal As New CLS_GeneralConfigBAL
        ' This is a snapshot of the stored general configuration; the Finally block saves it back,
        ' so the changed combo index and production flag do not carry over into other tests.
        Dim antes = bal.LoadGeneralConfiguracion()
        Try
            Using frm As New GeneralConfigForm()
                frm.Show()
                frm.PsecfdiCombo.SelectedIndex = 7
                ' Inverting the current flag makes the save change the stored value, whatever that
                ' value was before.
                frm.CfdiProductionCheck.Checked = Not antes.CFDIEnProduccion
                ' Every modal box the save opens is closed as it appears; disposing the timer
                ' after the click stops it from answering later boxes.
                Using Responder(frm, Function(f) Cerrar(f))
                    frm.SaveItem.PerformClick()
                End Using
                Assert.False(frm.Visible)
            End Using
            Dim despues = bal.LoadGeneralConfiguracion()
            ' The stored field is converted to Integer to compare it with the combo index 7 chosen
            ' above.
            Assert.Equal(7, CInt(despues.PSECFDIconsultas))
            Assert.Equal(Not antes.CFDIEnProduccion, despues.CFDIEnProduccion)
        Finally
            bal.Save(antes)
        End Try
    End Sub

    <Fact>
    Public Sub CorreoDePrueba_LlegaAlServidorSmtp()
        ' A unique recipient lets Correos find only this run's message; Single fails when none or
        ' more than one arrived.
        Dim destino As String = Unico("prueba") & "@pruebas.local"
        Using frm As New SmtpSettingsForm()
            frm.SetSenderInfo(New CLS_EmailSenderInfo With {.SmtpServer = "127.0.0.1", .SmtpPort = 2525, .SmtpLogin = "cancelanet@lorvavex.local", .SmtpPassword = "buzon"})
            frm.Show()
            ' Capturar answers the first modal that has a text box and no grid with the recipient.
            ' Because of OrElse, any other modal, or one Capturar rejects, is closed by Cerrar.
            Using Responder(frm, Function(f) Capturar(f, destino) OrElse Cerrar(f))
                frm.SendTestButton.PerformClick()
            End Using
        End Using
        Dim correo As XElement = Correos(destino).Single
        Assert.Equal("Mensaje de prueba", correo.<Asunto>.Value)
        Assert.Equal("cancelanet@lorvavex.local", correo.<De>.Value)
    End Sub

    <Fact>
    Public Sub ServicioCaltaza_LaLlamadaDePruebaLlegaAlServicioDelCliente()
        ' The upper-cased GUID is the UUID sent through the form. Below, a fresh GUID that was
        ' never sent must yield estado 1, while this one yields 0.
        Dim uuid As String = Guid.NewGuid.ToString.ToUpper
        Using frm As New WebServiceConfigForm()
            frm.Show()
            ' The form's default endpoint is the same URL the WELLARIO object uses at the end of
            ' the test.
            Assert.Equal("http://127.0.0.1:8783/", frm.UrlEdit.Text)
            frm.OperationEdit.Text = "ReportarFacturaCancelable"
            Dim parametros = CType(frm.DataGrid.DataSource, DataTable)
            ' Each added row holds a name and then its value, in the column order of the grid's
            ' DataTable.
            parametros.Rows.Add("uuid", uuid)
            parametros.Rows.Add("rfc", "PRO010101AB1")
            Dim visto As String = Nothing
            ' Leer always returns True, so the response window is both read into visto and closed.
            Using Responder(frm, Function(f) Leer(f, visto) AndAlso Cerrar(f))
                frm.InvokeButton.PerformClick()
            End Using
            ' The "ns1:" prefix is removed so the match works whether or not the reply element
            ' carries that namespace prefix.
            Assert.Contains("<estado>0</estado>", visto.Replace("ns1:", ""))
        End Using
        Dim wellario As New CLS_WELLARIO_BAL With {.WebServiceUrl = "http://127.0.0.1:8783/"}
        Assert.Equal(0, wellario.ComprobarFacturasaCancelar(StringTable.GetString(-1043512555), uuid, "PRO010101AB1", "").estado)
        Assert.Equal(1, wellario.ComprobarFacturasaCancelar(StringTable.GetString(-1043512555), Guid.NewGuid.ToString, "PRO010101AB1", "").estado)
    End Sub

    <Fact>
    Public Sub ClasificacionUsuarios_AgregaElUsuarioElegidoYLoGuarda()
        Dim bal As New CLS_ClasificacionUsuario_BAL
        Dim id As Integer = bal.Save(New CLS_ClasificacionUsuario_Info With {.Clave = "P", .Nombre = Unico("Clasificacion "), .Clasificacion = "Pruebas"})
        ' The name is read back from storage so the comparisons use exactly the text that was
        ' saved.
        Dim nombre As String = bal.GetEntityObject(id).Nombre
        Using frm As New UserClassificationForm()
            frm.Show()
            ' For each modal, a row showing the classification name is tried first, then a row
            ' showing "Administrador"; otherwise the box is closed.
            Using Responder(frm, Function(f) Elegir(f, nombre) OrElse Elegir(f, "Administrador") OrElse Cerrar(f))
                frm.UserEdit.PerformClick(Nothing)
                Assert.Equal(nombre, frm.UserEdit.Text)
                frm.AddButton.PerformClick()
                frm.SaveItem.PerformClick()
            End Using
        End Using
        ' Exactly one user, ADM, must end up linked to the new classification.
        Assert.Equal({"ADM"}, bal.GetEntityObject(id).Usuarios.Select(Function(u) u.Usuario_).ToArray)
    End Sub

    <Fact>
    Public Sub Cancelaciones2_GuardaLoQueLeeLaCapaDeNegocio()
        Dim admin As String = Unico("admin") & "@pruebas.local"
        ' Declaring the timer in the same Using keeps it answering modals through every click
        ' below and disposes it together with the form.
        Using frm As New CancelationConfigForm2(), avisos As Timer = Responder(frm, Function(f) Cerrar(f))
            frm.Show()
            frm.AdminEmailEdit.Text = admin
            ' Only the hour and minute count; the final Contains checks for 7:45 and ignores the
            ' date part.
            frm.HourTimeEdit.EditValue = New Date(2024, 1, 1, 7, 45, 0)
            frm.AddHourButton.PerformClick()
            frm.AttemptsSpin.Value = 4
            frm.SaveButton.PerformClick()
        End Using
        Dim leida As CLS_CancelacionConfig_Info = New CLS_Cancelacion_BAL().LoadXMLConfig()
        Assert.Equal(admin, leida.GeneralConfig.AdminEmail)
        Assert.Equal(4, leida.GeneralConfig.Attemps)
        Assert.Contains(leida.DailyHours, Function(h) h.Hour.Hour = 7 AndAlso h.Hour.Minute = 45)
    End Sub

    <Fact>
    Public Sub Cancelaciones_GuardaEnElArchivoQueLeeLaCapaDeNegocio()
        Dim admin As String = Unico("admin") & "@pruebas.local"
        ' Unico("R") gives "R" followed by 12 hex digits. Substring(0, 12) keeps "R" plus 11 of
        ' them, upper-cased, for example "R3F9A0C1B2D4".
        Dim rfc As String = Unico("R").Substring(0, 12).ToUpper
        ' Saving a default configuration first means the form starts from known settings rather
        ' than those left by an earlier run.
        Call New CLS_CancelacionConfig_Info().SaveToFile("CancelaNET_1.xpacet")
        Using frm As New CancelationConfigForm(), avisos As Timer = Responder(frm, Function(f) Cerrar(f))
            frm.Show()
            frm.AdminEmailEdit.Text = admin
            frm.SpinRejectAfterHours.EditValue = 48D
            frm.SettingsTabs.SelectedTabPage = frm.ProjectsTab
            frm.NewProjectButton.PerformClick()
            frm.RfcTextEdit.Text = rfc
            frm.ProjectIdLookUp.EditValue = 1
            frm.AddProjectButton.PerformClick()
            frm.SaveButton.PerformClick()
        End Using
        Dim leida As CLS_CancelacionConfig_Info = New CLS_Cancelacion_BAL().LoadXMLConfig()
        Assert.Equal(admin, leida.GeneralConfig.AdminEmail)
        Assert.Equal(48, leida.GeneralConfig.RejectAfterHours)
        ' The project list is read straight from the file, apart from LoadXMLConfig, to confirm
        ' the new RFC and project 1 were written there.
        Assert.Contains(New CLS_CancelacionConfig_Info().LoadOrSaveFromFile("CancelaNET_1.xpacet").ProjectsConfig, Function(p) p.RFC = rfc AndAlso p.ProjectId = 1)
    End Sub

    <Fact>
    Public Sub DestinatarioDeCorreo_RegresaLaDireccionYElMotivo()
        Using frm As New EmailRecipientDialog()
            frm.SetEmail("proveedor@pruebas.local")
            frm.SetHeading("Factura A-1")
            frm.Show()
            frm.MessageEdit.Text = "No procede la cancelación"
            frm.SaveButtonItem.PerformClick()
            ' A successful save leaves DialogResult.Yes, and the getters return the values
            ' entered.
            Assert.Equal(DialogResult.Yes, frm.DialogResult)
            Assert.Equal("proveedor@pruebas.local", frm.GetEmail())
            Assert.Equal("No procede la cancelación", frm.GetMessage())
        End Using
    End Sub

#Region "Auxiliares"
    ''' <summary>
    ''' Mientras no se desecha, cada 100 ms aplica Accion a la ventana modal abierta que no es la pantalla probada.
    ''' </summary>
    Private Shared Function Responder(ByVal Pantalla As Form, ByVal Accion As Func(Of Form, Boolean)) As Timer
        ' A Forms timer ticks through the message loop, which keeps running inside a modal box, so
        ' the handler reaches boxes opened synchronously by PerformClick.
        Dim Reloj As New Timer With {.Interval = 100}
        AddHandler Reloj.Tick, Sub()
                                   ' The list is copied because Accion may close forms, which
                                   ' would change OpenForms while it is being enumerated.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                       ' The tested screen and hidden or non-modal forms are
                                       ' skipped. The Boolean result is ignored here; it only
                                       ' drives the OrElse and AndAlso chains in the callers.
                                       If f IsNot Pantalla AndAlso f.Visible AndAlso f.Modal Then Accion(f)
                                   Next
                               End Sub
        Reloj.Start()
        Return Reloj
    End Function

    Private Shared Function Cerrar(ByVal f As Form) As Boolean
        ' Returning True lets this helper end an OrElse chain as the fallback or follow an
        ' AndAlso.
        f.Close()
        Return True
    End Function

    ''' <summary>Escribe el texto en la caja de texto de un diálogo que la tiene (InputBox) y lo acepta.</summary>
    Private Shared Function Capturar(ByVal f As Form, ByVal Texto As String) As Boolean
        Dim caja As TextBox = Controles(f).OfType(Of TextBox).FirstOrDefault
        ' Forms that contain a grid are left to Elegir, so lookup lists are not treated as input
        ' boxes.
        If caja Is Nothing OrElse Controles(f).OfType(Of DataGridView).Any Then Return False
        caja.Text = Texto
        ' Setting DialogResult on a modal form closes it, and the caller receives OK.
        f.DialogResult = DialogResult.OK
        Return True
    End Function

    ''' <summary>En una ayuda (lista de renglones), elige el renglón que muestra el texto.</summary>
    Private Shared Function Elegir(ByVal f As Form, ByVal Texto As String) As Boolean
        Dim lista As DataGridView = Controles(f).OfType(Of DataGridView).FirstOrDefault
        If lista Is Nothing Then Return False
        ' A row matches when any of its cells, converted to a string, equals the text exactly.
        Dim renglon = lista.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) r.Cells.Cast(Of DataGridViewCell).Any(Function(c) Convert.ToString(c.Value) = Texto))
        If renglon Is Nothing Then Return False
        lista.CurrentCell = renglon.Cells(0)
        f.DialogResult = DialogResult.OK
        Return True
    End Function

    ''' <summary>Guarda el texto más largo que muestra la ventana (el visor de la respuesta).</summary>
    Private Shared Function Leer(ByVal f As Form, ByRef Texto As String) As Boolean
        ' The longest Text among all nested controls is kept; if the form has no controls, Texto
        ' becomes Nothing.
        Texto = Controles(f).Select(Function(c) c.Text).OrderByDescending(Function(t) t.Length).FirstOrDefault
        Return True
    End Function

    Private Shared Function Controles(ByVal c As Control) As IEnumerable(Of Control)
        ' Flattens the tree depth-first: each child comes first, followed by all of its
        ' descendants.
        Return c.Controls.Cast(Of Control).SelectMany(Function(h) {h}.Concat(Controles(h)))
    End Function

    Private Shared Function Unico(ByVal Prefijo As String) As String
        ' Adds the first 12 hex digits of a GUID, for example "prueba" becomes
        ' "prueba3f9a0c1b2d4e".
        Return Prefijo & Guid.NewGuid.ToString("N").Substring(0, 12)
    End Function
#End Region
End Class
