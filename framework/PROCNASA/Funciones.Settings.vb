Imports System.Drawing
Imports System.Windows.Forms

Namespace LORVAVEX.PROCNASA
    ''' <summary>
    ''' Funciones generales de las pantallas.
    ''' </summary>
    Partial Public Class Funciones
#Region "Ayuda F4"
        ''' <summary>
        ''' Muestra una ayuda (búsqueda) sobre la tabla y regresa el renglón que el usuario elige, o Nothing
        ''' si cancela. ValorActual preselecciona el renglón cuyo CampoValor lo tiene; IdAyuda identifica la
        ''' ayuda; TituloValor y TituloDescripcion son los encabezados de CampoValor y CampoDescripcion (el
        ''' segundo es también el título de la ventana); Columna1..4 son columnas adicionales a mostrar.
        ''' </summary>
        Public Shared Function ayudaF4x_(ByVal Tabla As DataTable, ByVal ValorActual As String, ByVal IdAyuda As String,
                                         ByVal CampoValor As String, ByVal TituloValor As String, ByVal CampoDescripcion As String, ByVal TituloDescripcion As String,
                                         ByVal Columna1 As String, ByVal Columna2 As String, ByVal Columna3 As String, ByVal Columna4 As String) As DataRow
            Try
                If Tabla Is Nothing Then Throw New Exception("No hay información para la ayuda.")
                Dim Columnas As New List(Of String) From {CampoValor, CampoDescripcion, Columna1, Columna2, Columna3, Columna4}
                Using Ayuda As New FRM_AyudaF4(Tabla, Columnas.Where(Function(c) Not String.IsNullOrWhiteSpace(c) AndAlso Tabla.Columns.Contains(c)).Distinct.ToList, TituloValor, TituloDescripcion)
                    Ayuda.Name = String.Format("AyudaF4_{0}", IdAyuda)
                    Ayuda.Seleccionar(CampoValor, Convert.ToString(ValorActual))
                    If Ayuda.ShowDialog() <> DialogResult.OK Then Return Nothing
                    Return Ayuda.RenglonElegido
                End Using
            Catch ex As Exception
                Throw New Exception(String.Format("Funciones.ayudaF4x_: {0}", ex.Message))
            End Try
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Ventana de la ayuda F4: un filtro por texto sobre las columnas mostradas y la lista de renglones.
    ''' Enter o doble clic eligen; Esc cancela.
    ''' </summary>
    Friend NotInheritable Class FRM_AyudaF4
        Inherits Form

        Private ReadOnly Vista As DataView
        Private ReadOnly Columnas As List(Of String)
        Private CampoInicial, ValorInicial As String
        Friend ReadOnly FiltroText As New TextBox With {.Dock = DockStyle.Top}
        Friend ReadOnly Lista As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                                                        .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .AutoGenerateColumns = False,
                                                        .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, .RowHeadersVisible = False}
        Private ReadOnly AceptarButton As New Button With {.Text = "Aceptar", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
        Private ReadOnly CancelarButton As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}

        ''' <summary>Renglón de la tabla elegido; Nothing mientras no hay uno seleccionado.</summary>
        Friend ReadOnly Property RenglonElegido As DataRow
            Get
                If Lista.CurrentRow Is Nothing Then Return Nothing
                Return CType(Lista.CurrentRow.DataBoundItem, DataRowView)?.Row
            End Get
        End Property

        Friend Sub New(ByVal Tabla As DataTable, ByVal Columnas As List(Of String), ByVal TituloValor As String, ByVal TituloDescripcion As String)
            Me.Columnas = Columnas
            Me.Vista = New DataView(Tabla)
            Me.Text = If(String.IsNullOrWhiteSpace(TituloDescripcion), "Ayuda", TituloDescripcion)
            Me.StartPosition = FormStartPosition.CenterParent
            Me.Size = New Size(520, 400)
            Me.MinimizeBox = False
            Me.MaximizeBox = False
            Me.ShowInTaskbar = False
            For i As Integer = 0 To Columnas.Count - 1
                Dim Titulo As String = If(i = 0 AndAlso Not String.IsNullOrWhiteSpace(TituloValor), TituloValor, If(i = 1 AndAlso Not String.IsNullOrWhiteSpace(TituloDescripcion), TituloDescripcion, Columnas(i)))
                Lista.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = Columnas(i), .HeaderText = Titulo, .Name = Columnas(i)})
            Next
            Lista.DataSource = Vista
            Dim Botones As New Panel With {.Dock = DockStyle.Bottom, .Height = 28}
            Botones.Controls.Add(AceptarButton)
            Botones.Controls.Add(CancelarButton)
            Me.Controls.Add(Lista)
            Me.Controls.Add(FiltroText)
            Me.Controls.Add(Botones)
            Me.AcceptButton = AceptarButton
            Me.CancelButton = CancelarButton
            AddHandler FiltroText.TextChanged, Sub() Filtrar()
            AddHandler Lista.CellDoubleClick, Sub(s, e) If e.RowIndex >= 0 Then Me.DialogResult = DialogResult.OK
        End Sub

        ''' <summary>
        ''' Deja seleccionado, al mostrarse la ventana, el primer renglón cuyo Campo vale Valor.
        ''' </summary>
        Friend Sub Seleccionar(ByVal Campo As String, ByVal Valor As String)
            CampoInicial = Campo
            ValorInicial = Valor
        End Sub

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            Me.ActiveControl = FiltroText
            If String.IsNullOrEmpty(ValorInicial) OrElse Not Vista.Table.Columns.Contains(CampoInicial) Then Return
            For i As Integer = 0 To Math.Min(Vista.Count, Lista.Rows.Count) - 1
                If Convert.ToString(Vista(i)(CampoInicial)) = ValorInicial Then
                    Lista.CurrentCell = Lista.Rows(i).Cells(0)
                    Return
                End If
            Next
        End Sub

        ''' <summary>
        ''' Muestra sólo los renglones que contienen el texto del filtro en alguna de las columnas mostradas.
        ''' </summary>
        Private Sub Filtrar()
            Dim Texto As String = FiltroText.Text.Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("*", "[*]")
            Vista.RowFilter = If(String.IsNullOrEmpty(Texto), String.Empty,
                                 String.Join(" OR ", Columnas.Select(Function(c) String.Format("CONVERT([{0}], 'System.String') LIKE '%{1}%'", c, Texto))))
        End Sub

        ''' <summary>
        ''' Enter elige el renglón actual también desde la lista; flecha abajo pasa del filtro a la lista.
        ''' </summary>
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            If keyData = Keys.Enter AndAlso RenglonElegido IsNot Nothing Then
                Me.DialogResult = DialogResult.OK
                Return True
            End If
            If keyData = Keys.Down AndAlso FiltroText.Focused Then
                Lista.Focus()
                Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function
    End Class
End Namespace
