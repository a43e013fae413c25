' Lo que la verificación de BlackListsNET usa del marco: el selector de renglones de una rejilla, el selector de
' una opción en una lista, el visor de un reporte (xEBR170010, sustituto de Crystal Reports: muestra las tablas
' del reporte), los satélites y subconjuntos registrados en la base del sistema y el arranque de un programa
' externo de MINETRA (CLS_Process) con la configuración de su botón.
Imports System.Diagnostics
Imports System.Drawing
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.WinForms.Common
    ''' <summary>
    ''' Renglones marcados de una rejilla: los que el usuario selecciona en la vista.
    ''' </summary>
    Public Class GridCheckBoxRowSelector
        Private ReadOnly Vista As GridView

        Public Sub New(ByVal View As GridView)
            Vista = View
        End Sub

        Public ReadOnly Property SelectedCount As Integer
            Get
                Return Vista.GetSelectedRows().Length
            End Get
        End Property

        ''' <summary>El renglón marcado número Index (en el orden de la rejilla), como lo tiene la fuente de datos.</summary>
        Public Function GetSelectedRow(ByVal Index As Integer) As Object
            Return Vista.GetRow(Vista.GetSelectedRows()(Index))
        End Function

        Public Sub ClearSelection()
            Vista.ClearSelection()
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA.Forms.Generic
    ''' <summary>
    ''' Ventana que pide escoger una opción de una lista; Aceptar cierra con OK.
    ''' </summary>
    Public Class xFrmSimpleComboSelector
        Inherits XtraForm

        Public ReadOnly InstructionsLabelControl As New LabelControl With {.Dock = DockStyle.Top, .Height = 24}
        Public ReadOnly LabelControl As New LabelControl With {.Dock = DockStyle.Top, .Height = 20}
        Public ReadOnly ComboBoxEdit As New ComboBoxEdit With {.Name = "ComboBoxEdit", .Dock = DockStyle.Top}

        Public Sub New()
            Dim Aceptar As New SimpleButton With {.Name = "AceptarButton", .Text = "Aceptar", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            Dim Cancelar As New SimpleButton With {.Name = "CancelarButton", .Text = "Cancelar", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
            ComboBoxEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            Controls.AddRange(New Control() {ComboBoxEdit, LabelControl, InstructionsLabelControl, Cancelar, Aceptar})
            AcceptButton = Aceptar
            CancelButton = Cancelar
            Size = New Size(320, 170)
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms.eBook.Forms
    ''' <summary>
    ''' Visor de un reporte (sustituto: no hay Crystal Reports): muestra cada tabla de los datos del reporte en una
    ''' rejilla, con el archivo del reporte en el título.
    ''' </summary>
    Public Class xEBR170010
        Inherits XtraForm

        Public Property ReportSource As DataSet
        Public Property RPTPath As String

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            Text = RPTPath
            Size = New Size(800, 450)
            For Each Tabla As DataTable In If(ReportSource?.Tables.Cast(Of DataTable), Enumerable.Empty(Of DataTable))
                Dim Vista As New GridView
                Vista.OptionsBehavior.Editable = False
                Dim Grid As New GridControl With {.Name = Tabla.TableName, .Dock = DockStyle.Top, .Height = 200, .MainView = Vista}
                Grid.DataSource = Tabla
                Controls.Add(Grid)
            Next
            MyBase.OnLoad(e)
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
    Public Class CLS_SatelliteInfo
        Public Property Id As Integer
        Public Property Nombre As String
        Public Property Descripcion As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
    ''' <summary>
    ''' Satélites instalados en el sistema (libro Satelites).
    ''' </summary>
    Public Class CLS_SatelliteBAL
        Public Const BookName As String = "Satelites"

        ''' <summary>El satélite con el nombre, o Nothing cuando no está instalado.</summary>
        Public Function GetSatellite(ByVal Nombre As String) As CHK_NET.EntityObjects.CLS_SatelliteInfo
            Try
                Dim dt As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT Id, Nombre, Descripcion FROM {0} WHERE Nombre = @p0", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                                                 [GLOBAL].CONFIG.SystemConnectionString, Nombre)
                If dt.Rows.Count = 0 Then Return Nothing
                Return New CHK_NET.EntityObjects.CLS_SatelliteInfo With {.Id = CInt(dt.Rows(0)("Id")), .Nombre = CStr(dt.Rows(0)("Nombre")), .Descripcion = Convert.ToString(dt.Rows(0)("Descripcion"))}
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_SatelliteBAL.GetSatellite: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
    Public Class CLS_OptionTypeInfo
        ''' <summary>Tipo de elemento de MINETRA que abre una opción.</summary>
        Public Enum eMinetraElement
            WinForms
            Console
        End Enum
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
    Public Class CLS_SubsetInfo
        Public Property Id As Integer
        Public Property Nombre As String
    End Class

    ''' <summary>
    ''' Botón de un subconjunto: el programa que arranca y con qué.
    ''' </summary>
    Public Class CLS_ButtonInfo
        Public Enum eType
            WinForms
            Console
        End Enum

        Public Property Id As Integer
        Public Property IdConfiguracion As Integer
        Public Property OptionTypeId As String
        Public Property Order As Integer
        Public Property Description As String
        Public Property Prompt As String
        Public Property Enabled As Boolean
        Public Property MinetraOptionType As Estuder.EntityObjects.CLS_OptionTypeInfo.eMinetraElement
        ''' <summary>Argumentos del programa; $2 se cambia por los parámetros que se le dan ("clave=valor").</summary>
        Public Property MinetraParameters As String
        Public Property ProcessType As eType
        Public Property ProgramName As String
        Public Property ProgramSectionName As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
    ''' <summary>
    ''' Subconjuntos de sistemas (libro SubSets): grupos con nombre a los que pertenecen los botones.
    ''' </summary>
    Public Class CLS_SubSet
        Public Const BookName As String = "SubSets"

        ''' <summary>El subconjunto con el nombre, o Nothing cuando no está configurado.</summary>
        Public Function GetSubSetConfiguration(ByVal Nombre As String) As CLS_SubsetInfo
            Try
                Dim Id As Object = SqlHelper.ExecuteScalar(String.Format("SELECT Id FROM {0} WHERE Nombre = @p0", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                                           [GLOBAL].CONFIG.SystemConnectionString, Nombre)
                Return If(Id Is Nothing OrElse IsDBNull(Id), Nothing, New CLS_SubsetInfo With {.Id = CInt(Id), .Nombre = Nombre})
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_SubSet.GetSubSetConfiguration: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms.eBook
    ''' <summary>
    ''' Arranca el programa de MINETRA de un botón.
    ''' </summary>
    Public Class CLS_Process
        ''' <summary>
        ''' Arranca el programa del botón (por su nombre, en la carpeta de trabajo o en el PATH) sin esperarlo, con sus
        ''' argumentos; regresa el proceso.
        ''' </summary>
        Public Function ExecuteProcess(ByVal Boton As CLS_ButtonInfo, ByVal Parametros As Hashtable) As Process
            Try
                Dim Valores As String = String.Join(" ", Parametros.Cast(Of DictionaryEntry).OrderBy(Function(p) CStr(p.Key)).Select(Function(p) String.Format("""{0}={1}""", p.Key, p.Value)))
                Return Process.Start(New ProcessStartInfo(Boton.ProgramName, If(Boton.MinetraParameters, String.Empty).Replace("$2", Valores)) With {.UseShellExecute = False})
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Process.ExecuteProcess {0}: {1}", Boton.ProgramName, ex.Message))
            End Try
        End Function
    End Class
End Namespace
