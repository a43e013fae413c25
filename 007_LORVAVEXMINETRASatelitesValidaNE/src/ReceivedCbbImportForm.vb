' Captures a received supplier document by hand (supplier RFC and name, issue date, series and
' folio, amounts and an attached file path) and stores it through CLS_ReceivedComprobanteBAL.
' Loading fills the document-type, VAT-rate and currency combos. F4 or a double-click on the RFC
' box opens a supplier lookup that fills RFC and name. Leaving any amount box recomputes the
' displayed total. Saving runs ValidateMandatoryFields first and calls SaveDocumentCBB only when
' it passes; SaveDocumentCBB builds a CLS_ComprobanteInfo from the controls and reacts to the
' count returned by the business layer.
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.Funciones
Imports System.IO
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer

''' <summary>
''' Formulario para la importación de documentos desde códigos bidimencionales
''' </summary>
''' <remarks></remarks>
Public Class ReceivedCbbImportForm

    ''' <summary>
    ''' Lowered while the supplier lookup dialog is open and raised again afterwards.
    ''' </summary>
    Private bEnableEvents As Boolean = True


#Region "PRIVATE METHODS AND FUNCTIONS"

    Private Sub ReceivedCbbImportForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    End Sub

    Private Sub ReceivedCbbImportForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Private Sub ReceivedCbbImportForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        InitData()
    End Sub

    Private Sub ReceivedCbbImportForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Turns Enter into Tab, so pressing Enter moves to the next control instead of
            ' submitting anything.
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub GuardarBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles GuardarBarButtonItem.ItemClick
        Try
            ' A failed check has already shown its message and focused the offending control, so
            ' nothing is saved.
            If ValidateMandatoryFields() Then
                SaveDocumentCBB()
            End If
        Catch ex As Exception
            MessageBox.Show("GuardarBarButtonItem_ItemClick: " & ex.Message)
        End Try
    End Sub

    Private Sub SalirBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles SalirBarButtonItem.ItemClick
        Me.Close()
    End Sub

    Private Sub txtArchivo_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtArchivo.ButtonClick
        Try
            ' Clears the previous choice so the dialog opens empty; if the user cancels, the text
            ' box keeps its old path.
            ofdFile.FileName = ""
            If ofdFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtArchivo.Text = ofdFile.FileName
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message & "")
        End Try
    End Sub

    Private Sub txtArchivo_LostFocus(sender As Object, e As EventArgs) Handles txtArchivo.LostFocus
    End Sub

    Private Sub txtRfc_DoubleClick(sender As Object, e As EventArgs) Handles txtRfc.DoubleClick
        bEnableEvents = False
        ' AyudaProveedores catches its own exceptions, so the flag is restored on the following
        ' line even when the lookup fails.
        AyudaProveedores()
        bEnableEvents = True
    End Sub

    Private Sub txtRfc_GotFocus(sender As Object, e As EventArgs) Handles txtRfc.GotFocus
        ' Hint for the F4 shortcut; the LostFocus handler clears it again.
        sbMensaje.Caption = "<F4> Ayuda Proveedores"
    End Sub

    Private Sub txtRfc_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRfc.KeyDown
        If e.KeyCode = Keys.F4 Then
            bEnableEvents = False
            AyudaProveedores()
            bEnableEvents = True
        End If
    End Sub

    Private Sub txtRfc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRfc.KeyPress
    End Sub

    Private Sub txtRfc_LostFocus(sender As Object, e As EventArgs) Handles txtRfc.LostFocus
        sbMensaje.Caption = ""
    End Sub

    Private Sub txtSubtotal_LostFocus(sender As Object, e As EventArgs) Handles txtSubtotal.LostFocus
        CalculateTotalAmount()
    End Sub

    Private Sub txtIva_LostFocus(sender As Object, e As EventArgs) Handles txtIva.LostFocus
        CalculateTotalAmount()
    End Sub

    Private Sub txtIvaRetenido_LostFocus(sender As Object, e As EventArgs) Handles txtIvaRetenido.LostFocus
        CalculateTotalAmount()
    End Sub

    Private Sub txtIsrRetenido_LostFocus(sender As Object, e As EventArgs) Handles txtIsrRetenido.LostFocus
        CalculateTotalAmount()
    End Sub

    Private Sub chkIvaRetenido_CheckedChanged(sender As Object, e As EventArgs) Handles chkIvaRetenido.CheckedChanged
        txtIvaRetenido.Enabled = chkIvaRetenido.Checked
        ' The box is cleared on both check and uncheck, so an unchecked retention counts as 0 (Val
        ' of an empty string). The total is not refreshed here; it updates when an amount box
        ' loses focus or on save.
        txtIvaRetenido.Text = String.Empty
        If chkIvaRetenido.Checked Then
            txtIvaRetenido.Focus()
        End If
    End Sub

    Private Sub chkIsrRetenido_CheckedChanged(sender As Object, e As EventArgs) Handles chkIsrRetenido.CheckedChanged
        txtIsrRetenido.Enabled = chkIsrRetenido.Checked
        txtIsrRetenido.Text = String.Empty
        If chkIsrRetenido.Checked Then
            txtIsrRetenido.Focus()
        End If
    End Sub

    Private Sub InitData()
        Dim tipoComprobante As New CLS_TipoComprobanteBAL
        Try

            ' Values come from the Id column, and SaveDocumentCBB converts SelectedValue with
            ' CInt.
            cmbTipo.DataSource = tipoComprobante.GetTiposComprobanteParaEmision()
            cmbTipo.ValueMember = "Id"
            cmbTipo.DisplayMember = "Descripcion"

            ' Picks the first VAT rate; on save its text is parsed after removing "%".
            cmbTasaIva.SelectedIndex = 0

            cmbMoneda.DataSource = CLS_Currency.GetSimpleHelpTable()
            cmbMoneda.DisplayMember = "Name05"
            ' The currency name is both shown and stored; saving reads cmbMoneda.Text.
            cmbMoneda.ValueMember = "Name05"

            chkIvaRetenido.Checked = False
            chkIsrRetenido.Checked = False
            ' Setting Checked to False raises CheckedChanged only when the value actually changes,
            ' so Enabled is set explicitly here as well.
            txtIvaRetenido.Enabled = chkIvaRetenido.Checked
            txtIsrRetenido.Enabled = chkIsrRetenido.Checked
        Catch ex As Exception
            MessageBox.Show("ReceivedCbbImportForm.InitData: " & ex.Message)
        End Try
    End Sub

    Private Sub AyudaProveedores()
        Try
            ' Resolves the physical header table of the "eSupplier" book, then lists RFC and
            ' RazonSocial for its rows with num_doc greater than 0 in the lookup dialog.
            Dim vendorBook As String = New CLS_Book().GetBook("eSupplier").HeaderTableName
            Dim drResult As DataRow = Funciones.ayudaF4x_(SqlHelper.ExecuteDatatable(String.Format("select RFC, RazonSocial from {0} where (num_doc>0);", vendorBook), [GLOBAL].CONFIG.CONN_STRING_BOOK), "", "Ayuda Proveedores", "RFC", "RFC", "RazonSocial", "Razon Social", "", "", "", "")
            ' With no returned row, both RFC and name stay as they were.
            If drResult IsNot Nothing Then
                txtRfc.Text = CStr(drResult("RFC"))
                txtRazonSocial.Text = CStr(drResult("RazonSocial"))
            End If
        Catch ex As System.Exception
            MessageBox.Show("AyudaProveedores " & ex.Message)
        End Try
    End Sub

    Private Sub CalculateTotalAmount()
        ' Commas are stripped because Val stops at the first character it cannot read: "1,000.00"
        ' would give 1. Example: subtotal "1,000.00", IVA "160", IVA retenido "", ISR retenido
        ' "100" gives 1000 + 160 - 0 - 100 = 1060.
        Dim lTotal As Double = Val(txtSubtotal.Text.Replace(",", "")) + Val(txtIva.Text.Replace(",", "")) - Val(txtIvaRetenido.Text.Replace(",", "")) - Val(txtIsrRetenido.Text.Replace(",", ""))
        ' Currency format follows the current culture. SaveDocumentCBB reads this text back after
        ' removing "$" and ",".
        txtTotal.Text = lTotal.ToString("c")
    End Sub

    ''' <summary>
    ''' Checks run in order, and only the first failing field is reported and focused.
    ''' </summary>
    Private Function ValidateMandatoryFields() As Boolean
        If txtRfc.Text.Trim() = String.Empty Then
            MessageBox.Show("Debe indicar RFC/TAXID del Proveedor.", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtRfc.Focus()
            Return False
        ElseIf dtpFecha.Text = String.Empty Then
            MessageBox.Show("Debe indicar Fecha de Emisión del Documento.", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            dtpFecha.Focus()
            Return False
        ElseIf Val(txtSubtotal.Text.Replace(",", "")) = 0 Then
            MessageBox.Show("Debe indicar Subtotal del Documento.", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtSubtotal.Focus()
            Return False
        ElseIf txtArchivo.Text = String.Empty Then
            MessageBox.Show("Debe adjuntar el archivo del Documento.", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtArchivo.Focus()
            Return False
        ElseIf Not File.Exists(txtArchivo.Text) Then
            MessageBox.Show("El archivo especificado NO existe.", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtArchivo.Focus()
            Return False
        End If
        Return True
    End Function

    Private Function SaveDocumentCBB() As Integer
        Try
            'Se almacena el comprobante
            Dim nAffectedRecords As Integer
            ' Received documents are filed under the series named "Recibidas". If it is not found,
            ' SerieId keeps its default.
            Dim serieInfo As CLS_SerieInfo = New CLS_SerieBAL().GetSeriesBySerie("Recibidas")

            Dim comprobanteInfo As New CLS_ComprobanteInfo()
            comprobanteInfo.EmisorRFC = txtRfc.Text 'RFC del Proveedor
            comprobanteInfo.EmisorName = txtRazonSocial.Text
            comprobanteInfo.InvoiceDate = dtpFecha.DateTime
            comprobanteInfo.FolioSeries = txtSerie.Text
            comprobanteInfo.FolioNumber = txtFolio.Text
            comprobanteInfo.NumeroControl = txtNoControl.Text
            comprobanteInfo.NumeroOrden = txtNoOrden.Text
            comprobanteInfo.NumeroRemision = txtRemision.Text

            comprobanteInfo.Moneda = cmbMoneda.Text
            comprobanteInfo.SubTotal = Val(txtSubtotal.Text.Replace(",", ""))
            comprobanteInfo.Iva = Val(txtIva.Text.Replace(",", ""))
            comprobanteInfo.IvaRetenido = Val(txtIvaRetenido.Text.Replace(",", ""))
            comprobanteInfo.IsrRetenido = Val(txtIsrRetenido.Text.Replace(",", ""))
            ' Total is recalculated from the current amounts before being read from the displayed
            ' text.
            CalculateTotalAmount()
            ' Example: "$1,060.00" becomes "1060.00", so Val reads 1060.
            comprobanteInfo.Total = Val(txtTotal.Text.Replace("$", "").Replace(",", ""))
            comprobanteInfo.TasaIVA = Val(cmbTasaIva.Text.Replace("%", ""))
            comprobanteInfo.SatReport = txtArchivo.Text

            ' With no type selected the conversion throws and ends in the catch below, so nothing
            ' is stored.
            comprobanteInfo.OperationType = CInt(cmbTipo.SelectedValue)

            If serieInfo IsNot Nothing Then
                comprobanteInfo.SerieId = serieInfo.Id
            End If

            nAffectedRecords = New CLS_ReceivedComprobanteBAL().SaveComprobanteCBB(comprobanteInfo)
            ' A positive count means stored, and the form closes. -100 means this series, folio
            ' and supplier RFC combination already exists, and focus returns to the series box.
            ' Any other value shows nothing and leaves the form open.
            If nAffectedRecords > 0 Then
                MessageBox.Show("Documento almacenado correctamente.", "Presiones el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            ElseIf nAffectedRecords = -100 Then
                MessageBox.Show(String.Format("Documento Serie:{0} Folio:{1} del proveedor RFC:{2}, ya ha sido registrado.", comprobanteInfo.FolioSeries, comprobanteInfo.FolioNumber, comprobanteInfo.EmisorRFC), "Presiones el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtSerie.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("SaveDocumentCBB: " & ex.Message)
        End Try
    End Function
#End Region

End Class
