' Handles received invoices and their payment complements: checks their status against SAT, saves
' cancellation flags, and copies that status into an external project database. ValidarPagosSat
' drives that path and calls ActualizaEnGuardata, which shares its result through the form fields
' CanceladoEnGuardata and seActualizoEnGuardata, so those fields must be read right after the
' call. The ribbon handlers send checked grid rows to the same project and attach a PDF to a
' single selected invoice. The setup routines show or enable ribbon items from user permissions
' and general configuration, and the grid colours cancelled rows.
Imports System.Text
Imports DevExpress.XtraBars
Imports LORVAVEX.MINETRA.Satelites.Facturak

Partial Public Class ReceivedInvoicesForm
    Inherits WinForms.eBookGeneralRibbonForm

#Region "Members"

#End Region
    ''' <summary>
    ''' Re-checks each payment complement row whose UUID matches, saves the SAT result on the stored
    ''' record, and then pushes cancellations to the external project.
    ''' </summary>
    Public Sub ValidarPagosSat(ByVal UUID As String)
        Dim oComprobanteBAL As New BusinessLayer.CLS_ComprobanteBAL
        Dim oComprobanteInfo As New CLS_ComprobanteInfo
        Dim sAnteSAT As String
        Dim bActualizar As Boolean = False
        Dim bMandarAcuse As Boolean = False
        Dim oBook As New CoreFoundation.eBOOK.BusinessLayer.CLS_Book
        'Recorriendo el datatable para sacar los uuid de los que se van a validar el estatus que tien y si estan cancelados o no dentro de validanet
        For Each dr As DataRow In _paymentComplementTable.Select("UUID='" & Replace(UUID, "'", "''") & "'")
            Dim Vigente As Boolean = True 'Se cambia a estado vigente
            Dim bComprobanteEnSAT As Boolean = False
            oComprobanteInfo.Id = dr.Item("PId").ToString
            oComprobanteInfo.ComprobanteBookId = dr.Item("PBookId").ToString
            ' The record is reloaded by the row's PUUID from eFact_ReceivedCFD, and that reloaded
            ' object is the one used by every step below.
            oComprobanteInfo = oComprobanteBAL.GetComprobante(dr.Item("PUUID").ToString, "eFact_ReceivedCFD")
            ' Only the strings "VIGENTE" and "CANCELADO" are acted on; any other reply leaves
            ' bComprobanteEnSAT False, so nothing is saved for that row.
            sAnteSAT = oComprobanteBAL.EstatusAnteSAT(oComprobanteInfo.EmisorRFC, oComprobanteInfo.ReceptorRfc, 0, oComprobanteInfo.UUID)
            ' A "PAG" series is renamed to "RECPAG" before the record is saved back.
            If oComprobanteInfo.FolioSeries = "PAG" Then oComprobanteInfo.FolioSeries = "RECPAG"
            If sAnteSAT = "VIGENTE" Or sAnteSAT = "CANCELADO" Then
                bComprobanteEnSAT = True
                If sAnteSAT = "VIGENTE" Then
                    Vigente = True
                End If
                If sAnteSAT = "CANCELADO" Then
                    Vigente = False
                End If
            End If
            If bComprobanteEnSAT Then
                If Not Vigente Then
                    ' Cancellation dates are stamped only the first time, so a record that is
                    ' already flagged keeps its original CancelledOnSAT and CancelledOn.
                    If Not oComprobanteInfo.isCancelledSAT Then
                        oComprobanteInfo.CancelledOnSAT = Date.Now
                    End If
                    If Not oComprobanteInfo.IsCancelled Then
                        oComprobanteInfo.CancelledOn = Date.Now
                    End If
                    oComprobanteInfo.IsCancelled = True
                    oComprobanteInfo.isCancelledSAT = True
                Else
                    ' A current status clears both cancel flags, which undoes any earlier
                    ' cancellation of the record.
                    oComprobanteInfo.IsCancelled = False
                    oComprobanteInfo.isCancelledSAT = False
                End If
                ' The record is reloaded and synced only when SetComprobanteVigente reports more
                ' than zero, so a failed or empty save skips the external update.
                If oComprobanteBAL.SetComprobanteVigente(oComprobanteInfo) > 0 Then
                    oComprobanteInfo = oComprobanteBAL.GetComprobante(oComprobanteInfo.UUID, "eFact_ReceivedCFD")

                    ' bActualizar is never changed from False in this method, so
                    ' ActualizaEnGuardata runs only when the reloaded record is cancelled.
                    bMandarAcuse = oComprobanteInfo.IsCancelled
                    If (bActualizar <> bMandarAcuse) Then
                        ActualizaEnGuardata(oComprobanteInfo)
                    End If
                    ' seActualizoEnGuardata is a form field that ActualizaEnGuardata resets and
                    ' then sets True only after its update completes; if that method was not
                    ' called in this pass, the value from an earlier call is still in it.
                    If seActualizoEnGuardata Then
                        oComprobanteInfo.IsCancelledInGuardata = Me.CanceladoEnGuardata
                    End If
                    oComprobanteBAL.SetEstatusDeComprobanteRespectoAGuardata(oComprobanteInfo)
                End If
            End If
        Next
    End Sub

