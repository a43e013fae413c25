Partial Public Class ReceivedInvoicesForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Requerido por el Diseñador de Windows Forms

    Private CanceladoEnGuardata As Boolean = False
    Private seActualizoEnGuardata As Boolean = False
    Private _paymentComplementTable As New DataTable
    Private IdGuardataProject As Int32 = 0
    Private IsGuardataActivate As Boolean = False
    Private ConnectionString As String = String.Empty

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on explicit Dispose, not finalization; the container is
        ' Nothing when the designer created none.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
