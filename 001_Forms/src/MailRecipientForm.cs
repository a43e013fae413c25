using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors;

/// <summary>
/// Pide los datos del envío de un correo: quién lo envía (MailFrom) y a quién (MailTo), o la cuenta con que se
/// envía (UserTextEdit, PasswordTextEdit). Aceptar cierra con OK.
/// </summary>
public sealed class MailRecipientForm : XtraForm
{
    public readonly TextEdit MailFrom = new TextEdit { Name = "MailFrom" };
    public readonly TextEdit MailTo = new TextEdit { Name = "MailTo" };
    public readonly TextEdit UserTextEdit = new TextEdit { Name = "UserTextEdit" };
    public readonly TextEdit PasswordTextEdit = new TextEdit { Name = "PasswordTextEdit" };

    public MailRecipientForm()
    {
        Text = "Envío de correo";
        Name = "MailRecipientForm";
        Size = new Size(360, 250);
        StartPosition = FormStartPosition.CenterScreen;
        PasswordTextEdit.Properties.UseSystemPasswordChar = true;
        TableLayoutPanel tabla = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 2 };
        foreach (var campo in new[] { new { Texto = "De:", Editor = MailFrom }, new { Texto = "Para:", Editor = MailTo }, new { Texto = "Usuario:", Editor = UserTextEdit }, new { Texto = "Contraseña:", Editor = PasswordTextEdit } })
        {
            tabla.Controls.Add(new LabelControl { Text = campo.Texto });
            campo.Editor.Dock = DockStyle.Fill;
            tabla.Controls.Add(campo.Editor);
        }
        SimpleButton aceptar = new SimpleButton { Name = "AceptarButton", Text = "Aceptar", DialogResult = DialogResult.OK };
        SimpleButton cancelar = new SimpleButton { Name = "CancelarButton", Text = "Cancelar", DialogResult = DialogResult.Cancel };
        tabla.Controls.Add(aceptar);
        tabla.Controls.Add(cancelar);
        Controls.Add(tabla);
        AcceptButton = aceptar;
        CancelButton = cancelar;
    }
}
