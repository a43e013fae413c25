' Dispatches a menu option key to handlers that open invoicing, cancellation, configuration and
' satellite-report forms, or run cancellation checks without a window. PerformOption normalises
' the inherited OptionKeys and matches it against literal keys and keys read from StringTable; a
' key that matches nothing shows an informational box. Most handlers read positional string
' arguments from the inherited ParameterList, check their count and format, sometimes load a
' license, and turn exceptions into a warning box. The CN089 path first runs
' ConfigureProjectFromParameters, which rewrites the global project configuration and connection
' strings and can end the process. OptionCN086 instead reports progress to another process over a
' named pipe and always ends the process.
Imports LORVAVEX.MINETRA
Imports LORVAVEX.MINETRA.Satelites
Imports LORVAVEX.MINETRA.WinForms.Common

''' <summary>
''' Sealed so nothing else can add keys. Most handlers are private and are reached only through
''' PerformOption; OpenCfdi40Form, OpenCfdi33Form and ShowCfdiStatus are public and read the same
''' shared ParameterList.
''' </summary>
Public NotInheritable Class InvoiceMenuOptions
  Inherits BaseMenuOptions
  ''' <summary>
  ''' The key string is passed straight to the base constructor and is not normalised here;
  ''' PerformOption trims and upper-cases it each time it is matched.
  ''' </summary>
  Public Sub New(ByVal sKeys As String)
    MyBase.New(sKeys)
  End Sub

  Public Overrides Sub PerformOption()
    ' Matching ignores case and surrounding spaces, so " opcioncn081 " selects OptionCN081. Only
    ' the incoming key is normalised: literal labels must be written in upper case, and a
    ' StringTable key can match only if its stored text is already upper case.
    Select Case MyBase.OptionKeys.Trim().ToUpper()
      Case "OPCIONCN081"
        OptionCN081()
      Case "OPCIONCN081FACTURAK"
        OptionCN081Facturak()
      Case "OPCIONCN082"
        OpenCfdi40Form()
      Case "OPCIONCN083"
        OpenCfdi33Form()
      Case "OPCIONCN084"
        OptionCN084()
      Case "OPCIONCN085"
        OptionCN085()
      Case "OPCIONCN086"
        OptionCN086()
      Case "OPCIONCN087"
        OptionCN087()
      Case "OPCIONCN088"
        OptionCN088()
      Case "OPCIONCN089"
        ' Must run before OptionCN089 so the form works against the project named in the
        ' parameters. It sits outside any Try here, so if it throws the exception leaves
        ' PerformOption and OptionCN089 never runs. It can also end the process.
        ConfigureProjectFromParameters(MyBase.ParameterList)
        OptionCN089()
      Case "OPCIONCN090"
        OptionCN090()
      Case "OPCIONREVALIDARCFDI"
        OpcionRevalidarCFDI()
      Case StringTable.GetString(-1043518210)
        OptionConsultarRespuestasPendientes()
      Case StringTable.GetString(-1043518271)
        OptionAceptarCancelacion()
      Case StringTable.GetString(-1043518252)
        OptionRechazarCancelacion()
      Case "OPCION_FACTURA_SERIAL_OBJ"
        OptionSerialFacturasPdf()
      Case StringTable.GetString(-1043518424)
        OptionSatelliteXml()
      Case StringTable.GetString(-1043518403)
        OptionSatelliteAcuse()
      Case StringTable.GetString(-1043518366)
        OptionClasificacionUsuarios()
      Case StringTable.GetString(-1043518438)
        OptionConfiguracionGeneral()
      Case StringTable.GetString(-1043518374)
        OptionCancelaciones()
      Case StringTable.GetString(-1043518034)
        OptionConfiguracionWebService()
      Case StringTable.GetString(-1043518358)
        OptionCancelarFacturas()
      Case StringTable.GetString(-1043518031)
        OptionCancelacionModo()
      Case StringTable.GetString(-1043518452)
        OptionCancelacion2()
      Case StringTable.GetString(-1043518441)
        ShowCfdiStatus()
      Case StringTable.GetString(-1043518350)
        OptionPruebaNotificacion()
      Case Else
        ' Shows the key after trimming and upper-casing, which is the form the Case labels were
        ' compared against.
        MessageBox.Show(String.Format("La opción '{0}' no está definida.",
                                      MyBase.OptionKeys.Trim().ToUpper()),
                        "Información",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information)
    End Select
  End Sub

#Region " OPCIONES MENÚ "

  Private Sub OptionCN081()
    Dim ebookInfo As New CoreFoundation.eBook.EntityObjects.CLS_BookInfo
    ' Loads the book record with id "42". If the lookup returns Nothing, reading Id below throws,
    ' and with no Catch in this method the exception goes back to PerformOption's caller.
    ebookInfo = (New CoreFoundation.eBook.BusinessLayer.CLS_Book).GetBook("42")

    Dim frm As New WinForms.eBook.xEBC110014
    Try
      frm.OnlyOneDocument = True
      frm.BookId = ebookInfo.Id
      ' Opens the document one before ActualFolio: with ActualFolio 150 the dialog is given
      ' document 149.
      frm.DocumentNumber = ebookInfo.ActualFolio - 1
      frm.ShowDialog()
    Finally
      ' Disposing in Finally releases the modal dialog even when setting a property or ShowDialog
      ' throws.
      frm.Dispose()
    End Try
  End Sub
  Private Sub OptionCN081Facturak()
    Dim frm As New Facturak.eFacturasWinForms.xFEC230011
    frm.ShowDialog()
  End Sub
  Public Sub OpenCfdi40Form()

    ' Reloads the general configuration into the shared module field first, so the version test
    ' below reads the stored setting and not an earlier copy.
    Satelites.Facturak.MOD_General.gGeneralConfig = _
    New Facturak.BusinessLayer.CLS_GeneralConfigBAL() _
    .LoadGeneralConfiguracion()

    ' Both branches are cast to Object, so the CargarCartasPorte20 call below is bound late and
    ' only resolved at run time; each form picked here must expose that method. A v4 setting
    ' selects xFEC260010 and any other value selects xFEC240011.
    Dim fac = If(Facturak.MOD_General.gGeneralConfig.CFDVersion = CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo.eCFDVersion.VersionCFDv4,
                 CType(New Facturak.eFacturasWinForms.xFEC260010, Object),
                 CType(New Facturak.eFacturasWinForms.xFEC240011, Object))
    fac.CargarCartasPorte20()
  End Sub
  Public Sub OpenCfdi33Form()

    ' Same flow as OpenCfdi40Form, but a v4 setting selects xFEC240012. Both methods fall back to
    ' xFEC240011.
    Satelites.Facturak.MOD_General.gGeneralConfig = _
    New Facturak.BusinessLayer.CLS_GeneralConfigBAL() _
    .LoadGeneralConfiguracion()

    Dim fac = If(Facturak.MOD_General.gGeneralConfig.CFDVersion = CoreFoundation.eBook.EntityObjects.Facturak.CLS_GeneralConfigInfo.eCFDVersion.VersionCFDv4,
                 CType(New Facturak.eFacturasWinForms.xFEC240012, Object),
                 CType(New Facturak.eFacturasWinForms.xFEC240011, Object))
    fac.CargarCartasPorte20()
  End Sub
  Private Sub OptionCN084()
    Try
      If Not ParameterList Is Nothing AndAlso ParameterList.Count > 0 Then
        ' The first parameter is converted from text to the cancellation type enum. Non-numeric
        ' text throws, and the Catch below reports it.
        Dim TipoCancelacion As Facturak.EntityObjects.CLS_FacturasCancelacion_Info.eTipoCancelacion = ParameterList(0)
        ' Only Normal and TestMode open the form; any other numeric value ends the method without
        ' a message.
        If TipoCancelacion = Facturak.EntityObjects.CLS_FacturasCancelacion_Info.eTipoCancelacion.Normal OrElse TipoCancelacion = Facturak.EntityObjects.CLS_FacturasCancelacion_Info.eTipoCancelacion.TestMode Then
          Dim frm As New CancelationsForm
          frm.SetCancelationType(TipoCancelacion)
          SatelliteLauncher.RunSingleInstance(frm)
        End If
      Else
        MessageBox.Show("No se encontró el rango de documentos en parametros para continuar...", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)

      End If
    Catch ex As Exception
      MessageBox.Show(String.Format("Error al revisar la cancelación de documentos. {0}", ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub
  Private Sub OptionCN085()
    Dim frm As WinForms.xFrmProgress = Nothing
    Try
      ' Nothing runs unless the user answers Yes.
      If MessageBox.Show("Se procederá a revisar el estatus de los CFDI's pendientes por cancelar, ¿desea continuar?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
        Dim bll As New CancelaNET.BusinessLayer.CLS_Cancelacion_CHK
        bll.ApplicationPath = Application.StartupPath
        ' The progress window is built from the business object's ProgressTable before the check
        ' starts and is shown modeless with Show, so it does not block the call that follows.
        frm = New WinForms.xFrmProgress(bll.ProgressTable)
        frm.Show()
        bll.ExecuteAssemblyBookStructure()

        MessageBox.Show("Proceso terminado correctamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If
    Catch ex As Exception
      MessageBox.Show(String.Format("Error al revisar la cancelación de CFDIs's por cancelar. {0}", ex.Message))
    Finally
      ' frm is still Nothing if the user declined or the failure happened before it was created,
      ' so the check avoids disposing Nothing.
      If Not frm Is Nothing Then frm.Dispose()
    End Try
  End Sub
  ''' <summary>
  ''' Runs with no window: it connects as a client to the local pipe "cancelanetProc", forwards each
  ''' ProgressPercent event as text, sends an error text if something fails, and in every case ends
  ''' the process.
  ''' </summary>
  Private Sub OptionCN086()
    Try
      pipeClient = New System.IO.Pipes.NamedPipeClientStream("cancelanetProc")
      Dim bll As New CancelaNET.BusinessLayer.CLS_Cancelacion_CHK
      ' Connect without a timeout waits until a server for that pipe exists.
      pipeClient.Connect()
      bll.ApplicationPath = Application.StartupPath
      ' The handler must be attached before ExecuteAssemblyBookStructure starts, or progress
      ' raised during the run is not forwarded.
      AddHandler bll.ProgressPercent, Sub(n As Integer)
                                        WriteProgressPipe(CShort(n))
                                      End Sub
      bll.ExecuteAssemblyBookStructure()
    Catch ex As Exception
      ' If the failure came before the pipe connected, this write also throws from inside the
      ' Catch; the Finally still runs and ends the process.
      WriteProgressPipe(String.Format("Ocurrió un error inesperado. Err: ({0})", ex.Message))
    Finally
      ' Environment.Exit ends the whole process with code 0 on both success and error, so control
      ' never returns to the menu.
      Environment.Exit(0)
    End Try
  End Sub

  ''' <summary>
  ''' Shared between OptionCN086 and the WriteProgressPipe overloads. It is assigned only in
  ''' OptionCN086, so the writers can be used only after that method has connected it.
  ''' </summary>
  Dim pipeClient As System.IO.Pipes.NamedPipeClientStream
  ''' <summary>
  ''' Turns a percentage into the progress text: 45 is sent as "ProgressPercent:45".
  ''' </summary>
  Private Sub WriteProgressPipe(ByVal n As Int16)
    WriteProgressPipe("ProgressPercent:" & n.ToString())
  End Sub
  Private Sub WriteProgressPipe(ByVal msg As String)
    ' ASCII encoding turns each non-ASCII character into '?', so "Ocurrió" reaches the pipe as
    ' "Ocurri?". Messages are written one after another with no separator or length prefix, so the
    ' reader receives a continuous byte stream.
    Dim data = System.Text.Encoding.ASCII.GetBytes(msg)
    pipeClient.Write(data, 0, data.Length)

  End Sub
  Private Sub OptionCN087()
    Try
      ' Remains False when no parameters are given.
      Dim mostrarMensajes As Boolean = False
      If Not ParameterList Is Nothing AndAlso ParameterList.Count > 0 Then
        ' The string parameter is compared with a number through implicit conversion, so
        ' non-numeric text throws and is reported by the Catch. A positive value takes the result
        ' of LoadLicense; zero or a negative value gives True.
        If ParameterList(0) > 0 Then
          mostrarMensajes = SatelliteLauncher.LoadLicense(ParameterList(0))
        Else
          mostrarMensajes = True
        End If
      End If
      Dim rv As New CancellationMonitorForm()
      ' The flag computed above is passed unchanged to SetSilent.
      rv.SetSilent(mostrarMensajes)
      SatelliteLauncher.RunSingleInstance(rv)
    Catch ex As Exception
      MessageBox.Show(String.Format(StringTable.GetString(-1043517453), ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub
  Private Sub OptionCN088()
    Try
      If Not ParameterList Is Nothing AndAlso ParameterList.Count > 0 Then
        ' Same validation as OptionCN084: a numeric first parameter converted to the cancellation
        ' type, and only Normal or TestMode go on.
        Dim TipoCancelacion As Facturak.EntityObjects.CLS_FacturasCancelacion_Info.eTipoCancelacion = ParameterList(0)
        If TipoCancelacion = Facturak.EntityObjects.CLS_FacturasCancelacion_Info.eTipoCancelacion.Normal OrElse TipoCancelacion = Facturak.EntityObjects.CLS_FacturasCancelacion_Info.eTipoCancelacion.TestMode Then
          Dim frm As New CancelacionDetailForm()
          frm.TipoCancelacion = TipoCancelacion
          SatelliteLauncher.RunSingleInstance(frm)
        End If
      Else
        MessageBox.Show("No se encontró el rango de documentos en parametros para continuar...", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If
    Catch ex As Exception
      MessageBox.Show(String.Format("Error al revisar la cancelación de documentos. {0}", ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub
  ''' <summary>
  ''' Needs the cancellation type in the first parameter; an optional second parameter equal to
  ''' "MANUAL" in any case, such as "Manual", sets the manual flag passed to SetAutoMode. A missing
  ''' or different second parameter leaves it False.
  ''' </summary>
  Private Sub OptionCN089()
    Try
      If Not ParameterList Is Nothing AndAlso ParameterList.Count > 0 Then
        Dim TipoCancelacion As Facturak.EntityObjects.CLS_FacturasCancelacion_Info.eTipoCancelacion = ParameterList(0)
        Dim manual As Boolean = False
        If ParameterList.Count > 1 Then
          If ParameterList(1).ToUpper = "MANUAL" Then
            manual = True
          End If
        End If
        If TipoCancelacion = Facturak.EntityObjects.CLS_FacturasCancelacion_Info.eTipoCancelacion.Normal OrElse TipoCancelacion = Facturak.EntityObjects.CLS_FacturasCancelacion_Info.eTipoCancelacion.TestMode Then
          Dim frm As New CancellationForm()
          frm.SetCancelType(TipoCancelacion)
          frm.SetAutoMode(manual)
          SatelliteLauncher.RunSingleInstance(frm)
        End If
      Else
        MessageBox.Show("No se encontró el rango de documentos en parametros para continuar...", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If
    Catch ex As Exception
      MessageBox.Show(String.Format("Error al revisar la cancelación de documentos. {0}", ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub

  Private Sub OptionCN090()
    Try
      ' Opens the second configuration form modally. It shares its error text with
      ' OpcionRevalidarCFDI, which opens CancelationConfigForm.
      Dim frm As New CancelationConfigForm2()
      frm.ShowDialog()
    Catch ex As Exception
      MessageBox.Show(String.Format("Error al desactivar o activar la cancelación. {0}", ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub

  Private Sub OpcionRevalidarCFDI()
    Try
      Dim frm As New CancelationConfigForm()
      frm.ShowDialog()
    Catch ex As Exception
      MessageBox.Show(String.Format("Error al desactivar o activar la cancelación. {0}", ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub

  Private Sub OptionConsultarRespuestasPendientes()
    Try
      ' Requires at least one parameter, which must be numeric; each failed check shows a message
      ' and returns before any work starts.
      If ParameterList Is Nothing OrElse ParameterList.Count <= 0 Then
        MessageBox.Show(StringTable.GetString(-1043517598), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return
      End If
      If Not IsNumeric(ParameterList(0)) Then
        MessageBox.Show(StringTable.GetString(-1043519322), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return
      End If
      ' Zero or a negative number skips license loading and the query still runs.
      If CInt(ParameterList(0)) > 0 Then
        SatelliteLauncher.LoadLicense(CInt(ParameterList(0)))
      End If
      ' Both collaborators are set in the initializer, so they are in place before
      ' ConsultarRespuestasPendientesAProveedores is called with an empty list and True.
      Dim cancelacionCfdi As New Facturak.BusinessLayer.CLS_CancelacionCFDI() With {
        .InvoiceFunctions = New Facturak.eFacturasWinForms.CLS_Invoices(),
        .Interface2Guardata = New Facturak.eFacturasWinForms.CLS_Interface2Guardata()}
      cancelacionCfdi.ConsultarRespuestasPendientesAProveedores(New List(Of String)(), True)
    Catch ex As Exception
      MessageBox.Show(String.Format(StringTable.GetString(-1043519260), ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub

  Private Sub OptionAceptarCancelacion()
    Try
      ' Expects the cancellation identifier in the first parameter and a numeric license number in
      ' the second, so at least two entries are required.
      If ParameterList Is Nothing OrElse ParameterList.Count <= 1 Then
        MessageBox.Show(StringTable.GetString(-1043519268), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return
      End If
      If Not IsNumeric(ParameterList(1)) Then
        MessageBox.Show(StringTable.GetString(-1043519322), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return
      End If
      If CInt(ParameterList(1)) > 0 Then
        SatelliteLauncher.LoadLicense(CInt(ParameterList(1)))
      End If
      ' The checks run in a fixed order: record found, issuer RFC not blank, status still
      ' SolicitudPendiente, then the user's Yes. Any failed check shows a message and returns
      ' before AceptarCancelacion is called.
      Dim cancelacionInfo As Facturak.EntityObjects.CLS_FacturasCancelacion_Info = New Facturak.BusinessLayer.CLS_FacturasCancelacion_BAL().GetCancelacionInfo(ParameterList(0))
      If cancelacionInfo Is Nothing Then
        MessageBox.Show(String.Format(StringTable.GetString(-1043519458), ParameterList(0)), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return
      End If
      If String.IsNullOrWhiteSpace(cancelacionInfo.RFCEmisor) Then
        MessageBox.Show(StringTable.GetString(-1043519417), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return
      End If
      ' Only a request still pending an answer can be accepted; every other status stops here.
      If cancelacionInfo.EstatusCancelacion <> Facturak.CLS_ComprobanteInfo.eEstatusCancelacion.SolicitudPendiente Then
        MessageBox.Show(StringTable.GetString(-1043518999), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return
      End If
      ' The confirmation text includes the record's series and folio so the user can see which
      ' document is affected.
      If MessageBox.Show(String.Format(StringTable.GetString(-1043519211), cancelacionInfo.FolioSerie, cancelacionInfo.FolioNumber), StringTable.GetString(-1043519152), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
        Dim cancelacionCfdi As New Facturak.BusinessLayer.CLS_CancelacionCFDI() With {
          .InvoiceFunctions = New Facturak.eFacturasWinForms.CLS_Invoices(),
          .Interface2Guardata = New Facturak.eFacturasWinForms.CLS_Interface2Guardata()}
        cancelacionCfdi.AceptarCancelacion(ParameterList(0), String.Empty)
        MessageBox.Show(StringTable.GetString(-1043518795), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If
    Catch ex As Exception
      MessageBox.Show(String.Format(StringTable.GetString(-1043518820), ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub

  Private Sub OptionRechazarCancelacion()
    Try
      ' Same parameter layout and checks as OptionAceptarCancelacion; only the confirmation texts,
      ' the final call to RechazarCancelacion and the error text differ.
      If ParameterList Is Nothing OrElse ParameterList.Count <= 1 Then
        MessageBox.Show(StringTable.GetString(-1043519268), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return
      End If
      If Not IsNumeric(ParameterList(1)) Then
        MessageBox.Show(StringTable.GetString(-1043519322), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return
      End If
      If CInt(ParameterList(1)) > 0 Then
        SatelliteLauncher.LoadLicense(CInt(ParameterList(1)))
      End If
      Dim cancelacionInfo As Facturak.EntityObjects.CLS_FacturasCancelacion_Info = New Facturak.BusinessLayer.CLS_FacturasCancelacion_BAL().GetCancelacionInfo(ParameterList(0))
      If cancelacionInfo Is Nothing Then
        MessageBox.Show(String.Format(StringTable.GetString(-1043519458), ParameterList(0)), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return
      End If
      If String.IsNullOrWhiteSpace(cancelacionInfo.RFCEmisor) Then
        MessageBox.Show(StringTable.GetString(-1043519417), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return
      End If
      If cancelacionInfo.EstatusCancelacion <> Facturak.CLS_ComprobanteInfo.eEstatusCancelacion.SolicitudPendiente Then
        MessageBox.Show(StringTable.GetString(-1043518999), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return
      End If
      If MessageBox.Show(String.Format(StringTable.GetString(-1043518777), cancelacionInfo.FolioSerie, cancelacionInfo.FolioNumber), StringTable.GetString(-1043518973), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
        Dim cancelacionCfdi As New Facturak.BusinessLayer.CLS_CancelacionCFDI() With {
          .InvoiceFunctions = New Facturak.eFacturasWinForms.CLS_Invoices(),
          .Interface2Guardata = New Facturak.eFacturasWinForms.CLS_Interface2Guardata()}
        cancelacionCfdi.RechazarCancelacion(ParameterList(0), String.Empty)
        MessageBox.Show(StringTable.GetString(-1043518795), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If
    Catch ex As Exception
      MessageBox.Show(String.Format(StringTable.GetString(-1043518875), ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub

  Private Sub OptionSerialFacturasPdf()

    Try
      ' Needs five parameters: satellite:folio pairs, a string, an integer, a satellite value and
      ' a boolean, all of them converted from text.
      If Not ParameterList Is Nothing AndAlso ParameterList.Count >= 5 Then

        Dim dictDocumentosFolios As New Dictionary(Of SatelliteLauncher.Satellite, Integer)

        ' The first parameter lists pairs split on "|": "3:120|5:98" gives the entries 3→120 and
        ' 5→98, and empty segments are dropped.
        Dim documentos As String() = ParameterList(0).Trim().Split(New String() {"|"}, StringSplitOptions.RemoveEmptyEntries)

        For Each documento As String In documentos
          Dim partIdx As String() = documento.Split(New String() {":"}, StringSplitOptions.RemoveEmptyEntries)
          ' A segment with fewer than two parts after splitting on ":" is skipped; parts after the
          ' second are ignored.
          If partIdx.Length >= 2 Then
            ' Both parts are converted from text; a non-numeric part throws. Dictionary.Add throws
            ' ArgumentException when a satellite appears twice, as in "3:1|3:2". Either exception
            ' is caught below and no report is shown.
            dictDocumentosFolios.Add(CType(partIdx(0), SatelliteLauncher.Satellite), CType(partIdx(1), Integer))
          End If
        Next


        ' Parameters 2 to 4 are converted here, so text that is not a valid integer, satellite
        ' number or boolean throws and is reported by the Catch.
        SatelliteLauncher.ShowSatelliteReport(dictDocumentosFolios, ParameterList(1), CType(ParameterList(2), Integer), CType(ParameterList(3), SatelliteLauncher.Satellite), CType(ParameterList(4), Boolean))


      Else
        MessageBox.Show("No se encontraron los parametros mínimos para la ejecución correcta de la opción.",
                        "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)

      End If

    Catch ex As Exception
      MessageBox.Show(String.Format("Ocurrió un error al procesar la opción. {0}", ex.Message),
                      "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try


  End Sub

  Private Sub OptionSatelliteXml()

    Try
      If Not ParameterList Is Nothing AndAlso ParameterList.Count >= 5 Then

        Dim dictDocumentosFolios As New Dictionary(Of SatelliteLauncher.Satellite, Integer)

        ' Parses the pairs exactly as OptionSerialFacturasPdf does, including the skip rule and
        ' the duplicate-key failure.
        Dim documentos As String() = ParameterList(0).Trim().Split(New String() {"|"}, StringSplitOptions.RemoveEmptyEntries)

        For Each documento As String In documentos
          Dim partIdx As String() = documento.Split(New String() {":"}, StringSplitOptions.RemoveEmptyEntries)
          If partIdx.Length >= 2 Then
            dictDocumentosFolios.Add(CType(partIdx(0), SatelliteLauncher.Satellite), CType(partIdx(1), Integer))
          End If
        Next

        ' Same arguments as the PDF report, passed to the XML dialog instead.
        SatelliteLauncher.ShowSatelliteXmlDialog(dictDocumentosFolios, ParameterList(1), CType(ParameterList(2), Integer), CType(ParameterList(3), SatelliteLauncher.Satellite), CType(ParameterList(4), Boolean))

      Else
        MessageBox.Show("No se encontraron los parametros mínimos para la ejecución correcta de la opción.",
                        "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)

      End If

    Catch ex As Exception
      MessageBox.Show(String.Format(StringTable.GetString(-1043518666), ex.Message),
                      "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try

  End Sub

  Private Sub OptionSatelliteAcuse()

    Try
      If Not ParameterList Is Nothing AndAlso ParameterList.Count >= 5 Then

        Dim dictDocumentosFolios As New Dictionary(Of SatelliteLauncher.Satellite, Integer)

        ' Same pair parsing again; only the launcher method and the error text differ.
        Dim documentos As String() = ParameterList(0).Trim().Split(New String() {"|"}, StringSplitOptions.RemoveEmptyEntries)

        For Each documento As String In documentos
          Dim partIdx As String() = documento.Split(New String() {":"}, StringSplitOptions.RemoveEmptyEntries)
          If partIdx.Length >= 2 Then
            dictDocumentosFolios.Add(CType(partIdx(0), SatelliteLauncher.Satellite), CType(partIdx(1), Integer))
          End If
        Next

        SatelliteLauncher.ShowSatelliteCancelAckDialog(dictDocumentosFolios, ParameterList(1), CType(ParameterList(2), Integer), CType(ParameterList(3), SatelliteLauncher.Satellite), CType(ParameterList(4), Boolean))

      Else
        MessageBox.Show("No se encontraron los parametros mínimos para la ejecución correcta de la opción.",
                        "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)

      End If

    Catch ex As Exception
      MessageBox.Show(String.Format(StringTable.GetString(-1043518699), ex.Message),
                      "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try

  End Sub

  Private Sub OptionClasificacionUsuarios()
    Try
      Dim frm As New UserClassificationForm()
      frm.ShowDialog()
    Catch ex As Exception
      MessageBox.Show(String.Format(StringTable.GetString(-1043518602), ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub

  Private Sub OptionConfiguracionGeneral()
    Try
      Dim frm As New GeneralConfigForm()
      frm.ShowDialog()
    Catch ex As Exception
      MessageBox.Show(String.Format(StringTable.GetString(-1043520348), ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub

  Private Sub OptionCancelaciones()
    Try
      If Not ParameterList Is Nothing AndAlso ParameterList.Count > 0 Then
        ' Same checks as OptionCN084 but reached through a StringTable key, with its own error
        ' text.
        Dim TipoCancelacion As Facturak.EntityObjects.CLS_FacturasCancelacion_Info.eTipoCancelacion = ParameterList(0)
        If TipoCancelacion = Facturak.EntityObjects.CLS_FacturasCancelacion_Info.eTipoCancelacion.Normal OrElse TipoCancelacion = Facturak.EntityObjects.CLS_FacturasCancelacion_Info.eTipoCancelacion.TestMode Then
          Dim frm As New CancelationsForm()
          frm.SetCancelationType(TipoCancelacion)
          SatelliteLauncher.RunSingleInstance(frm)
        End If
      Else
        MessageBox.Show("No se encontró el rango de documentos en parametros para continuar...", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If
    Catch ex As Exception
      MessageBox.Show(String.Format(StringTable.GetString(-1043520375), ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub

  Private Sub OptionConfiguracionWebService()
    Try
      Dim frm As New WebServiceConfigForm()
      frm.ShowDialog()
    Catch ex As Exception
      MessageBox.Show(String.Format(StringTable.GetString(-1043520320), ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub

  Private Sub OptionCancelarFacturas()
    Try
      Dim frm As New CancelInvoicesForm()
      ' The inner Try disposes the form before the outer Catch shows any error.
      Try

        frm.ShowDialog()
      Finally
        frm.Dispose()
      End Try

    Catch ex As Exception
      MessageBox.Show(String.Format(StringTable.GetString(-1043520471), ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub

  Private Sub OptionCancelacionModo()
    Try
      ' Requires a first parameter holding the form's Mode.
      If Not ParameterList Is Nothing AndAlso ParameterList.Count > 0 Then
        Dim frm As New CancelationForm()
        Try
          ' Integer.Parse throws FormatException for text such as "abc"; the inner Finally
          ' disposes the form first and the outer Catch then reports the error.
          frm.Mode = Integer.Parse(ParameterList(0))
          frm.ShowDialog()
        Finally
          frm.Dispose()
        End Try
      Else
        MessageBox.Show(StringTable.GetString(-1043520484), StringTable.GetString(-1043520443), MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If
    Catch ex As Exception
      MessageBox.Show(String.Format(StringTable.GetString(-1043520425), ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub

  Private Sub OptionCancelacion2()
    Try
      Dim frm As New CancellationForm2()
      Try

        frm.ShowDialog()
      Finally
        frm.Dispose()
      End Try

    Catch ex As Exception
      MessageBox.Show(String.Format(StringTable.GetString(-1043520074), ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Try
  End Sub

  Public Sub ShowCfdiStatus()
    Try
      ' Needs four parameters; the third must be numeric because it is converted with CDbl, which
      ' follows the current culture's number format.
      If ParameterList Is Nothing OrElse ParameterList.Count < 4 Then
        MessageBox.Show(StringTable.GetString(-1043520109), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return
      End If
      If Not IsNumeric(ParameterList(2)) Then
        MessageBox.Show(StringTable.GetString(-1043520039))
        Return
      End If
      ' The wait form is attached to the base ParentForm. It is shown while GetCfdiStatus runs and
      ' closed before any message box appears, so the result is not covered.
      Dim splash As New DevExpress.XtraSplashScreen.SplashScreenManager(MyBase.ParentForm, GetType(WinForms.WaitForm1), False, False)
      Try
        splash.ShowWaitForm()
        splash.SetWaitFormCaption(StringTable.GetString(-1043520254))
        splash.SetWaitFormDescription(StringTable.GetString(-1043520155))
        ' If this call throws, CloseWaitForm is skipped; the Finally still disposes the splash
        ' manager before the outer Catch shows the error.
        Dim cfdiStatus As Facturak.EntityObjects.CLS_CfdiStatusInfo = Facturak.BusinessLayer.CLS_ComprobanteBAL.GetCfdiStatus(ParameterList(0), ParameterList(1), CDbl(ParameterList(2)), ParameterList(3))
        splash.CloseWaitForm()
        If cfdiStatus Is Nothing Then
          MessageBox.Show(StringTable.GetString(-1043520178), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
          With cfdiStatus
            ' The format string receives nine values: a StringTable label followed by the eight
            ' status fields in this order.
            MessageBox.Show(String.Format(StringTable.GetString(-1043519817), StringTable.GetString(-1043519999), .RfcEmisor, .RfcReceptor, .Total, .UUID, .CodigoEstatus, .Estado, .EsCancelable, .EstatusCancelacion), StringTable.GetString(-1043519990), MessageBoxButtons.OK, MessageBoxIcon.Information)
          End With
        End If
      Finally
        splash.Dispose()
      End Try
    Catch ex As Exception
      MessageBox.Show(String.Format(StringTable.GetString(-1043519899), ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub

  Private Sub OptionPruebaNotificacion()
    Try
      Dim cancelacionInfo As New Facturak.EntityObjects.CLS_FacturasCancelacion_Info()
      ' Only the address comes from the user; the other fields are fixed sample values. The two
      ' dates are the same instant and the total is zero.
      cancelacionInfo.EmailEmisor = InputBox(String.Empty, StringTable.GetString(-1043519875), String.Empty)
      cancelacionInfo.UUID = StringTable.GetString(-1043519918)
      cancelacionInfo.RFCEmisor = String.Empty
      cancelacionInfo.RFCReceptor = StringTable.GetString(-1043519611)
      cancelacionInfo.RFCReceptor = StringTable.GetString(-1043519611)
      cancelacionInfo.FechaEmision = Now
      cancelacionInfo.Total = 0
      cancelacionInfo.FechaCancelacion = cancelacionInfo.FechaEmision
      ' A blank or whitespace-only address ends the method before anything is sent.
      If String.IsNullOrWhiteSpace(cancelacionInfo.EmailEmisor) Then
        Return
      End If
      Dim cancelacionCfdi As New Facturak.BusinessLayer.CLS_CancelacionCFDI()
      cancelacionCfdi.NotificarRespuestaAProveedor(cancelacionInfo, False, StringTable.GetString(-1043519599))
      MessageBox.Show(StringTable.GetString(-1043519494), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
    Catch ex As Exception
      MessageBox.Show(String.Format(StringTable.GetString(-1043519524), ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try
  End Sub

  ''' <summary>
  ''' Finds the first parameter that contains a StringTable marker and extracts a project id from it
  ''' with a regular expression. It loads the project, copies its license data and three connection
  ''' strings into the global configuration, and verifies the system database. A missing project or
  ''' a failed connection shows a message and ends the process.
  ''' </summary>
  Private Sub ConfigureProjectFromParameters(ByVal parametros As List(Of String))
    Try
      If parametros IsNot Nothing AndAlso parametros.Count > 0 Then
        ' List.Find returns the first match or Nothing; with no match the null check below skips
        ' all configuration.
        Dim proyectoParametro As String = parametros.Find(Function(parametro As String) parametro.Contains(StringTable.GetString(-1043518304)))
        If Not String.IsNullOrEmpty(proyectoParametro) Then
          ' When the pattern yields no usable number, CInt throws and the Catch below rethrows it
          ' wrapped.
          Dim projectId As Integer = CInt(System.Text.RegularExpressions.Regex.Match(proyectoParametro, StringTable.GetString(-1043519686)).Value)
          ' An id of zero or less leaves the configuration unchanged without a message.
          If projectId > 0 Then
            Dim licenseProxy As New CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy()
            licenseProxy.LicenseServiceActive()
            ' Looks the project up locally first and asks the license service only when that
            ' returns Nothing; LicenseServiceActive is called before either lookup.
            Dim project As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo = New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().GetProjectFromSys(projectId)
            If project Is Nothing Then
              project = licenseProxy.GetProject(projectId)
            End If
            If project Is Nothing Then
              MessageBox.Show(String.Format(StringTable.GetString(-1043519732), projectId))
              ' Ends the process because later steps cannot run without a project.
              Environment.Exit(0)
            End If
            Dim config As LORVAVEX.PROCNASA.BusinessLayer.CLS_Config99 = LORVAVEX.PROCNASA.[GLOBAL].CONFIG
            config.ProjectName = project.ConfigurationName
            config.LicenseSerial = project.LicenseSerial
            config.LicenseObjectId = project.LicenseObjectId
            config.ProjectCode = CStr(project.Id)
            ' Each connection string is built from its own server, user, password and database
            ' fields of the project.
            config.SystemConnectionString = LORVAVEX.PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(project.EbookServer, project.EbookUser, project.EbookPassword, project.EbookDatabase)
            config.EstuderConnectionString = LORVAVEX.PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(project.EstuderServer, project.EstuderUser, project.EstuderPassword, project.EstuderDatabase)
            config.PassConnectionString = LORVAVEX.PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(project.PasswordServer, project.PasswordUser, project.PasswordPassword, project.PasswordDatabase)
            ' The older CONN_STRING fields are filled from the new ones: SIST from the Estuder
            ' string, PASS from the password string, BOOK from the system string.
            config.CONN_STRING_SIST = config.EstuderConnectionString
            config.CONN_STRING_PASS = config.PassConnectionString
            config.CONN_STRING_BOOK = config.SystemConnectionString
            ' Only the system connection is tested; if it fails the process ends after a message.
            If Not LORVAVEX.PROCNASA.DataAccess.SqlHelper.VerifyDatabaseConnection(LORVAVEX.PROCNASA.[GLOBAL].CONFIG.SystemConnectionString) Then
              MessageBox.Show(String.Format(StringTable.GetString(-1043519651), projectId))
              Environment.Exit(0)
            End If
          End If
        End If
      End If
    Catch ex As Exception
      ' Only ex.Message is carried into the new exception, so the original type and stack trace do
      ' not reach PerformOption's caller.
      Throw New Exception(String.Format(StringTable.GetString(-1043521380), ex.Message))
    End Try
  End Sub


#End Region

End Class
