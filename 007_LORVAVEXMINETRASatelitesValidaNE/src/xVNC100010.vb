' Edits and saves the general import configuration and the interface-beta settings together in one
' form. On load it reads both records through their business-layer classes (falling back to new
' instances), fills the sort and internal-validation combo boxes, and then binds the controls to
' the two objects. Saving first commits pending control edits into the objects, validates the
' required fields, and copies the shared paths and sort order from the general record into the
' interface record. It then stores both records and closes with OK. A shared bEnableEvents flag
' keeps handlers from re-entering while one is running.
#Region " Imports "

Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Facturak
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.WinForms.Common.Classes
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects.Interfaces
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Forms
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
#End Region

#Region " xVNC100010 "

Public Class xVNC100010

#Region " Atributos "

    ''' <summary>
    ''' Business object that loads and saves GeneralConfigInfo; it is created in Load and reused by
    ''' the save handler.
    ''' </summary>
    Private GeneralConfigBAL As CLS_GeneralConfigBAL
    ''' <summary>
    ''' Business object that loads and saves InterfaceBetaConfigInfo; like the general one, it must
    ''' exist before saving.
    ''' </summary>
    Private InterfaseConfigBAL As CLS_InterfaseBetaConfigBAL
    ''' <summary>
    ''' Data source for most bound controls; it is never Nothing after Load, because an empty
    ''' instance replaces a missing record.
    ''' </summary>
    Private GeneralConfigInfo As CLS_GeneralConfigInfo
    Private InterfaceBetaConfigInfo As CLS_InterfaseBetaConfigInfo

#End Region

