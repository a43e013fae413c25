Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.Utils

Namespace LORVAVEX.MINETRA.WinForms
    ''' <summary>
    ''' Ventana principal de un satélite: contenedor MDI con el ribbon del menú, el menú de la aplicación, las
    ''' imágenes de los botones y de estado, y la barra de herramientas de MINETRA a la derecha.
    ''' </summary>
    Public Class MinetraMainMenuRibbonMDIForm
        Inherits eBookGeneralRibbonForm

#Region "Controles"
        Public LargeImage As ImageCollection
        Public SmallImageStatus As ImageCollection
        Public WithEvents MainApplicationMenu As PopupMenu
        Public XtraMinetraToolBar1 As PanelControl
#End Region

        Public Sub New()
            MyBase.New()
            Me.SuspendLayout()
            Me.LargeImage = New ImageCollection With {.ImageSize = New System.Drawing.Size(32, 32)}
            Me.SmallImageStatus = New ImageCollection
            Me.MainApplicationMenu = New PopupMenu With {.Name = "MainApplicationMenu", .Ribbon = Me.RibbonControl}
            Me.RibbonControl.LargeImages = Me.LargeImage
            Me.ClientPanel.Visible = False
            Me.XtraMinetraToolBar1 = New PanelControl With {.Dock = DockStyle.Right, .Width = 47, .Name = "XtraMinetraToolBar1"}
            Me.Controls.Add(Me.XtraMinetraToolBar1)
            Me.IsMdiContainer = True
            ' El área MDI ocupa lo que dejan el ribbon, la barra de estado y la de herramientas.
            For Each Area As MdiClient In Me.Controls.OfType(Of MdiClient)()
                Area.BringToFront()
            Next
            Me.ResumeLayout(False)
        End Sub
    End Class
End Namespace
