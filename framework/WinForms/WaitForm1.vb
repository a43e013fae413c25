Imports System.Drawing
Imports System.Windows.Forms

Namespace LORVAVEX.MINETRA.WinForms
    ''' <summary>
    ''' Ventana de espera que muestra SplashScreenManager: un título, una descripción y una barra en movimiento.
    ''' </summary>
    Public Class WaitForm1
        Inherits Form

        Private ReadOnly Panel As New DevExpress.XtraWaitForm.ProgressPanel With {.Dock = DockStyle.Fill, .Caption = "Espere por favor", .Description = "Cargando..."}

        Public Sub New()
            Me.Text = String.Empty
            Me.ClientSize = New Size(260, 70)
            Me.ControlBox = False
            Me.Controls.Add(Panel)
        End Sub

        Public Sub SetCaption(ByVal Caption As String)
            Panel.Caption = Caption
        End Sub

        Public Sub SetDescription(ByVal Description As String)
            Panel.Description = Description
        End Sub
    End Class

    ''' <summary>
    ''' Avance de una instalación: muestra la tabla de avance (libro, descripción, estatus) conforme el instalador la
    ''' llena, aunque el instalador corra en el mismo hilo que la ventana.
    ''' </summary>
    Public Class xFrmProgress
        Inherits Form

        Private ReadOnly Tabla As DataTable
        Private ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False,
                                                        .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        Private ReadOnly Avance As New ProgressBar With {.Dock = DockStyle.Bottom, .Height = 18}

        Public Sub New(ByVal ProgressTable As DataTable)
            Tabla = ProgressTable
            Me.Text = "Instalación"
            Me.ClientSize = New Size(520, 320)
            Me.StartPosition = FormStartPosition.CenterScreen
            Grid.DataSource = Tabla
            Me.Controls.Add(Grid)
            Me.Controls.Add(Avance)
            AddHandler Tabla.RowChanged, AddressOf Tabla_RowChanged
        End Sub

        ''' <summary>
        ''' Cada cambio de la tabla actualiza la barra (renglones ya no pendientes) y se pinta al momento.
        ''' </summary>
        Private Sub Tabla_RowChanged(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
            If Me.IsDisposed Then Return
            Dim Hechos As Integer = Tabla.Select("Estatus <> 'Pendiente'").Length
            Avance.Maximum = Math.Max(1, Tabla.Rows.Count)
            Avance.Value = Math.Min(Avance.Maximum, Hechos)
            If Me.Visible Then Me.Refresh()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then RemoveHandler Tabla.RowChanged, AddressOf Tabla_RowChanged
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