#Region " Métodos Privados "

    ''' <summary>
    ''' Creates two-way simple bindings from each editor property to a property of the two config
    ''' objects. It must run only once per form, because Windows Forms refuses a second binding for
    ''' the same control property. Any failure is rethrown with the method name prefixed, so the
    ''' original exception type and stack are not kept.
    ''' </summary>
    Private Sub AddDataBindings()
        Try
            ImportInputDirectoryButtonEdit.DataBindings.Add("Text", GeneralConfigInfo, "ImportInputDirectory")
            ImportedDirectoryButtonEdit.DataBindings.Add("Text", GeneralConfigInfo, "ImportedDirectory")
            OldDaysAllowedForImportSpinEdit.DataBindings.Add("Value", GeneralConfigInfo, "OldDaysAllowedForImport")
            AllowImportUnauthorizedCheckEdit.DataBindings.Add("Checked", GeneralConfigInfo, "AllowImportUnauthorized")
            ImportCFDIdentityCheckEdit.DataBindings.Add("Checked", GeneralConfigInfo, "ImportCFDIdentity")
            ValidateXMLCheckEdit.DataBindings.Add("Checked", GeneralConfigInfo, "ValidateXMLforWebService")
            ValidarSoloEnSATCheckEdit.DataBindings.Add("Checked", GeneralConfigInfo, "ValidarSoloEnSAT")
            ' The combo's selected index is stored directly as the numeric sort-by value, so item
            ' positions must match the enumeration's values.
            ImportProcessSortByComboBoxEdit.DataBindings.Add("selectedIndex", GeneralConfigInfo, "ImportProcessSortBy")
            PDFRequiresCheckEdit.DataBindings.Add("Checked", GeneralConfigInfo, "IsPDFRequired")
            IsDigitalizadorValidaNETCheckEdit.DataBindings.Add("Checked", GeneralConfigInfo, "IsDigitalizadorValidaNET")
            SendGuardataCheckEdit.DataBindings.Add("Checked", GeneralConfigInfo, "IsAutomaticSending2Guardata")
            GuardataButtonEdit.DataBindings.Add("EditValue", GeneralConfigInfo, "IdGuardataProject")
            SinfButtonEdit.DataBindings.Add("EditValue", GeneralConfigInfo, "IdSINFProject")
            ValListasTextEdit.DataBindings.Add("Text", GeneralConfigInfo, "ValListas")
            txtFormatOutputNameTextEdit.DataBindings.Add("Text", GeneralConfigInfo, "FormatOutputName")

            ' The following bindings target the interface-beta record rather than the general one.
            SendEmailResultsCheckEdit.DataBindings.Add("Checked", InterfaceBetaConfigInfo, "SendResultEmail")
            EmailForResultsTextEdit.DataBindings.Add("Text", InterfaceBetaConfigInfo, "EmailForResults")
            AutoStartCheckEdit.DataBindings.Add("Checked", InterfaceBetaConfigInfo, "AutoStart")
            CloseWhenFinishCheckEdit.DataBindings.Add("Checked", InterfaceBetaConfigInfo, "CloseWhenFinish")
            SendResultsToSuppliersCheckEdit.DataBindings.Add("Checked", InterfaceBetaConfigInfo, "SendResultsToSuppliers")

        Catch ex As Exception
            Throw New Exception(String.Format("AddDataBindings: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Forces each binding to push the editor's current value into its object. Without this, a
    ''' value still being typed in the focused editor may not reach the object before saving,
    ''' because a toolbar click need not validate that editor.
    ''' </summary>
    Private Sub EndControlsBinding()
        Try
            ImportInputDirectoryButtonEdit.DataBindings("Text").BindingManagerBase.EndCurrentEdit()
            ImportedDirectoryButtonEdit.DataBindings("Text").BindingManagerBase.EndCurrentEdit()
            OldDaysAllowedForImportSpinEdit.DataBindings("Value").BindingManagerBase.EndCurrentEdit()
            AllowImportUnauthorizedCheckEdit.DataBindings("Checked").BindingManagerBase.EndCurrentEdit()
            ImportCFDIdentityCheckEdit.DataBindings("Checked").BindingManagerBase.EndCurrentEdit()
            ValidateXMLCheckEdit.DataBindings("Checked").BindingManagerBase.EndCurrentEdit()
            ValidarSoloEnSATCheckEdit.DataBindings("Checked").BindingManagerBase.EndCurrentEdit()
            ImportProcessSortByComboBoxEdit.DataBindings("selectedIndex").BindingManagerBase.EndCurrentEdit()
            PDFRequiresCheckEdit.DataBindings("Checked").BindingManagerBase.EndCurrentEdit()
            IsDigitalizadorValidaNETCheckEdit.DataBindings("Checked").BindingManagerBase.EndCurrentEdit()
            SendGuardataCheckEdit.DataBindings("Checked").BindingManagerBase.EndCurrentEdit()
            GuardataButtonEdit.DataBindings("EditValue").BindingManagerBase.EndCurrentEdit()
            SinfButtonEdit.DataBindings("EditValue").BindingManagerBase.EndCurrentEdit()
            txtFormatOutputNameTextEdit.DataBindings("Text").BindingManagerBase.EndCurrentEdit()

            SendEmailResultsCheckEdit.DataBindings("Checked").BindingManagerBase.EndCurrentEdit()
            EmailForResultsTextEdit.DataBindings("Text").BindingManagerBase.EndCurrentEdit()
            AutoStartCheckEdit.DataBindings("Checked").BindingManagerBase.EndCurrentEdit()
            CloseWhenFinishCheckEdit.DataBindings("Checked").BindingManagerBase.EndCurrentEdit()
            SendResultsToSuppliersCheckEdit.DataBindings("Checked").BindingManagerBase.EndCurrentEdit()

        Catch ex As Exception
            Throw New Exception(String.Format("EndControlsBinding: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Checks required fields against the editors' text rather than the bound objects. A failed
    ''' check is reported by throwing, and the save handler shows the message, e.g.
    ''' "SaveConfigButton_ItemClick: FormIsValid: Debe seleccionar el directorio de las facturas a
    ''' importar".
    ''' </summary>
    Private Function FormIsValid() As Boolean
        Try

            If String.IsNullOrEmpty(ImportInputDirectoryButtonEdit.Text) Then
                Throw New Exception("Debe seleccionar el directorio de las facturas a importar")
            End If

            If String.IsNullOrEmpty(ImportedDirectoryButtonEdit.Text) Then
                Throw New Exception("Debe seleccionar el directorio donde se guardarán las facturas importadas")
            End If

            If String.IsNullOrEmpty(ImportProcessSortByComboBoxEdit.Text) Then
                Throw New Exception("Debe seleccionar la forma de organizar las facturas importadas")
            End If

            ' An e-mail address is required only when sending results by e-mail is enabled.
            If SendEmailResultsCheckEdit.Checked AndAlso String.IsNullOrEmpty(EmailForResultsTextEdit.Text) Then
                Throw New Exception("Debe ingresar el correo electrónico donde se enviarán los resultados de la validación")
            End If

            Return True
        Catch ex As Exception
            Throw New Exception(String.Format("FormIsValid: {0}", ex.Message))
        End Try

    End Function

#End Region

#Region " Eventos "

    ''' <summary>
    ''' Initialises the form: loads both records, fills the lists, binds the controls and restores
    ''' the internal-validation selection. The order matters: combo items must exist before binding
    ''' and before setting SelectedIndex.
    ''' </summary>
    Private Sub xVNC100010_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' Ignores the load if another handler already holds the event flag; otherwise the flag
            ' is taken until Finally releases it.
            If Not bEnableEvents Then Exit Sub
            bEnableEvents = False
            Cursor = Cursors.WaitCursor
            SetProgramMessage("Iniciando")

            FormNameBarStaticItem.Caption = Name
            Text = "Configuración general"

            GeneralConfigBAL = New CLS_GeneralConfigBAL

            GeneralConfigInfo = GeneralConfigBAL.LoadGeneralConfiguracion()

            If GeneralConfigInfo Is Nothing Then
                GeneralConfigInfo = New CLS_GeneralConfigInfo
            End If

            InterfaseConfigBAL = New CLS_InterfaseBetaConfigBAL()

            InterfaceBetaConfigInfo = InterfaseConfigBAL.LoadConfiguration()

            If InterfaceBetaConfigInfo Is Nothing Then
                InterfaceBetaConfigInfo = New CLS_InterfaseBetaConfigInfo
            End If

            ' The CFD version is overwritten with CFDI40 on every load, so a later save always
            ' stores that version.
            GeneralConfigInfo.CFDVersion = CLS_GeneralConfigInfo.eCFDVersion.CFDI40
            ' The cast maps by numeric value, so each member of the general sort enumeration must
            ' have the same number as its counterpart in the interface enumeration.
            InterfaceBetaConfigInfo.OrdenarProcesadosPor = CType(GeneralConfigInfo.ImportProcessSortBy, CLS_InterfaseBetaConfigInfo.eOrdenarProcesadosPor)

            ' Enum.GetNames returns names ordered by underlying value, so item index N matches
            ' value N only when the values run 0, 1, 2, … without gaps.
            Dim arrImportProcessSortBy() As String = [Enum].GetNames(GetType(CLS_GeneralConfigInfo.eImportProcessSortBy))

            If arrImportProcessSortBy IsNot Nothing AndAlso arrImportProcessSortBy.Length > 0 Then
                ImportProcessSortByComboBoxEdit.Properties.Items.AddRange(arrImportProcessSortBy)
            End If

            AddDataBindings()

            ' Runs after binding so that the text already holds the stored format. A non-empty
            ' format starts checked and editable, and an empty one starts unchecked and disabled.
            chkFormatOutputNameCheckEdit.Checked = Not String.IsNullOrEmpty(txtFormatOutputNameTextEdit.Text)
            txtFormatOutputNameTextEdit.Enabled = chkFormatOutputNameCheckEdit.Checked

            Dim entityLists As List(Of CLS_ProceduresDbInfo)
            entityLists = New List(Of CLS_ProceduresDbInfo)

            Dim proceduresDbBal As CLS_ProceduresDbBAL
            proceduresDbBal = New CLS_ProceduresDbBAL
            ' Fetches the procedures listed under the "ValInterna" key; their names fill the
            ' internal-validation combo after a leading blank entry.
            entityLists = proceduresDbBal.GetEntityLists("ValInterna")

            ' The blank entry takes index 0, so the stored selection indexes shift by one against
            ' the procedure list: the first procedure is index 1.
            ValInternaComboBoxEdit.Properties.Items.Add("")

            For Each p As CLS_ProceduresDbInfo In entityLists
                ValInternaComboBoxEdit.Properties.Items.Add(p.Name)
            Next

            ' ValInterna holds the selected index as text, e.g. "2" reselects the second
            ' procedure. A non-numeric value makes the conversion throw, which the Catch reports.
            If Not String.IsNullOrEmpty(GeneralConfigInfo.ValInterna) Then
                ValInternaComboBoxEdit.SelectedIndex = CType(GeneralConfigInfo.ValInterna, Integer)
            End If

        Catch ex As Exception
            ' Errors are shown, but the form stays open with whatever was loaded before the
            ' failure.
            MessageBox.Show(String.Format("xVNC100010_Load: {0}", ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            bEnableEvents = True
            Cursor = Cursors.Default
            SetProgramMessage("")
        End Try
    End Sub

    ''' <summary>
    ''' Opens a folder picker and writes the chosen path into the editor. A cancelled or empty
    ''' selection leaves the current text unchanged.
    ''' </summary>
    Private Sub ImportInputDirectoryButtonEdit_DoubleClick(sender As Object, e As EventArgs) Handles ImportInputDirectoryButtonEdit.DoubleClick
        Try
            If Not bEnableEvents Then Exit Sub
            bEnableEvents = False
            Cursor = Cursors.WaitCursor
            SetProgramMessage("Seleccionando directorio de facturas a importar")

            Dim directorySelected As String
            directorySelected = CLS_Directory.SelectPath()

            If Not String.IsNullOrEmpty(directorySelected) Then
                ' sender is typed Object, so this property assignment is resolved at run time. The
                ' new text reaches GeneralConfigInfo through the Text binding.
                sender.Text = directorySelected
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("ImportInputDirectoryButtonEdit_DoubleClick: {0}", ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            bEnableEvents = True
            Cursor = Cursors.Default
            SetProgramMessage("")
        End Try
    End Sub

    ''' <summary>
    ''' Same folder selection as the double-click handler, triggered by the editor's button.
    ''' </summary>
    Private Sub ImportInputDirectoryButtonEdit_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles ImportInputDirectoryButtonEdit.ButtonClick
        Try
            If Not bEnableEvents Then Exit Sub
            bEnableEvents = False
            Cursor = Cursors.WaitCursor
            SetProgramMessage("Seleccionando directorio de facturas a importar")

            Dim directorySelected As String
            directorySelected = CLS_Directory.SelectPath()

            If Not String.IsNullOrEmpty(directorySelected) Then
                sender.Text = directorySelected
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("ImportInputDirectoryButtonEdit_ButtonClick: {0}", ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            bEnableEvents = True
            Cursor = Cursors.Default
            SetProgramMessage("")
        End Try
    End Sub

    ''' <summary>
    ''' Selects the folder that receives imported invoices; the result flows through the binding to
    ''' ImportedDirectory.
    ''' </summary>
    Private Sub ImportedDirectoryButtonEdit_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles ImportedDirectoryButtonEdit.ButtonClick
        Try
            If Not bEnableEvents Then Exit Sub
            bEnableEvents = False
            Cursor = Cursors.WaitCursor
            SetProgramMessage("Seleccionando directorio de facturas importadas")

            Dim directorySelected As String
            directorySelected = CLS_Directory.SelectPath()

            If Not String.IsNullOrEmpty(directorySelected) Then
                sender.Text = directorySelected
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("ImportedDirectoryButtonEdit_ButtonClick: {0}", ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            bEnableEvents = True
            Cursor = Cursors.Default
            SetProgramMessage("")
        End Try
    End Sub

    Private Sub ImportedDirectoryButtonEdit_DoubleClick(sender As Object, e As EventArgs) Handles ImportedDirectoryButtonEdit.DoubleClick
        Try
            If Not bEnableEvents Then Exit Sub
            bEnableEvents = False
            Cursor = Cursors.WaitCursor
            SetProgramMessage("Seleccionando directorio de facturas importadas")

            Dim directorySelected As String
            directorySelected = CLS_Directory.SelectPath()

            If Not String.IsNullOrEmpty(directorySelected) Then
                sender.Text = directorySelected
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("ImportedDirectoryButtonEdit_DoubleClick: {0}", ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            bEnableEvents = True
            Cursor = Cursors.Default
            SetProgramMessage("")
        End Try
    End Sub

    ''' <summary>
    ''' Commits edits, validates, synchronises the interface record from the general one, persists
    ''' both, and closes with OK only when everything succeeded.
    ''' </summary>
    Private Sub SaveConfigButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles SaveConfigButton.ItemClick

        ' The guard sits outside Try, so a rejected click skips Finally and does not release a
        ' flag held by another handler.
        If Not bEnableEvents Then Exit Sub
        Try
            bEnableEvents = False
            Cursor = Cursors.WaitCursor
            SetProgramMessage("Guardando configuración general")

            EndControlsBinding()

            ' Leaving here still runs Finally, which restores the flag, cursor and message.
            If Not FormIsValid() Then Exit Sub

            ' The interface record takes its sort order and both folders from the general record,
            ' which the bindings have just updated.
            InterfaceBetaConfigInfo.OrdenarProcesadosPor = CType(GeneralConfigInfo.ImportProcessSortBy, CLS_InterfaseBetaConfigInfo.eOrdenarProcesadosPor)
            InterfaceBetaConfigInfo.ImportPath = GeneralConfigInfo.ImportInputDirectory
            InterfaceBetaConfigInfo.ProcessedPath = GeneralConfigInfo.ImportedDirectory
            ' The format is read from the editor and trimmed here, overriding the unmodified bound
            ' value.
            GeneralConfigInfo.FormatOutputName = txtFormatOutputNameTextEdit.Text.Trim()
            ' Stores the combo's index as text, e.g. index 3 becomes "3", which Load converts back
            ' to an index.
            GeneralConfigInfo.ValInterna = CType(ValInternaComboBoxEdit.SelectedIndex, String)
            GeneralConfigInfo.ValListas = ValListasTextEdit.Text

            ' The general record is saved first. If saving the interface record then throws, the
            ' general changes are already stored and the form stays open.
            GeneralConfigBAL.Save(GeneralConfigInfo)
            InterfaseConfigBAL.Save(InterfaceBetaConfigInfo)

            MessageBox.Show("Configuración guardada correctamente", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Setting DialogResult before Close lets a caller that opened this form modally see OK
            ' only after a successful save.
            DialogResult = DialogResult.OK
            Close()

        Catch ex As Exception
            MessageBox.Show(String.Format("SaveConfigButton_ItemClick: {0}", ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            bEnableEvents = True
            Cursor = Cursors.Default
            SetProgramMessage("")
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick a project in a modal dialog. Only an OK result that carries a project
    ''' replaces the stored id.
    ''' </summary>
    Private Sub SinfButtonEdit_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles SinfButtonEdit.ButtonClick
        If bEnableEvents = True Then
            bEnableEvents = False
            Try
                Cursor = Cursors.WaitCursor

                Using frm = New xCNC120011
                    With frm
                        If .ShowDialog = Windows.Forms.DialogResult.OK AndAlso .ProjectInfo IsNot Nothing Then
                            ' The id goes into EditValue, which is bound to IdSINFProject and
                            ' committed to the object by EndControlsBinding at save time.
                            SinfButtonEdit.EditValue = .ProjectInfo.Id
                        End If
                    End With
                End Using

            Catch ex As Exception
                MessageBox.Show(String.Format("SinfButtonEdit_ButtonClick: {0}", ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                SetProgramMessage("")
                Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same project selection as the SINF handler, writing into the editor bound to
    ''' IdGuardataProject.
    ''' </summary>
    Private Sub GuardataButtonEdit_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles GuardataButtonEdit.ButtonClick
        If bEnableEvents = True Then
            bEnableEvents = False
            Try
                Cursor = Cursors.WaitCursor

                Using frm = New xCNC120011
                    With frm
                        If .ShowDialog = Windows.Forms.DialogResult.OK AndAlso .ProjectInfo IsNot Nothing Then
                            GuardataButtonEdit.EditValue = .ProjectInfo.Id
                        End If
                    End With
                End Using

            Catch ex As Exception
                MessageBox.Show(String.Format("GuardataButtonEdit_ButtonClick: {0}", ex.Message), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                SetProgramMessage("")
                Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Shows the xFEC250012 dialog modally and disposes it; nothing from it is copied into the
    ''' format text.
    ''' </summary>
    Private Sub txtFormatOutputNameTextEdit_DoubleClick(sender As Object, e As EventArgs) Handles txtFormatOutputNameTextEdit.DoubleClick
        Using xfec250012 As New xFEC250012
            xfec250012.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' F4 opens the same dialog as a double-click.
    ''' </summary>
    Private Sub txtFormatOutputNameTextEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFormatOutputNameTextEdit.KeyDown
        If e.KeyCode = Keys.F4 Then
            Using xfec250012 As New xFEC250012
                xfec250012.ShowDialog()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Unchecking disables the format editor and clears it, so the save stores an empty format and
    ''' the next load starts with the box unchecked.
    ''' </summary>
    Private Sub chkFormatOutputNameCheckEdit_CheckedChanged(sender As Object, e As EventArgs) Handles chkFormatOutputNameCheckEdit.CheckedChanged
        txtFormatOutputNameTextEdit.Enabled = chkFormatOutputNameCheckEdit.Checked
        If Not chkFormatOutputNameCheckEdit.Checked Then
            txtFormatOutputNameTextEdit.Text = String.Empty
        End If
    End Sub
End Class
#End Region
