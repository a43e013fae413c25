' La configuración general de ValidaNET (xVNC100010): los campos que la ventana enlaza, el selector de proyectos
' y la ayuda del formato del nombre de salida; y el satélite ValidaNET.
Imports System.Drawing
Imports System.Windows.Forms
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak
    Partial Public Class CLS_GeneralConfigInfo
        ''' <summary>Orden en que se procesan los XML de la carpeta de entrada.</summary>
        Public Enum eImportProcessSortBy
            Nombre = 0
            Fecha = 1
        End Enum
        ''' <summary>Índice de eImportProcessSortBy.</summary>
        Public Property ImportProcessSortBy As Integer
        ''' <summary>Procedimiento de validación interna (código ValInterna) que se aplica a cada factura recibida.</summary>
        Public Property ValInterna As String
        ''' <summary>Formato del nombre de los archivos que se exportan ([UUID], [RFC], [SERIE], [FOLIO], [FECHA]).</summary>
        Public Property FormatOutputName As String
        ''' <summary>Listas del SAT (69 / 69-B) contra las que se revisa al emisor.</summary>
        Public Property ValListas As String
        Public Property OldDaysAllowedForImport As Integer
        Public Property AllowImportUnauthorized As Boolean
        Public Property ImportCFDIdentity As Boolean
        Public Property IsAutomaticSending2Guardata As Boolean
        Public Property IdSINFProject As Integer
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
    Partial Public Class CLS_InterfaseBetaConfigInfo
        Public Property AutoStart As Boolean
        Public Property CloseWhenFinish As Boolean
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms.Chk_Net.Forms
    ''' <summary>Selector de proyectos (eBook.Proyectos): ProjectInfo es el elegido al aceptar.</summary>
    Public Class xCNC120011
        Inherits Form
        Public Property ProjectInfo As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo
        Private ReadOnly Lista As New ListBox With {.Dock = DockStyle.Fill, .Name = "Proyectos"}

        Public Sub New()
            Me.Name = "xCNC120011"
            Me.Text = "Proyectos"
            Me.Size = New Size(420, 320)
            Me.StartPosition = FormStartPosition.CenterScreen
            Dim Aceptar As New Button With {.Text = "Aceptar", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            Controls.Add(Lista)
            Controls.Add(Aceptar)
            Me.AcceptButton = Aceptar
            For Each p As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo In New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().DeserializeProjects
                Lista.Items.Add(String.Format("{0} - {1}", p.Id, p.ConfigurationName))
            Next
            AddHandler Me.FormClosing, Sub(s, e)
                                          If DialogResult = DialogResult.OK AndAlso Lista.SelectedItem IsNot Nothing Then
                                              ProjectInfo = New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().GetProjectFromSys(CInt(CStr(Lista.SelectedItem).Split("-"c)(0).Trim))
                                          End If
                                      End Sub
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
    ''' <summary>Ayuda del formato del nombre de salida: las claves que se pueden usar en él.</summary>
    Public Class xFEC250012
        Inherits Form
        Public Sub New()
            Me.Name = "xFEC250012"
            Me.Text = "Formato del nombre de salida"
            Me.Size = New Size(360, 240)
            Me.StartPosition = FormStartPosition.CenterScreen
            Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill,
                .Text = String.Join(vbCrLf, "[UUID]  folio fiscal", "[RFC]  RFC del emisor", "[SERIE]  serie", "[FOLIO]  folio", "[FECHA]  fecha (aaaaMMdd)", "", "Ejemplo: [RFC]_[SERIE][FOLIO]")})
        End Sub
    End Class
End Namespace
