' Controles de MINETRA.WinForms que usan las ventanas de facturas recibidas de ValidaNET: la barra de avance,
' la selección de renglones con marca y las dos búsquedas (año y mes; usuario y fechas).
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Namespace LORVAVEX.MINETRA.WinForms
    ''' <summary>Barra de avance de un proceso por pasos (Step por PerformStep), con porcentaje opcional.</summary>
    Public Class XtraProgressControl
        Inherits ProgressBar
        Public Property MaxValue As Integer
            Get
                Return Maximum
            End Get
            Set(value As Integer)
                Maximum = Math.Max(value, Minimum)
            End Set
        End Property
        Public Property MinValue As Integer
            Get
                Return Minimum
            End Get
            Set(value As Integer)
                Minimum = value
            End Set
        End Property
        Public Property ShowPorcentage As Boolean
        ''' <summary>Vuelve al valor mínimo con paso 1.</summary>
        Public Sub Reset()
            Value = Minimum
            [Step] = 1
        End Sub
        Public Overloads Sub PerformStep()
            Value = Math.Min(Maximum, Value + Math.Max(1, [Step]))
            Refresh()
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms.Common
    ''' <summary>
    ''' Selección de renglones de una vista con marcas: la vista se vuelve de selección múltiple y los renglones
    ''' seleccionados son los marcados, en el orden de la vista.
    ''' </summary>
    Public Class GridCheckMarksSelection
        Private ReadOnly View As GridView
        Public ReadOnly Property CheckMarkColumn As New GridColumn With {.FieldName = "CheckMarkSelection", .Caption = "Marcar"}

        Public Sub New(ByVal View As GridView)
            Me.View = View
            View.OptionsSelection.MultiSelect = True
            View.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
        End Sub

        Public ReadOnly Property SelectedCount As Integer
            Get
                Return View.GetSelectedRows().Length
            End Get
        End Property

        ''' <summary>El renglón (DataRowView) marcado número Index.</summary>
        Public Function GetSelectedRow(ByVal Index As Integer) As Object
            Return View.GetRow(View.GetSelectedRows().OrderBy(Function(h) h).ElementAt(Index))
        End Function

        Public Sub ClearSelection()
            View.ClearSelection()
        End Sub
    End Class

    ''' <summary>Valor que captura una búsqueda, con su título.</summary>
    Public Class EditItem
        Public Property Caption As String
        Public Property EditValue As Object
        ''' <summary>EditValue como fecha.</summary>
        Public Property DateTime As Date
            Get
                Return CDate(EditValue)
            End Get
            Set(value As Date)
                EditValue = value
            End Set
        End Property
    End Class

    ''' <summary>Búsqueda por año y mes: sus dos editores y Acept, que avisa cuando el usuario acepta.</summary>
    Public Class SearchMothXYear
        Inherits UserControl
        Public ReadOnly Property YearBarEditItem As New EditItem With {.Caption = "Año", .EditValue = Date.Today.Year}
        Public ReadOnly Property MonthBarEditItem As New EditItem With {.Caption = "Mes", .EditValue = Date.Today.Month}
        Public Event Acept As EventHandler
        Public Sub New()
            Dim Anio As New NumericUpDown With {.Minimum = 2000, .Maximum = 2100, .Value = Date.Today.Year, .Width = 70, .Dock = DockStyle.Left}
            Dim Mes As New NumericUpDown With {.Minimum = 1, .Maximum = 12, .Value = Date.Today.Month, .Width = 50, .Dock = DockStyle.Left}
            Dim Aceptar As New Button With {.Text = "Buscar", .Name = "Aceptar", .Dock = DockStyle.Left}
            AddHandler Anio.ValueChanged, Sub(s, e) YearBarEditItem.EditValue = CInt(Anio.Value)
            AddHandler Mes.ValueChanged, Sub(s, e) MonthBarEditItem.EditValue = CInt(Mes.Value)
            AddHandler Aceptar.Click, Sub(s, e) RaiseEvent Acept(Me, EventArgs.Empty)
            Controls.AddRange(New Control() {Aceptar, Mes, Anio})
            Size = New Drawing.Size(240, 28)
        End Sub
    End Class

    ''' <summary>Búsqueda por usuario y rango de fechas: sus editores y Acept, que avisa cuando el usuario acepta.</summary>
    Public Class SearchUserXDate
        Inherits UserControl
        Public ReadOnly Property FHAINIBarEditItem As New EditItem With {.Caption = "Del", .EditValue = Date.Today.AddDays(1 - Date.Today.Day)}
        Public ReadOnly Property FHAFINBarEditItem As New EditItem With {.Caption = "Al", .EditValue = Date.Today}
        ''' <summary>Usuario que importó las facturas: el primero, vacío, es cualquiera.</summary>
        Public ReadOnly Property UsrTextEdit As New LookUpEdit With {.Width = 80, .Dock = DockStyle.Left}
        Public Event Acept As EventHandler
        Public Sub New()
            Dim Inicio As New DateTimePicker With {.Value = CDate(FHAINIBarEditItem.EditValue), .Width = 100, .Dock = DockStyle.Left, .Format = DateTimePickerFormat.Short}
            Dim Fin As New DateTimePicker With {.Value = CDate(FHAFINBarEditItem.EditValue), .Width = 100, .Dock = DockStyle.Left, .Format = DateTimePickerFormat.Short}
            Dim Aceptar As New Button With {.Text = "Buscar", .Name = "Aceptar", .Dock = DockStyle.Left}
            Dim Usuarios As DataTable = PROCNASA.DataAccess.SqlHelper.ExecuteDatatable("SELECT '' AS Login UNION ALL SELECT usu_USULogin FROM cat_usuarios", PROCNASA.[GLOBAL].CONFIG.EstuderConnectionString)
            UsrTextEdit.Properties.DataSource = Usuarios
            UsrTextEdit.Properties.DisplayMember = "Login"
            UsrTextEdit.Properties.ValueMember = "Login"
            AddHandler Load, Sub(s, e) UsrTextEdit.EditValue = String.Empty
            AddHandler Inicio.ValueChanged, Sub(s, e) FHAINIBarEditItem.EditValue = Inicio.Value.Date
            AddHandler Fin.ValueChanged, Sub(s, e) FHAFINBarEditItem.EditValue = Fin.Value.Date
            AddHandler Aceptar.Click, Sub(s, e) RaiseEvent Acept(Me, EventArgs.Empty)
            Controls.AddRange(New Control() {Aceptar, Fin, Inicio, UsrTextEdit})
            Size = New Drawing.Size(380, 28)
        End Sub
    End Class
End Namespace
