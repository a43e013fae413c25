' Loads the saved web service settings for the CALTAZA key into the URL and namespace editors,
' saves edits back, and runs a test SOAP call using key/value pairs typed into a grid. Load reads
' the entity through CLS_WebServiceConfig_BAL and copies it to the editors with
' Plasmar_EntidadVisual_DataPageBaseConsulta. Save goes the other way through ValidateData and
' Ensamblar_EntidadVisual_DataPageBaseConsulta. The grid is bound to an in-memory two-column
' DataTable, which the remove button edits and the test handler reads. Each button handler is
' guarded by the shared bEnableEvents flag and the wait cursor, and restores both in Finally.
Imports System.IO
Imports DevExpress.XtraSplashScreen
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.PROCNASA.BusinessLayer.CLS_WebService.SOAP

''' <summary>
''' Edits the stored web service settings under the CALTAZA key and runs a test call with
''' parameters typed into the grid.
''' </summary>
Public NotInheritable Class WebServiceConfigForm

    ''' <summary>
    ''' Created on Load and reused by Save, so the same business object reads and writes the record.
    ''' </summary>
    Private WebSvcConfigBAL As CLS_WebServiceConfig_BAL = Nothing
    ''' <summary>
    ''' Stays Nothing when Load finds no stored entity; Ensamblar_EntidadVisual_DataPageBaseConsulta
    ''' then creates one.
    ''' </summary>
    Private WebSvcConfigInfo As CLS_WebServiceConfig_Info = Nothing
    ''' <summary>
    ''' Grid data source with CLAVE and VALOR columns; grid edits land here directly, and it is
    ''' never loaded from or saved to storage.
    ''' </summary>
    Private ListaParametrosSOAP As DataTable = Nothing

    '//////////////////////////////////////////               1               Load                     //////////////////////////////////////////////////////
    Private Sub WebServiceConfig_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            FormNameBarStaticItem.Caption = Me.Name

            WebSvcConfigBAL = New CLS_WebServiceConfig_BAL
            WebSvcConfigInfo = WebSvcConfigBAL.GetEntityObject(CALTAZA)
            ' Runs after the entity is fetched; a Nothing entity leaves both editors empty.
            Plasmar_EntidadVisual_DataPageBaseConsulta()

            ListaParametrosSOAP = New DataTable

            ListaParametrosSOAP.Columns.Add(CLAVE)
            ListaParametrosSOAP.Columns.Add(VALOR)

            DataGrid.DataSource = ListaParametrosSOAP

        Catch ex As Exception
            MessageBox.Show(String.Format(ERROR_FOMATO_1_PARAM, ex.Message), TITILO_MESSAGE_ADVERTENCIA, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    '//////////////////////////////////////////////          2           SaveAndCloseRibbonButton                 /////////////////////////////////////////////
    Private Sub SaveAndCloseRibbonButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles SaveButton.ItemClick
        ' Re-entrancy guard: while the flag is False, another click does nothing; Finally sets it
        ' back even after an exception.
        If bEnableEvents Then
            bEnableEvents = False
            Cursor = Cursors.WaitCursor

            Try
                ' Validation comes before assembling, so a blank URL never reaches the entity or
                ' Save.
                If ValidateData() Then
                    Ensamblar_EntidadVisual_DataPageBaseConsulta()
                    WebSvcConfigBAL.Save(WebSvcConfigInfo)
                    MessageBox.Show(GUARDADO_CON_EXITO, TITILO_MESSAGE_ADVERTENCIA, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Reached only when Save did not throw; on an exception the form stays open
                    ' with its edits.
                    Me.Close()
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format(ERROR_FOMATO_1_PARAM, ex.Message), TITILO_MESSAGE_ADVERTENCIA, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    '//////////////////////////////////////////////          3                Borrar Datos Grid                  /////////////////////////////////////////////
    Private Sub BtnRemover_ItemClick(sender As Object, e As EventArgs) Handles RemoveButton.Click
        If bEnableEvents Then
            bEnableEvents = False
            Cursor = Cursors.WaitCursor

            Try
                ' Rows are collected before any removal because removing while walking selected
                ' handles would shift the handles still to be visited.
                Dim ListRows As New List(Of DataRow)
                For Each ThisRow As Integer In DataGridView.GetSelectedRows
                    ' Group rows carry no DataRow and are skipped.
                    If DataGridView.IsGroupRow(ThisRow) Then Continue For
                    ListRows.Add(DataGridView.GetRow(ThisRow).Row)
                Next

                ' This Return and the one after the confirmation still pass through Finally, so
                ' the cursor and flag are restored.
                If ListRows.Count <= 0 Then
                    MessageBox.Show(DEBES_SELECCIONAR_ARTICULO_MENSAJE, TITILO_MESSAGE_ADVERTENCIA, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

                If MessageBox.Show(ELIMINAR_ARTICULOS_SELECCIONADOS_MENSAJE, TITULO_MESSAGE_CONFIRMACION, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                    Return
                End If

                For Each ThisRow As DataRow In ListRows
                    ListaParametrosSOAP.Rows.Remove(ThisRow)
                Next

            Catch ex As Exception
                MessageBox.Show(String.Format(ERROR_FOMATO_1_PARAM, ex.Message), TITILO_MESSAGE_ADVERTENCIA, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    '//////////////////////////////////////////////          5                 Probar Servicio                       //////////////////////////////////////////////////
    Private Sub BtnProbarServicio_ItemClick(sender As Object, e As EventArgs) Handles InvokeButton.Click
        If bEnableEvents Then
            bEnableEvents = False
            Cursor = Cursors.WaitCursor
            Dim webRes As WsResponseInfo = Nothing
            Dim Splash As SplashScreenManager = New SplashScreenManager(Me, GetType(WaitForm1), False, False)

            Try
                ' An Exit Sub here still runs Finally, which disposes the splash manager and
                ' resets the flag, even though the wait form was never shown.
                If String.IsNullOrWhiteSpace(UrlEdit.Text) Then
                    MessageBox.Show(FALTA_ASIGNAR_URL_MENSAJE, TITILO_MESSAGE_ADVERTENCIA, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If String.IsNullOrWhiteSpace(OperationEdit.Text) Then
                    MessageBox.Show(FALTA_ASIGNAR_USERNAME_MENSAJE, TITILO_MESSAGE_ADVERTENCIA, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Splash.ShowWaitForm()
                Splash.SetWaitFormCaption(PROCESANDO_MESSAGE)
                Splash.SetWaitFormDescription("")

                ' The first row with a given key wins and later duplicates are ignored, e.g. rows
                ' (a,1) and (a,2) send a=1. An empty cell becomes an empty string through
                ' DBNull.ToString.
                Dim DiccionarioParams As Dictionary(Of String, String) = New Dictionary(Of String, String)
                For Each ThisRow As DataRow In ListaParametrosSOAP.Rows
                    If DiccionarioParams.ContainsKey(ThisRow(CLAVE).ToString) Then Continue For
                    DiccionarioParams.Add(ThisRow(CLAVE).ToString, ThisRow(VALOR).ToString)
                Next

                Splash.SetWaitFormDescription(LLAMADA_WEB_SERVICE)
                Dim BRL As CLS_WELLARIO_BAL = New CLS_WELLARIO_BAL
                BRL.WebServiceUrl = UrlEdit.Text.Trim
                ' A blank namespace editor keeps whatever default xmlns the business object
                ' already holds.
                BRL.xmlns = If(String.IsNullOrWhiteSpace(NamespaceEdit.Text.Trim), BRL.xmlns, NamespaceEdit.Text.Trim)

                webRes = BRL.Invoke(OperationEdit.Text, DiccionarioParams, SendCheck.Checked)
                If webRes Is Nothing Then Throw New Exception(SERVICIO_WEB_RES_NULL)

                ' An empty response is turned into an exception. Status and message together are
                ' preferred, then status alone, then message alone, then the generic null-response
                ' text; Catch shows it.
                If String.IsNullOrWhiteSpace(webRes.ResponseString) Then
                    If Not webRes.ResponseExceptionInfo Is Nothing Then
                        If Not String.IsNullOrWhiteSpace(webRes.ResponseExceptionInfo.Status) AndAlso Not String.IsNullOrWhiteSpace(webRes.ResponseExceptionInfo.Message) Then
                            Throw New Exception(String.Format(SERVICIO_WEB_RES_ERROR_FILE_FOMATO_2_PARAM, webRes.ResponseExceptionInfo.Status, webRes.ResponseExceptionInfo.Message))
                        End If

                        If Not String.IsNullOrWhiteSpace(webRes.ResponseExceptionInfo.Status) Then
                            Throw New Exception(webRes.ResponseExceptionInfo.Status)
                        End If

                        If Not String.IsNullOrWhiteSpace(webRes.ResponseExceptionInfo.Message) Then
                            Throw New Exception(webRes.ResponseExceptionInfo.Message)
                        End If

                        Throw New Exception(SERVICIO_WEB_RES_NULL)
                    Else
                        Throw New Exception(SERVICIO_WEB_RES_NULL)
                    End If
                Else
                    Try
                        ' The request text is written to a file in the current directory, and
                        ' write failures are ignored. Finally deletes it after the viewer dialog
                        ' closes, so it exists only while the dialog is open.
                        File.WriteAllText(Path.Combine(Environment.CurrentDirectory, NOMBRE_ARCHIVO_LOG), webRes.RequestString)
                    Catch
                    End Try

                End If

                ' The wait form is closed before the modal viewer opens so it does not stay on top
                ' of it.
                If Splash.IsSplashFormVisible Then Splash.CloseWaitForm()

                ' The raw response string is handed to the viewer as CFDXML.
                Dim eVoucherBasic_win As xFEC750010 = New xFEC750010(New CLS_ComprobanteInfo With {.CFDXML = webRes.ResponseString})
                eVoucherBasic_win.Text = TXT_NOMBRE_CFDI_COMPROBANTE_TEXT
                eVoucherBasic_win.StartPosition = FormStartPosition.CenterParent
                eVoucherBasic_win.ShowDialog()
            Catch ex As Exception
                ' The visibility checks here and in Finally make a second close harmless.
                If Splash.IsSplashFormVisible Then Splash.CloseWaitForm()
                MessageBox.Show(String.Format(ERROR_FILE_FOMATO_1_PARAM, ex.Message), TITILO_MESSAGE_ADVERTENCIA, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                ' Deletion errors, including a file that was never written, are swallowed.
                Try : System.IO.File.Delete(Path.Combine(Environment.CurrentDirectory, NOMBRE_ARCHIVO_LOG)) : Catch : End Try

                If Splash.IsSplashFormVisible Then Splash.CloseWaitForm()
                Splash.Dispose()

                Cursor = Cursors.Default
                bEnableEvents = True
            End Try
        End If
    End Sub

    '//////////////////////////////////////////////           7           Setter getter para Entities WSC       //////////////////////////////////////////////
    Private Sub Ensamblar_EntidadVisual_DataPageBaseConsulta()
        ' A new entity is created when none was stored, so saving also works for a first
        ' configuration.
        If WebSvcConfigInfo Is Nothing Then WebSvcConfigInfo = New CLS_WebServiceConfig_Info

        ' The key is forced to CALTAZA so saves always target the record that Load reads.
        WebSvcConfigInfo.Clave = CALTAZA
        WebSvcConfigInfo.URL = UrlEdit.Text.Trim
        WebSvcConfigInfo.XMLNS = NamespaceEdit.Text.Trim

        ' The namespace is never saved blank; it falls back to the XMLNS_WELLARIO default.
        If String.IsNullOrWhiteSpace(WebSvcConfigInfo.XMLNS) Then WebSvcConfigInfo.XMLNS = XMLNS_WELLARIO
    End Sub

    Private Sub Plasmar_EntidadVisual_DataPageBaseConsulta()
        ' Does nothing when no entity exists, leaving whatever the editors already hold.
        If Not WebSvcConfigInfo Is Nothing Then
            With WebSvcConfigInfo
                UrlEdit.Text = .URL
                NamespaceEdit.Text = .XMLNS
            End With
        End If
    End Sub

    ''' <summary>
    ''' Only the URL is required; a blank namespace is allowed because assembling replaces it with
    ''' the default.
    ''' </summary>
    Private Function ValidateData() As Boolean
        If String.IsNullOrWhiteSpace(UrlEdit.Text) Then
            UrlEdit.Focus()
            MessageBox.Show(FALTA_ASIGNAR_URL_MENSAJE, TITILO_MESSAGE_ADVERTENCIA, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Else
            Return True
        End If
    End Function
End Class
