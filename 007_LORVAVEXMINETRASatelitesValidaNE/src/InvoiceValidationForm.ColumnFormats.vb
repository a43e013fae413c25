' Sets up the invoice validation form's two DevExpress grids and checks a voucher against the SAT
' query service and a Guardata database. The payments grid gets one column per DataTable column.
' The received-invoices grid gets captions, currency formats, footer totals and check-box editors,
' each looked up by field name, so every named column must already exist in the view.
' EsVigenteAnteSAT returns its answer as a Boolean. ActualizaEnGuardata reports through the form
' fields CanceladoEnGuardata and seActualizoEnGuardata, which it resets first. Both show caught
' errors in a message box rather than rethrowing them.
Imports System.Xml
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraPrinting
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Facturak
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.LayoutS
Imports LORVAVEX.MINETRA.CoreFoundation.Enumerations
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.Business
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.Entity
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.Satelites.Facturak.LayoutS
Imports LORVAVEX.MINETRA.Satelites.Facturak.RepositoryLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.Services.PDF
Imports LORVAVEX.MINETRA.WinForms.ERP
Imports LORVAVEX.PROCNASA.DataAccess

Partial Public Class InvoiceValidationForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    ''' <summary>
    ''' Adds one visible GridColumn per DataTable column, with FieldName equal to the column name so
    ''' the grid binds cells by name. It then hides and renames specific fields, so the table must
    ''' contain all eight names used below. Existing columns are not cleared, so a second call adds
    ''' a duplicate set.
    ''' </summary>
    Private Sub CrearColumnasPagos(dt As DataTable)
        Dim Col As GridColumn
        For Each dc As DataColumn In dt.Columns
            Col = New GridColumn()
            Col.FieldName = dc.ColumnName
            Col.Visible = True
            GridViewPagos.Columns.Add(Col)
        Next

        ' Captions are also set for the three hidden columns, which matters only if they are shown
        ' again. The visible PUUID field is labelled "UUID", while the hidden UUID field is
        ' labelled "UUIDRel".
        GridViewPagos.Columns("UUID").Visible = False
        GridViewPagos.Columns("PID").Visible = False
        GridViewPagos.Columns("PBOOKID").Visible = False
        GridViewPagos.Columns("PUUID").Caption = "UUID"
        GridViewPagos.Columns("UUID").Caption = "UUIDRel"
        GridViewPagos.Columns("PID").Caption = "Id"
        GridViewPagos.Columns("PFECHA").Caption = "Fecha"
        GridViewPagos.Columns("PIMPORTE").Caption = "Importe"
        GridViewPagos.Columns("FOLIOSERIES").Caption = "Serie"
        GridViewPagos.Columns("FOLIONUMBER").Caption = "Folio"
        GridViewPagos.Columns("PBOOKID").Caption = "BookId"
        GridViewPagos.Columns("ISCANCELLED").Caption = "Cancelado"
    End Sub

    ''' <summary>
    ''' Locks GridViewFacRec one column at a time, but GridViewPagos through its view-wide Editable
    ''' option. Any column added to GridViewFacRec after this runs stays editable, because the loop
    ''' covers only the columns present now.
    ''' </summary>
    Private Sub BloquearColumnasGrid()
        For Each item As GridColumn In GridViewFacRec.Columns
            GridViewFacRec.Columns(item.FieldName).OptionsColumn.AllowEdit = False
        Next
        GridViewPagos.OptionsBehavior.Editable = False
    End Sub

#Region "RenombrarColumnas"

    ''' <summary>
    ''' Gives the received-invoices fields their display captions. Several captions do not follow
    ''' the field name, so search by field name, not caption, when changing one.
    ''' </summary>
    Private Sub RenombrarColumnas()
        GridViewFacRec.Columns("NUM_DOC").Caption = "ID"
        GridViewFacRec.Columns("FHA_ALTA").Caption = "F.Registro"
        GridViewFacRec.Columns("COMPLEMENTOS").Caption = "Complementos"
        GridViewFacRec.Columns("USUARIO").Caption = "Usuario"
        GridViewFacRec.Columns("TYPEDESCRIPTION").Caption = "Tipo Comprobante"
        GridViewFacRec.Columns("EMAIL").Caption = "Email"
        GridViewFacRec.Columns("FOLIOSERIES").Caption = "Serie"
        GridViewFacRec.Columns("FOLIONUMBER").Caption = "Folio"
        GridViewFacRec.Columns("INVOICEDATE").Caption = "F.Facturación"

        GridViewFacRec.Columns("FECHATIMBRADO").Caption = "Fecha Timbrado"

        GridViewFacRec.Columns("EMISORCLAVE").Caption = "Clave"
        GridViewFacRec.Columns("EMISORRFC").Caption = "R.F.C."
        GridViewFacRec.Columns("EMISORNAME").Caption = "Rázon Social"

        GridViewFacRec.Columns("SUBTOTAL").Caption = "SubTotal"
        GridViewFacRec.Columns("FECHATIMBRADO").Caption = "Fecha Timbrado"

        GridViewFacRec.Columns("DESCUENTO").Caption = "Descuento"
        GridViewFacRec.Columns("IVA").Caption = "I.V.A."
        GridViewFacRec.Columns("IVARETENIDO").Caption = "IVARetenido"
        GridViewFacRec.Columns("ISRRETENIDO").Caption = "ISRRetenido"
        GridViewFacRec.Columns("TOTAL").Caption = "Total"

        GridViewFacRec.Columns("ISSENT").Caption = "isSent"
        ' The boolean ISCANCELLED field is shown as "Estatus", while ISCANCELLEDSAT and
        ' ISCANCELLEDINGUARDATA keep "Cancelado" in their captions.
        GridViewFacRec.Columns("ISCANCELLED").Caption = "Estatus"
        GridViewFacRec.Columns("ISCANCELLEDSAT").Caption = "Cancelado SAT"
        GridViewFacRec.Columns("BOOKID").Caption = "BookId"

        GridViewFacRec.Columns("MONEDA").Caption = "Moneda"
        GridViewFacRec.Columns("DOCSAP").Caption = "DocSap"
        GridViewFacRec.Columns("MONSAP").Caption = "MonSap"
        GridViewFacRec.Columns("IMPORTESAP").Caption = "ImporteSap"
        GridViewFacRec.Columns("VALINTERNA").Caption = "Validacion Interna"

        GridViewFacRec.Columns("PARIDAD").Caption = "Paridad"
        GridViewFacRec.Columns("DEPARTAMENTO").Caption = "Departamento"
        GridViewFacRec.Columns("ISINGUARDATA").Caption = "Guardata"
        ' IMAGE is captioned "Pagado" and NOMBRE "Estatus Pagado". Neither name hints at the
        ' payment meaning the caption gives it.
        GridViewFacRec.Columns("IMAGE").Caption = "Pagado"
        GridViewFacRec.Columns("VALINTERNA").Caption = "Validacion Interna"
        GridViewFacRec.Columns("ISPROGRAMADO").Caption = "isProgramado"
        GridViewFacRec.Columns("ISPAID").Caption = "isPaid"
        GridViewFacRec.Columns("PAIDON").Caption = "PaidOn"
        GridViewFacRec.Columns("ISCANCELLEDINGUARDATA").Caption = "Cancelado en Guardata"
        GridViewFacRec.Columns("NOMBRE").Caption = "Estatus Pagado"
        GridViewFacRec.Columns("SUCURSAL").Caption = "Sucursal"
        GridViewFacRec.Columns("SUBTOTAL_MONEXT").Caption = "SubTotal_Mon.Ext."

        GridViewFacRec.Columns("IVA_MONEXT").Caption = "I.V.A_Mon.Ext."
        GridViewFacRec.Columns("TOTAL_MONEXT").Caption = "Total_Mon.Ext."

        GridViewFacRec.Columns("ULTIMOUSUARIO").Caption = "UltimoUSR"
        GridViewFacRec.Columns("REFERENCIA").Caption = "Referencia"

        GridViewFacRec.Columns("ESTATUSSAT").Caption = "Estatus Sat"
        GridViewFacRec.Columns("FECHAACTUALIZACIONSAT").Caption = "Fecha Act Sat"
        GridViewFacRec.Columns("LISTANEGRA").Caption = "Lista Negra"

        GridViewFacRec.Columns("FORMADEPAGO").Caption = "FormaDePago"
        GridViewFacRec.Columns("METODODEPAGO").Caption = "MetodoDePago"
        GridViewFacRec.Columns("OBSERVACIONES").Caption = "Observaciones"

        GridViewFacRec.Columns("FHAINICIALXML").Caption = "Fecha Ini XML"
        GridViewFacRec.Columns("ESTATUSINISAT").Caption = "Estatus Ini Sat"

        GridViewFacRec.Columns("MENSAJE").Caption = "Mensaje"
        GridViewFacRec.Columns("VERSION").Caption = "Version"
        GridViewFacRec.Columns("NOCONTROL").Caption = "NoControl"

        GridViewFacRec.Columns("HASATTACHMENT").Caption = "Adjuntos"
    End Sub

#End Region

#Region "CalcularTotales"

    ''' <summary>
    ''' Sets the footer summaries, which appear only when the view shows its footer. The nine money
    ''' columns are summed and shown as currency with two decimals in the current culture. For
    ''' example, TOTAL values 100.5 and 200 give "$300.50" under a culture whose currency symbol is
    ''' "$".
    ''' </summary>
    Private Sub CalcularTotales()
        GridViewFacRec.Columns("SUBTOTAL").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Sum
        GridViewFacRec.Columns("SUBTOTAL").SummaryItem.DisplayFormat = "{0:c2}"

        GridViewFacRec.Columns("DESCUENTO").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Sum
        GridViewFacRec.Columns("DESCUENTO").SummaryItem.DisplayFormat = "{0:c2}"

        GridViewFacRec.Columns("IVA").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Sum
        GridViewFacRec.Columns("IVA").SummaryItem.DisplayFormat = "{0:c2}"


        GridViewFacRec.Columns("IVARETENIDO").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Sum
        GridViewFacRec.Columns("IVARETENIDO").SummaryItem.DisplayFormat = "{0:c2}"

        GridViewFacRec.Columns("ISRRETENIDO").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Sum
        GridViewFacRec.Columns("ISRRETENIDO").SummaryItem.DisplayFormat = "{0:c2}"

        GridViewFacRec.Columns("TOTAL").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Sum
        GridViewFacRec.Columns("TOTAL").SummaryItem.DisplayFormat = "{0:c2}"

        GridViewFacRec.Columns("SUBTOTAL_MONEXT").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Sum
        GridViewFacRec.Columns("SUBTOTAL_MONEXT").SummaryItem.DisplayFormat = "{0:c2}"

        GridViewFacRec.Columns("IVA_MONEXT").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Sum
        GridViewFacRec.Columns("IVA_MONEXT").SummaryItem.DisplayFormat = "{0:c2}"

        GridViewFacRec.Columns("TOTAL_MONEXT").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Sum
        GridViewFacRec.Columns("TOTAL_MONEXT").SummaryItem.DisplayFormat = "{0:c2}"

        ' Count under the billing-date column puts the number of rows in the footer. No
        ' DisplayFormat is set here, so it shows as a plain number.
        GridViewFacRec.Columns("INVOICEDATE").SummaryItem.SummaryType = DevExpress.Data.SummaryItemType.Count
    End Sub

#End Region

#Region "AsignarFormatosColumnas"

    ''' <summary>
    ''' Gives cells the same "{0:c2}" currency pattern as the footer sums, so row values and totals
    ''' read alike. Only the display text changes; the underlying decimal values used for sorting
    ''' and summing are left as they are.
    ''' </summary>
    Private Sub AsignarFormatosColumnas()
        GridViewFacRec.Columns("SUBTOTAL").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridViewFacRec.Columns("SUBTOTAL").DisplayFormat.FormatString = "{0:c2}"
        GridViewFacRec.Columns("DESCUENTO").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridViewFacRec.Columns("DESCUENTO").DisplayFormat.FormatString = "{0:c2}"
        GridViewFacRec.Columns("IVA").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridViewFacRec.Columns("IVA").DisplayFormat.FormatString = "{0:c2}"
        GridViewFacRec.Columns("IVARETENIDO").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridViewFacRec.Columns("IVARETENIDO").DisplayFormat.FormatString = "{0:c2}"

        GridViewFacRec.Columns("ISRRETENIDO").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridViewFacRec.Columns("ISRRETENIDO").DisplayFormat.FormatString = "{0:c2}"


        GridViewFacRec.Columns("TOTAL").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridViewFacRec.Columns("TOTAL").DisplayFormat.FormatString = "{0:c2}"
        GridViewFacRec.Columns("SUBTOTAL_MONEXT").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridViewFacRec.Columns("SUBTOTAL_MONEXT").DisplayFormat.FormatString = "{0:c2}"
        GridViewFacRec.Columns("IVA_MONEXT").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridViewFacRec.Columns("IVA_MONEXT").DisplayFormat.FormatString = "{0:c2}"
        GridViewFacRec.Columns("TOTAL_MONEXT").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        GridViewFacRec.Columns("TOTAL_MONEXT").DisplayFormat.FormatString = "{0:c2}"
    End Sub

