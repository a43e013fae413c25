Imports LORVAVEX
Imports LORVAVEX.PROCNASA.Classes
Imports LORVAVEX.PROCNASA.GLOBAL
Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.MINETRA.Satelites
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.Satelites.Facturak.DataLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer.AssemblyStructures
Imports System.IO.Pipes
Imports System.Text
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer

Namespace My
Partial Class MyApplication

    ''' <summary>
    ''' Sets up the process for the validation satellite and then, depending on the command line,
    ''' either continues normal startup or runs one action and terminates. Startup fixes the thread
    ''' culture, records the product name and file version in the PROCNASA globals, loads the
    ''' configuration if none is loaded, and calls SetInitialParamters. When no user is logged in
    ''' and arguments were given, it reads them in order: login, password, an option code, then any
    ''' further option values. The code and values are stored in the shared globals AppParams and
    ''' OptionParameters, and CheckAndPerformAppParams dispatches on them. ExecuteCHKAUTO instead
    ''' reports progress and errors as ASCII text over the named pipe held in ClientStream, then
    ''' exits.
    ''' </summary>
    Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
        Try
            ' Culture-sensitive conversions and formatting on this thread follow Mexican Spanish
            ' from here on, including the CDbl and CInt calls in the dispatcher.
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("es-MX")
            PROCNASA.GLOBAL.SateliteProductName = "ValidaNET"
            ' The version is read from the file version resource of the running executable's file,
            ' not from the assembly version attribute.
            PROCNASA.GLOBAL.SateliteProductVersion = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileVersion
            ' The configuration is read from disk only when there is none yet or its system
            ' connection string is blank, so an already loaded configuration is kept as is.
            If CONFIG Is Nothing OrElse CONFIG.SystemConnectionString.Trim = "" Then
                CONFIG = New PROCNASA.BusinessLayer.CLS_Config99("Lorvavex", System.Environment.CurrentDirectory)
                With CONFIG
                    .Read()
                    ' The three connection strings read from the configuration are copied into the
                    ' CONN_STRING_* properties, and the system key is fixed to "eFact".
                    .CONN_STRING_SIST = .EstuderConnectionString
                    .CONN_STRING_PASS = .PassConnectionString
                    .CONN_STRING_BOOK = .SystemConnectionString
                    .CLAVE_SISTEMA = "eFact"
                    Dim connectionString = CONFIG.SystemConnectionString
                End With

            End If
            ' This runs on every startup, before the user check and before any command-line
            ' action.
            SetInitialParamters()
            ' Command-line handling happens only when no user is logged in; with no arguments at
            ' all, nothing more is done here and startup completes.
            If gUsuario Is Nothing OrElse gUsuario.Login.Trim = "" Then

                If e.CommandLine.Count > 0 Then
                    ' Argument 0 is the login and argument 1 the password; a missing password is
                    ' checked as an empty string.
                    If CLS_USUARIO.ExistUsuario_(e.CommandLine(0), If(e.CommandLine.Count > 1, e.CommandLine(1), "")) Then
                        gUsuario = CLS_USUARIO.GetUsuaurioByLogin_(e.CommandLine(0))
                    Else
                        ' An unknown login or wrong password shows a warning, and End then
                        ' terminates the process at once.
                        MessageBox.Show("No existe el usuario", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End
                    End If
                    Dim CLS_SatelliteBAL2 = New Chk_Net.BusinessLayer.CLS_SatelliteBAL()
                    ' The option code is argument 2, and actions are dispatched only when it is
                    ' present.
                    If e.CommandLine.Count > 2 Then
                        AppParams = e.CommandLine(2)
                        If e.CommandLine.Count > 3 Then
                            OptionParameters = New System.Collections.Specialized.StringCollection
                            ' Arguments from index 3 on are trimmed and stored in order. For "user
                            ' pass CDA2 1 True 5", AppParams becomes "CDA2" and OptionParameters
                            ' becomes {"1","True","5"}.
                            For i = 3 To e.CommandLine.Count - 1
                                OptionParameters.Add(e.CommandLine(i).ToString.Trim)
                            Next
                        End If
                        CheckAndPerformAppParams(e)
                    End If

                End If
            End If
        Catch ex As Exception
            ' Any failure is shown with the failing method's name and message, and startup then
            ' continues.
            MessageBox.Show(ex.TargetSite.Name & " : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs exactly one action chosen by the option code and ends the process with End. Branches
    ''' without their own End fall through to the End after the Select, and an empty code or an
    ''' exception also ends the process, so the application never continues past this method.
    ''' </summary>
    Private Sub CheckAndPerformAppParams(ByVal e As ApplicationServices.StartupEventArgs)
        Try
            Dim ComaSeparate = ""
            Dim ComillasSeparate = ""
            If Not IsNothing(OptionParameters) AndAlso OptionParameters.Count > 0 AndAlso OptionParameters(0).IndexOf("URLDOC") < 0 AndAlso OptionParameters(0).IndexOf("-") > 0 Then
                For Each splitedComas In OptionParameters(0).Split(";")
                    ComaSeparate = IIf(ComaSeparate = "", splitedComas.Split("-")(0), ComaSeparate & "," & splitedComas.Split("-")(0))
                    For Each splitedComillas In splitedComas.Split("-")(1).Split(",")
                        ComillasSeparate = IIf(ComillasSeparate = "", "'" & splitedComillas & "'", ComillasSeparate & ",'" & splitedComillas & "'")
                    Next
                Next
            End If
            ' With an empty code the Select is skipped, but the End after it still terminates the
            ' process.
            If AppParams IsNot Nothing AndAlso AppParams.Trim <> "" Then
                ' Matching ignores case and surrounding spaces, so " cda " selects the "CDA"
                ' branch.
                Select Case AppParams.Trim.ToUpper
                    Case "AA"
                        PerformMenuCompaniaClick(e)
                        End
                    Case "AF"
                        PerformMenuCorreoTemplateClick(Nothing, e)
                        End
                    Case "AG"
                        PerformMenuFormatoImpresionClick(Nothing)
                        End
                    Case "AAJ"
                        PerformReglasDeImpresionClick(Nothing)
                        End
                    Case "AAJ2"
                        PerformReordenarReglasDeImpresionClick(Nothing)
                        End
                    Case "AAK1"
                        PerformMenuGeneralvALIDANETConfigClick(Nothing)
                        End
                    Case "ACI"
                        performAsistenteValidanet(Nothing)
                        End
                    Case "BBA"
                        PerformMenuProveedoresClick()
                        End
                    Case "CDA"
                        If OptionParameters IsNot Nothing AndAlso OptionParameters.Count > 0 Then
                            ' The first option value is converted to the eCFDDirection enum and
                            ' passed with False. A value that cannot be converted throws, and the
                            ' catch at the end of this method handles it.
                            PerformImportCfd(Nothing, CType(OptionParameters(0), CLS_ComprobanteInfo.eCFDDirection), False)
                        Else
                            PerformImportCfd(Nothing)
                        End If
                        End
                    Case "CDA2"
                        If OptionParameters IsNot Nothing AndAlso OptionParameters.Count > 2 Then
                            ' CDA2 needs three option values in order: direction, a Boolean and an
                            ' integer, for example "1 True 5". With fewer than three, only a
                            ' message is shown.
                            PerformImportCfd2(Nothing, CType(OptionParameters(0), CLS_ComprobanteInfo.eCFDDirection), CType(OptionParameters(1), Boolean), CInt(OptionParameters(2)))
                        Else
                            MessageBox.Show("Falta parámetro", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        End
                    Case "CDAII"
                        If OptionParameters IsNot Nothing AndAlso OptionParameters.Count > 0 Then
                            PerformImportCfdII(Nothing, OptionParameters(0))
                        Else
                            MessageBox.Show("Falta parámetro", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        End
                    Case "CEA"
                        ' CEA and the numbered CEA variants differ only in the text code passed,
                        ' here "14".
                        PerformReceivedInvoices(Nothing, "14")
                        End
                    Case "CEA13"
                        ' This branch and the CEA15 and CEA16 branches have no End of their own,
                        ' so they reach the End after the Select.
                        PerformReceivedInvoices(Nothing, "13")
                    Case "CEA14"
                    Case "CEA15"
                        PerformReceivedInvoicesBancoBase()
                    Case "CEA16"
                        PerformReceivedInvoices(Nothing, "16")
                    Case "CEA2"
                        PerformReceivedInvoices2(Nothing)
                        End
                    Case "DA"
                        PerformSendCFD2Customer(Nothing)
                        End
                    Case "MFR"
                        If e.CommandLine.Count > 3 Then
                            ' MFR and VFR take argument 3 straight from the command line, which is
                            ' the same value as OptionParameters(0) but without trimming.
                            PerformPreviewDataFactRecibidas(e.CommandLine.Item(3))
                        Else
                            MessageBox.Show("Falta parámetro", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        End
                    Case "VFR"
                        If e.CommandLine.Count > 3 Then
                            VerXMLFact(e.CommandLine.Item(3))
                        Else
                            MessageBox.Show("Falta parámetro", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        End
                    Case "61"
                        PerformImportCfd(Nothing)
                        End
                    Case "RI", "70"
                        PerformReglasDeImpresionClick(Nothing)
                        End
                    Case "FI", "71"
                        PerformFormatosDeImpresion(Nothing)
                        End
                    Case "63"
                        Dim xForma = New xFEC630010
                        xForma.ShowDialog()
                        End
                    Case "63.12"
                        Dim xForma = New xFEC630012
                        xForma.ShowDialog()
                        End
                    Case "82"
                        Dim xForma = New xFEC820010()
                        xForma.ShowDialog()
                        End
                    Case "82.01"
                        Dim xForma = New xFEC820110()
                        xForma.SourceDataFrom = xFEC820110.TypeSource.ValidaNET
                        xForma.ShowDialog()
                        End
                    Case "82.02"
                        End
                    Case "82.03"
                        End
                    Case "82.04"
                        Dim xForma = New ValidaNetConnectorForm()
                        xForma.SourceDataFrom = ValidaNetConnectorForm.TypeSource.ValidaNET
                        xForma.ShowDialog()
                        End
                    Case "RECEIVECFD"
                        If Not IsNothing(OptionParameters) Then
                            If OptionParameters.Count > 1 Then
                                ' The first option value is the flag, and only a value that
                                ' converts to exactly 1 gives True; "0" or "2" gives False. The
                                ' second option value is optional and defaults to "".
                                PerformReceiveCFDsClick(Nothing, CDbl(OptionParameters(0)) = 1, OptionParameters(1))
                            Else
                                PerformReceiveCFDsClick(Nothing, CDbl(OptionParameters(0)) = 1, "")
                            End If
                        Else
                            PerformReceiveCFDsClick(Nothing, False, "")
                        End If
                        End
                    Case "RECEIVECFD2"
                        Try
                            If Not IsNothing(OptionParameters) Then
                                Try
                                    ' RECEIVECFD2 first switches the configuration connection to
                                    ' the number in option 0. If that fails, End terminates the
                                    ' process silently.
                                    Dim configNumber = CInt(OptionParameters(0))
                                    ChangeConfig99Connection(CInt(OptionParameters(0)))
                                Catch
                                    End
                                End Try
                                ' The general configuration is reloaded only after the connection
                                ' switch, so it comes from the newly selected connection.
                                gGeneralConfig = (New CLS_GeneralConfigBAL).LoadGeneralConfiguracion
                                ' The flag and the optional text are shifted by one position
                                ' compared with RECEIVECFD: they are option 1 and option 2.
                                If OptionParameters.Count > 2 Then
                                    PerformReceiveCFDsClick(Nothing, CDbl(OptionParameters(1)) = 1, OptionParameters(2))
                                Else
                                    PerformReceiveCFDsClick(Nothing, CDbl(OptionParameters(1)) = 1, "")
                                End If
                            End If
                        Catch
                        End Try

                        End
                    Case "DH"
                        PerformDownloadCertificates()
                        End
                    Case "DIJ"
                        perfromMailTemplateRulers()
                        End
                    Case "RECIBIDASVALIDASAT"
                        PerformValidaContraSATClick(e)
                        End
                    Case "DCV"
                        ExecuteValidaNETChk()
                        End
                    Case "BCFD"
                        PerformBitacoraCFDI()
                        End
                    Case "DJ"
                        ' DJ passes its own normalized code, "DJ", to the handler.
                        PerformParamValidaNET(AppParams.Trim.ToUpper)
                        End
                    Case "63.14"
                        Dim xForma = New xFEC630014()
                        xForma.ShowDialog()
                        End
                    Case "PCAN"
                        ' CancelaNet.exe is looked up relative to the current directory, not the
                        ' executable's folder.
                        If IO.File.Exists("CancelaNet.exe") Then
                            If OptionParameters IsNot Nothing AndAlso OptionParameters.Count > 0 Then
                                ' The logged-in user's login and password are forwarded as plain
                                ' arguments, followed by the code "PCAN" and option 0.
                                Process.Start("CancelaNet.exe", String.Format("{0} {1} PCAN {2}", gUsuario.Login, gUsuario.Password, OptionParameters(0)))
                            Else
                                MessageBox.Show("Falta parámetro: 0 - Facturak, 1 - ValidaNet", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Else
                            MessageBox.Show("Se requiere CancelaNet.exe para poder ejecutar esta opción.")
                        End If
                        End
                    Case "PCANM"
                        If IO.File.Exists("CancelaNet.exe") Then
                            If OptionParameters IsNot Nothing AndAlso OptionParameters.Count > 0 Then
                                ' PCANM starts CancelaNet.exe with exactly the same arguments as
                                ' PCAN, including the "PCAN" code.
                                Process.Start("CancelaNet.exe", String.Format("{0} {1} PCAN {2}", gUsuario.Login, gUsuario.Password, OptionParameters(0)))
                            Else
                                MessageBox.Show("Falta parámetro: 0 - Facturak, 1 - ValidaNet", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Else
                            MessageBox.Show("Se requiere CancelaNet.exe para poder ejecutar esta opción.")
                        End If
                        End
                    Case "CFR"
                        PerformConfigReceivedInvoices(Nothing)
                        End
                    Case "VXMLRECPAG"
                        ' "*" is used only when the option list exists but is empty; otherwise
                        ' option 0 replaces it. With no option list, a message is shown and
                        ' nothing is viewed.
                        Dim folder As String = "*"
                        If OptionParameters IsNot Nothing Then
                            If OptionParameters.Count > 0 Then
                                folder = OptionParameters(0)
                            End If
                            VisualizarXMLPagosREC(folder)
                        Else
                            MsgBox("No ha seleccionado ningún documento")
                        End If

                        End
                    Case "EXPXMLRECPAG"
                        ' The remaining payment-receipt actions share the same pattern, but their
                        ' default value is "".
                        Dim folder As String = ""
                        If OptionParameters IsNot Nothing Then
                            If OptionParameters.Count > 0 Then
                                folder = OptionParameters(0)
                            End If
                            ExportarXMLRECPAG(folder)
                        Else
                            MsgBox("No ha seleccionado ningún documento")
                        End If
                        End
                    Case "VRECPAG"
                        Dim folder As String = ""
                        If OptionParameters IsNot Nothing Then
                            If OptionParameters.Count > 0 Then
                                folder = OptionParameters(0)
                            End If
                            VisualizarRECPAG(folder)
                        Else
                            MsgBox("No ha seleccionado ningún documento")
                        End If

                        End
                    Case "EXPPDFRECPAG"
                        Dim folder As String = ""
                        If OptionParameters IsNot Nothing Then
                            If OptionParameters.Count > 0 Then
                                folder = OptionParameters(0)
                            End If
                            ExportarPDFRECPAG(folder)
                        Else
                            MsgBox("No ha seleccionado ningún documento")
                        End If
                        End
                    Case "IMP2GDTRECPAG"
                        Dim folder As String = ""
                        If OptionParameters IsNot Nothing Then
                            If OptionParameters.Count > 0 Then
                                folder = OptionParameters(0)
                            End If
                            Import2GuartadaRECPAG(folder)
                        Else
                            MsgBox("No ha seleccionado ningún documento")
                        End If
                        End
                    Case "EXPORTLINEALRECPAG"
                        Dim folder As String = ""
                        If OptionParameters IsNot Nothing Then
                            If OptionParameters.Count > 0 Then
                                folder = OptionParameters(0)
                            End If
                            ExportLinealRECPAG(folder)
                        Else
                            MsgBox("No ha seleccionado ningún documento")
                        End If

                        End
                    Case "SPI"
                        ' SPI receives the whole option collection, which may be Nothing when no
                        ' values followed the code.
                        PerformSuppliersImport(OptionParameters)
                        End
                    Case "SPJ"
                        PerformNotifyPendingCFD()
                        End
                    Case "SPM"
                        ' SPM and SPN call the same routine and differ only in the report type,
                        ' ICR01 or ICR02.
                        PerformSendReceivedReports(OptionParameters, CLS_ReceivedComprobanteDAO.TipoReporteRecibidos.ICR01)
                        End
                    Case "SPN"
                        PerformSendReceivedReports(OptionParameters, CLS_ReceivedComprobanteDAO.TipoReporteRecibidos.ICR02)
                        End
                    Case "CHKAUTO"
                        ExecuteCHKAUTO()
                        End
                    Case Else
                        ' An unrecognized code shows a message and still ends the process.
                        MessageBox.Show("El parámetro indicado no es válido.")
                        End
                End Select
            End If
            End
        Catch ex As Exception
            ' Unhandled failures in any branch show the message and stack trace before the process
            ' ends.
            MessageBox.Show("CheckAndPerformAppParams :" & ex.Message & vbNewLine & ex.StackTrace)
            End
        End Try
    End Sub

    ''' <summary>
    ''' Connects to the named pipe given by Server on the local machine, runs the assembly step and
    ''' streams its progress. Connect waits without a timeout until the pipe server is available.
    ''' </summary>
    Private Sub ExecuteCHKAUTO()
        Try
            ClientStream = New NamedPipeClientStream(Server)
            Dim oAsembly = New CLS_ChkValidaNet()
            ClientStream.Connect()
            ' The progress handler is attached only after the pipe is connected, so every progress
            ' event has an open stream to write to.
            AddHandler oAsembly.ProgressPercent, AddressOf ProgressPercent
            oAsembly.ExecuteAssemblyBookStructure()
        Catch ex As Exception
            ' Failures reach the pipe reader as one text message with an "[ERROR]:" prefix rather
            ' than a message box.
            SendMessage(String.Format("[ERROR]:{0}", ex.Message))
        Finally
            ' The process exits with code 0 whether the run succeeded or failed, so the outcome is
            ' only visible in the pipe messages.
            Environment.Exit(0)
        End Try
    End Sub

    ''' <summary>
    ''' Each progress event becomes a message such as "[PROGRESS]42". No separator or length prefix
    ''' is added between messages.
    ''' </summary>
    Private Sub ProgressPercent(percent As Short)
        SendMessage("[PROGRESS]" & percent.ToString)
    End Sub

    Private Sub SendMessage(Message As String)
        ' ASCII encoding replaces characters outside ASCII, such as accented letters in Spanish
        ' error texts, with '?' before they are written.
        Dim messageBuffer = ASCIIEncoding.ASCII.GetBytes(Message)
        ClientStream.Write(messageBuffer, 0, messageBuffer.Length)
    End Sub

End Class
End Namespace
