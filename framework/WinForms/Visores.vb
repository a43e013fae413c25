' Visores de los satélites: el editor de documentos de un libro (xEBC110014), las pantallas de Facturak que se
' abren sobre él, el visor de XML y acuses (xFEC750010), los reportes (CLS_Report) y la vista previa de una
' factura (CLS_FacturaPreview).
' Stand-in: Crystal Reports y el formato impreso de las facturas no se tienen aquí. CLS_Report muestra en una
' ventana las filas que da el procedimiento del reporte, y CLS_FacturaPreview muestra los datos del comprobante
' como texto (el PDF anexo sólo por su nombre, el CBB por su cadena).
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.WinForms.eBook
    ''' <summary>
    ''' Reportes del libro de reportes.
    ''' </summary>
    Public Class CLS_Report
        ''' <summary>
        ''' Ejecuta el procedimiento del reporte con los parámetros en orden y muestra sus filas en una ventana
        ''' modal. Destino 0 es la vista previa en pantalla, el único destino que tiene el sustituto.
        ''' </summary>
        Public Sub PerformReport(ByVal ReportId As Integer, ByVal Parametros As ArrayList, ByVal Destino As Integer)
            Try
                Dim Reporte As CLS_ReportInfo = New CLS_ReportBAL().GetReport(ReportId)
                If Reporte Is Nothing Then Throw New Exception(String.Format("El reporte {0} no existe.", ReportId))
                Dim Valores() As Object = If(Parametros Is Nothing, New Object() {}, Parametros.ToArray)
                Dim Datos As DataTable = SqlHelper.ExecuteDatatable(String.Format("CALL {0}({1})", Reporte.Procedimiento, String.Join(", ", Valores.Select(Function(v, i) "@p" & i))),
                                                                    [GLOBAL].CONFIG.SystemConnectionString, Valores)
                Using Ventana As New XtraForm With {.Name = "ReportViewer", .Text = Reporte.Nombre, .Size = New Size(900, 500), .StartPosition = FormStartPosition.CenterScreen}
                    Dim Vista As New GridView
                    Vista.OptionsBehavior.Editable = False
                    Dim Grid As New GridControl With {.Name = "ReportGrid", .Dock = DockStyle.Fill, .MainView = Vista}
                    Grid.DataSource = Datos
                    Ventana.Controls.Add(Grid)
                    Ventana.ShowDialog()
                End Using
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Report.PerformReport: {0}", ex.Message))
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Editor de los documentos de un libro: muestra las filas de su tabla de encabezados (con OnlyOneDocument,
    ''' sólo la del documento DocumentNumber) y guarda las que se capturan o cambian.
    ''' </summary>
    Public Class xEBC110014
        Inherits eBookGeneralRibbonForm

        Public Property OnlyOneDocument As Boolean
        Public Property BookId As Integer
        Public Property DocumentNumber As Integer
        Protected ReadOnly Grid As New GridControl With {.Dock = DockStyle.Fill}
        Protected ReadOnly Vista As New GridView
        Protected ReadOnly Grupo As New RibbonPageGroup With {.Text = "Documentos"}
        Protected Libro As CLS_BookInfo
        Protected Datos As DataTable

        Public Sub New()
            Me.Name = Me.GetType.Name
            Me.Size = New Size(900, 600)
            Me.StartPosition = FormStartPosition.CenterScreen
            Vista.OptionsBehavior.AllowAddRows = True
            Grid.MainView = Vista
            ClientPanel.Controls.Add(Grid)
            Boton("Guardar", AddressOf GuardarDocumentos)
            Boton("Refrescar", AddressOf CargarDocumentos)
            Dim Pagina As New RibbonPage With {.Text = "Libro"}
            Pagina.Groups.Add(Grupo)
            RibbonControl.Pages.Add(Pagina)
        End Sub

        Protected Sub Boton(ByVal Texto As String, ByVal Accion As Action)
            Dim b As New BarButtonItem With {.Caption = Texto, .Name = Texto}
            AddHandler b.ItemClick, Sub(s, e) Accion()
            Grupo.ItemLinks.Add(b)
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            CargarDocumentos()
        End Sub

        ''' <summary>Lee y muestra los documentos del libro BookId.</summary>
        Public Sub CargarDocumentos()
            Try
                Libro = New CLS_Book().GetBook(CStr(BookId))
                If Libro Is Nothing Then Throw New Exception(String.Format("El libro {0} no está registrado.", BookId))
                Datos = LeerDocumentos()
                Grid.DataSource = Datos
                If Vista.Columns.ColumnByFieldName("Id") IsNot Nothing Then Vista.Columns.ColumnByFieldName("Id").OptionsColumn.ReadOnly = True
                If String.IsNullOrEmpty(Me.Text) Then Me.Text = Libro.Description
                SetProgramMessage(String.Format("{0}: {1} documento(s)", Libro.Name, Datos.Rows.Count))
            Catch ex As Exception
                MessageBox.Show(ex.Message, msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End Sub

        ''' <summary>Documentos del libro que muestra la ventana.</summary>
        Protected Overridable Function LeerDocumentos() As DataTable
            If OnlyOneDocument Then Return SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM {0} WHERE Id = @p0", Libro.HeaderTableName), [GLOBAL].CONFIG.SystemConnectionString, DocumentNumber)
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM {0} ORDER BY Id", Libro.HeaderTableName), [GLOBAL].CONFIG.SystemConnectionString)
        End Function

        ''' <summary>Guarda en el libro los documentos nuevos y los cambiados.</summary>
        Public Sub GuardarDocumentos()
            Try
                If Datos Is Nothing Then Return
                Me.Validate()
                Dim Guardados As Integer = 0
                For Each r As DataRow In Datos.Rows.Cast(Of DataRow).ToList
                    If r.HasVersion(DataRowVersion.Proposed) Then r.EndEdit()
                    Dim Campos As List(Of CLS_FieldValues) = Datos.Columns.Cast(Of DataColumn).Where(Function(c) c.ColumnName <> "Id").
                        Select(Function(c) New CLS_FieldValues(c.ColumnName, If(IsDBNull(r(c)), Nothing, r(c)), ModEnums.FieldType.StringField)).ToList
                    ' A new row left blank (the grid's entry row) is no document.
                    If r.RowState = DataRowState.Added AndAlso Campos.All(Function(c) c.Value Is Nothing) Then r.Delete() : Continue For
                    If r.RowState = DataRowState.Added Then r("Id") = Functions.InsertinBook(Libro.Name, Campos, Nothing, [GLOBAL].CONFIG.SystemConnectionString)
                    If r.RowState = DataRowState.Modified Then Functions.UpdateinBook(Libro.Name, Campos, Nothing, CInt(r("Id")), [GLOBAL].CONFIG.SystemConnectionString)
                    If r.RowState <> DataRowState.Unchanged Then Guardados += 1
                Next
                Datos.AcceptChanges()
                SetProgramMessage(String.Format("{0} documento(s) guardado(s)", Guardados))
            Catch ex As Exception
                MessageBox.Show(ex.Message, msgTitulo, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
    ''' <summary>
    ''' Comprobantes emitidos (libro Comprobantes) en el editor de documentos, con su XML a la vista.
    ''' </summary>
    Public Class xFEC230011
        Inherits WinForms.eBook.xEBC110014

        Public Sub New()
            BookId = New CLS_Book().GetBookId(BusinessLayer.CLS_ComprobanteBAL.BookName)
            Boton("Ver XML", AddressOf VerXml)
        End Sub

        ''' <summary>Muestra el XML del comprobante seleccionado.</summary>
        Public Sub VerXml()
            Dim r As DataRow = Vista.GetFocusedDataRow()
            If r Is Nothing Then Return
            Using Visor As New xFEC750010(New CLS_ComprobanteInfo With {.CFDXML = If(TryCast(r("Xml"), String), String.Empty)})
                Visor.ShowDialog(Me)
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' Comprobantes emitidos de una versión de CFDI que llevan el complemento Carta Porte 2.0.
    ''' </summary>
    Public MustInherit Class CLS_CartasPorteForm
        Inherits xFEC230011

        ''' <summary>Versión de CFDI de los comprobantes que muestra la ventana.</summary>
        Protected MustOverride ReadOnly Property VersionCFDI As String

        Protected Overrides Function LeerDocumentos() As DataTable
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM {0} WHERE Version = @p0 AND Xml LIKE @p1 ORDER BY Id", Libro.HeaderTableName),
                                              [GLOBAL].CONFIG.SystemConnectionString, VersionCFDI, "%CartaPorte20%")
        End Function

        ''' <summary>Abre la ventana con los comprobantes con Carta Porte 2.0 (los lee al abrirse).</summary>
        Public Sub CargarCartasPorte20()
            Me.Text = String.Format("Carta Porte 2.0, CFDI {0}", VersionCFDI)
            Me.ShowDialog()
        End Sub
    End Class

    ''' <summary>Cartas porte 2.0 en CFDI 3.3.</summary>
    Public Class xFEC240011
        Inherits CLS_CartasPorteForm
        Protected Overrides ReadOnly Property VersionCFDI As String = "3.3"
    End Class

    ''' <summary>Cartas porte 2.0 en CFDI 4.0.</summary>
    Public Class xFEC240012
        Inherits CLS_CartasPorteForm
        Protected Overrides ReadOnly Property VersionCFDI As String = "4.0"
    End Class

    ''' <summary>Cartas porte 2.0 en CFDI 4.0, pantalla de la versión 4 de Facturak.</summary>
    Public Class xFEC260010
        Inherits CLS_CartasPorteForm
        Protected Overrides ReadOnly Property VersionCFDI As String = "4.0"
    End Class

    ''' <summary>
    ''' Visor del XML de un comprobante o de un acuse.
    ''' </summary>
    Public Class xFEC750010
        Inherits XtraForm

        Public Sub New(ByVal Comprobante As CLS_ComprobanteInfo)
            Dim Texto As String = If(Comprobante?.CFDXML, String.Empty)
            Try
                Texto = XElement.Parse(Texto).ToString
            Catch ex As Xml.XmlException
            End Try
            Me.Name = "xFEC750010"
            Me.Text = "XML"
            Me.Size = New Size(800, 600)
            Me.Controls.Add(New TextBox With {.Name = "XmlText", .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False,
                                              .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9), .Text = Texto.Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf)})
        End Sub
    End Class

    ''' <summary>
    ''' Vista previa de una factura (ver la nota del sustituto al inicio del archivo).
    ''' </summary>
    Public NotInheritable Class CLS_FacturaPreview
        Private Shared ReadOnly Formatos() As String = {"Representación impresa", "XML"}

        ''' <summary>Vista previa con la lista de formatos para elegir; FormatoId es el que se muestra primero.</summary>
        Public Shared Sub ShowPreviewSelector(ByVal Comprobante As CLS_ComprobanteInfo, ByVal FormatoId As Integer)
            Mostrar(Comprobante, String.Format("Vista previa {0}", Comprobante.UUID), FormatoId, String.Empty, False)
        End Sub

        ''' <summary>Vista previa del PDF anexo a la operación del comprobante; con Imprimir, también lo imprime.</summary>
        Public Shared Sub ShowPreviewPDF(ByVal Comprobante As CLS_ComprobanteInfo, ByVal Imprimir As Boolean)
            Dim Pdf As String = New CLS_FileFieldAttachmentBAL().GetFileName(Comprobante.OperationBookId, "pdf", Comprobante.OperationId, "SAR")
            ' ValidaNET anexa el PDF de la recibida en el campo PDFFile.
            If String.IsNullOrEmpty(Pdf) Then Pdf = New CLS_FileFieldAttachmentBAL().GetFileName(Comprobante.OperationBookId, "pdf", Comprobante.OperationId, "PDFFile")
            Mostrar(Comprobante, Pdf, 0, String.Format("Archivo: {0}", Pdf), Imprimir)
        End Sub

        ''' <summary>Vista previa de un CFD con código de barras bidimensional (CBB), con la cadena del código.</summary>
        Public Shared Sub ShowPreviewCBB(ByVal Comprobante As CLS_ComprobanteInfo)
            Dim Cbb As String = String.Format(Globalization.CultureInfo.InvariantCulture, "?re={0}&rr={1}&tt={2:0000000000.000000}&id={3}", Comprobante.EmisorRFC, Comprobante.ReceptorRfc, Comprobante.Total, Comprobante.UUID)
            Mostrar(Comprobante, String.Format("CBB {0}", Comprobante.UUID), 0, String.Format("CBB: {0}", Cbb), False)
        End Sub

        ''' <summary>Texto de la representación impresa: encabezado, conceptos (del XML) y total.</summary>
        Public Shared Function Representacion(ByVal c As CLS_ComprobanteInfo) As String
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine(String.Format("{0}-{1}    CFDI {2}", c.FolioSeries, c.FolioNumber, c.Version))
            sb.AppendLine(String.Format("Fecha: {0:g}    UUID: {1}", c.Fecha, c.UUID))
            sb.AppendLine(String.Format("Emisor: {0} {1}", c.EmisorRFC, c.EmisorNombre))
            sb.AppendLine(String.Format("Receptor: {0} {1}", c.ReceptorRfc, c.ReceptorNombre))
            Try
                For Each k As XElement In XElement.Parse(c.CFDXML).Descendants.Where(Function(x) x.Name.LocalName = "Concepto")
                    sb.AppendLine(String.Format("  {0} x {1}  {2}", k.@Cantidad, k.@Descripcion, k.@Importe))
                Next
            Catch ex As Exception
            End Try
            sb.AppendLine(String.Format("Total: {0:N2} {1}", c.Total, c.Moneda))
            Return sb.ToString
        End Function

        Private Shared Sub Mostrar(ByVal c As CLS_ComprobanteInfo, ByVal Titulo As String, ByVal FormatoId As Integer, ByVal Nota As String, ByVal Imprimir As Boolean)
            Using Ventana As New XtraForm With {.Name = "FacturaPreview", .Text = Titulo, .Size = New Size(700, 500), .StartPosition = FormStartPosition.CenterScreen}
                Dim Formato As New ComboBox With {.Name = "Formato", .Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
                Dim Vista As New TextBox With {.Name = "Vista", .Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Font = New Font(FontFamily.GenericMonospace, 9)}
                AddHandler Formato.SelectedIndexChanged, Sub(s, e) Vista.Text = (If(Formato.SelectedIndex = 1, c.CFDXML, Representacion(c) & Nota)).Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf)
                Formato.Items.AddRange(Formatos)
                Ventana.Controls.Add(Vista)
                Ventana.Controls.Add(Formato)
                Formato.SelectedIndex = Math.Max(0, Math.Min(FormatoId, Formatos.Length - 1))
                If Imprimir Then
                    Using Documento As New Drawing.Printing.PrintDocument
                        AddHandler Documento.PrintPage, Sub(s, e) e.Graphics.DrawString(Vista.Text, Vista.Font, Brushes.Black, e.MarginBounds)
                        Documento.Print()
                    End Using
                End If
                Ventana.ShowDialog()
            End Using
        End Sub
    End Class
End Namespace
