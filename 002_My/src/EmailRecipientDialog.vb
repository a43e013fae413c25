' Shows a modal dialog that collects a recipient email address and a message. Before showing it,
' the caller supplies the email, message and heading through the setters. Load copies them into
' the edit controls and the heading label. Save validates the input, stores the edited values back
' into the fields, returns DialogResult.Yes and closes, so the caller reads the results through
' the getters. Both handlers clear the inherited bEnableEvents flag while they work, so re-entrant
' events return early, and restore it in Finally.
Imports DevExpress.XtraBars
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.PROCNASA.BusinessLayer


Public NotInheritable Class EmailRecipientDialog
    Inherits eBookGeneralRibbonForm

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' These fields hold the caller's values until a successful save replaces them with the edited
    ''' text; closing without saving leaves them unchanged.
    ''' </summary>
    Private _email As String
    Private _message As String
    Private _heading As String

    Public Function GetEmail() As String
        Return _email
    End Function
    Public Sub SetEmail(value As String)
        _email = value
    End Sub
    Public Function GetMessage() As String
        Return _message
    End Function
    Public Sub SetMessage(value As String)
        _message = value
    End Sub
    Public Function GetHeading() As String
        Return _heading
    End Function
    Public Sub SetHeading(value As String)
        _heading = value
    End Sub

    ''' <summary>
    ''' Runs every check instead of stopping at the first failure, so one message box lists all
    ''' problems, one per line.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        Dim errors As String = String.Empty
        If String.IsNullOrEmpty(EmailEdit.Text) Then
            errors += "Ingrese el Correo Electrónico del Receptor" + ControlChars.NewLine
        End If
        If String.IsNullOrEmpty(MessageEdit.Text) Then
            errors += "Ingrese la Razón o Impedimento de la Solicitud" + ControlChars.NewLine
        End If
        If Not CLS_Email.IsValidEmailAddress(EmailEdit.Text) Then
            errors += "El Correo Electrónico del Receptor NO es Válido" + ControlChars.NewLine
        End If
        If Not String.IsNullOrEmpty(errors) Then
            MessageBox.Show(errors, "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Return True
    End Function

    Private Sub SaveButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles SaveButtonItem.ItemClick
        If (Not (MyBase.bEnableEvents)) Then
            Return
        End If
        Me.bEnableEvents = False
        Try
            Me.Cursor = Cursors.WaitCursor
            If ValidateInput() Then
                SetEmail(EmailEdit.Text)
                SetMessage(MessageEdit.Text)
                ' Callers should test for Yes, not OK, to detect a successful save.
                Me.DialogResult = DialogResult.Yes
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Error inesperado: {0}", ex.Message), "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.bEnableEvents = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub EmailRecipientDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If (Not (MyBase.bEnableEvents)) Then
            Return
        End If
        Me.bEnableEvents = False
        Try
            Me.Cursor = Cursors.WaitCursor
            FormNameBarStaticItem.Caption = Me.Name
            EmailEdit.Text = GetEmail()
            MessageEdit.Text = GetMessage()
            HeadingLabel.Text = GetHeading()
        Catch ex As Exception
            MessageBox.Show(String.Format("Error inesperado: {0}", ex.Message), "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' A failed load closes the dialog rather than leaving half-filled fields.
            Me.Close()
        Finally
            Me.bEnableEvents = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