#Region "Procesos extra"
    ''' <summary>
    ''' Sends acknowledgements to suppliers only when the imported XML table holds current rows with
    ''' Imported 0 or 1; any exception ends the method without a message.
    ''' </summary>
    Private Sub EviaAcuseAProveedores()
        Try
            SetProgramMessage("Enviando acuse a proveedores...")
            Dim rows As DataRow() = ImportCFDBAL.ImportCFDXMLTable.Select("Imported = 1 or Imported = 0", "", DataViewRowState.CurrentRows)
            If (Not rows Is Nothing AndAlso rows.Length > 0) Then
                ImportCFDBAL.EnviaAcuseAProveedores()
            End If
        Catch ex As System.Exception
        End Try
    End Sub
#End Region

#Region "Envio de comprobantes a guardata"

    ''' <summary>
    ''' Sends every checked invoice to the configured project, filling in missing UUIDs first, and
    ''' reports the collected errors or a count at the end.
    ''' </summary>
    Private Sub GuardataBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles Sent2GuardataBarButtonItem.ItemClick
        Try
            ' The handler does nothing while IsGuardataActivate is True.
            If Me.IsGuardataActivate Then
                Exit Sub
            End If
            ' Needs at least one checked row and a project id above zero;
            ' VerifyExtraModulesAndOptionsConfiguration sets that id.
            If Not Me.TempGridCheckMarksSelection Is Nothing AndAlso Me.TempGridCheckMarksSelection.SelectedCount > 0 AndAlso Me.IdGuardataProject > 0 Then
                Dim licenceserviceproxy = New CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy
                licenceserviceproxy.LicenseServiceActive()
                ' The project is looked up locally first and asked from the license service only
                ' when the local lookup returns Nothing.
                Dim projectinfo = New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().GetProjectFromSys(Me.IdGuardataProject)
                If projectinfo Is Nothing Then
                    projectinfo = licenceserviceproxy.GetProject(Me.IdGuardataProject)
                End If
                'Llenar la propiedad connection string con la informacion del proyecto encontrado para mandar llamar los métodos genéricos del bal.
                Me.ConnectionString = PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(projectinfo.EbookServer, projectinfo.EbookUser, projectinfo.EbookPassword, projectinfo.EbookDatabase)
                Dim eFacturaOnGuardata = New eFacturasWinForms.CLS_Interface2Guardata
                If Not projectinfo Is Nothing AndAlso projectinfo.Id > 0 Then
                    If System.Windows.Forms.MessageBox.Show(String.Format("¿Desea enviar al proyecto de guardata la(s) [{0}] factura(s) seleccionada(s)?", Me.TempGridCheckMarksSelection.SelectedCount), "Seleccione una opción", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                        Dim Contador As Integer = 0
                        SplashScreenManager1.ShowWaitForm()
                        Me.ErrorMessage = New StringBuilder
                        Dim i As Integer = 0
                        For i = 0 To Me.TempGridCheckMarksSelection.SelectedCount - 1
                            ' A row without a UUID gets one from VerificaUUID on its stored CFD
                            ' XML, and the value is written back into the row so the next check
                            ' can use it.
                            If String.IsNullOrEmpty(TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID").ToString.Trim) Then
                                Dim DocId As Integer = TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("num_doc")
                                Dim DocBookId As Integer = TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("BookId")
                                Dim FolioSeries As String = TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("FolioSeries").ToString
                                Dim ComprobanteInfo As New CLS_ComprobanteInfo
                                Dim ComprobanteBAL As New BusinessLayer.CLS_ComprobanteBAL
                                ComprobanteInfo.Id = DocId
                                ComprobanteInfo.ComprobanteBookId = DocBookId
                                ComprobanteInfo.FolioSeries = FolioSeries
                                ComprobanteInfo = ComprobanteBAL.GetComprobante(ComprobanteInfo)
                                TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID") = eFacturaOnGuardata.VerificaUUID(DocId, ComprobanteInfo.CFDXML.Trim)
                            End If
                            ' A row whose UUID is still empty is skipped without an error entry.
                            If Not String.IsNullOrEmpty(TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID").ToString.Trim) Then
                                Me.SplashScreenManager1.SetWaitFormCaption(String.Format("Importando xml {0} de {1}", i + 1, Me.TempGridCheckMarksSelection.SelectedCount))
                                Me.SplashScreenManager1.SetWaitFormDescription("Buscando el comprobante")
                                ' StartImportation returns a table of errors keyed by document; an
                                ' empty or Nothing result is treated as success.
                                Dim ht = eFacturaOnGuardata.StartImportation(TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID"), Me.ConnectionString, Me.SplashScreenManager1, "Proveedores", Contador)
                                If Not ht Is Nothing AndAlso ht.Keys.Count > 0 Then
                                    For Each key As String In ht.Keys
                                        Me.ErrorMessage.AppendLine(String.Format("-- Error procesando el documento {0} --", key))
                                        Me.ErrorMessage.AppendLine(ht.Item(key) & ControlChars.NewLine)
                                    Next
                                    ' Continue For skips the IsInGuardata mark, so a row that
                                    ' failed stays unmarked in the grid.
                                    Continue For
                                End If

                                TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("IsInGuardata") = 1
                                ' DoEvents lets the wait form and grid repaint between documents
                                ' on the UI thread.
                                System.Windows.Forms.Application.DoEvents()
                            End If
                        Next i
                        ' When any error was collected, only the errors are shown and the sent
                        ' count is not. The count shown on success is Contador, which this method
                        ' itself never increments.
                        If Not String.IsNullOrEmpty(Me.ErrorMessage.ToString) Then
                            System.Windows.Forms.MessageBox.Show(Me.ErrorMessage.ToString, "Información", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                        Else
                            System.Windows.Forms.MessageBox.Show(String.Format("{0} documentos enviados correctamente.", Contador), "Información", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                        End If
                    End If
                Else
                    Throw New Exception("No encontré la configuracion del proyecto de guardata.")
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Información", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        Finally
            ' The selection is cleared and the wait form closed whether the send succeeded, was
            ' declined or threw.
            Me.TempGridCheckMarksSelection.ClearSelection()
            If SplashScreenManager1.IsSplashFormVisible Then
                SplashScreenManager1.CloseWaitForm()
            End If
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Maps the permission array to the UI: index 0 controls the status group, the paid item and
    ''' the paid column, index 1 the cancel button, and index 2 the cancel-paid item and the SAT
    ''' validation button.
    ''' </summary>
    Private Sub LoadUserPermissions()
        Try
            Dim PermissionBAL As New BusinessLayer.CLS_PermissionBAL
            FacturakPermissions = PermissionBAL.GetUserPermissionsOverValidaNET()
            If FacturakPermissions IsNot Nothing Then
                EstatusRibbonPageGroup.Visible = FacturakPermissions(0)
                ' IIf returns Object, so the chosen BarItemVisibility value is converted back when
                ' it is assigned.
                sbiPagado.Visibility = IIf(FacturakPermissions(0), BarItemVisibility.Always, BarItemVisibility.Never)
                iCancelEstatusPaid.Visibility = IIf(FacturakPermissions(2), BarItemVisibility.Always, BarItemVisibility.Never)
                Me.GridColumnPagadoImage.Visible = FacturakPermissions(0)
                Me.CancelBarButtonItem.Enabled = FacturakPermissions(1)
                Me.btnValidarContraSAT.Enabled = FacturakPermissions(2)
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("LoadUserPermissions: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Reads the general configuration; if it is missing or has Id 0, the Guardata group stays as
    ''' designed and the digitizing item is left unchanged.
    ''' </summary>
    Private Sub VerifyExtraModulesAndOptionsConfiguration()
        Try
            Dim GeneralConfigInfo = New BusinessLayer.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
            If Not GeneralConfigInfo Is Nothing AndAlso GeneralConfigInfo.Id > 0 Then
                ' Storing IdGuardataProject here is what lets the send handler pass its project-id
                ' check.
                If GeneralConfigInfo.IdGuardataProject > 0 Then
                    Me.IdGuardataProject = GeneralConfigInfo.IdGuardataProject
                    Me.GuardataRibbonPageGroup.Visible = True
                End If
                If GeneralConfigInfo.IsDigitalizadorValidaNET Then
                    Me.DigitalizacionBarButtonItem.Visibility = BarItemVisibility.Always
                Else
                    Me.DigitalizacionBarButtonItem.Visibility = BarItemVisibility.Never
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("VerifyExtraModulesConfiguration: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Asks the SAT query service about one invoice. Any state other than CANCELADO counts as
    ''' valid, while a Nothing reply or an exception returns False.
    ''' </summary>
    Public Function EsVigenteAnteSAT(ByVal ComprobanteInfo As CLS_ComprobanteInfo) As Boolean
        Dim bValido As Boolean = False
        Try
            Using ServiceSAT = New ConsultaCFDI.ConsultaCFDIServiceClient
                Dim expresion As String
                ' Builds the re, rr, tt and id parameters; "&" in an RFC becomes "&amp;", and the
                ' total is written with six decimals, e.g. 1160.5 gives 1160.500000.
                expresion = String.Format("?re={0}&rr={1}&tt={2}&id={3}", ComprobanteInfo.EmisorRFC.Replace("&", "&amp;"), ComprobanteInfo.ReceptorRfc.Replace("&", "&amp;"), Convert.ToDecimal(ComprobanteInfo.Total).ToString("F6"), ComprobanteInfo.UUID.ToString().Trim)
                ' The Using block disposes the service client after the query, even when it
                ' throws.
                Dim Acuse = ServiceSAT.Consulta(expresion)
                If Acuse IsNot Nothing Then
                    If Acuse.Estado.Trim.ToUpper = "CANCELADO" Then
                        bValido = False
                    Else
                        bValido = True
                    End If
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Informacion", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        End Try
        Return bValido
    End Function

    ''' <summary>
    ''' Copies one invoice's cancel state into the external project, but only when the configuration
    ''' has a project id above zero and automatic sending is on.
    ''' </summary>
    Public Function ActualizaEnGuardata(ByVal ComprobanteInfo As CLS_ComprobanteInfo) As Integer
        ' Both shared flags are reset first, so callers see False whenever the configuration check
        ' or the update does not complete.
        CanceladoEnGuardata = False
        seActualizoEnGuardata = False
        Dim GConfig As CoreFoundation.eBOOK.EntityObjects.Facturak.CLS_GeneralConfigInfo
        GConfig = New BusinessLayer.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
        If (Not GConfig Is Nothing) Then
            If (GConfig.IdGuardataProject > 0 AndAlso GConfig.IsAutomaticSending2Guardata) Then
                Dim licenceserviceproxy = New CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy
                licenceserviceproxy.LicenseServiceActive()
                Dim projectinfo = New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().GetProjectFromSys(GConfig.IdGuardataProject)
                If projectinfo Is Nothing Then
                    projectinfo = licenceserviceproxy.GetProject(GConfig.IdGuardataProject)
                End If
                'llenar la propiedad connection string con la informacion del proyecto encontrado para mandar llamar los metodos del bal generico.
                Dim ConnectionString As String = PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(projectinfo.EbookServer, projectinfo.EbookUser, projectinfo.EbookPassword, projectinfo.EbookDatabase)
                Dim Interface2GuardataCore = New Business.CLS_IoXMLBAL.CLS_Interface2GuardataCore
                Dim eFacturasOnGuardata = New eFacturasWinForms.CLS_Interface2Guardata
                Dim Contador As Integer = 0

                Try
                    Dim gMaestrabal = New Business.CLS_gMaestraBAL()
                    Dim gMaestrainfo = New Entity.CLS_gMaestraInfo
                    ' An existing master record found by UUID is updated in place; otherwise the
                    ' invoice goes through the interface's cancellation or importation path.
                    gMaestrainfo = gMaestrabal.GetEntityObjectsByUUID(ComprobanteInfo.UUID, ConnectionString)
                    If Not gMaestrainfo Is Nothing AndAlso gMaestrainfo.ID > 0 Then
                        If (ComprobanteInfo.IsCancelled) Then
                            gMaestrainfo.Cancelado = True
                            gMaestrainfo.Informacion = "Cancelado"
                            gMaestrabal.Save(gMaestrainfo, Nothing, Nothing, ConnectionString)
                            Business.CLS_BitacoraBAL.PushBitacora("Canceladas", String.Format("{0}{1}.xml", gMaestrainfo.Serie, gMaestrainfo.Folio), "", 0, "Cancelada OK", gMaestrainfo.Origen, "")
                            ' CanceladoEnGuardata reports the state that was written, and
                            ' ValidarPagosSat copies it into IsCancelledInGuardata.
                            CanceladoEnGuardata = True
                        Else
                            gMaestrainfo.Cancelado = False
                            gMaestrainfo.Informacion = "Documento Valido."
                            gMaestrabal.Save(gMaestrainfo, Nothing, Nothing, ConnectionString)
                            Business.CLS_BitacoraBAL.PushBitacora("Envío a Guardata", String.Format("{0}{1}.xml", gMaestrainfo.Serie, gMaestrainfo.Folio), "", 0, "Cancelada OK", gMaestrainfo.Origen, "")
                            CanceladoEnGuardata = False
                        End If
                    Else
                        If (ComprobanteInfo.IsCancelled) Then
                            eFacturasOnGuardata.StartCancelacion(ComprobanteInfo.UUID, ConnectionString, Me.SplashScreenManager1, "Proveedores", Contador)
                            CanceladoEnGuardata = True
                        Else
                            eFacturasOnGuardata.StartImportation(ComprobanteInfo.UUID, ConnectionString, Me.SplashScreenManager1, "Proveedores", Contador)
                            CanceladoEnGuardata = False
                        End If
                    End If
                    ' This line is reached only when no exception was thrown above, so the flag
                    ' marks a completed update.
                    seActualizoEnGuardata = True
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Informacion", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                End Try
            End If
        End If
    End Function

    ''' <summary>
    ''' Keeps the progress panel centred; with form width 801 and panel width 200, Left = 400 - 100
    ''' = 300.
    ''' </summary>
    Private Sub ReceivedInvoicesForm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.ProgressPanel1.Left = System.Math.Truncate(Me.Size.Width / 2) - System.Math.Truncate(Me.ProgressPanel1.Size.Width / 2)
        Me.ProgressPanel1.Top = System.Math.Truncate(Me.Size.Height / 2) - System.Math.Truncate(Me.ProgressPanel1.Size.Height / 2)
    End Sub

    ''' <summary>
    ''' Attaches a PDF to exactly one selected invoice. When none is selected the user is warned;
    ''' when more than one is selected the selection is cleared and nothing else happens.
    ''' </summary>
    Private Sub AdjuntarPDFBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles AdjuntarPDFBarButtonItem.ItemClick
        Try
            If Me.TempGridCheckMarksSelection.SelectedCount = 0 Then
                System.Windows.Forms.MessageBox.Show("No se ha seleccionado ninguna Factura para adjuntar el Archivo PDF.", "Aviso")
            ElseIf Me.TempGridCheckMarksSelection.SelectedCount > 1 Then
                System.Windows.Forms.MessageBox.Show(String.Format("Se ha seleccionado más de una Factura para adjuntar PDF,{0}solo se puede Adjuntar de una por una.{0}No se realizará ninguna acción.", vbNewLine), "Aviso", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.TempGridCheckMarksSelection.ClearSelection()
            Else
                ' Invoices without a UUID are ignored without a message.
                If Not String.IsNullOrEmpty(TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("UUID").ToString) Then
                    Dim ofdlg As New OpenFileDialog
                    ofdlg.Filter = "Archivos PDF (.pdf)|*.pdf"
                    ofdlg.Multiselect = False
                    ofdlg.Title = "Seleccione el pdf de la factura"
                    ofdlg.ShowDialog()
                    ' FileName stays empty when the dialog is cancelled, so nothing is attached.
                    If Not String.IsNullOrEmpty(ofdlg.FileName) Then
                        Dim UploadComprobanteBAL As New BusinessLayer.CLS_ComprobanteBAL
                        Dim OSerieInfo As New CLS_SerieInfo
                        Dim SerieBAL As New BusinessLayer.CLS_SerieBAL
                        SerieBAL.ConnectionString = PROCNASA.GLOBAL.CONFIG.CONN_STRING_BOOK
                        Dim FSerie As String = "Recibidas"
                        ' The "Recibidas" series must exist in the book database; otherwise the
                        ' chosen file is dropped without a message.
                        OSerieInfo = SerieBAL.GetSeriesBySerie(FSerie, PROCNASA.GLOBAL.CONFIG.CONN_STRING_BOOK)
                        If Not OSerieInfo Is Nothing AndAlso OSerieInfo.Id > 0 Then
                            Dim ComprobanteBAL As New BusinessLayer.CLS_ComprobanteBAL
                            Dim ComprobanteInfo As New CLS_ComprobanteInfo
                            Dim DocId As Integer = TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("num_doc")
                            Dim DocBookId As Integer = TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("BookId")
                            Dim FolioSeries As String = TryCast(Me.TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("FolioSeries").ToString
                            ComprobanteInfo.Id = DocId
                            ComprobanteInfo.ComprobanteBookId = DocBookId
                            ComprobanteInfo = ComprobanteBAL.GetComprobante(ComprobanteInfo)
                            Dim OperacionBAL As New CLS_OperacionBAL
                            Dim OOperacionInfo As New CLS_OperacionInfo
                            OOperacionInfo = OperacionBAL.GetOperacionByComprobante(OSerieInfo, ComprobanteInfo.OperationBookId, ComprobanteInfo.OperationId)
                            Dim bActualizarPDF As Boolean = True
                            ' An existing PDF on the operation triggers a replace prompt, and
                            ' answering No keeps the current file.
                            If Not String.IsNullOrEmpty(OOperacionInfo.PDFFile) Then
                                If MessageBox.Show("La factura seleccionada ya tiene un archivo pdf. ¿Desea reemplazarlo?", "Pregunta", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                                    bActualizarPDF = False
                                End If
                            End If
                            ' Both the operation and the invoice must have loaded with ids above
                            ' zero before anything is written.
                            If Not OOperacionInfo Is Nothing AndAlso OOperacionInfo.Id > 0 AndAlso Not ComprobanteInfo Is Nothing AndAlso ComprobanteInfo.Id > 0 Then
                                If bActualizarPDF Then
                                    OOperacionInfo.PDFFile = ofdlg.FileName
                                    ComprobanteInfo.PDFFile = ofdlg.FileName
                                    ' The invoice and the operation paths are saved first, and
                                    ' then the file contents are uploaded into the operation's
                                    ' PDFFile field.
                                    ComprobanteBAL.Save(ComprobanteInfo, "eFact_ReceivedCFD")
                                    OperacionBAL.SavePDFFile(OOperacionInfo)
                                    UploadComprobanteBAL.UploadPDFFILe(OOperacionInfo.BookId, OOperacionInfo.Id, "PDFFile", ofdlg.FileName, PROCNASA.GLOBAL.CONFIG.CONN_STRING_BOOK)
                                    MessageBox.Show("El archivo " & ofdlg.FileName & " ha sido adjuntado correctamente a la factura seleccionada.", "Información", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                                    Me.TempGridCheckMarksSelection.ClearSelection()
                                End If
                            End If
                        End If
                        ' The file name is reset so the dialog object does not carry the chosen
                        ' path onward.
                        ofdlg.FileName = ""
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error en AdjuntarPDFBarButtonItem_ItemClick: " & ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub GridView3_RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs) Handles GridView3.RowStyle
        Dim View As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        ' Negative row handles are skipped, so only data rows are coloured.
        If e.RowHandle >= 0 Then
            ' Cancelled rows get a gradient from Salmon to SeaShell.
            If CType(View.GetRowCellValue(e.RowHandle, View.Columns("IsCancelled")), Boolean) Then
                e.Appearance.BackColor = System.Drawing.Color.Salmon
                e.Appearance.BackColor2 = System.Drawing.Color.SeaShell
            End If
        End If
    End Sub

End Class
