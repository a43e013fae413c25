' Opens invoice views across several satellite modules of a project. It keeps a second copy of a
' main form from running, loads a project's license data into the shared [GLOBAL].CONFIG, and
' looks an invoice up by UUID in up to four satellites to show its report, preview, XML or
' cancellation acknowledgement. Every lookup builds the same search order: the preferred satellite
' first, then the rest when searchAll is set, stopping at the first satellite that yields a
' result. ShowSatelliteReport switches projects by calling LoadLicense, which rewrites the global
' configuration. The XML and acknowledgement getters resolve a connection string per satellite
' through MOD_Funciones.GetProjectConnectionString, and the dialog methods wrap those getters.
Imports LORVAVEX.MINETRA
Imports LORVAVEX.MINETRA.CoreFoundation.eBook
Imports LORVAVEX.MINETRA.Satelites
Imports LORVAVEX.MINETRA.Satelites.Guardata.Core
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.Entity
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.Business
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms

Module SatelliteLauncher
    ''' <summary>
    ''' Runs mainForm as the application's message loop only when the named mutex is granted. The
    ''' mutex sits inside a Using block, so it is disposed only after Application.Run returns, and
    ''' the name stays held for the form's whole life.
    ''' </summary>
    Sub RunSingleInstance(ByVal mainForm As System.Windows.Forms.Form)
        Try
            Dim Process As System.Diagnostics.Process = System.Diagnostics.Process.GetCurrentProcess()
            ' The Global\ prefix makes the name visible across all Windows sessions on the
            ' machine. Project code, process name and form name are all part of it, so only the
            ' same form of the same project is blocked. For example, project 12, process "App" and
            ' form "frmMain" give "Global\MINETRA_LORVAVEX_12_App_frmMain". ProjectCode is read here,
            ' so LoadLicense must run first for the name to carry the right project.
            Dim AppInstanceIdentifier As String = String.Format("Global\MINETRA_LORVAVEX_{0}_{1}_{2}", [GLOBAL].CONFIG.ProjectCode, Process.ProcessName, mainForm.Name)
            ' Starts as True and is read after CLS_Mutex is constructed. The form runs only when
            ' it is still True; otherwise the user gets an information message naming the form and
            ' its caption, and this window is not started.
            Dim GrantedAccess As Boolean = True
            Dim mutApp As New CLS_Mutex(True, AppInstanceIdentifier, GrantedAccess)
            Using mutApp
                If (GrantedAccess) Then
                    System.Windows.Forms.Application.Run(mainForm)
                Else
                    System.Windows.Forms.MessageBox.Show(String.Format("Ya existe una instancia ejecutándose de {0}." & vbNewLine & "Se cerrará ésta ventana {1}", mainForm.Name, mainForm.Text), "MINETRA[LORVAVEX]", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                End If
            End Using
        Catch ex As Exception
            ' Any exception, whether from building the name, creating the mutex or running the
            ' form, ends here as a warning with the exception text. Nothing is rethrown, so the
            ' caller cannot tell that the form never ran.
            System.Windows.Forms.MessageBox.Show(String.Format("Se produjo un error al tratar de iniciar ésta ventana de {0}.", ex.Message), "MINETRA[LORVAVEX]", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Loads one project into [GLOBAL].CONFIG and returns True on success. A projectId of zero or
    ''' less returns False at once and leaves the configuration untouched. Every exception is
    ''' swallowed and also gives False. Because the fields are set one by one, an exception partway
    ''' through the With block can leave the configuration holding a mix of old and new values.
    ''' </summary>
    Function LoadLicense(ByVal projectId As Integer) As Boolean
        LoadLicense = False
        Try
            If projectId > 0 Then
                Dim oPA As New CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy()
                ' Called before any lookup. Its result is not used, but an exception from it ends
                ' the whole load with False.
                oPA.LicenseServiceActive()
                ' The project is first read from the local system source and is fetched through
                ' the license service proxy only when that returns Nothing.
                Dim oProject As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo = New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().GetProjectFromSys(projectId)
                If (oProject Is Nothing) Then
                    oProject = oPA.GetProject(projectId)
                End If
                ' A project with Id 0 or less is treated like no project: nothing is written and
                ' the result stays False.
                If (Not oProject Is Nothing AndAlso oProject.Id > 0) Then
                    With [GLOBAL].CONFIG
                        .DbSystem = oProject.EbookDatabase
                        .DbEstuder = oProject.EstuderDatabase
                        .DbPass = oProject.PasswordDatabase
                        .ProjectName = oProject.ConfigurationName
                        .LicenseSerial = oProject.LicenseSerial
                        .LicenseObjectId = oProject.LicenseObjectId

                        ' ProjectCode is also the fallback project that the satellite lookups use
                        ' when projectCodes has no entry for a satellite.
                        .ProjectCode = oProject.Id
                        ' Three connection strings are built, one per database, each from its own
                        ' server, user, password and database name.
                        .SystemConnectionString = SqlHelper.BuildSQLConnectionString(oProject.EbookServer, oProject.EbookUser, oProject.EbookPassword, oProject.EbookDatabase)
                        .EstuderConnectionString = SqlHelper.BuildSQLConnectionString(oProject.EstuderServer, oProject.EstuderUser, oProject.EstuderPassword, oProject.EstuderDatabase)
                        .PassConnectionString = SqlHelper.BuildSQLConnectionString(oProject.PasswordServer, oProject.PasswordUser, oProject.PasswordPassword, oProject.PasswordDatabase)
                        ' The legacy names are crossed over: CONN_STRING_SIST receives the Estuder
                        ' connection, while CONN_STRING_BOOK receives the System (eBook) one. Any
                        ' code that reads these fields depends on that mapping.
                        .CONN_STRING_SIST = .EstuderConnectionString
                        .CONN_STRING_PASS = .PassConnectionString
                        .CONN_STRING_BOOK = .SystemConnectionString
                    End With
                    LoadLicense = True
                End If
            End If
        Catch
        End Try
    End Function

    ''' <summary>
    ''' Identifies the satellite sources an invoice can come from. The four base values 0 to 3 also
    ''' fix the order in which searchAll appends them.
    ''' </summary>
    Enum Satellite
        Guardata = 0
        AuditaNet = 1
        ValidaNet = 2
        Facturak = 3
        ' Names the cancellation forms use: eFacturas is Facturak's former name, Clientes the invoices
        ' issued to customers (Facturak) and Proveedores those received from suppliers (AuditaNet).
        eFacturas = Facturak
        Clientes = Facturak
        Proveedores = AuditaNet
    End Enum

    ''' <summary>
    ''' Shows the first report or preview found for the invoice uuid and returns whether one was
    ''' shown. Each satellite is tried inside its own Try, so one failing source does not stop the
    ''' search, and the errors are gathered and shown together afterwards. Each try calls
    ''' LoadLicense, so [GLOBAL].CONFIG stays switched to the last project loaded when this returns.
    ''' </summary>
    Function ShowSatelliteReport(ByVal projectCodes As Dictionary(Of Satellite, Integer), ByVal uuid As String, ByVal bookId As Integer, ByVal preferredSatellite As Satellite, ByVal searchAll As Boolean) As Boolean
        Try
            ' An empty uuid throws into the outer Catch, which shows the message and returns
            ' False.
            If String.IsNullOrWhiteSpace(uuid) Then Throw New Exception("Debe seleccionar una factura para continuar.")
            Dim origenes As New List(Of Satellite)
            ' The search order is the preferred satellite followed, when searchAll is True, by the
            ' others in enum order, with duplicates skipped. For example, preferred ValidaNet with
            ' searchAll gives ValidaNet, Guardata, AuditaNet, Facturak; with searchAll False only
            ' ValidaNet is tried. An alias such as Clientes has Facturak's value, so Contains
            ' treats it as Facturak.
            origenes.Add(preferredSatellite)
            If (searchAll) Then
                If (Not origenes.Contains(Satellite.Guardata)) Then origenes.Add((Satellite.Guardata))
                If (Not origenes.Contains(Satellite.AuditaNet)) Then origenes.Add((Satellite.AuditaNet))
                If (Not origenes.Contains(Satellite.ValidaNet)) Then origenes.Add((Satellite.ValidaNet))
                If (Not origenes.Contains(Satellite.Facturak)) Then origenes.Add((Satellite.Facturak))
            End If

            ' Captured before the loop because each LoadLicense call overwrites ProjectCode. The
            ' fallback for satellites missing from projectCodes therefore stays the project that
            ' was active on entry.
            Dim pProjectCode As Integer = [GLOBAL].CONFIG.ProjectCode
            Dim pFound As Boolean = False
            Dim psMessages As String = String.Empty

            For Each origen As Satellite In origenes
                Try
                    Select Case origen
                        Case Satellite.Guardata
                            ' The project for this satellite comes from projectCodes when it has
                            ' an entry, and from the captured code otherwise. The LoadLicense
                            ' result is not checked, so if the load fails, the next check runs
                            ' against whatever configuration was already loaded.
                            LoadLicense(If(Not projectCodes Is Nothing AndAlso projectCodes.ContainsKey(Satellite.Guardata), projectCodes(Satellite.Guardata), pProjectCode))
                            ' The satellite is searched only when GetSatelliteAlert returns
                            ' Nothing for it on the freshly loaded system connection.
                            If MOD_Funciones.GetSatelliteAlert([GLOBAL].CONFIG.SystemConnectionString, eFacturasCore.Entity.CLS_Satellite.Guardata) Is Nothing Then
                                Dim pEntidad As CLS_gMaestraInfo = New Business.CLS_gMaestraBAL().GetEntityObjectsByUUID(uuid)
                                ' A Guardata record counts as found only when it exists and
                                ' carries non-empty XML.
                                If Not pEntidad Is Nothing AndAlso Not String.IsNullOrWhiteSpace(pEntidad.XML) Then
                                    Dim oExcercise As New CoreFoundation.eBook.BusinessLayer.CLS_ReportBAL()
                                    Dim oReportInfo As CoreFoundation.eBook.EntityObjects.CLS_ReportInfo
                                    ' Records whose Origen is "Cancelación de comprobante" use the
                                    ' cancellation variant of the report, and all others use the
                                    ' plain one. The report is looked up by its display name.
                                    If (String.Equals(pEntidad.Origen.Trim(), "Cancelación de comprobante".Trim())) Then
                                        oReportInfo = oExcercise.GetReport("EF. Correo y leyenda, cancelación")
                                    Else
                                        oReportInfo = oExcercise.GetReport("EF. Correo y leyenda")
                                    End If
                                    ' The report receives a single parameter: the record ID as a
                                    ' string, for example "417" for record 417.
                                    Dim params As ArrayList = New ArrayList()
                                    Dim psRecordIds As String = String.Empty
                                    If String.IsNullOrEmpty(psRecordIds) Then
                                        psRecordIds = CStr(pEntidad.ID)
                                    Else
                                        psRecordIds = String.Format("{0},{1}", psRecordIds, pEntidad.ID)
                                    End If
                                    params.Add(psRecordIds)
                                    Dim reportService As New WinForms.eBook.CLS_Report()
                                    reportService.PerformReport(oReportInfo.Id, params, 0)
                                    pFound = True
                                    ' Exit For leaves the satellite loop right after the report is
                                    ' shown, so later satellites are not queried.
                                    Exit For
                                End If
                            End If
                        Case Satellite.AuditaNet
                            LoadLicense(If(Not projectCodes Is Nothing AndAlso projectCodes.ContainsKey(Satellite.AuditaNet), projectCodes(Satellite.AuditaNet), pProjectCode))
                            ' AuditaNet reads its master record through its own BAL and DAL pair,
                            ' using the system connection string that LoadLicense just set.
                            If MOD_Funciones.GetSatelliteAlert([GLOBAL].CONFIG.SystemConnectionString, eFacturasCore.Entity.CLS_Satellite.AuditaNet) Is Nothing Then
                                Dim pEntidad As Guardata.Core.EntityObjects.CLS_gMaestraInfo
                                Dim PBAL As New AuditaNET.Core.BusinessLayer.CLS_gMaestraSAT_BAL()
                                PBAL.gMaestraDAL = New AuditaNET.Core.DataLayer.CLS_gMaestraSAT_DAL()
                                pEntidad = PBAL.GetEntityObjectByUUID(uuid, [GLOBAL].CONFIG.SystemConnectionString)
                                If Not pEntidad Is Nothing Then
                                    Dim oExcercise As New CoreFoundation.eBook.BusinessLayer.CLS_ReportBAL()
                                    Dim oReportInfo As CoreFoundation.eBook.EntityObjects.CLS_ReportInfo
                                    If (String.Equals(pEntidad.Origen.Trim(), "Cancelación de comprobante".Trim())) Then
                                        oReportInfo = oExcercise.GetReport("EF. Correo y leyenda, cancelación")
                                    Else
                                        oReportInfo = oExcercise.GetReport("EF. Correo y leyenda")
                                    End If
                                    ' In this branch a missing report definition leaves pFound
                                    ' False, and the loop moves on to the next satellite instead
                                    ' of showing anything.
                                    If (Not oReportInfo Is Nothing) Then
                                        Dim params As ArrayList = New ArrayList()
                                        Dim psRecordIds As String = String.Empty
                                        If String.IsNullOrEmpty(psRecordIds) Then
                                            psRecordIds = CStr(pEntidad.ID)
                                        Else
                                            psRecordIds = String.Format("{0},{1}", psRecordIds, pEntidad.ID)
                                        End If
                                        params.Add(psRecordIds)
                                        Dim reportService As New WinForms.eBook.CLS_Report()
                                        reportService.PerformReport(oReportInfo.Id, params, 0)
                                        pFound = True
                                        Exit For
                                    End If
                                End If
                            End If
                        Case Satellite.ValidaNet
                            LoadLicense(If(Not projectCodes Is Nothing AndAlso projectCodes.ContainsKey(Satellite.ValidaNet), projectCodes(Satellite.ValidaNet), pProjectCode))
                            ' ValidaNet looks the invoice up only in the book returned for
                            ' RecibidasConPago; the bookId argument is not used here.
                            If MOD_Funciones.GetSatelliteAlert([GLOBAL].CONFIG.SystemConnectionString, eFacturasCore.Entity.CLS_Satellite.ValidaNet) Is Nothing Then
                                Dim BAL As New CLS_ComprobanteBAL()
                                Dim facturaPagada As CLS_ComprobanteInfo = Nothing
                                Dim pBookId As Integer = New CoreFoundation.eBook.BusinessLayer.CLS_Book().GetBookId(CLS_ComprobanteInfo.Book.RecibidasConPago)
                                ' When that book id is zero or less, facturaPagada stays Nothing
                                ' and this satellite is passed over.
                                If pBookId > 0 Then
                                    Dim BAL1 As New CLS_ReceivedComprobanteBAL()
                                    facturaPagada = BAL.GetComprobante2(uuid, pBookId)
                                End If

                                If Not facturaPagada Is Nothing Then
                                    If (facturaPagada Is Nothing) Then Continue For
                                    ' FolioSeries is overwritten with "MINETRA" on the loaded
                                    ' object before it is handed to the preview.
                                    facturaPagada.FolioSeries = "MINETRA"
                                    ' Version "3.2" invoices go to the CBB preview. Other versions
                                    ' open the stored PDF when GetFileName finds a "pdf"
                                    ' attachment for the operation, and the preview selector when
                                    ' the name comes back blank.
                                    If facturaPagada.Version <> "3.2" Then
                                        If String.IsNullOrWhiteSpace((New CoreFoundation.eBook.BusinessLayer.CLS_FileFieldAttachmentBAL().GetFileName(facturaPagada.OperationBookId, "pdf", facturaPagada.OperationId, "SAR").Trim())) Then
                                            CLS_FacturaPreview.ShowPreviewSelector(facturaPagada, 0)
                                        Else
                                            CLS_FacturaPreview.ShowPreviewPDF(facturaPagada, False)
                                        End If
                                    Else
                                        CLS_FacturaPreview.ShowPreviewCBB(facturaPagada)
                                    End If
                                    pFound = True
                                    Exit For
                                End If
                            End If
                        Case Satellite.Facturak
                            LoadLicense(If(Not projectCodes Is Nothing AndAlso projectCodes.ContainsKey(Satellite.Facturak), projectCodes(Satellite.Facturak), pProjectCode))
                            ' Facturak repeats the preview rules of the ValidaNet branch but
                            ' searches by the caller's bookId or the UUID alone.
                            If MOD_Funciones.GetSatelliteAlert([GLOBAL].CONFIG.SystemConnectionString, eFacturasCore.Entity.CLS_Satellite.Facturak) Is Nothing Then
                                Dim facturaService As New CLS_ComprobanteBAL()
                                Dim facturaPagada As CLS_ComprobanteInfo = Nothing

                                ' A positive bookId narrows the search to that book; zero or a
                                ' negative value searches by UUID alone.
                                If bookId > 0 Then
                                    facturaPagada = facturaService.GetComprobante2(uuid, bookId)
                                Else
                                    facturaPagada = facturaService.GetComprobanteByUUID(uuid)
                                End If

                                If Not facturaPagada Is Nothing Then
                                    If facturaPagada.Version <> "3.2" Then
                                        If String.IsNullOrWhiteSpace((New CoreFoundation.eBook.BusinessLayer.CLS_FileFieldAttachmentBAL().GetFileName(facturaPagada.OperationBookId, "pdf", facturaPagada.OperationId, "SAR").Trim())) Then
                                            CLS_FacturaPreview.ShowPreviewSelector(facturaPagada, 0)
                                        Else
                                            CLS_FacturaPreview.ShowPreviewPDF(facturaPagada, False)
                                        End If
                                    Else
                                        CLS_FacturaPreview.ShowPreviewCBB(facturaPagada)
                                    End If
                                    pFound = True
                                    Exit For
                                End If
                            End If
                    End Select
                Catch ex As Exception
                    ' An exception from any step for one satellite is written to the console and
                    ' added to psMessages, and the loop goes on to the next satellite.
                    Console.WriteLine(String.Format("Error al tratar de encontrar la factura en {0}{1}", origen, ex.Message))
                    psMessages = psMessages & String.Format("Error al leer {0}.{1}{2}", vbNewLine, origen, ex.Message)
                End Try
            Next

            ' Collected errors take precedence over the not-found message. If any satellite
            ' failed, only the error list is shown, even when a later satellite already displayed
            ' the invoice.
            If Not String.IsNullOrWhiteSpace(psMessages) Then
                System.Windows.Forms.MessageBox.Show(psMessages, "MINETRA[LORVAVEX]", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            ElseIf Not pFound Then
                System.Windows.Forms.MessageBox.Show("No fué posible encontrar el comprobante de pago." & vbNewLine & "Verifique que su proyecto LORVAVEX tenga activos los complementos para consultar la factura.", "MINETRA[LORVAVEX]", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            End If

            ' The return value reflects only pFound, so it can be True while a warning listing
            ' earlier errors was also shown.
            ShowSatelliteReport = pFound
        Catch ex As Exception
            ' Reached mainly through the empty-uuid check, since per-satellite errors are caught
            ' inside the loop.
            System.Windows.Forms.MessageBox.Show(String.Format("No fué posible mostrar el comprobante de pago." & vbNewLine & "{0}", ex.Message), "MINETRA[LORVAVEX]", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the invoice XML from the first satellite in the search order that yields non-blank
    ''' XML, and throws when none does. Unlike ShowSatelliteReport, it resolves each satellite's
    ''' connection string through GetProjectConnectionString instead of loading the project with
    ''' LoadLicense. It has no per-satellite Try, so an exception from any satellite ends the search
    ''' and reaches the caller.
    ''' </summary>
    Function GetSatelliteXml(ByVal projectCodes As Dictionary(Of Satellite, Integer), ByVal uuid As String, ByVal bookId As Integer, ByVal preferredSatellite As Satellite, ByVal searchAll As Boolean) As String
        If String.IsNullOrWhiteSpace(uuid) Then Throw New Exception("Debe seleccionar una factura para continuar.")
        Dim origenes As New List(Of Satellite)
        origenes.Add(preferredSatellite)
        If (searchAll) Then
            If (Not origenes.Contains(Satellite.Guardata)) Then origenes.Add((Satellite.Guardata))
            If (Not origenes.Contains(Satellite.AuditaNet)) Then origenes.Add((Satellite.AuditaNet))
            If (Not origenes.Contains(Satellite.ValidaNet)) Then origenes.Add((Satellite.ValidaNet))
            If (Not origenes.Contains(Satellite.Facturak)) Then origenes.Add((Satellite.Facturak))
        End If

        Dim pProjectCode As Integer = [GLOBAL].CONFIG.ProjectCode
        ' Shared across iterations and checked after each satellite. A satellite skipped by its
        ' alert leaves the previous value, which is blank because the loop would otherwise already
        ' have exited.
        Dim pXML As String = String.Empty
        For Each origen As Satellite In origenes
            Select Case origen
                Case Satellite.Guardata
                    ' The project code comes from projectCodes for this satellite, or from the
                    ' global ProjectCode read on entry.
                    Dim connStr As String = MOD_Funciones.GetProjectConnectionString(If(Not projectCodes Is Nothing AndAlso projectCodes.ContainsKey(Satellite.Guardata), projectCodes(Satellite.Guardata), pProjectCode))
                    If MOD_Funciones.GetSatelliteAlert(connStr, eFacturasCore.Entity.CLS_Satellite.Guardata) Is Nothing Then

                        ' The BAL gets the project's connection string before GetXML is called on
                        ' it.
                        With New CLS_gMaestraBAL() With {.ConnectionString = connStr}
                            pXML = .GetXML(uuid)
                        End With
                    End If
                Case Satellite.AuditaNet
                    Dim connStr As String = MOD_Funciones.GetProjectConnectionString(If(Not projectCodes Is Nothing AndAlso projectCodes.ContainsKey(Satellite.AuditaNet), projectCodes(Satellite.AuditaNet), pProjectCode))
                    If MOD_Funciones.GetSatelliteAlert(connStr, eFacturasCore.Entity.CLS_Satellite.AuditaNet) Is Nothing Then

                        Dim controller As New AuditaNET.Core.BusinessLayer.CLS_gMaestraSAT_BAL()
                        ' The connection string is set on the DAL object the BAL already holds
                        ' rather than on a new one.
                        controller.gMaestraDAL.ConnectionString = connStr
                        pXML = controller.GetXML(uuid)
                    End If
                Case Satellite.ValidaNet
                    Dim connStr As String = MOD_Funciones.GetProjectConnectionString(If(Not projectCodes Is Nothing AndAlso projectCodes.ContainsKey(Satellite.ValidaNet), projectCodes(Satellite.ValidaNet), pProjectCode))
                    If MOD_Funciones.GetSatelliteAlert(connStr, eFacturasCore.Entity.CLS_Satellite.ValidaNet) Is Nothing Then
                        With New CLS_ReceivedComprobanteBAL() With {.ConnectionString = connStr}
                            pXML = .GetXml(uuid)
                        End With
                    End If
                Case Satellite.Facturak
                    Dim connStr As String = MOD_Funciones.GetProjectConnectionString(If(Not projectCodes Is Nothing AndAlso projectCodes.ContainsKey(Satellite.Facturak), projectCodes(Satellite.Facturak), pProjectCode))
                    If MOD_Funciones.GetSatelliteAlert(connStr, eFacturasCore.Entity.CLS_Satellite.Facturak) Is Nothing Then
                        With New CLS_ComprobanteBAL() With {.ConnectionString = connStr}
                            ' Facturak is the only source here that also receives bookId.
                            pXML = .GetXml(uuid, bookId)
                        End With
                    End If
            End Select
            ' The first non-blank result ends the search, so the order built above decides which
            ' copy wins when several satellites hold the invoice.
            If Not String.IsNullOrWhiteSpace(pXML) Then Exit For
        Next
        ' Whitespace-only XML counts as not found.
        If String.IsNullOrWhiteSpace(pXML) Then
            Throw New Exception("No se pudo encontrar el XML de la factura.")
        End If
        Return pXML
    End Function

    ''' <summary>
    ''' Fetches the XML with GetSatelliteXml and shows it modally in xFEC750010, centred on its
    ''' parent, wrapped in a new CLS_ComprobanteInfo whose only set field is CFDXML. It returns True
    ''' once the dialog closes. Every failure, including the empty-uuid check and a missing XML, is
    ''' rethrown as a new Exception with a prefixed message that keeps only the original message
    ''' text.
    ''' </summary>
    Function ShowSatelliteXmlDialog(ByVal projectCodes As Dictionary(Of Satellite, Integer), ByVal uuid As String, ByVal bookId As Integer, ByVal preferredSatellite As Satellite, ByVal searchAll As Boolean) As Boolean
        Try
            Dim pXML As String = GetSatelliteXml(projectCodes, uuid, bookId, preferredSatellite, searchAll)
            Dim oFrm As Form = New eFacturasWinForms.xFEC750010(New CLS_ComprobanteInfo() With {.CFDXML = pXML})
            oFrm.StartPosition = FormStartPosition.CenterParent
            oFrm.ShowDialog()
            Return True
        Catch ex As Exception
            Throw New Exception(String.Format("No se pudo mostrar la factura.{0}", ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Runs the same search as GetSatelliteXml, but asks each satellite for its cancellation
    ''' acknowledgement XML. The first non-blank one is returned, and the same "XML de la factura"
    ''' exception is thrown when none is found.
    ''' </summary>
    Function GetSatelliteCancelAck(ByVal projectCodes As Dictionary(Of Satellite, Integer), ByVal uuid As String, ByVal bookId As Integer, ByVal preferredSatellite As Satellite, ByVal searchAll As Boolean) As String
        If String.IsNullOrWhiteSpace(uuid) Then Throw New Exception("Debe seleccionar una factura para continuar.")
        Dim origenes As New List(Of Satellite)
        origenes.Add(preferredSatellite)
        If (searchAll) Then
            If (Not origenes.Contains(Satellite.Guardata)) Then origenes.Add((Satellite.Guardata))
            If (Not origenes.Contains(Satellite.AuditaNet)) Then origenes.Add((Satellite.AuditaNet))
            If (Not origenes.Contains(Satellite.ValidaNet)) Then origenes.Add((Satellite.ValidaNet))
            If (Not origenes.Contains(Satellite.Facturak)) Then origenes.Add((Satellite.Facturak))
        End If
        Dim pProjectCode As Integer = [GLOBAL].CONFIG.ProjectCode
        Dim pXML As String = String.Empty
        For Each origen As Satellite In origenes
            Select Case origen
                Case Satellite.Guardata
                    Dim connStr As String = MOD_Funciones.GetProjectConnectionString(If(Not projectCodes Is Nothing AndAlso projectCodes.ContainsKey(Satellite.Guardata), projectCodes(Satellite.Guardata), pProjectCode))
                    If MOD_Funciones.GetSatelliteAlert(connStr, eFacturasCore.Entity.CLS_Satellite.Guardata) Is Nothing Then

                        With New CLS_gMaestraBAL() With {.ConnectionString = connStr}
                            pXML = .GetAcuseCancelado(uuid)
                        End With
                    End If
                Case Satellite.AuditaNet
                    Dim connStr As String = MOD_Funciones.GetProjectConnectionString(If(Not projectCodes Is Nothing AndAlso projectCodes.ContainsKey(Satellite.AuditaNet), projectCodes(Satellite.AuditaNet), pProjectCode))
                    If MOD_Funciones.GetSatelliteAlert(connStr, eFacturasCore.Entity.CLS_Satellite.AuditaNet) Is Nothing Then

                        Dim controller As New AuditaNET.Core.BusinessLayer.CLS_gMaestraSAT_BAL()
                        controller.gMaestraDAL.ConnectionString = connStr
                        pXML = controller.GetAcuseCancelado(uuid)
                    End If
                Case Satellite.ValidaNet
                    Dim connStr As String = MOD_Funciones.GetProjectConnectionString(If(Not projectCodes Is Nothing AndAlso projectCodes.ContainsKey(Satellite.ValidaNet), projectCodes(Satellite.ValidaNet), pProjectCode))
                    If MOD_Funciones.GetSatelliteAlert(connStr, eFacturasCore.Entity.CLS_Satellite.ValidaNet) Is Nothing Then
                        With New CLS_ReceivedComprobanteBAL() With {.ConnectionString = connStr}
                            pXML = .GetXmlAcuseCancelado(uuid)
                        End With
                    End If
                Case Satellite.Facturak
                    Dim connStr As String = MOD_Funciones.GetProjectConnectionString(If(Not projectCodes Is Nothing AndAlso projectCodes.ContainsKey(Satellite.Facturak), projectCodes(Satellite.Facturak), pProjectCode))
                    If MOD_Funciones.GetSatelliteAlert(connStr, eFacturasCore.Entity.CLS_Satellite.Facturak) Is Nothing Then
                        With New CLS_ComprobanteBAL() With {.ConnectionString = connStr}
                            ' Facturak again is the only source that also receives bookId.
                            pXML = .GetXmlAcuseCancelado(uuid, bookId)
                        End With
                    End If
            End Select
            ' As in GetSatelliteXml, the first non-blank acknowledgement stops the loop.
            If Not String.IsNullOrWhiteSpace(pXML) Then Exit For
        Next
        If String.IsNullOrWhiteSpace(pXML) Then
            Throw New Exception("No se pudo encontrar el XML de la factura.")
        End If

        Return pXML
    End Function

    ''' <summary>
    ''' Shows the acknowledgement in the same viewer form used for invoice XML, passing it through
    ''' the CFDXML field. Failures are rethrown with a cancellation-specific prefix.
    ''' </summary>
    Function ShowSatelliteCancelAckDialog(ByVal projectCodes As Dictionary(Of Satellite, Integer), ByVal uuid As String, ByVal bookId As Integer, ByVal preferredSatellite As Satellite, ByVal searchAll As Boolean) As Boolean
        Try
            Dim pXML As String = GetSatelliteCancelAck(projectCodes, uuid, bookId, preferredSatellite, searchAll)
            Dim oFrm As Form = New eFacturasWinForms.xFEC750010(New CLS_ComprobanteInfo() With {.CFDXML = pXML})
            oFrm.StartPosition = FormStartPosition.CenterParent
            oFrm.ShowDialog()
            Return True
        Catch ex As Exception
            Throw New Exception(String.Format("No se pudo mostrar el Acuse de cancelación.{0}", ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Packs the five lookup arguments into one XML string. Hosts lists each projectCodes entry as
    ''' "satellite number,project code", joined by ";", in the dictionary's enumeration order; for
    ''' example, {Guardata: 5, Facturak: 12} gives "0,5;3,12". The ProjectId element carries bookId,
    ''' Origen the preferred satellite as a number, and PDF the searchAll flag as Boolean text.
    ''' </summary>
    Function BuildSatelliteRequestKey(ByVal projectCodes As Dictionary(Of Satellite, Integer), ByVal uuid As String, ByVal bookId As Integer, ByVal preferredSatellite As Satellite, ByVal searchAll As Boolean) As String
        Try
            Dim psHosts As String = String.Empty
            ' A Nothing projectCodes makes this loop throw, which the Catch turns into a "No se
            ' pudo mostrar la factura." exception. An empty dictionary gives an empty Hosts
            ' element.
            For Each kvp As KeyValuePair(Of Satellite, Integer) In projectCodes
                If Not String.IsNullOrWhiteSpace(psHosts) Then psHosts &= ";"
                psHosts &= String.Format("{0},{1}", CInt(kvp.Key), kvp.Value)
            Next
            ' For example, uuid "A1", bookId 7, preferred ValidaNet and searchAll True give
            ' <UUID>A1</UUID><ProjectId>7</ProjectId><Origen>2</Origen><PDF>True</PDF> after the
            ' Hosts element.
            Return String.Format("<Params><Hosts>{0}</Hosts><UUID>{1}</UUID><ProjectId>{2}</ProjectId><Origen>{3}</Origen><PDF>{4}</PDF></Params>", psHosts, uuid, bookId, CInt(preferredSatellite), searchAll)
        Catch ex As Exception
            Throw New Exception(String.Format("No se pudo mostrar la factura.{0}", ex.Message))
        End Try
    End Function

End Module
