' Code behind the received-invoice validation form: grid actions, status checks against the SAT,
' column setup and launching an external program. Actions driven by selection read the rows
' checked in TempGridCheckMarksSelection and write results back into the bound DataRowView, so the
' grid shows the change without a reload. They also clear the selection in Finally, so every run
' starts with nothing checked. CambiarEstatusPagado uses the form field bEnableEvents as a
' re-entry guard. ValidarPagosSat reads rows from _paymentsTable and reads seActualizoEnGuardata
' and CanceladoEnGuardata as left by ActualizaEnGuardata.
#Region "Imports"

Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Common
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
Imports System.Data.SqlClient
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.WinForms.XtraPopupMessage
Imports LORVAVEX.MINETRA.WinForms.xFEC610004_BAL
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Facturak
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.MINETRA.WinForms.XtraThread
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraBars

#End Region

Partial Public Class InvoiceValidationForm
    Inherits WinForms.eBookGeneralRibbonForm

#Region "Variables"

#End Region


#Region "Metodos"

    ''' <summary>
    ''' Assigns one reference text to every checked row. InputBox returns an empty string on Cancel,
    ''' so cancelling and blank input both do nothing. The UUIDs are joined into one quoted,
    ''' comma-separated list, for example rows with UUIDs A and B give 'A','B'. That list goes to
    ''' UpdateReferencia in a single call after the loop. Each grid row is changed in memory before
    ''' that call, so if the call throws, the grid already shows the new reference and only the
    ''' error message is shown.
    ''' </summary>
    Private Sub BarButtonItemReferencias_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemReferencias.ItemClick
        Try
            Dim referencia As String = InputBox("Ingresar la Referencia a Asignar", "Referencia")

            If Not String.IsNullOrEmpty(referencia) Then
                If TempGridCheckMarksSelection.SelectedCount = 0 Then
                    MessageBox.Show("No se ha seleccionado ningun Documento para Agregar Referencia.")
                    Exit Sub
                Else

                    Dim UUID As String = String.Empty
                    Dim sUsuarios As String = String.Empty

                    ' Declining the confirmation leaves both the database and the grid unchanged,
                    ' but Finally still clears the checked rows.
                    If MessageBox.Show("¿Desea Agregar Referencia " & " a la(s) [" & TempGridCheckMarksSelection.SelectedCount.ToString & "] factura(s) seleccionada(s)?", "Agregar Referencia", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Dim hPresentation As New BusinessLayer.CLS_ComprobanteBAL
                        For ix As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                            Application.DoEvents()

                            UUID = CType(TempGridCheckMarksSelection.GetSelectedRow(ix), DataRowView)("UUID")
                            ' The first UUID is written without a leading comma and later ones are
                            ' appended with one, which keeps the list valid as a SQL-style value
                            ' list.
                            If String.IsNullOrEmpty(sUsuarios) Then
                                sUsuarios = "'" & UUID & "'"
                            Else
                                sUsuarios = sUsuarios & ",'" & UUID & "'"
                            End If
                            XtraProgressControl1.PerformStep()
                            Application.DoEvents()

                            CType(TempGridCheckMarksSelection.GetSelectedRow(ix), DataRowView)("Referencia") = referencia
                        Next

                        hPresentation.UpdateReferencia(sUsuarios, referencia)
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("BarButtonItemReferencias_ItemClick: " & ex.Message)
        Finally
            ' Runs on every exit path, including the early Exit Sub when nothing is checked.
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

    ''' <summary>
    ''' Paints cancelled payment rows with a salmon-to-seashell gradient. Negative row handles, used
    ''' by DevExpress for group rows and the new-item row, are skipped because they have no data
    ''' cell to read.
    ''' </summary>
    Private Sub GridViewPagos_RowStyle(sender As Object, e As RowStyleEventArgs) Handles GridViewPagos.RowStyle
        Dim View As GridView = CType(sender, GridView)
        If e.RowHandle >= 0 Then
            Dim category As Boolean = CBool(View.GetRowCellValue(e.RowHandle, View.Columns("ISCANCELLED")))
            If category Then
                e.Appearance.BackColor = Color.Salmon
                e.Appearance.BackColor2 = Color.SeaShell
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps a month name, case-insensitively, to 1 through 12; for example "Marzo" is lowered to
    ''' "marzo" and gives 3. Any unmatched name returns 0, so callers must treat 0 as "not a month".
    ''' The English "february" is also accepted, and only for month 2.
    ''' </summary>
    Private Function GetMesNumber(ByVal MesName As String) As Integer
        Select Case MesName.ToLower
            Case "enero"
                GetMesNumber = 1
            Case "febrero", "february"
                GetMesNumber = 2
            Case "marzo"
                GetMesNumber = 3
            Case "abril"
                GetMesNumber = 4
            Case "mayo"
                GetMesNumber = 5
            Case "junio"
                GetMesNumber = 6
            Case "julio"
                GetMesNumber = 7
            Case "agosto"
                GetMesNumber = 8
            Case "septiembre"
                GetMesNumber = 9
            Case "octubre"
                GetMesNumber = 10
            Case "noviembre"
                GetMesNumber = 11
            Case "diciembre"
                GetMesNumber = 12
            Case Else
                GetMesNumber = 0
        End Select
    End Function

    Private Sub CreateImageColumn()
        Dim riCheck As RepositoryItemCheckEdit = TryCast(GridControl3.RepositoryItems.Add("CheckEdit"), RepositoryItemCheckEdit)
        riCheck.PictureChecked = My.Resources.Delete
        riCheck.CheckStyle = CheckStyles.UserDefined

        With GridViewFacRec.Columns("ISCANCELLED")
            .ColumnEdit = riCheck
            .Caption = .Caption & ""
        End With
    End Sub

    ''' <summary>
    ''' Same icon setup as CreateImageColumn, but for the ISCANCELLED column of the payments view,
    ''' so cancelled payments get the Delete picture.
    ''' </summary>
    Private Sub CreateImagePagoCancelado()
        Dim riCheck As RepositoryItemCheckEdit = TryCast(GridControl3.RepositoryItems.Add("CheckEdit"), RepositoryItemCheckEdit)
        riCheck.PictureChecked = My.Resources.Delete
        riCheck.CheckStyle = CheckStyles.UserDefined

        With GridViewPagos.Columns("ISCANCELLED")
            .ColumnEdit = riCheck
            .Caption = .Caption & ""
        End With
    End Sub
    ''' <summary>
    ''' Shows the attachment icon in HASATTACHMENT cells whose value is true, using a new repository
    ''' item per call.
    ''' </summary>
    Private Sub CreateAttachedDocumentsColumn()
        Dim riCheck As RepositoryItemCheckEdit = TryCast(GridControl3.RepositoryItems.Add("CheckEdit"), RepositoryItemCheckEdit)
        riCheck.PictureChecked = My.Resources.icon_attachment
        riCheck.CheckStyle = CheckStyles.UserDefined
        GridViewFacRec.Columns("HASATTACHMENT").ColumnEdit = riCheck
    End Sub

    ''' <summary>
    ''' Starts fName with its own folder as the working directory. InStrRev gives the 1-based
    ''' position of the last backslash, so Substring keeps that backslash: "C:\App\tool.exe" gives
    ''' position 7 and "C:\App\". A name with no backslash gives 0 and an empty working directory.
    ''' Arguments are the current login, password and sParm joined by spaces. Trim drops the
    ''' trailing space when sParm is empty. Any failure is reported as a message naming the file.
    ''' </summary>
    Public Sub startExe(fName As String, sParm As String)
        Dim myProcess As New Process
        Try
            Dim p As String = fName
            p = p.Substring(0, InStrRev(p, "\"))
            Dim myprstart As System.Diagnostics.ProcessStartInfo
            myprstart = New System.Diagnostics.ProcessStartInfo(fName)
            myprstart.WorkingDirectory = p

            myprstart.Arguments = String.Format("{0} {1} {2}", gUsuario.Login, gUsuario.Password, sParm).Trim

            myProcess.StartInfo = myprstart
            myProcess.Start()
        Catch ex As Exception
            MessageBox.Show("No fue posible ejecutar " & fName, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Rechecks every payment row in _paymentsTable whose UUID matches. For each one it loads the
    ''' comprobante by PUUID from eFact_ReceivedCFD and asks EstatusAnteSAT for its status. It
    ''' writes flags only when the answer is exactly VIGENTE or CANCELADO; any other answer leaves
    ''' the record untouched.
    ''' </summary>
    Public Sub ValidarPagosSat(ByVal UUID As String)
        Dim hBussinessLayer As New BusinessLayer.CLS_ComprobanteBAL
        Dim Comprobante As New CLS_ComprobanteInfo
        Dim EstaCancelado As Boolean = False
        Dim EstatusSAT As String = String.Empty

        Dim BLPagosHijos As New CoreFoundation.eBOOK.BusinessLayer.CLS_Book

        Dim drRow() As DataRow
        drRow = _paymentsTable.Select("UUID='" & UUID & "'")
        For Each row As DataRow In drRow
            Dim Esvigente As Boolean = True
            Dim mostrarMsg As Boolean = False

            Comprobante.Id = row.Item("PId").ToString
            Comprobante.ComprobanteBookId = row.Item("PBookId").ToString

            ' The object returned here replaces the one whose Id and ComprobanteBookId were just
            ' set, so the later steps use the loaded record.
            Comprobante = hBussinessLayer.GetComprobante(row.Item("PUUID").ToString, "eFact_ReceivedCFD")

            EstatusSAT = hBussinessLayer.EstatusAnteSAT(Comprobante.EmisorRFC, Comprobante.ReceptorRfc, 0, Comprobante.UUID)
            ' A PAG series is renamed RECPAG before the record is saved through
            ' SetComprobanteVigente.
            If Comprobante.FolioSeries = "PAG" Then Comprobante.FolioSeries = "RECPAG"

            If EstatusSAT = "VIGENTE" Or EstatusSAT = "CANCELADO" Then
                mostrarMsg = True
                If EstatusSAT = "VIGENTE" Then Esvigente = True
                If EstatusSAT = "CANCELADO" Then Esvigente = False
            End If

            If mostrarMsg Then
                ' For a cancelled record, the two cancellation dates are stamped only if the
                ' matching flag was not already set. This keeps the first recorded date when the
                ' check is repeated.
                If Esvigente = False Then
                    If Not Comprobante.isCancelledSAT Then
                        Comprobante.CancelledOnSAT = Date.Now
                    End If

                    If Not Comprobante.IsCancelled Then
                        Comprobante.CancelledOn = Date.Now
                    End If
                    Comprobante.IsCancelled = True
                    Comprobante.isCancelledSAT = True
                Else
                    Comprobante.IsCancelled = False
                    Comprobante.isCancelledSAT = False
                End If

                ' The follow-up steps run only when the save reports at least one affected row.
                ' The record is then reloaded so the Guardata step sees the stored state.
                If hBussinessLayer.SetComprobanteVigente(Comprobante) > 0 Then

                    Comprobante = hBussinessLayer.GetComprobante(Comprobante.UUID, "eFact_ReceivedCFD")
                    Dim comprobanteNewCancel As Boolean = Comprobante.IsCancelled

                    ' EstaCancelado is never changed from False, so ActualizaEnGuardata runs
                    ' exactly when the reloaded record is cancelled.
                    If EstaCancelado <> comprobanteNewCancel Then
                        ActualizaEnGuardata(Comprobante)
                    End If

                    ' This method does not reset these two fields, so they are read as left by the
                    ' last ActualizaEnGuardata call.
                    If seActualizoEnGuardata Then
                        Comprobante.IsCancelledInGuardata = CanceladoEnGuardata
                    End If

                    hBussinessLayer.SetEstatusDeComprobanteRespectoAGuardata(Comprobante)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sends acknowledgements to suppliers when the imported XML table has at least one current row
    ''' with Imported 0 or 1. The filter only decides whether to send; the whole table is passed to
    ''' EnviaAcuseAProveedores. Any exception is ignored, so a failed send does not interrupt the
    ''' caller.
    ''' </summary>
    Private Sub EviaAcuseAProveedores()
        Try
            Me.SetProgramMessage("Enviando acuse a proveedores...")
            Dim DRArray() As DataRow = ImportCFDBAL.ImportCFDXMLTable.Select("Imported = 1 or Imported = 0", "", DataViewRowState.CurrentRows)
            If (Not DRArray Is Nothing) AndAlso (DRArray.Length > 0) Then
                Dim ImportCFD As New eFacturasWinForms.CLS_ImportCFD
                ImportCFD.EnviaAcuseAProveedores(ImportCFDBAL.ImportCFDXMLTable)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sets payment status ID on each checked comprobante that is not cancelled, paid or scheduled.
    ''' Each such comprobante gets its own update, an update of its operation and a new history row.
    ''' The function returns True only if at least one comprobante update affected rows. If
    ''' bEnableEvents is already False, nothing runs and it returns False.
    ''' </summary>
    Private Function CambiarEstatusPagado(ByVal Estatus As String, ByVal ID As Integer) As Boolean
        Dim IDComprobante As Integer
        Dim IDBook As Integer
        Dim Persona As String
        Dim huboPagadosCorrectos As Boolean = False

        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try

                Dim Comprobante As BusinessLayer.CLS_ComprobanteBAL = New BusinessLayer.CLS_ComprobanteBAL


                If TempGridCheckMarksSelection.SelectedCount = 0 Then
                    MessageBox.Show("No se ha seleccionado ningun Documento para " & "[" & Estatus & "].")
                    ' Exit Function inside Try still runs Finally, which restores bEnableEvents
                    ' and the cursor.
                    Exit Function
                End If

                If MessageBox.Show("¿Desea " & Estatus & " la(s) [" & TempGridCheckMarksSelection.SelectedCount.ToString & "] factura(s) seleccionada(s)?", "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    If Not SplashScreenManager1.IsSplashFormVisible Then
                        SplashScreenManager1.ShowWaitForm()
                    End If

                    SplashScreenManager1.SetWaitFormCaption("Espere un momento...")

                    Dim Msg As String
                    For ix As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                        IDComprobante = CType(TempGridCheckMarksSelection.GetSelectedRow(ix), DataRowView)("num_doc")
                        IDBook = CType(TempGridCheckMarksSelection.GetSelectedRow(ix), DataRowView)("BookId")
                        Msg = CType(TempGridCheckMarksSelection.GetSelectedRow(ix), DataRowView)("FolioSeries").ToString
                        Persona = IIf(IsDBNull(CType(TempGridCheckMarksSelection.GetSelectedRow(ix), DataRowView)("Email")), "", CType(TempGridCheckMarksSelection.GetSelectedRow(ix), DataRowView)("Email"))

                        Dim Comp As CLS_ComprobanteInfo
                        Comp = New CLS_ComprobanteInfo
                        Comp.Id = IDComprobante
                        Comp.ComprobanteBookId = IDBook

                        Comp = Comprobante.GetComprobante(Comp)
                        ' FolioSeries is overwritten with "Recibidas" right after loading. So the
                        ' messages below show "Recibidas" as the series, and GetSeriesBySerie
                        ' looks up that series.
                        Comp.FolioSeries = "Recibidas"
                        If Comp.IsCancelled Then
                            MessageBox.Show("El Comprobante, Serie: " & Comp.FolioSeries & " Folio: " & Comp.FolioNumber & " está Cancelado.", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            If Comp.IsPaid Then
                                MessageBox.Show("El Comprobante, Serie: " & Comp.FolioSeries & " Folio: " & Comp.FolioNumber & " ya ha sido [Pagado].", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ElseIf Comp.IsProgramado Then
                                MessageBox.Show("El Comprobante, Serie: " & Comp.FolioSeries & " Folio: " & Comp.FolioNumber & " ya está [Programado].", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                Dim objCLS_ComprobanteDAO As New CLS_ComprobanteDAO
                                Dim DatoOperacion As New CLS_OperacionInfo

                                Dim DatoOperacionDAO As New CLS_OperacionDAO

                                Dim Rs2 As Integer
                                Dim SerieInfo As New CLS_SerieInfo
                                Dim objCLS_SerieBAL As New CLS_SerieBAL

                                ' The operation update and the history insert run whatever Rs2
                                ' returns. Only the grid's Nombre cell and the success flag depend
                                ' on Rs2 > 0.
                                Comp.EstadoPagado = ID
                                Rs2 = objCLS_ComprobanteDAO.UpdateStatusPagado2(Comp)

                                SerieInfo = objCLS_SerieBAL.GetSeriesBySerie(Comp.FolioSeries)
                                DatoOperacion = DatoOperacionDAO.GetOperacionByComprobante(SerieInfo, Comp.OperationBookId, Comp.OperationId)
                                DatoOperacion.EstadoPagado = ID
                                DatoOperacionDAO.UpdateStatusPagado2(DatoOperacion)

                                Dim CLS_HistorialEstatusPagadoBAL As New CLS_HistorialEstatusPagadoBAL
                                Dim CLS_HistorialEstatusPagado As New CLS_HistorialEstatusPagadoInfo
                                Dim EstatusPagadoBAL As New ClS_EstatusPagadoBAL
                                ' The history row stores the status text returned by
                                ' GetEstado(ID), and that same text is shown in the grid's Nombre
                                ' column.
                                CLS_HistorialEstatusPagado.Estatus = EstatusPagadoBAL.GetEstado(ID)
                                CLS_HistorialEstatusPagado.ComprobanteBookId = IDBook
                                CLS_HistorialEstatusPagado.ComprobanteId = IDComprobante
                                CLS_HistorialEstatusPagado.UUID = Comp.UUID
                                CLS_HistorialEstatusPagadoBAL.Insert(CLS_HistorialEstatusPagado)

                                If Rs2 > 0 Then
                                    CType(TempGridCheckMarksSelection.GetSelectedRow(ix), DataRowView)("Nombre") = CLS_HistorialEstatusPagado.Estatus
                                    huboPagadosCorrectos = True
                                End If
                            End If
                        End If

                        SplashScreenManager1.SetWaitFormCaption(String.Format("Cambiando a Estatus {0}", Estatus))
                        ' Shows progress as, for example, "Cambios 3 de 5" after the third of five
                        ' checked rows.
                        SplashScreenManager1.SetWaitFormDescription(String.Format("Cambios {0} de {1}", ix + 1, TempGridCheckMarksSelection.SelectedCount))
                    Next

                    If huboPagadosCorrectos Then
                        MessageBox.Show("Comprobantes [" & Estatus & "] correctamente", "Presione el boton para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If

            Catch ex As Exception
                MessageBox.Show("CambiarEstatusPagado: " & ex.Message)
            Finally
                If SplashScreenManager1.IsSplashFormVisible Then
                    SplashScreenManager1.CloseWaitForm()
                End If

                bEnableEvents = True
                Me.Cursor = Cursors.Default
                TempGridCheckMarksSelection.ClearSelection()
            End Try
        End If
        CambiarEstatusPagado = huboPagadosCorrectos
    End Function

    ''' <summary>
    ''' Returns up to the last six digits of Valor in their original order and ignores every other
    ''' character. It reverses the characters and prepends each digit until six are collected. For
    ''' example "AB-12345678" reverses to "87654321-BA", collects 8,7,6,5,4,3 and yields "345678".
    ''' Null or blank input returns an empty string, and input with fewer digits returns all of
    ''' them.
    ''' </summary>
    Private Function GetNumericValueString(ByVal Valor As String) As String
        GetNumericValueString = String.Empty
        If Valor Is Nothing OrElse Valor.Trim = String.Empty Then Exit Function
        Dim charArray() As Char
        charArray = Valor.ToCharArray()
        Array.Reverse(charArray)

        For Each carac As Char In charArray
            If GetNumericValueString.Length < 6 AndAlso Char.IsDigit(carac) Then
                GetNumericValueString = carac & GetNumericValueString
            End If
        Next
    End Function

    ''' <summary>
    ''' Gives the IMAGE column a Check4 picture for true and a Check picture for false instead of a
    ''' checkbox.
    ''' </summary>
    Private Sub CreateImageColumnPagado()
        Dim riCheck As RepositoryItemCheckEdit = TryCast(GridControl3.RepositoryItems.Add("CheckEdit"), RepositoryItemCheckEdit)

        riCheck.ImageOptions.ImageChecked = My.Resources.Check4
        riCheck.ImageOptions.ImageUnchecked = My.Resources.Check

        riCheck.CheckStyle = CheckStyles.UserDefined

        With GridViewFacRec.Columns("IMAGE")
            .ColumnEdit = riCheck
            .Caption = .Caption & ""
        End With
    End Sub

    ''' <summary>
    ''' Gives COMPLEMENTOS a Check picture for true and a Delete picture for false, so rows without
    ''' complements stand out.
    ''' </summary>
    Private Sub CreateImageColumnComplemntos()
        Dim riCheck As RepositoryItemCheckEdit = TryCast(GridControl3.RepositoryItems.Add("CheckEdit"), RepositoryItemCheckEdit)

        riCheck.ImageOptions.ImageChecked = My.Resources.Check
        riCheck.ImageOptions.ImageUnchecked = My.Resources.Delete

        riCheck.CheckStyle = CheckStyles.UserDefined

        With GridViewFacRec.Columns("COMPLEMENTOS")
            .ColumnEdit = riCheck
            .Caption = .Caption & ""
        End With
    End Sub

    ''' <summary>
    ''' Hides a fixed set of GridViewFacRec columns on every call. It loads the general
    ''' configuration to decide HASATTACHMENT: that column is hidden only when
    ''' IsDigitalizadorValidaNET is False, and is otherwise left as it was.
    ''' </summary>
    Private Sub OcultarCamposOpacionales()
        Dim GeneralConfigBAL As BusinessLayer.CLS_GeneralConfigBAL = New BusinessLayer.CLS_GeneralConfigBAL
        Dim GeneralConfig As CLS_GeneralConfigInfo
        GeneralConfig = GeneralConfigBAL.LoadGeneralConfiguracion
        Me.GridViewFacRec.Columns("NUM_DOC").Visible = False
        Me.GridViewFacRec.Columns("FHA_ALTA").Visible = False
        Me.GridViewFacRec.Columns("USUARIO").Visible = False
        Me.GridViewFacRec.Columns("TYPEDESCRIPTION").Visible = False
        Me.GridViewFacRec.Columns("ISSENT").Visible = False
        Me.GridViewFacRec.Columns("BOOKID").Visible = False
        Me.GridViewFacRec.Columns("DOCSAP").Visible = False
        Me.GridViewFacRec.Columns("MONSAP").Visible = False
        Me.GridViewFacRec.Columns("IMPORTESAP").Visible = False
        Me.GridViewFacRec.Columns("VALINTERNA").Visible = False
        Me.GridViewFacRec.Columns("PARIDAD").Visible = False
        Me.GridViewFacRec.Columns("ISPROGRAMADO").Visible = False
        Me.GridViewFacRec.Columns("ISPAID").Visible = False
        Me.GridViewFacRec.Columns("PAIDON").Visible = False
        Me.GridViewFacRec.Columns("SUBTOTAL_MONEXT").Visible = False
        Me.GridViewFacRec.Columns("IVA_MONEXT").Visible = False
        Me.GridViewFacRec.Columns("TOTAL_MONEXT").Visible = False
        Me.GridViewFacRec.Columns("ULTIMOUSUARIO").Visible = False
        Me.GridViewFacRec.Columns("REFERENCIA").Visible = False
        Me.GridViewFacRec.Columns("ESTATUSSAT").Visible = False
        Me.GridViewFacRec.Columns("FECHAACTUALIZACIONSAT").Visible = False
        Me.GridViewFacRec.Columns("LISTANEGRA").Visible = False
        Me.GridViewFacRec.Columns("FORMADEPAGO").Visible = False
        Me.GridViewFacRec.Columns("METODODEPAGO").Visible = False
        Me.GridViewFacRec.Columns("OBSERVACIONES").Visible = False
        Me.GridViewFacRec.Columns("FHAINICIALXML").Visible = False
        Me.GridViewFacRec.Columns("ESTATUSINISAT").Visible = False
        Me.GridViewFacRec.Columns("MENSAJE").Visible = False
        Me.GridViewFacRec.Columns("VERSION").Visible = False
        Me.GridViewFacRec.Columns("NOCONTROL").Visible = False
        Me.GridViewFacRec.Columns("IVARETENIDO").Visible = False
        Me.GridViewFacRec.Columns("ISRRETENIDO").Visible = False
        Me.GridViewFacRec.Columns("NOMBRE").Visible = False

        If GeneralConfig.IsDigitalizadorValidaNET = False Then Me.GridViewFacRec.Columns("HASATTACHMENT").Visible = False
    End Sub

#End Region

End Class
