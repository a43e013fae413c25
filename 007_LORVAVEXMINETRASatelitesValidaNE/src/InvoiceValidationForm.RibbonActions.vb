' Ribbon button handlers for a form that lists received invoices: cancelling one invoice (and,
' when configured, mirroring the cancellation into Guardata), importing incoming CFDs, previewing,
' launching the digitizer, exporting XML/PDF, and moving invoices to the scheduled or paid payment
' states. Multi-row actions read TempGridCheckMarksSelection, while preview and digitizing read
' the focused row of GridViewFacRec. The bEnableEvents flag is shared as a re-entry guard. Most
' handlers run only while it is True, clear it while working, and restore it together with the
' cursor in a Finally block. Grid rows are edited in place after a successful change, so the list
' reflects the new state right away.
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.Business
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.Entity
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.Forms
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.EVRERA.[GLOBAL]

Partial Public Class InvoiceValidationForm
  Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

  ''' <summary>
  ''' Cancels exactly one selected invoice. It loads the stored comprobante, asks for confirmation,
  ''' asks the CFDI status service whether the invoice may only be cancelled by substitution,
  ''' collects the reason and the replacement UUID in xFEC830010, and calls CancelaComprobante. When
  ''' the BAL reports a cancellation and Guardata automatic sending is configured, it also cancels
  ''' the UUID in Guardata. The Finally block runs on every exit path, including the early returns.
  ''' It clears the selection, sets bEnableEvents back to True and calls Search().
  ''' </summary>
  Private Sub CancelBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles CancelBarButtonItem.ItemClick
    Dim FacturaID As Integer
    Dim bookid As Integer
    Dim FOLIOSERIES As String
    Dim bSet As Boolean = False

    Try
      Me.Cursor = Cursors.Default
      Dim oEComprobante As CLS_ComprobanteInfo
      Dim oComprobanteBAL = New CLS_ComprobanteBAL

      ' With nothing checked the handler returns here, but the Finally block still clears the
      ' selection and reruns Search().
      If TempGridCheckMarksSelection.SelectedCount = 0 Then
        MessageBox.Show("No se ha seleccionado ninguna Factura para Cancelar.", "Aviso")
        Return
      End If

      ''Validar que solo se pueda cancelar una Factura a la vez.
      If TempGridCheckMarksSelection.SelectedCount > 1 Then
        ' Several checked rows are rejected as a whole rather than cancelling the first one. The
        ' selection is cleared so the user has to check a single row again.
        MessageBox.Show(String.Format("Se ha seleccionado más de una Factura a Cancelar,{0}solo se puede Cancelar de una por una.{0}No se realizará ninguna acción.", vbCrLf), "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        TempGridCheckMarksSelection.ClearSelection()
        Exit Sub
      End If

      ''Obtenemos el Identificador de Registro, para saber si esta Cancelado o no.
      FacturaID = CInt(CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("NUM_DOC"))
      ''Obtenemos el Identificador de la Bitácora
      bookid = CInt(CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("BOOkID"))
      ' DataRowView lookups by column name ignore case, so "BOOkID" here reaches the same column
      ' that other handlers read as "BookId".
      FOLIOSERIES = CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("FOLIOSERIES").ToString()

      ''Instanciamos un Comprobante y lo Buscamos
      oEComprobante = New CLS_ComprobanteInfo
      oEComprobante.Id = FacturaID
      oEComprobante.ComprobanteBookId = bookid
      ' Id and ComprobanteBookId together form the lookup key. GetComprobante returns the filled
      ' entity, which replaces the key-only instance.
      oEComprobante = oComprobanteBAL.GetComprobante(oEComprobante)

      ' Only a Yes answer leads to the cancellation attempt. With No, bSet stays False and
      ' execution continues to the Guardata block below.
      If MessageBox.Show(String.Format("¿Desea Cancelar la Factura, Serie: " & oEComprobante.FolioSeries & " Folio: " & oEComprobante.FolioNumber & " ?", TempGridCheckMarksSelection.SelectedCount), "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
        ' An invoice already flagged as cancelled in the database is only reported, so
        ' CancelaComprobante is not called a second time.
        If oEComprobante.IsCancelled Then
          MessageBox.Show("El Comprobante, Serie: " & oEComprobante.FolioSeries & " Folio: " & oEComprobante.FolioNumber & " ya está Cancelado.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Else
          Dim motivoCancelacion As String
          Dim uuidSustitucion As String

          ' The CFDI status is queried with the issuer RFC, the receiver RFC, the total converted
          ' to Double and the UUID. Its EsCancelable text is mapped to the eEsCancelable enum.
          Dim esCancelable = CLS_CancelacionCFDI.GetEnumEsCancelable(CLS_ComprobanteBAL.GetCfdiStatus(oEComprobante.EmisorRFC, oEComprobante.ReceptorRfc, Convert.ToDouble(oEComprobante.Total), oEComprobante.UUID).EsCancelable)

          Using fCancelacion As New xFEC830010
            ' When the status says the invoice can be cancelled only by substitution, the dialog
            ' is told to allow only that option. That path is where a replacement UUID is
            ' expected.
            fCancelacion.OnlyBySustitution = esCancelable = CLS_ComprobanteInfo.eEsCancelable.CancelablePorSustitucion

            ' Any result other than OK aborts the cancellation. Exit Sub still disposes the dialog
            ' through Using and runs the outer Finally.
            If Not fCancelacion.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
              MessageBox.Show("Proceso de cancelación de comprobante cancelado por el usuario", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
              Exit Sub
            End If

            ' Both values are copied out before End Using disposes the dialog.
            motivoCancelacion = fCancelacion.MotivoCancelacion
            uuidSustitucion = fCancelacion.UUID
          End Using

          ' A return value greater than zero counts as success. Only then is the grid row marked
          ' cancelled and bSet raised for the confirmation message.
          If oComprobanteBAL.CancelaComprobante(oEComprobante, motivoCancelacion, uuidSustitucion, False) > 0 Then
            CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("ISCANCELLED") = 1
            bSet = True
          End If
        End If

        If bSet Then MessageBox.Show("Comprobante Cancelado correctamente", "Presione el boton para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If

      ''Si ya fue cancelado el Comprobante, lo eliminamos y lo volvems a insertar en Guardata
      Dim generalConfig = New CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
      ' Guardata sync needs all four conditions: the BAL's CanceloDocumento flag, a loaded general
      ' configuration, a project id above zero, and automatic sending enabled.
      If oComprobanteBAL.CanceloDocumento AndAlso generalConfig IsNot Nothing AndAlso generalConfig.IdGuardataProject > 0 AndAlso generalConfig.IsAutomaticSending2Guardata Then
        Dim licService = New CLS_LicenseServiceProxy
        ' The license service is activated before use, because it is the fallback source for the
        ' project below.
        licService.LicenseServiceActive()

        ''metodo optimizado, primero se va directo a buscar a la db vs buscarlo del servicio de licencia que una transaccion tarda mucho
        Dim oProject = New CLS_Project().GetProjectFromSys(generalConfig.IdGuardataProject)

        ' The project is read from the local system first. The slower license service is asked
        ' only when no local row exists.
        If oProject Is Nothing Then
          oProject = licService.GetProject(generalConfig.IdGuardataProject)
        End If

        ' This connection string points at the project's own database. It is used for
        ' StartCancelacion, the master record lookup and the master record save.
        Dim vConString = SqlHelper.BuildSQLConnectionString(oProject.EbookServer, oProject.EbookUser, oProject.EbookPassword, oProject.EbookDatabase)
        Dim GuardataCore = New CLS_IoXMLBAL.CLS_Interface2GuardataCore()
        Dim GDInterfaz = New CLS_Interface2Guardata

        Dim bandera As Integer = 0
        Dim CancelarC As Object = 0
        ' The earlier guards leave exactly one checked row at this point, so the loop body runs
        ' once.
        For i As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
          ' A row with a blank UUID cannot be located in Guardata. It is skipped and counted in
          ' CancelarC instead.
          If Not String.IsNullOrEmpty(CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID").ToString().Trim()) Then
            Try
              ' StartCancelacion reports problems through the returned Hashtable rather than by
              ' throwing. The Hashtable is checked after the master record update.
              Dim errors As Hashtable = GDInterfaz.StartCancelacion(CStr(CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID")), vConString, SplashScreenManager1, "Proveedores", bandera)
              Dim gMaestraBAL = New CLS_gMaestraBAL()
              Dim gMaestraInfo = New CLS_gMaestraInfo()

              gMaestraInfo = gMaestraBAL.GetEntityObjectsByUUID(CStr(CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID")), vConString)
              ' The master record is marked invalid and cancelled, and is saved only if a record
              ' with a positive ID exists for the UUID. The log entry names the file as series
              ' plus folio, for example Serie "A" and Folio "15" give "A15.xml".
              If gMaestraInfo IsNot Nothing AndAlso gMaestraInfo.ID > 0 Then
                gMaestraInfo.IsValid = False
                gMaestraInfo.Cancelado = True
                gMaestraInfo.Informacion = "Cancelado"
                gMaestraBAL.Save(gMaestraInfo, Nothing, Nothing, vConString)
                CLS_BitacoraBAL.PushBitacora("Canceladas", $"{gMaestraInfo.Serie}{gMaestraInfo.Folio}.xml", "", 0, "Cancelada OK", gMaestraInfo.Origen, "")
              End If

              ' The first error message is thrown and caught by the inner Catch, which shows it.
              ' ISINGUARDATA is then not set, although the master record update above has already
              ' been saved.
              If errors IsNot Nothing AndAlso errors.Keys.Count > 0 Then
                For Each key As String In errors.Keys
                  Throw New Exception(CStr(errors(key)))
                Next
              End If
              ' DoEvents lets the grid repaint the changed cell while the handler is still
              ' running.
              CType(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("ISINGUARDATA") = 1
              System.Windows.Forms.Application.DoEvents()
            Catch ex As Exception
              ' The error is shown per row, so the loop goes on with any remaining rows.
              MessageBox.Show(ex.Message, "Informacion", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
          Else
            CancelarC += 1
          End If
        Next
      End If

    Catch ex As Exception
      MessageBox.Show(If(ex.Message, ""))
    Finally
      ' Cleanup always ends with Search(), which reloads the list after any outcome of the
      ' cancellation.
      TempGridCheckMarksSelection.ClearSelection()
      SetProgramMessage("")
      bEnableEvents = True
      Cursor = Cursors.Default
      Search()
    End Try
  End Sub

  ''' <summary>
  ''' Opens the CFD import dialog fixed to the incoming direction. The direction combo is read-only,
  ''' so only received invoices can be imported from this form.
  ''' </summary>
  Private Sub ImportCFDBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ImportCFDBarButtonItem.ItemClick
    If bEnableEvents = True Then
      bEnableEvents = False
      Cursor = Cursors.WaitCursor
      Try
        Using oForm As New xFEC610014
          oForm.CFDDirection = CLS_ComprobanteInfo.eCFDDirection.eIn
          With oForm
            .ImportDirectionComboBoxEdit.Properties.ReadOnly = True
            .ShowDialog()
            'Inicia Busqueda de Proveedores
            bEnableEvents = True : Search()
          End With
        End Using
      Catch ex As Exception
        MessageBox.Show(String.Format("ExportExcelBarLargeButtonItem_ItemClick: {0}", ex.Message))
      Finally
        SetProgramMessage("")
        bEnableEvents = True
        Cursor = Cursors.Default
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Previews the focused invoice. It loads the comprobante by num_doc and BookId and replaces its
  ''' FolioSeries with "Recibidas" before opening the preview selector. An empty grid or a missing
  ''' focused row does nothing.
  ''' </summary>
  Private Sub PreviewPrintBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles PreviewPrintBarButtonItem.ItemClick
    Dim FacturaID As Integer
    Dim bookId As Integer
    If bEnableEvents = True Then
      bEnableEvents = False
      Cursor = Cursors.WaitCursor
      Try
        If GridViewFacRec.RowCount > 0 Then
          If GridViewFacRec.GetFocusedRow IsNot Nothing Then
            FacturaID = CInt(CType(GridViewFacRec.GetFocusedRow, DataRowView)("num_doc"))
            bookId = CInt(CType(GridViewFacRec.GetFocusedRow, DataRowView)("BookId"))
            Dim folioSerie = "Recibidas"
            Dim comprobanteBAL = New CLS_ComprobanteBAL
            Dim comprobante = New CLS_ComprobanteInfo
            comprobante.Id = FacturaID
            comprobante.ComprobanteBookId = bookId
            comprobante = comprobanteBAL.GetComprobante(comprobante)
            comprobante.FolioSeries = folioSerie
            CLS_FacturaPreview.ShowPreviewSelector(comprobante, 0)
          End If
        End If
      Catch ex As Exception
        MessageBox.Show(String.Format("PrintPreviewBarLargeButtonItem_ItemClick: {0}", ex.Message))
      Finally
        SetProgramMessage("")
        bEnableEvents = True
        Cursor = Cursors.Default
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Starts the external InterfazDigitalizador program for the focused invoice. The command line
  ''' carries the issuer RFC, a fixed series label, a numeric folio, the book id and the document
  ''' id.
  ''' </summary>
  Private Sub DigitalizacionBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles DigitalizacionBarButtonItem.ItemClick
    If bEnableEvents = True Then
      bEnableEvents = False
      Cursor = Cursors.WaitCursor
      Try
        If GridViewFacRec.RowCount > 0 Then
          If GridViewFacRec.GetFocusedRow IsNot Nothing Then
            Dim EmisorRFC As String = CType(GridViewFacRec.GetFocusedRow, DataRowView)("EmisorRFC").ToString()
            Dim Folio As String = CType(GridViewFacRec.GetFocusedRow, DataRowView)("FolioNumber").ToString()
            Dim Folioseries As String = "FactRecibidas"
            Dim bookId As String = CType(GridViewFacRec.GetFocusedRow, DataRowView)("BookId").ToString()
            Dim ID As String = CType(GridViewFacRec.GetFocusedRow, DataRowView)("NUM_DOC").ToString()
            Dim UUID As String = CType(GridViewFacRec.GetFocusedRow, DataRowView)("UUID").ToString()

            SetProgramMessage("Espere un momento por favor...")
            ' Only the first run of digits in the folio is kept. For example, "A-0123B45" becomes
            ' "0123".
            Folio = System.Text.RegularExpressions.Regex.Match(Folio, "\d+").Value
            ' A folio with no digits gives an empty string, and Val of that is 0, as it is for
            ' all-zero folios. In both cases a numeric string derived from the UUID is used
            ' instead.
            If Val(Folio) = 0 Then
              Folio = GetNumericValueString(UUID)
            End If
            Dim DatosDigitalizador() As String = {gUsuario.Login, gUsuario.Password, "VISOR", EmisorRFC, Folioseries, Folio, bookId, ID}
            ' The format uses only indexes 2 to 7, so the login and password at 0 and 1 are not
            ' placed on the command line. Example: "VISOR AAA010101AAA FactRecibidas 123 5 42".
            startExe("InterfazDigitalizador", String.Format("{2} {3} {4} {5} {6} {7}", DatosDigitalizador))
          End If
        End If
      Catch ex As Exception
        MessageBox.Show(String.Format("DigitalizacionBarButtonItem_ItemClick: {0}", ex.Message))
      Finally
        SetProgramMessage("")
        bEnableEvents = True
        Cursor = Cursors.Default
      End Try
    End If
  End Sub

  Private Sub ExportXmlBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ExportXmlBarButtonItem.ItemClick
    If bEnableEvents = True Then
      bEnableEvents = False
      Cursor = Cursors.WaitCursor
      Try
        SetProgramMessage("Exportando el xml de las facturas seleccionadas...")
        ' The checked rows are handed to the shared export routine, which works from the whole
        ' selection rather than from the focused row.
        InvoiceFunctions.ExportXML(TempGridCheckMarksSelection)
      Catch ex As Exception
        MessageBox.Show(String.Format("ExportarXMLBarLargeButtonItem_ItemClick: {0}", ex.Message))
      Finally
        SetProgramMessage("")
        bEnableEvents = True
        Cursor = Cursors.Default
      End Try
    End If
  End Sub

  Private Sub ExportPdfBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ExportPdfBarButtonItem.ItemClick
    If bEnableEvents = True Then
      bEnableEvents = False
      Cursor = Cursors.WaitCursor
      Try
        SetProgramMessage("Intentando exportar el pdf de las facturas seleccionadas...")
        ' The PDF export receives the incoming direction so it treats the selected rows as
        ' received invoices.
        InvoiceFunctions.ExportPDF(TempGridCheckMarksSelection, CLS_ComprobanteInfo.eCFDDirection.eIn)
      Catch ex As Exception
        MessageBox.Show(String.Format("BarLargeButtonItemExportarPDF_ItemClick: {0}", ex.Message))
      Finally
        SetProgramMessage("")
        bEnableEvents = True
        Cursor = Cursors.Default
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Moves each checked invoice to the scheduled-for-payment state (EstadoPagado 1). It records a
  ''' status history row and updates the grid row in place. There is no Search() afterwards, so the
  ''' in-place edits are what the user sees.
  ''' </summary>
  Private Sub IsProgramadoBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iProgramado.ItemClick
    Dim FacturaID As Integer
    Dim bookId As Integer
    Dim FOLIOSERIES As String = ""
    Dim bSet As Boolean = False
    If bEnableEvents = True Then
      bEnableEvents = False
      Cursor = Cursors.WaitCursor
      Try
        Dim oEComprobante As CLS_ComprobanteInfo
        Dim oComprobanteBAL = New CLS_ComprobanteBAL
        If TempGridCheckMarksSelection.SelectedCount = 0 Then
          MessageBox.Show("No se ha seleccionado ningun Documento para [Programar Pago].")
          ' Exit Sub inside the Try still runs the Finally block, so the guard flag and the cursor
          ' are restored.
          Exit Sub
        End If
        If MessageBox.Show("¿Desea Programar la(s) [" & TempGridCheckMarksSelection.SelectedCount.ToString() & "] factura(s) seleccionada(s) para pago?", "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
          ' The wait form is opened only if it is not already showing, and the Finally block
          ' closes it.
          If Not SplashScreenManager1.IsSplashFormVisible Then SplashScreenManager1.ShowWaitForm()
          SplashScreenManager1.SetWaitFormCaption("Espere un momento...")

          ' There is no per-row Try, so an exception on one invoice stops the remaining rows. Rows
          ' processed before it keep their new state.
          For IndexItem As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
            ''Obtenemos el Identificador de Registro
            FacturaID = CInt(CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("num_doc"))
            ''Obtenemos el Identificador del BookID para obtener el documento
            bookId = CInt(CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("BookId"))
            FOLIOSERIES = CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("FolioSeries").ToString()
            Dim Email As String = CStr(IIf(IsDBNull(CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("Email")) = True, "", CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("Email")))
            ''Instanciamos un Comprobante y lo Buscamos
            oEComprobante = New CLS_ComprobanteInfo
            oEComprobante.Id = FacturaID
            oEComprobante.ComprobanteBookId = bookId
            oEComprobante = oComprobanteBAL.GetComprobante(oEComprobante)
            ' The series is overwritten with "Recibidas" after loading, so the messages below show
            ' that label instead of the stored series.
            oEComprobante.FolioSeries = "Recibidas"
            ' Cancelled, paid and already scheduled invoices are each reported and skipped. Only
            ' an invoice in none of these states is scheduled.
            If oEComprobante.IsCancelled Then
              MessageBox.Show("El Comprobante, Serie: " & oEComprobante.FolioSeries & " Folio: " & oEComprobante.FolioNumber & " está Cancelado.", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            ElseIf oEComprobante.IsPaid Then
              MessageBox.Show("El Comprobante, Serie: " & oEComprobante.FolioSeries & " Folio: " & oEComprobante.FolioNumber & " ya ha sido [Pagado].", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            ElseIf oEComprobante.IsProgramado Then
              MessageBox.Show("El Comprobante, Serie: " & oEComprobante.FolioSeries & " Folio: " & oEComprobante.FolioNumber & " ya está [Programado].", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Else
              oEComprobante.IsProgramado = True
              oEComprobante.EstadoPagado = 1 'Estado 1: Programado; Estado 2: Pagado
              ' PagaComprobante stores both payment states. Here it receives the entity with
              ' IsProgramado True and EstadoPagado 1.
              Dim Result = oComprobanteBAL.PagaComprobante(oEComprobante)

              'Historial de Estados
              Dim HistorialEstatusPagadoBAL = New CLS_HistorialEstatusPagadoBAL()
              Dim HistorialEstatusPagadoInfo = New CLS_HistorialEstatusPagadoInfo()
              Dim EstatusPagadoBal = New ClS_EstatusPagadoBAL()
              'Obtha el valor de la descripcion del estado del documento
              HistorialEstatusPagadoInfo.Estatus = EstatusPagadoBal.GetEstado(1)
              'Obtiene la bitacora del documento
              HistorialEstatusPagadoInfo.ComprobanteBookId = bookId
              'obtiene el ID del documento
              HistorialEstatusPagadoInfo.ComprobanteId = FacturaID
              'Obtiene el UUID del docuemto
              HistorialEstatusPagadoInfo.UUID = oEComprobante.UUID
              'Mandamos a guardar-insertar el historial
              HistorialEstatusPagadoBAL.Insert(HistorialEstatusPagadoInfo)

              If Result > 0 Then
                ' Scheduling clears IsPaid and sets IMAGE to 1 in the grid row, keeping the two
                ' states mutually exclusive on screen.
                CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("IsProgramado") = 1
                CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("Nombre") = HistorialEstatusPagadoInfo.Estatus
                CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("IsPaid") = 0
                CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("IMAGE") = 1
                bSet = True
              End If
            End If
            SplashScreenManager1.SetWaitFormCaption(String.Format("Cambiando a Estatus Programado"))
            ' The progress text counts from one, for example "Cambios 3 de 5" for the third of
            ' five invoices.
            SplashScreenManager1.SetWaitFormDescription(String.Format("Cambios {0} de {1}", IndexItem + 1, TempGridCheckMarksSelection.SelectedCount))
          Next
        End If
      Catch ex As Exception
        MessageBox.Show("IsProgramadoBarButtonItem_ItemClick: " & ex.Message)
      Finally
        If SplashScreenManager1.IsSplashFormVisible Then SplashScreenManager1.CloseWaitForm()
        bEnableEvents = True
        Cursor = Cursors.Default
        TempGridCheckMarksSelection.ClearSelection()
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Marks each checked invoice as paid (EstadoPagado 2) in the same way as scheduling. The
  ''' difference is that an already scheduled invoice may still be paid; only cancelled or already
  ''' paid invoices are skipped.
  ''' </summary>
  Private Sub IsPaidBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iPagado.ItemClick
    Dim FacturaID As Integer
    Dim bookId As Integer
    Dim FOLIOSERIES As String = ""
    Dim bSet As Boolean = False
    If bEnableEvents Then
      bEnableEvents = False
      Cursor = Cursors.WaitCursor
      Try
        Dim oEComprobante As CLS_ComprobanteInfo
        Dim oComprobanteBAL = New CLS_ComprobanteBAL
        If TempGridCheckMarksSelection.SelectedCount = 0 Then
          MessageBox.Show("No se ha seleccionado ningun Documento para [Pagar].")
          ' Leaving here still runs the Finally block, which restores the guard flag and the
          ' cursor and clears the selection.
          Exit Sub
        End If
        If MessageBox.Show("¿Desea Pagar la(s) [" & TempGridCheckMarksSelection.SelectedCount.ToString() & "] factura(s) seleccionada(s)?", "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
          If Not SplashScreenManager1.IsSplashFormVisible Then SplashScreenManager1.ShowWaitForm()
          SplashScreenManager1.SetWaitFormCaption("Espere un momento...")

          For IndexItem As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
            ''Obtenemos el Identificador de Registro
            FacturaID = CInt(CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("num_doc"))
            ''Obtenemos el Identificador del BookID para obtener el documento
            bookId = CInt(CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("BookId"))
            FOLIOSERIES = CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("FolioSeries").ToString()
            Dim Email As String = CStr(IIf(IsDBNull(CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("Email")) = True, "", CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("Email")))
            ''Instanciamos un Comprobante y lo Buscamos
            oEComprobante = New CLS_ComprobanteInfo
            oEComprobante.Id = FacturaID
            oEComprobante.ComprobanteBookId = bookId
            oEComprobante = oComprobanteBAL.GetComprobante(oEComprobante)
            oEComprobante.FolioSeries = "Recibidas"

            ' Unlike scheduling, there is no IsProgramado check, so a scheduled invoice moves
            ' straight to paid.
            If oEComprobante.IsCancelled Then
              MessageBox.Show("El Comprobante, Serie: " & oEComprobante.FolioSeries & " Folio: " & oEComprobante.FolioNumber & " está Cancelado.", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            ElseIf oEComprobante.IsPaid Then
              MessageBox.Show("El Comprobante, Serie: " & oEComprobante.FolioSeries & " Folio: " & oEComprobante.FolioNumber & " ya está [Pagado].", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Else
              oEComprobante.IsPaid = True
              oEComprobante.EstadoPagado = 2 'Estado 1: Programado; Estado 2: Pagado
              ' The same PagaComprobante call as for scheduling, this time with IsPaid True and
              ' EstadoPagado 2.
              Dim Result = oComprobanteBAL.PagaComprobante(oEComprobante)


              'Historial de Estados
              Dim HistorialEstatusPagadoBAL = New CLS_HistorialEstatusPagadoBAL()
              Dim HistorialEstatusPagadoInfo = New CLS_HistorialEstatusPagadoInfo()
              Dim EstatusPagadoBal = New ClS_EstatusPagadoBAL()
              'Obtha el valor de la descripcion del estado del documento
              HistorialEstatusPagadoInfo.Estatus = EstatusPagadoBal.GetEstado(2)
              'Obtiene la bitacora del documento
              HistorialEstatusPagadoInfo.ComprobanteBookId = bookId
              'obtiene el ID del documento
              HistorialEstatusPagadoInfo.ComprobanteId = FacturaID
              'Obtiene el UUID del docuemto
              HistorialEstatusPagadoInfo.UUID = oEComprobante.UUID
              'Mandamos a guardar-insertar el historial
              HistorialEstatusPagadoBAL.Insert(HistorialEstatusPagadoInfo)

              If Result > 0 Then
                ' Paying clears IsProgramado and sets IMAGE to 0, the opposite of the scheduling
                ' handler's values.
                CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("IsPaid") = 1
                CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("Nombre") = HistorialEstatusPagadoInfo.Estatus
                CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("IsProgramado") = 0
                CType(TempGridCheckMarksSelection.GetSelectedRow(IndexItem), DataRowView)("IMAGE") = 0
                bSet = True
              End If
            End If
            SplashScreenManager1.SetWaitFormCaption("Cambiando a Pagado {0}")
            ' The description reports progress as the one-based row position out of the checked
            ' count.
            SplashScreenManager1.SetWaitFormDescription(String.Format("Cambios {0} de {1}", IndexItem + 1, TempGridCheckMarksSelection.SelectedCount))
          Next
        End If
      Catch ex As Exception
        MessageBox.Show("IsPaidBarButtonItem_ItemClick: " & ex.Message)
      Finally
        If SplashScreenManager1.IsSplashFormVisible Then SplashScreenManager1.CloseWaitForm()
        bEnableEvents = True
        Cursor = Cursors.Default
        TempGridCheckMarksSelection.ClearSelection()
      End Try
    End If
  End Sub

End Class
