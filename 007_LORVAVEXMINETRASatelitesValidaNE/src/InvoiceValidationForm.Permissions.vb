' Loads received invoices into the form's grid and applies ribbon visibility from permission and
' configuration data. Search validates either a year-and-month filter or a date-range-and-user
' filter, then builds a DataSet with the invoices and their related payments and binds a filtered,
' sorted view of it to GridControl3. The Guardata handler sends the grid's checked rows to a
' Guardata project, using the IdGuardataProject that VerifyExtraModulesAndOptionsConfiguration
' stores. Search and the Guardata handler share the bEnableEvents flag to block re-entry, and both
' share SplashScreenManager1.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Complementos
Imports LORVAVEX.PROCNASA.Classes
Imports LORVAVEX.PROCNASA.GLOBAL
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects
Imports System.Text
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.PROCNASA.DataAccess

Partial Public Class InvoiceValidationForm
    Inherits MINETRA.WinForms.eBookGeneralRibbonForm


    ''' <summary>
    ''' Does nothing while bEnableEvents is False, so a search cannot start while another search or
    ''' a Guardata send is running. Every Exit Sub inside the Try still passes through Finally,
    ''' which closes the wait form and restores the flag and cursor.
    ''' </summary>
    Private Sub Search()
        If bEnableEvents Then
            bEnableEvents = False

            Me.Cursor = Cursors.WaitCursor
            Try
                Dim busComp As New BusinessLayer.CLS_ComprobanteBAL With {.ConnectionString = CONFIG.SystemConnectionString}

                Dim dt As DataTable

                Dim generalConfig As CoreFoundation.eBOOK.EntityObjects.Facturak.CLS_GeneralConfigInfo = New BusinessLayer.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()

                If Not SplashScreenManager1.IsSplashFormVisible Then
                    SplashScreenManager1.ShowWaitForm()
                End If

                SplashScreenManager1.SetWaitFormCaption("Espere un momento...")
                SplashScreenManager1.SetWaitFormDescription("Buscando comprobantes")

                Dim sYear As Integer
                Dim iMes As Integer

                ' A MetodoBusqueda value of 0 means a search by year and month. The table is
                ' loaded only when a general configuration record with a positive Id exists.
                ' Otherwise dt stays Nothing and the configuration message below is shown.
                If MetodoBusqueda = 0 Then
                    sYear = Buq_AnioxMes.YearBarEditItem.EditValue
                    iMes = GetMesNumber(Buq_AnioxMes.MonthBarEditItem.EditValue.ToString)

                    ' A year of 2008 or earlier is rejected. A month that GetMesNumber maps to 0
                    ' or less is rejected.
                    If sYear <= 2008 Then
                        MessageBox.Show("Especifique un año valido dentro del rango [2009-2050]", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        Exit Sub
                    ElseIf iMes <= 0 Then
                        MessageBox.Show("Especifique un mes dentro del rango [enero-diciembre]", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    ElseIf Not (generalConfig Is Nothing) Then
                        If generalConfig.Id > 0 Then
                            dt = busComp.GetComprobantesTable3("eFact_ReceivedCFD", sYear, iMes)
                        End If
                    End If

                    If dt Is Nothing Then
                        MessageBox.Show("No se encontró la configuración general", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                End If


                ' A MetodoBusqueda value of 1 means a search by date range for one user. An empty
                ' start date becomes 1 January 2000 and an empty end date becomes now, so only a
                ' reversed range or a missing user stops the search.
                If MetodoBusqueda = 1 Then
                    If Buq_User_Fechas.FHAINIBarEditItem.EditValue Is Nothing Then
                        Buq_User_Fechas.FHAINIBarEditItem.DateTime = New Date(2000, 1, 1)
                    End If

                    If Buq_User_Fechas.FHAFINBarEditItem.EditValue Is Nothing Then
                        Buq_User_Fechas.FHAFINBarEditItem.DateTime = Date.Now
                    End If

                    If Buq_User_Fechas.FHAINIBarEditItem.DateTime > Buq_User_Fechas.FHAFINBarEditItem.DateTime Then
                        MessageBox.Show("Es requerido un rango de fechas valido para realizar la busqueda")
                        Exit Sub
                    End If

                    If Buq_User_Fechas.UsrTextEdit.GetSelectedDataRow() Is Nothing Then
                        MessageBox.Show("Seleccione un usuario para realizar la busqueda")
                        Exit Sub
                    End If

                    ' The end date is passed as the following day, so an end date of 5 March is
                    ' sent as 6 March. The user key is the first column of the row selected in
                    ' UsrTextEdit.
                    dt = busComp.GetComprobantesTable3("eFact_ReceivedCFD", Buq_User_Fechas.FHAINIBarEditItem.DateTime.ToShortDateString, Buq_User_Fechas.FHAFINBarEditItem.DateTime.AddDays(1).ToShortDateString, Buq_User_Fechas.UsrTextEdit.GetSelectedDataRow()(0))
                End If

                Dim UUIDListFact As String = String.Empty
                ' The UUIDs of the loaded invoices are turned into a list, and the payment
                ' documents for those UUIDs are fetched into dt3.
                UUIDListFact = busComp.GetListaUUIDsFact(dt)

                Dim dt3 = New Facturak.BusinessLayer.Complementos.CLS_RecepcionPagosBAL().GetComprobantesByUUIDs(UUIDListFact)

                Dim dtView As New DataView(dt)
                ' Only the Sort and RowFilter strings of this view are kept. They are applied
                ' again later to a new view over the final table. ViewSeries is inserted as is
                ' inside IN (...), so it must already be a list of quoted series separated by
                ' commas.
                dtView.Sort = "FOLIOSERIES,FOLIONUMBER"
                If ViewSeries <> "" Then
                    dtView.RowFilter = String.Format("FOLIOSERIES in ({0})", ViewSeries)
                End If


                ' dt is replaced by the result of RemoverSeriePago, so every step after this one
                ' works with that returned table.
                dt = busComp.RemoverSeriePago(dt, dt3)
                ' pMes carries year and month only for MetodoBusqueda 0, and pDia carries the
                ' start date and the day after the end date only for MetodoBusqueda 1. The unused
                ' array is left with empty strings.
                Dim fAño As String = If(MetodoBusqueda = 0, CInt(Buq_AnioxMes.YearBarEditItem.EditValue), "")
                Dim fMes As String = If(MetodoBusqueda = 0, GetMesNumber(Buq_AnioxMes.MonthBarEditItem.EditValue.ToString), "")
                Dim pMes() As String = {fAño, fMes}

                Dim pDia(1) As String

                pDia(0) = If(MetodoBusqueda = 1, Buq_User_Fechas.FHAINIBarEditItem.DateTime.ToShortDateString, "")
                pDia(1) = If(MetodoBusqueda = 1, Buq_User_Fechas.FHAFINBarEditItem.DateTime.AddDays(1).ToShortDateString, "")

                _paymentsTable = busComp.GetPagoFacturasPUE(MetodoBusqueda, dt, dt3, pMes, pDia)


                ' The table names are fixed because the grid view is built from the table named
                ' "Compr".
                dt.TableName = "Compr"
                _paymentsTable.TableName = "Pag"

                Dim ds As DataSet
                ds = New DataSet("Comp")

                ds.Tables.Add(dt)
                ds.Tables.Add(_paymentsTable)


                ' Links each invoice to its payment rows by UUID. Passing False creates no
                ' constraints, so duplicate invoice UUIDs or payment rows without a matching
                ' invoice do not cause the Add to fail.
                Dim pc As Object = New DataRelation("Pagos", dt.Columns("UUID"), _paymentsTable.Columns("UUID"), False)
                ds.Relations.Add(pc)

                ' The view is built over the DataSet table so the relation "Pagos" stays available
                ' to the grid as detail rows. It reuses the sort and series filter prepared above.
                GridControl3.DataSource = New DataView(ds.Tables("Compr"), dtView.RowFilter, dtView.Sort, DataViewRowState.CurrentRows)

                GridViewFacRec.OptionsView.ColumnAutoWidth = False

                If Not IsNothing(GridControl3.DataSource) Then
                    EnviaAcuseBarButtonItem.Enabled = True
                Else
                    EnviaAcuseBarButtonItem.Enabled = False
                End If
            Catch ex As Exception
                ' Any failure, including a missing dt when MetodoBusqueda is neither 0 nor 1, ends
                ' here with only the message shown.
                MessageBox.Show($"{ex.Message}")
            Finally
                If SplashScreenManager1.IsSplashFormVisible Then
                    SplashScreenManager1.CloseWaitForm()
                End If

                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Sets the visibility of each ribbon item link from the component rows returned for form code
    ''' "XFEC630016" and type "M". A row matches when its Componente equals the bar item's Name, and
    ''' only the first match's Estatus is used. Items with no matching row keep their current
    ''' visibility.
    ''' </summary>
    Private Sub Permisos_MenuForm()
        Dim dt As DataTable
        Dim busConfigFormu As New CLS_Configurar_Formulario_BAL

        dt = busConfigFormu.GetComponente("XFEC630016", "M")

        For Each rbPage As RibbonPage In RibbonControl.Pages
            For Each rbPageGroup As RibbonPageGroup In rbPage.Groups
                With rbPageGroup.ItemLinks

                    For contador = 0 To .Count - 1

                        Dim Barra As BarItem = rbPageGroup.ItemLinks(contador).Item
                        Dim sSQL As String

                        sSQL = String.Format("Componente='{0}'", Barra.Name)

                        Dim filas() As DataRow = dt.Select(sSQL)

                        If Not (filas Is Nothing) And filas.Length > 0 Then
                            rbPageGroup.ItemLinks(contador).Visible = CBool(filas(0).Item("Estatus"))
                        End If

                    Next
                End With
            Next

        Next
    End Sub

    ''' <summary>
    ''' Sends the checked grid rows to the configured Guardata project. Nothing happens unless
    ''' IsGuardataActivate is False, at least one row is checked and IdGuardataProject is positive.
    ''' </summary>
    Private Sub GuardataBarButtonItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles Sent2GuardataBarButtonItem.ItemClick

        Try
            If IsGuardataActivate Then
                Exit Sub
            End If

            If Not (TempGridCheckMarksSelection Is Nothing) _
                AndAlso TempGridCheckMarksSelection.SelectedCount > 0 AndAlso
                IdGuardataProject > 0 Then
                'Activamos el servicio de licencias 
                Dim licenseService As New CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy()
                licenseService.LicenseServiceActive()

                Dim busProyecto As New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project()
                ' The project is read from the local system first and falls back to the license
                ' service. When found, its eBook server settings replace ConnectionString, which
                ' every import in the loop below uses.
                Dim pro As CLS_ProjectInfo = busProyecto.GetProjectFromSys(IdGuardataProject)

                If pro Is Nothing Then
                    pro = licenseService.GetProject(IdGuardataProject)
                End If

                If Not (pro Is Nothing) Then ConnectionString = SqlHelper.BuildSQLConnectionString(pro.EbookServer, pro.EbookUser, pro.EbookPassword, pro.EbookDatabase)

                Dim xImportar As New CLS_Interface2Guardata
                If Not (pro Is Nothing) AndAlso pro.Id > 0 Then
                    If bEnableEvents Then
                        bEnableEvents = False

                        Me.Cursor = Cursors.WaitCursor
                        Try
                            ' The send loop runs only when no search or send holds bEnableEvents
                            ' and the user confirms.
                            If MessageBox.Show($"¿Desea enviar al proyecto de guardata la(s) [{TempGridCheckMarksSelection.SelectedCount}] factura(s) seleccionada(s)?", "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                                Dim countImportados As Integer = 0
                                If Not SplashScreenManager1.IsSplashFormVisible Then
                                    SplashScreenManager1.ShowWaitForm()
                                End If

                                SplashScreenManager1.SetWaitFormCaption("Espere un momento...")
                                ErrorMessage = New StringBuilder

                                For i As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                                    ' A row without a UUID gets one from VerificaUUID, using the
                                    ' stored CFD XML of the invoice. That invoice is located by
                                    ' num_doc, BookId and FolioSeries. The new UUID is written
                                    ' back into the grid row.
                                    If String.IsNullOrEmpty(CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("UUID").ToString.Trim) Then
                                        Dim IdComplemento As Integer = CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("num_doc")
                                        Dim IdBook As Integer = CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("BookId")
                                        Dim Folio As String = CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("FolioSeries").ToString

                                        Dim comp As New CLS_ComprobanteInfo
                                        Dim buscomp As New CLS_ComprobanteBAL

                                        comp.Id = IdComplemento
                                        comp.ComprobanteBookId = IdBook
                                        comp.FolioSeries = Folio

                                        comp = buscomp.GetComprobante(comp)
                                        CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("UUID") = xImportar.VerificaUUID(IdComplemento, comp.CFDXML.Trim())
                                    End If

                                    ' A row whose UUID is still empty is skipped without any error
                                    ' message and is not counted.
                                    If Not String.IsNullOrEmpty(CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("UUID").ToString.Trim) Then
                                        SplashScreenManager1.SetWaitFormCaption($"Importando xml {i + 1} de {TempGridCheckMarksSelection.SelectedCount}")
                                        SplashScreenManager1.SetWaitFormDescription("Buscando el comprobante")
                                        Dim importResult As Hashtable = xImportar.StartImportation(CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("UUID"), ConnectionString, SplashScreenManager1, "Proveedores", countImportados)

                                        ' A non-empty Hashtable means failure. Each key is a
                                        ' document and its value is the error text, which is
                                        ' collected for the summary. Only rows that import with no
                                        ' errors are marked IsInGuardata = 1.
                                        If Not (importResult Is Nothing) AndAlso importResult.Keys.Count > 0 Then
                                            For Each llave As String In importResult.Keys
                                                ErrorMessage.AppendLine($"-- Error procesando el documento {llave} --")
                                                ErrorMessage.AppendLine($"{importResult(llave)}{vbCrLf}")
                                            Next

                                            Continue For
                                        Else
                                            CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("IsInGuardata") = 1
                                            Application.DoEvents()
                                        End If
                                    End If
                                Next i

                                ' When any error was collected, the error text is shown instead of
                                ' the count of imported documents.
                                If Not String.IsNullOrEmpty(ErrorMessage.ToString) Then
                                    MessageBox.Show(ErrorMessage.ToString, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    MessageBox.Show($"{countImportados} documentos enviados correctamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End If
                        Catch ex As Exception
                            MessageBox.Show($"GuardataBarButtonItem_ItemClick: {ex.Message}")
                        Finally
                            If SplashScreenManager1.IsSplashFormVisible Then
                                SplashScreenManager1.CloseWaitForm()
                            End If

                            bEnableEvents = True
                            Me.Cursor = Cursors.Default
                        End Try
                    End If
                Else
                    ' Reaches the outer Catch, which shows this text as an information message.
                    Throw New Exception("No encontré la configuracion del proyecto de guardata.")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            'Mando la limpiar las seleccion
            TempGridCheckMarksSelection.ClearSelection()

            ' The outer Finally clears the checked rows on every path, including early exits and
            ' errors.
            If SplashScreenManager1.IsSplashFormVisible Then SplashScreenManager1.CloseWaitForm()
        End Try
    End Sub

    ''' <summary>
    ''' Applies the permission flags returned by GetUserPermissionsOverValidaNET. Flag 0 controls
    ''' the status group and the paid item, flag 1 controls the cancel button, and flag 2 controls
    ''' the paid-status cancel item and the button for validating against the SAT. If reading any of
    ''' these three entries fails, the Catch reports it and the remaining controls keep their
    ''' current state.
    ''' </summary>
    Private Sub LoadUserPermissions()
        Try
            Dim busPermiso As New CLS_PermissionBAL
            FacturakPermissions = busPermiso.GetUserPermissionsOverValidaNET()

            If Not (FacturakPermissions Is Nothing) Then
                EstatusRibbonPageGroup.Visible = FacturakPermissions(0)

                ' IIf returns Object, so CInt converts the chosen BarItemVisibility value before
                ' it is assigned.
                sbiPagado.Visibility = CInt(IIf(FacturakPermissions(0), BarItemVisibility.Always, BarItemVisibility.Never))
                iCancelEstatusPaid.Visibility = CInt(IIf(FacturakPermissions(2), BarItemVisibility.Always, BarItemVisibility.Never))

                CancelBarButtonItem.Enabled = FacturakPermissions(1)

                btnValidarContraSAT.Enabled = FacturakPermissions(2)

            End If

        Catch ex As Exception
            MessageBox.Show($"LoadUserPermissions: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the general configuration once. The configuration is used only when it exists with a
    ''' positive Id.
    ''' </summary>
    Private Sub VerifyExtraModulesAndOptionsConfiguration()
        Try
            'Inicializamos los parametros de configuracion de la forma 
            Dim eFacturakConfig As CoreFoundation.eBOOK.EntityObjects.Facturak.CLS_GeneralConfigInfo = New BusinessLayer.CLS_GeneralConfigBAL().LoadGeneralConfiguracion


            If Not (eFacturakConfig Is Nothing) AndAlso eFacturakConfig.Id > 0 Then
                ' Stores the project id that the Guardata handler requires and shows the Guardata
                ' group. Nothing here hides the group, so it keeps its designer visibility when no
                ' project is configured.
                If eFacturakConfig.IdGuardataProject > 0 Then
                    IdGuardataProject = eFacturakConfig.IdGuardataProject

                    GuardataRibbonPageGroup.Visible = True
                End If

                ' The digitizing button follows the IsDigitalizadorValidaNET flag. When no valid
                ' configuration exists, the button keeps its current visibility.
                If eFacturakConfig.IsDigitalizadorValidaNET Then
                    DigitalizacionBarButtonItem.Visibility = BarItemVisibility.Always
                Else
                    DigitalizacionBarButtonItem.Visibility = BarItemVisibility.Never
                End If
            End If
        Catch ex As Exception
            MessageBox.Show($"VerifyExtraModulesConfiguration: {ex.Message}")
        End Try
    End Sub

End Class
