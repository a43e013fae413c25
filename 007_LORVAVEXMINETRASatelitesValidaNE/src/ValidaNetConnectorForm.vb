' A form that loads received-invoice layout rows for a chosen date range into GridControl2. From
' there the user can save them as an interface text file, export them to Excel, or edit them in a
' temporary Excel workbook and import them back. GridControl2.DataSource is the state every action
' shares: the query sets it, and the file, export and import actions read it. The import action
' replaces it with a rebuilt table. A temporary export must come before an import, because the
' export stores the workbook path and enables the import button.
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Globalization
Imports System.IO
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks

Public Class ValidaNetConnectorForm

    ''' <summary>
    ''' Load reads SourceDataFrom to build the window title, so it must be set before the form is
    ''' shown; left unset it is 0, which is the ValidaNET member.
    ''' </summary>
    Public Enum TypeSource As Integer
        Facturak = 1
        ValidaNET = 0
        ReciboNET = 2
    End Enum

    Private m_mes As Integer
    Private m_anio As Integer

    Dim InvoiceFunctions As CLS_Invoices
    ''' <summary>
    ''' Re-entry guard for ExportDetailDataToTempExcel: it is cleared while an export runs and
    ''' restored in its Finally block.
    ''' </summary>
    Dim bContinua As Boolean = True

    ''' <summary>
    ''' Path of the last temporary workbook; non-empty means an import is possible, and a successful
    ''' import resets it to "".
    ''' </summary>
    Protected TempDetailFileName As String = ""
    Private _sourceFile As TypeSource

    Public Property SourceDataFrom() As TypeSource
        Get
            Return _sourceFile
        End Get
        Set(ByVal value As TypeSource)
            _sourceFile = value
        End Set
    End Property

    Private Sub ValidaNetConnectorForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim _fromName As String = String.Empty
        FormNameBarStaticItem.Caption = Me.Name

        ' A value outside the three members matches no case, so the title is built with an empty
        ' source name.
        Select Case _sourceFile
            Case TypeSource.Facturak
                _fromName = "Facturak"
            Case TypeSource.ValidaNET
                _fromName = "Valida.NET"
            Case TypeSource.ReciboNET
                _fromName = "Recibo.NET"
        End Select

        Text = String.Format("Conector {0} - ALBEDOR", _fromName)

        ' Both pickers start at the current moment, so an immediate query covers a single day.
        dtpFechaInicio.EditValue = DateTime.Now
        dtpFechaFinal.EditValue = DateTime.Now

        btnImportXlsEdit.Enabled = False

        InvoiceFunctions = New CLS_Invoices
    End Sub

    ''' <summary>
    ''' Writes the grid's current table to a text file through the interface business class, then
    ''' opens the file with the program the shell associates with it, but only if the file now
    ''' exists.
    ''' </summary>
    Private Sub bbtnGenerarArchivo_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbtnGenerarArchivo.ItemClick

        Dim _nombreArchivo As String

        Try
            ' A null data source means no query has run yet, hence the prompt to pick a period.
            If (GridControl2.DataSource IsNot Nothing) Then

                Dim _compania As CLS_CompaniaInfo = New CLS_CompaniaBAL().GetCompaniaInfo()

                ' The suggested name is the company RFC trimmed, e.g. "ABC123 " gives
                ' "VaNT_ABC123_"; the dialog filter supplies the .txt extension.
                _nombreArchivo = String.Format("VaNT_{0}_", _compania.Rfc.Trim())

                SaveFileDialog1.FileName = _nombreArchivo

                SaveFileDialog1.Filter = "Archivo [Interfaz] DORVOVIK (*.txt)|*.txt"

                ' Any result other than Cancel proceeds with the chosen name.
                If (SaveFileDialog1.ShowDialog <> System.Windows.Forms.DialogResult.Cancel) Then

                    _nombreArchivo = SaveFileDialog1.FileName

                    Dim _reportInterface As DataTable = CType(GridControl2.DataSource, DataTable)

                    Dim _clsDefault = New Facturak.BusinessLayer.Interfaces.CLS_InterfazAlbedorBAL
                    _clsDefault.CreateInterfazFileReport(_reportInterface, _nombreArchivo)

                    If (File.Exists(_nombreArchivo)) Then
                        System.Diagnostics.Process.Start(_nombreArchivo)
                    End If
                End If
            Else
                System.Windows.Forms.MessageBox.Show("Seleccione un mes a consultar.")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & "")
        End Try
    End Sub

    Private Sub bbtnExportarExcel_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbtnExportarExcel.ItemClick
        ' bEnableEvents blocks a second export while one runs; Finally restores it and the cursor
        ' even when the export throws.
        If bEnableEvents Then

            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor

            Try
                WinForms.Common.Classes.CLS_Excel.ExportAndOpenExcelFile(GridControl2)
            Catch ex As Exception
                MessageBox.Show($"ExportExcelBarLargeButtonItem_ItemClick: {ex.Message}")
            Finally
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try

        End If
    End Sub

    Private Sub bbtnConsultar_Click(sender As Object, e As EventArgs) Handles bbtnConsultar.Click

        Dim initialDateForGetInvoices As New DateTime(2013, 10, 1)
        Dim finalDateForGetInvoices As New DateTime(2013, 10, 31)

        Try

            initialDateForGetInvoices = dtpFechaInicio.DateTime
            finalDateForGetInvoices = dtpFechaFinal.DateTime

            'Validate dates before execute query
            If (finalDateForGetInvoices < initialDateForGetInvoices) Then
                MessageBox.Show("La fecha final debe ser mayor/igual a la fecha inicial.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            Me.GetMkLayoutFromReceivedInvoice(initialDateForGetInvoices, finalDateForGetInvoices)

        Catch ex As Exception
            MessageBox.Show(ex.Message & "")
        End Try
    End Sub

    ''' <summary>
    ''' Gives rows whose isCancelled cell is true a salmon-to-seashell background; negative row
    ''' handles are skipped because they do not point at data rows.
    ''' </summary>
    Private Sub GridView1_RowStyle(ByVal sender As Object, ByVal e As RowStyleEventArgs)

        Dim veiw As GridView = CType(sender, GridView)

        If e.RowHandle >= 0 Then

            If CBool(veiw.GetRowCellValue(e.RowHandle, veiw.Columns("isCancelled"))) Then
                e.Appearance.BackColor = Color.Salmon
                e.Appearance.BackColor2 = Color.SeaShell
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps a Spanish month name to 1–12 regardless of case, e.g. "Marzo" gives 3; unaccented full
    ''' names only, anything else gives 0.
    ''' </summary>
    Private Function GetMesNumber(MesName As String) As Integer

        Dim month_number As Integer
        Select Case MesName.ToLower
            Case "enero" : month_number = 1
            Case "febrero" : month_number = 2
            Case "marzo" : month_number = 3
            Case "abril" : month_number = 4
            Case "mayo" : month_number = 5
            Case "junio" : month_number = 6
            Case "julio" : month_number = 7
            Case "agosto" : month_number = 8
            Case "septiembre" : month_number = 9
            Case "octubre" : month_number = 10
            Case "noviembre" : month_number = 11
            Case "diciembre" : month_number = 12
            Case Else : month_number = 0
        End Select

        Return month_number
    End Function

    Private Sub CreateImageColumn()

    End Sub

    ''' <summary>
    ''' Binds the business layer's rows for the range straight to GridControl2, replacing whatever
    ''' was shown; on error the message is shown and the previous data source stays.
    ''' </summary>
    Private Function GetMkLayoutFromReceivedInvoice(FechaInicial As DateTime, FechaFinal As DateTime) As DataTable
        Dim bRet As DataTable = Nothing

        Dim clsDefaultBAL As Facturak.BusinessLayer.Interfaces.CLS_DorvovikBAL = New Facturak.BusinessLayer.Interfaces.CLS_DorvovikBAL

        Try
            Dim _DataTable As DataTable = clsDefaultBAL.GetLayoutFromReceived(FechaInicial, FechaFinal)

            Me.GridControl2.DataSource = _DataTable
        Catch ex As Exception
            MessageBox.Show($"GetMkLayoutFromReceivedInvoice->{ex.Message}")
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' The import button is enabled even if the export failed; the import then finds no stored path
    ''' and does nothing.
    ''' </summary>
    Private Sub btnExportaXlsEdit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnExportaXlsEdit.ItemClick
        TempDetailFileName = ExportDetailDataToTempExcel()
        btnImportXlsEdit.Enabled = True
    End Sub

    Private Sub btnImportXlsEdit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnImportXlsEdit.ItemClick
        Try
            ' On success the button is disabled and the path cleared so the same workbook is not
            ' imported twice; on failure both stay so the user can fix the file and retry.
            If Not String.IsNullOrEmpty(TempDetailFileName) Then
                If ImportDetailDataFromTempExcel(TempDetailFileName) Then
                    btnImportXlsEdit.Enabled = False
                    TempDetailFileName = ""
                End If
            End If
        Catch ex As Exception
            MessageBox.Show($"btnImportXlsEdit_ItemClick: {ex.Message}")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Saves the grid table as a timestamped .xls in a TEMP folder under the current directory and
    ''' launches it for editing. It returns the launched path, or Nothing when a previous call is
    ''' still running or any step throws.
    ''' </summary>
    Public Function ExportDetailDataToTempExcel() As String

        ExportDetailDataToTempExcel = Nothing

        If bContinua Then
            bContinua = False

            Me.Cursor = Cursors.WaitCursor

            Try
                Dim CustomMessage As String = "Se abrirá un archivo temporal de excel. Captura dentro de este archivo la información que desea cargar en el detalle del documento. No olvide guardar los cambios realizados en el archivo para que los cambios puedan surtir efecto en el grid de detalle."
                MessageBox.Show(text:=CustomMessage, caption:="Información", buttons:=MessageBoxButtons.OK, icon:=MessageBoxIcon.Information)

                ' The yyyyMMddHHmmss stamp gives 14 digits, so exports made in different seconds
                ' get different names.
                Dim ExcelFileName As String = String.Format("DetailGrid{0}.xls", Format(Now, "yyyyMMddHHmmss"))
                Dim TempPath As String = String.Format("{0}\TEMP", Environment.CurrentDirectory)

                'Create TEMP folder if not exists
                If Not IO.Directory.Exists(TempPath) Then IO.Directory.CreateDirectory(TempPath)

                Dim TempExcelFileName As String = IO.Path.Combine(TempPath, ExcelFileName)
                PROCNASA.BusinessLayer.CLS_Excel.Save2ExcelFile(CType(GridControl2.DataSource, DataTable), TempExcelFileName)

                Dim File_browse As String = $"{PROCNASA.Funciones.mod_path_(TempPath)}{ExcelFileName}"
                Dim ProcessInfo As New ProcessStartInfo
                ' Disposing the Process object releases only its handle; the program that opened
                ' the workbook keeps running.
                Using Process As Process = New Process()

                ProcessInfo.FileName = File_browse
                ProcessInfo.WorkingDirectory = TempPath

                Process.StartInfo = ProcessInfo
                Process.Start()
                End Using

                Return File_browse
            Catch ex As Exception
                MessageBox.Show($"ExportDetailDataToTempExcel: {ex.Message}")
                ' Leaving here keeps the return value Nothing, and Finally still resets the guard
                ' and cursor.
                Exit Function
            Finally
                bContinua = True
                Me.Cursor = Cursors.Default
            End Try

        End If
    End Function

    ''' <summary>
    ''' Reads the first sheet of the edited workbook as displayed text and rebuilds a table with the
    ''' grid's schema. Every sheet column must exist by name in the grid table; otherwise Columns
    ''' returns Nothing, reading DataType throws, and the method returns False without touching the
    ''' grid.
    ''' </summary>
    Public Function ImportDetailDataFromTempExcel(TempExcelFileName As String) As Boolean
        Try
            Dim workbook As SpreadsheetGear.IWorkbook = SpreadsheetGear.Factory.GetWorkbook(TempExcelFileName)
            Dim dset As DataSet = workbook.GetDataSet(SpreadsheetGear.Data.GetDataFlags.FormattedText)

            ' A workbook yielding no data set or no tables still returns True and leaves the grid
            ' unchanged.
            If dset IsNot Nothing Then
                If dset.Tables.Count > 0 Then

                    Dim SourceDT As DataTable = dset.Tables(0)
                    ' Clone copies only the column schema, so the result holds just the imported
                    ' rows, never the earlier ones.
                    Dim Table2Fill As DataTable = CType(GridControl2.DataSource, DataTable).Clone
                    Dim NewRow As DataRow

                    For Each row As DataRow In SourceDT.Rows
                        NewRow = Table2Fill.NewRow

                        For Each Column As DataColumn In SourceDT.Columns
                            ' For DateTime columns, text IsDate accepts is assigned as is. Other
                            ' text must match one of the five exact formats, e.g. eight digits fit
                            ' yyyyMMdd. Text matching none throws, and so does an empty cell;
                            ' either aborts the whole import.
                            If GetType(DateTime).Equals(Table2Fill.Columns(Column.ColumnName).DataType) Then
                                If IsDate(row(Column)) Then
                                    NewRow(Column.ColumnName) = row(Column)
                                Else
                                    Dim All_formats() As String = {"yyyyMMdd", "M/d/yyyy", "MM/dd/yyyy", "dd/MM/yyyy HH:mm:ss", "MM-dd-yyyy"}
                                    Dim StrDate As String = CType(row(Column), String)
                                    NewRow(Column.ColumnName) = DateTime.ParseExact(StrDate, All_formats, CultureInfo.CurrentCulture, DateTimeStyles.None)
                                End If
                            Else
                                ' Non-date values are assigned as read; the DataRow converts them
                                ' to the column type, so text it cannot convert also aborts the
                                ' import.
                                NewRow(Column.ColumnName) = row(Column)
                            End If
                        Next

                        Table2Fill.Rows.Add(NewRow)
                    Next

                    'Sync to datasource
                    GridControl2.DataSource = Table2Fill

                End If

            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(($"ImportDetailDataFromTempExcel: {ex.Message}"))
            Return False
        End Try
    End Function

End Class