#End Region

    ''' <summary>
    ''' Creates a check-box repository item in GridControl3 that shows the Check resource image when
    ''' true, and assigns it to the SAT-cancelled column. Each call registers a new item, so calling
    ''' it again adds another repository entry instead of reusing this one.
    ''' </summary>
    Private Sub CreateImageColumnCanceladoSAT()
        Dim C As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
        ' Add("CheckEdit") creates the editor by its registered name. TryCast leaves C as Nothing
        ' if the item is of another type, and the next line would then throw.
        C = TryCast(GridControl3.RepositoryItems.Add("CheckEdit"), DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)
        C.PictureChecked = My.Resources.Check
        C.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16

        With GridViewFacRec.Columns("ISCANCELLEDSAT")
            .ColumnEdit = C
            ' Appending an empty string leaves the caption as it was, so "Cancelado SAT" from
            ' RenombrarColumnas stays.
            .Caption = .Caption & ""
        End With
    End Sub

    ''' <summary>
    ''' Applies the same check-box setup to the Guardata column. It likewise registers its own
    ''' repository item on each call.
    ''' </summary>
    Private Sub CreateImageColumnGuardata()
        Dim C As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
        C = TryCast(GridControl3.RepositoryItems.Add("CheckEdit"), DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)
        C.PictureChecked = My.Resources.Check
        C.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16

        With GridViewFacRec.Columns("ISINGUARDATA")
            .ColumnEdit = C
            .Caption = .Caption & ""
        End With
    End Sub

    ''' <summary>
    ''' Applies the same check-box setup to the cancelled-in-Guardata column, again with its own new
    ''' repository item.
    ''' </summary>
    Private Sub CreateImageColumnCanceladoGuardata()
        Dim C As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
        C = TryCast(GridControl3.RepositoryItems.Add("CheckEdit"), DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)
        C.PictureChecked = My.Resources.Check
        C.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style16

        With GridViewFacRec.Columns("ISCANCELLEDINGUARDATA")
            .ColumnEdit = C
            .Caption = .Caption & ""
        End With
    End Sub

    ''' <summary>
    ''' Builds a query string from the issuer RFC (re), receiver RFC (rr), total (tt) and UUID (id)
    ''' and sends it to the SAT query service. The result is True only when a response arrives and
    ''' its Estado is not CANCELADO. A Nothing response or any exception leaves False, so a failed
    ''' query reads the same as a cancelled voucher. The receiver RFC gets the same "&amp;" escaping
    ''' as the issuer. The total is written with six decimals using the current culture's separator,
    ''' e.g. 1160.5 becomes "1160.500000" under a culture that uses ".".
    ''' </summary>
    Public Function EsVigenteAnteSAT(ComprobanteInfo As CLS_ComprobanteInfo) As Boolean
        Dim IsValid As Boolean = False

        Try
            Using Servicio As New ConsultaCFDI.ConsultaCFDIServiceClient()
                ' An "&" inside the issuer RFC would otherwise be read as a separator between the
                ' query parameters, so it is sent escaped, e.g. "A&B010101AB1" becomes
                ' "A&amp;B010101AB1".
                Dim F As String = String.Format("?re={0}&rr={1}&tt={2}&id={3}",
                                        ComprobanteInfo.EmisorRFC.Replace("&", "&amp;"), ComprobanteInfo.ReceptorRfc.Replace("&", "&amp;"),
                                        Convert.ToDecimal(ComprobanteInfo.Total).ToString("F6"), ComprobanteInfo.UUID.ToString.Trim)

                ' The whole parameter string is sent as a single argument, and the Using block
                ' disposes the client on every path.
                Dim resultado As ConsultaCFDI.Acuse = Servicio.Consulta(F)
                If (Not resultado Is Nothing) Then
                    ' The comparison is trimmed and case-insensitive, so " cancelado " also counts
                    ' as cancelled. Any other text, including an empty Estado, yields True, and a
                    ' Nothing Estado throws into the Catch.
                    If resultado.Estado.Trim.ToUpper = "CANCELADO" Then
                        IsValid = False
                    Else
                        IsValid = True
                    End If
                End If
            End Using
        Catch ex As Exception
            ' IsValid is still False at this point, so the caller receives False after the message
            ' box closes.
            MessageBox.Show(ex.Message, "Informacion", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        Return IsValid
    End Function

    ''' <summary>
    ''' Syncs one voucher's cancelled state into Guardata when configuration names a positive
    ''' project id and automatic sending is on; otherwise it only clears the two flags. If the UUID
    ''' already has a Guardata record, that record's Cancelado and Informacion fields are updated in
    ''' place and logged. If not, the interface's cancellation or importation process is started.
    ''' Callers read the outcome from CanceladoEnGuardata and seActualizoEnGuardata rather than from
    ''' the return value.
    ''' </summary>
    Public Function ActualizaEnGuardata(ComprobanteInfo As CLS_ComprobanteInfo) As Integer
        ' Clearing both flags first means a skipped or failed run never leaves results from an
        ' earlier voucher behind.
        CanceladoEnGuardata = False
        seActualizoEnGuardata = False


        Dim Config As CLS_GeneralConfigInfo = (New CLS_GeneralConfigBAL()).LoadGeneralConfiguracion()

        If Config IsNot Nothing AndAlso Config.IdGuardataProject > 0 AndAlso Config.IsAutomaticSending2Guardata = True Then

            Dim projectBox As New CLS_LicenseServiceProxy()
            ' The result of LicenseServiceActive is not checked; the project lookup below runs
            ' either way.
            projectBox.LicenseServiceActive()

            Dim oLicenseInfo As CLS_ProjectInfo = Nothing
            oLicenseInfo = (New CLS_Project()).GetProjectFromSys(Config.IdGuardataProject)

            ' Project data comes from the local system first, and the license service is asked
            ' only when that lookup returns Nothing.
            If oLicenseInfo Is Nothing Then
                oLicenseInfo = projectBox.GetProject(Config.IdGuardataProject)
            End If

            ' If both lookups return Nothing, reading the Ebook properties throws here. This is
            ' outside the Try, so the exception reaches the caller instead of the message box.
            Dim server As String
            server = SqlHelper.BuildSQLConnectionString(oLicenseInfo.EbookServer,
                                                      oLicenseInfo.EbookUser, oLicenseInfo.EbookPassword, oLicenseInfo.EbookDatabase)

            Dim xParams As New Business.CLS_IoXMLBAL.CLS_Interface2GuardataCore
            Dim oInterface As New eFacturasWinForms.CLS_Interface2Guardata

            Dim PID As Integer = 0

            Try

                Dim BAL1 As New CLS_gMaestraBAL
                Dim eInfo As New CLS_gMaestraInfo

                ' An existing Guardata record counts only when one is found and its ID is
                ' positive. Otherwise the code takes the import or cancellation path instead.
                eInfo = BAL1.GetEntityObjectsByUUID(ComprobanteInfo.UUID, server)
                If eInfo IsNot Nothing AndAlso eInfo.ID > 0 Then

                    If ComprobanteInfo.IsCancelled Then
                        eInfo.Cancelado = True
                        eInfo.Informacion = "Cancelado"
                        BAL1.Save(eInfo, Nothing, Nothing, server)
                        ' The log entry names the file as Serie plus Folio plus ".xml", e.g. Serie
                        ' "A" and Folio "123" give "A123.xml".
                        CLS_BitacoraBAL.PushBitacora("Canceladas",
                                                     String.Format("{0}{1}.xml", eInfo.Serie, eInfo.Folio),
                                                     "", 0, "Cancelada OK", eInfo.Origen, "")
                        CanceladoEnGuardata = True
                    Else
                        eInfo.Cancelado = False
                        eInfo.Informacion = "Documento Valido."
                        BAL1.Save(eInfo, Nothing, Nothing, server)
                        CLS_BitacoraBAL.PushBitacora("Envío a Guardata",
                                                     String.Format("{0}{1}.xml", eInfo.Serie, eInfo.Folio),
                                                     "", 0, "Cancelada OK", eInfo.Origen, "")
                        CanceladoEnGuardata = False
                    End If
                Else
                    ' Without an existing record, the interface process is started with the splash
                    ' screen manager and the "Proveedores" category, and PID is passed as 0.
                    If ComprobanteInfo.IsCancelled Then
                        oInterface.StartCancelacion(ComprobanteInfo.UUID, server, SplashScreenManager1, "Proveedores", PID)
                        CanceladoEnGuardata = True
                    Else
                        oInterface.StartImportation(ComprobanteInfo.UUID, server, SplashScreenManager1, "Proveedores", PID)
                        CanceladoEnGuardata = False
                    End If
                End If

                ' Set only when the chosen branch finishes without an exception. After a failure
                ' the flag stays False, and CanceladoEnGuardata also stays False because it is set
                ' only after the save and log calls.
                seActualizoEnGuardata = True
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Informacion", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Function

End Class
