' Lo que las pantallas de cancelaciones usan de PROCNASA y de WinForms: el aviso de carga sobre una ventana
' (CTRL_LoadingSplash), Excel (leer un libro con NPOI, exportar una rejilla), el diseño de las rejillas por
' ventana, Funciones.StringLimit y las constantes de mensajes. EVRERA es otro nombre de PROCNASA: sus
' nombres llevan a las mismas clases.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports NPOI.SS.UserModel

Namespace LORVAVEX.PROCNASA.Controls
    ''' <summary>
    ''' Aviso de carga que se pone sobre la ventana mientras corre un proceso: título, descripción y, según el tipo,
    ''' barra de avance. Se puede llamar desde el hilo del proceso.
    ''' </summary>
    Public Class CTRL_LoadingSplash
        Inherits Panel

        Public Enum eLoadingType
            [Default]
            ProgressBar
            ProgressBarCancel
            FieldsLoadingAligned
        End Enum

        Private ReadOnly Titulo As New Label With {.Dock = DockStyle.Top, .Height = 28, .Font = New Font(SystemFonts.DefaultFont.FontFamily, 11, FontStyle.Bold)}
        Private ReadOnly Descripcion As New Label With {.Dock = DockStyle.Top, .Height = 36}
        Private ReadOnly Barra As New System.Windows.Forms.ProgressBar With {.Dock = DockStyle.Top, .Height = 18}

        Public Sub New(ByVal Ventana As Control)
            Me.New(Ventana, eLoadingType.Default, HorzAlignment.Center)
        End Sub

        Public Sub New(ByVal Ventana As Control, ByVal Tipo As eLoadingType, ByVal Alineacion As HorzAlignment)
            Dim Texto As ContentAlignment = If(Alineacion = HorzAlignment.Near, ContentAlignment.MiddleLeft, If(Alineacion = HorzAlignment.Far, ContentAlignment.MiddleRight, ContentAlignment.MiddleCenter))
            Titulo.TextAlign = Texto
            Descripcion.TextAlign = Texto
            Barra.Visible = Tipo = eLoadingType.ProgressBar OrElse Tipo = eLoadingType.ProgressBarCancel
            Size = New Size(360, If(Barra.Visible, 96, 76))
            Padding = New Padding(8)
            BorderStyle = BorderStyle.FixedSingle
            BackColor = SystemColors.Info
            Visible = False
            Controls.AddRange(New Control() {Barra, Descripcion, Titulo})
            Ventana.Controls.Add(Me)
            AddHandler Ventana.Resize, Sub() Centrar()
        End Sub

        ''' <summary>Muestra el aviso al centro de la ventana, encima de lo demás.</summary>
        Public Overloads Sub Show(ByVal Caption As String, ByVal Description As String)
            EnVentana(Sub()
                          Titulo.Text = Caption
                          Descripcion.Text = Description
                          Centrar()
                          Visible = True
                          BringToFront()
                          Refresh()
                      End Sub)
        End Sub

        Public Overloads Sub Hide()
            EnVentana(Sub() Visible = False)
        End Sub

        Public Sub SetCaption(ByVal Caption As String)
            EnVentana(Sub() Titulo.Text = Caption)
        End Sub

        Public Sub SetDescription(ByVal Description As String)
            EnVentana(Sub() Descripcion.Text = Description)
        End Sub

        ''' <summary>Avance de 0 a 100.</summary>
        Public Sub SetProgressValue(ByVal Valor As Integer)
            EnVentana(Sub() Barra.Value = Math.Max(0, Math.Min(100, Valor)))
        End Sub

        Private Sub Centrar()
            If Parent IsNot Nothing Then Location = New Point(Math.Max(0, (Parent.ClientSize.Width - Width) \ 2), Math.Max(0, (Parent.ClientSize.Height - Height) \ 2))
        End Sub

        ''' <summary>Hace el cambio en el hilo de la ventana (en orden, sin esperar) cuando se pide desde otro hilo.</summary>
        Private Sub EnVentana(ByVal Accion As Action)
            If IsDisposed Then Return
            If InvokeRequired Then BeginInvoke(Accion) Else Accion()
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA.BusinessLayer
    ''' <summary>
    ''' Libros de Excel: leerlos (NPOI) y exportar a ellos una rejilla.
    ''' </summary>
    Partial Public Class CLS_Excel
        ''' <summary>
        ''' Lee el libro (.xls o .xlsx): una tabla por hoja, con los encabezados de su primer renglón como columnas
        ''' (texto) y un renglón por cada renglón con datos.
        ''' </summary>
        Public Shared Function GetExcelDataSet(ByVal Archivo As String) As DataSet
            Try
                Dim ds As New DataSet
                Dim Formato As New DataFormatter(Globalization.CultureInfo.CurrentCulture)
                Using Flujo As New FileStream(Archivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    Dim Libro As IWorkbook = WorkbookFactory.Create(Flujo)
                    For h As Integer = 0 To Libro.NumberOfSheets - 1
                        Dim Hoja As ISheet = Libro.GetSheetAt(h)
                        Dim dt As DataTable = ds.Tables.Add(Hoja.SheetName)
                        Dim Encabezado As IRow = Hoja.GetRow(Hoja.FirstRowNum)
                        If Encabezado Is Nothing Then Continue For
                        For c As Integer = 0 To Encabezado.LastCellNum - 1
                            Dim Nombre As String = Formato.FormatCellValue(Encabezado.GetCell(c)).Trim
                            dt.Columns.Add(If(Nombre = String.Empty OrElse dt.Columns.Contains(Nombre), "Columna" & (c + 1), Nombre))
                        Next
                        For r As Integer = Hoja.FirstRowNum + 1 To Hoja.LastRowNum
                            Dim Renglon As IRow = Hoja.GetRow(r)
                            If Renglon Is Nothing Then Continue For
                            Dim Valores = Enumerable.Range(0, dt.Columns.Count).Select(Function(c) Formato.FormatCellValue(Renglon.GetCell(c))).ToArray
                            If Valores.Any(Function(v) v <> String.Empty) Then dt.Rows.Add(Valores)
                        Next
                    Next
                End Using
                Return ds
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Excel.GetExcelDataSet: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Exporta la vista de la rejilla a un libro .xlsx en la carpeta temporal y lo abre con el programa del sistema;
        ''' regresa la ruta del libro. Si el sistema no tiene con qué abrirlo, el libro queda escrito.
        ''' </summary>
        Public Shared Function ExportAndOpenExcelFile(ByVal Rejilla As GridControl) As String
            Try
                Dim Archivo As String = Path.Combine(Path.GetTempPath(), String.Format("{0}_{1:yyyyMMddHHmmss}.xlsx", If(String.IsNullOrEmpty(Rejilla.Name), "Exportacion", Rejilla.Name), Date.Now))
                Rejilla.ExportToXlsx(Archivo)
                Try
                    Process.Start(New ProcessStartInfo(Archivo) With {.UseShellExecute = True})
                Catch ex As System.ComponentModel.Win32Exception
                End Try
                Return Archivo
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Excel.ExportAndOpenExcelFile: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace

Namespace LORVAVEX.EVRERA.BusinessLayer
    ''' <summary>CLS_Excel de PROCNASA con el nombre de EVRERA.</summary>
    Public Class CLS_Excel
        Inherits PROCNASA.BusinessLayer.CLS_Excel
    End Class
End Namespace

Namespace LORVAVEX.EVRERA.Controls
    ''' <summary>CTRL_LoadingSplash de PROCNASA con el nombre de EVRERA.</summary>
    Public Class CTRL_LoadingSplash
        Inherits PROCNASA.Controls.CTRL_LoadingSplash
        Public Sub New(ByVal Ventana As Form)
            MyBase.New(Ventana)
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms.Common.Classes
    ''' <summary>CLS_Excel de PROCNASA con el nombre de WinForms.</summary>
    Public Class CLS_Excel
        Inherits PROCNASA.BusinessLayer.CLS_Excel
    End Class

    ''' <summary>
    ''' Guarda y recupera, por ventana y clave, el diseño de una rejilla: orden, visibilidad, ancho y agrupación de
    ''' sus columnas, en un XML en la carpeta de datos del usuario.
    ''' </summary>
    Public Class CLS_xtraGridControl
        Public Sub SaveDevexpressLayout(ByVal Ventana As String, ByVal Clave As String, ByVal Vista As GridView)
            Try
                Dim Archivo As String = ArchivoDiseno(Ventana, Clave)
                Directory.CreateDirectory(Path.GetDirectoryName(Archivo))
                Dim Columnas = Vista.Columns.Cast(Of GridColumn).Where(Function(c) Not String.IsNullOrEmpty(c.FieldName))
                Call New XElement("Diseno", Columnas.Select(Function(c) New XElement("Columna", New XAttribute("Campo", c.FieldName), New XAttribute("Visible", c.Visible),
                    New XAttribute("Orden", c.VisibleIndex), New XAttribute("Ancho", c.Width), New XAttribute("Grupo", c.GroupIndex)))).Save(Archivo)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_xtraGridControl.SaveDevexpressLayout: {0}", ex.Message))
            End Try
        End Sub

        ''' <summary>Aplica el diseño guardado; sin diseño guardado la rejilla queda como está.</summary>
        Public Sub RestoreDevexpressLayout(ByVal Ventana As String, ByVal Clave As String, ByVal Vista As GridView)
            Try
                Dim Archivo As String = ArchivoDiseno(Ventana, Clave)
                If Not File.Exists(Archivo) Then Return
                For Each x As XElement In XElement.Load(Archivo).Elements("Columna").OrderBy(Function(e) CInt(e.@Orden))
                    Dim c As GridColumn = Vista.Columns.ColumnByFieldName(x.@Campo)
                    If c Is Nothing Then Continue For
                    c.Visible = CBool(x.@Visible)
                    If c.Visible Then c.VisibleIndex = CInt(x.@Orden)
                    c.Width = CInt(x.@Ancho)
                    c.GroupIndex = CInt(x.@Grupo)
                Next
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_xtraGridControl.RestoreDevexpressLayout: {0}", ex.Message))
            End Try
        End Sub

        Private Shared Function ArchivoDiseno(ByVal Ventana As String, ByVal Clave As String) As String
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "LORVAVEX", "Disenos", String.Format("{0}_{1}.xml", Ventana, Clave))
        End Function
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA
    Partial Public Class Funciones
        ''' <summary>
        ''' El texto con a lo más Limite caracteres; si es más largo, se corta y se le agrega Terminacion.
        ''' </summary>
        Public Shared Function StringLimit(ByVal Texto As String, ByVal Limite As Integer, ByVal Terminacion As String) As String
            If Texto Is Nothing OrElse Texto.Length <= Limite Then Return Texto
            Return Texto.Substring(0, Math.Max(0, Limite)) & Terminacion
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA
    ''' <summary>
    ''' Textos de los mensajes de las pantallas.
    ''' </summary>
    Public Module CONSTANTES
        ''' <summary>Título de los mensajes de aviso y error.</summary>
        Public Const gc_ERRS_SHOW_MUNSSG As String = "CancelaNET"
        ''' <summary>Título de las preguntas de confirmación.</summary>
        Public Const gc_ACCN_APPR_CNFM As String = "Confirmación"
        ''' <summary>Nota de un renglón al que le falta el RFC de la compañía.</summary>
        Public Const gc_CNST_NN_AV As String = "No disponible"
        ''' <summary>Título de la ventana de espera.</summary>
        Public Const BUSS_LEYEND As String = "Espere por favor"
    End Module

    Public NotInheritable Class CLS_Constantes
        ''' <summary>Fecha desde la que hay registros; la última verificación nunca es anterior.</summary>
        Public Const VERSION_INICIO As String = "01/01/2000"
    End Class
End Namespace
