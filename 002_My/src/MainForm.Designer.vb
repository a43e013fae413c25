<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits LORVAVEX.MINETRA.WinForms.MinetraMainMenuRibbonMDIForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.HomePage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.HomeGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.OpenAppButton = New DevExpress.XtraBars.BarButtonItem()
        Me.OpenSecondAppButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ThirdAppButton = New DevExpress.XtraBars.BarButtonItem()
        Me.OpenOptionButton = New DevExpress.XtraBars.BarButtonItem()
        Me.SecondPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.SecondGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RunOptionButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ThirdPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.ThirdGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.OpenSettingsButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ToolsPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.ToolsGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.HelpButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ApplicationMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.FileMenu = New DevExpress.XtraBars.BarSubItem()
        Me.SettingsMenu = New DevExpress.XtraBars.BarSubItem()
        Me.ReportsMenu = New DevExpress.XtraBars.BarSubItem()
        Me.HelpMenu = New DevExpress.XtraBars.BarSubItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LargeImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmallImageStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainApplicationMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ApplicationMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonDropDownControl = Me.ApplicationMenu
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.OpenAppButton, Me.OpenSecondAppButton, Me.OpenOptionButton, Me.ThirdAppButton, Me.RunOptionButton, Me.HelpButton, Me.ReportsMenu, Me.FileMenu, Me.HelpMenu, Me.SettingsMenu, Me.OpenSettingsButton})
        Me.RibbonControl.MaxItemId = 1
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.HomePage, Me.ThirdPage, Me.SecondPage, Me.ToolsPage})
        Me.RibbonControl.Size = New System.Drawing.Size(819, 143)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'LargeImage
        '
        Me.LargeImage.ImageStream = CType(resources.GetObject("LargeImage.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.LargeImage.Images.SetKeyName(0, "")
        Me.LargeImage.Images.SetKeyName(1, "")
        Me.LargeImage.Images.SetKeyName(2, "")
        Me.LargeImage.Images.SetKeyName(3, "")
        Me.LargeImage.Images.SetKeyName(4, "")
        Me.LargeImage.Images.SetKeyName(5, "")
        Me.LargeImage.Images.SetKeyName(6, "")
        Me.LargeImage.Images.SetKeyName(7, "")
        Me.LargeImage.Images.SetKeyName(8, "")
        Me.LargeImage.Images.SetKeyName(9, "")
        Me.LargeImage.Images.SetKeyName(10, "")
        Me.LargeImage.Images.SetKeyName(11, "")
        Me.LargeImage.Images.SetKeyName(12, "")
        Me.LargeImage.Images.SetKeyName(13, "")
        Me.LargeImage.Images.SetKeyName(14, "")
        Me.LargeImage.Images.SetKeyName(15, "")
        Me.LargeImage.Images.SetKeyName(16, "")
        Me.LargeImage.Images.SetKeyName(17, "")
        Me.LargeImage.Images.SetKeyName(18, "")
        Me.LargeImage.Images.SetKeyName(19, "")
        Me.LargeImage.Images.SetKeyName(20, "")
        '
        'SmallImageStatus
        '
        Me.SmallImageStatus.ImageStream = CType(resources.GetObject("SmallImageStatus.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SmallImageStatus.Images.SetKeyName(0, "")
        Me.SmallImageStatus.Images.SetKeyName(1, "")
        Me.SmallImageStatus.Images.SetKeyName(2, "")
        Me.SmallImageStatus.Images.SetKeyName(3, "")
        Me.SmallImageStatus.Images.SetKeyName(4, "")
        Me.SmallImageStatus.Images.SetKeyName(5, "")
        Me.SmallImageStatus.Images.SetKeyName(6, "")
        '
        'XtraMinetraToolBar1
        '
        Me.XtraMinetraToolBar1.Location = New System.Drawing.Point(772, 143)
        Me.XtraMinetraToolBar1.Size = New System.Drawing.Size(47, 288)
        '
        'HomePage
        '
        Me.HomePage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.HomeGroup})
        Me.HomePage.Name = "RibbonPage1"
        Me.HomePage.Text = "Archivos"
        '
        'HomeGroup
        '
        Me.HomeGroup.ItemLinks.Add(Me.OpenAppButton)
        Me.HomeGroup.ItemLinks.Add(Me.OpenSecondAppButton)
        Me.HomeGroup.ItemLinks.Add(Me.ThirdAppButton)
        Me.HomeGroup.Name = "RibbonPageGroup1"
        Me.HomeGroup.Text = "C#5000"
        '
        'OpenAppButton
        '
        Me.OpenAppButton.Caption = "Cancelación de Facturas de Clientes"
        Me.OpenAppButton.Id = 49
        Me.OpenAppButton.ImageOptions.Image = CType(resources.GetObject("BarButtonItem1.ImageOptions.Image"), System.Drawing.Image)
        Me.OpenAppButton.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem1.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.OpenAppButton.Name = "BarButtonItem1"
        '
        'OpenSecondAppButton
        '
        Me.OpenSecondAppButton.Caption = "Cancelación de Abonos por Saldo"
        Me.OpenSecondAppButton.Id = 50
        Me.OpenSecondAppButton.ImageOptions.Image = CType(resources.GetObject("BarButtonItem2.ImageOptions.Image"), System.Drawing.Image)
        Me.OpenSecondAppButton.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem2.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.OpenSecondAppButton.Name = "BarButtonItem2"
        '
        'ThirdAppButton
        '
        Me.ThirdAppButton.Caption = "Cancelación automática de Facturas de Clientes"
        Me.ThirdAppButton.Id = 52
        Me.ThirdAppButton.ImageOptions.Image = CType(resources.GetObject("BarButtonItem3.ImageOptions.Image"), System.Drawing.Image)
        Me.ThirdAppButton.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem3.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.ThirdAppButton.Name = "BarButtonItem3"
        '
        'OpenOptionButton
        '
        Me.OpenOptionButton.Caption = "Cancelación de Facturas de Proveedores"
        Me.OpenOptionButton.Id = 51
        Me.OpenOptionButton.ImageOptions.Image = CType(resources.GetObject("BarButtonItem4.ImageOptions.Image"), System.Drawing.Image)
        Me.OpenOptionButton.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem4.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.OpenOptionButton.Name = "BarButtonItem4"
        '
        'SecondPage
        '
        Me.SecondPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.SecondGroup})
        Me.SecondPage.Name = "RibbonPage2"
        Me.SecondPage.Text = "Contabilidad"
        '
        'SecondGroup
        '
        Me.SecondGroup.ItemLinks.Add(Me.RunOptionButton)
        Me.SecondGroup.Name = "RibbonPageGroup2"
        Me.SecondGroup.Text = "Contabilidad"
        '
        'RunOptionButton
        '
        Me.RunOptionButton.Caption = "Cancelación de Partidas"
        Me.RunOptionButton.Id = 53
        Me.RunOptionButton.ImageOptions.Image = CType(resources.GetObject("BarButtonItem5.ImageOptions.Image"), System.Drawing.Image)
        Me.RunOptionButton.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem5.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.RunOptionButton.Name = "BarButtonItem5"
        '
        'ThirdPage
        '
        Me.ThirdPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.ThirdGroup})
        Me.ThirdPage.Name = "RibbonPage4"
        Me.ThirdPage.Text = "Seguridad"
        '
        'ThirdGroup
        '
        Me.ThirdGroup.ItemLinks.Add(Me.OpenOptionButton)
        Me.ThirdGroup.ItemLinks.Add(Me.OpenSettingsButton)
        Me.ThirdGroup.Name = "RibbonPageGroup4"
        Me.ThirdGroup.Text = "Seguridad"
        '
        'OpenSettingsButton
        '
        Me.OpenSettingsButton.Caption = "Seguridad"
        Me.OpenSettingsButton.Id = 1
        Me.OpenSettingsButton.ImageOptions.Image = CType(resources.GetObject("BarButtonItem6.ImageOptions.Image"), System.Drawing.Image)
        Me.OpenSettingsButton.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem6.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.OpenSettingsButton.Name = "BarButtonItem6"
        '
        'ToolsPage
        '
        Me.ToolsPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.ToolsGroup})
        Me.ToolsPage.Name = "RibbonPage3"
        Me.ToolsPage.Text = "Cuentas por Pagar"
        '
        'ToolsGroup
        '
        Me.ToolsGroup.ItemLinks.Add(Me.HelpButton)
        Me.ToolsGroup.Name = "RibbonPageGroup3"
        Me.ToolsGroup.Text = "Facturas"
        '
        'HelpButton
        '
        Me.HelpButton.Caption = "Cúmulos de Cancelación"
        Me.HelpButton.Description = "Ayuda de Pago a Proveedores desde ""C#5000"" Electrónica"
        Me.HelpButton.Id = 55
        Me.HelpButton.ImageOptions.Image = CType(resources.GetObject("BarButtonItem7.ImageOptions.Image"), System.Drawing.Image)
        Me.HelpButton.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem7.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.HelpButton.Name = "BarButtonItem7"
        '
        'ApplicationMenu
        '
        Me.ApplicationMenu.ItemLinks.Add(Me.FileMenu, True)
        Me.ApplicationMenu.ItemLinks.Add(Me.SettingsMenu)
        Me.ApplicationMenu.ItemLinks.Add(Me.ReportsMenu)
        Me.ApplicationMenu.ItemLinks.Add(Me.HelpMenu)
        Me.ApplicationMenu.Name = "PopupMenu1"
        Me.ApplicationMenu.Ribbon = Me.RibbonControl
        '
        'FileMenu
        '
        Me.FileMenu.Caption = "Archivos"
        Me.FileMenu.Id = 3
        Me.FileMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.OpenAppButton, "Cancelación de Facturas de Clientes"), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.OpenSecondAppButton, ""), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.ThirdAppButton, "")})
        Me.FileMenu.Name = "BarSubItem1"
        '
        'SettingsMenu
        '
        Me.SettingsMenu.Caption = "Seguridad"
        Me.SettingsMenu.Id = 5
        Me.SettingsMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.OpenOptionButton, "Configuración del Sistema"), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.OpenSettingsButton, "Dudas con la Configuración del Sistema")})
        Me.SettingsMenu.Name = "BarSubItem4"
        '
        'ReportsMenu
        '
        Me.ReportsMenu.Caption = "Contabilidad"
        Me.ReportsMenu.Id = 2
        Me.ReportsMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.RunOptionButton, "Nueva Cobranza...")})
        Me.ReportsMenu.Name = "BarSubItem2"
        '
        'HelpMenu
        '
        Me.HelpMenu.Caption = "Cuentas por Pagar"
        Me.HelpMenu.Id = 4
        Me.HelpMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.HelpButton, "Control de Pagos ...")})
        Me.HelpMenu.Name = "BarSubItem3"
        '
        'MainForm
        '
        Me.Appearance.Image = CType(resources.GetObject("MainForm.Appearance.Image"), System.Drawing.Image)
        Me.Appearance.Options.UseImage = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(819, 462)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "MainForm"
        Me.Text = "Administrador"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LargeImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmallImageStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainApplicationMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ApplicationMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OpenAppButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OpenSecondAppButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OpenOptionButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents HomePage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents HomeGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents SecondPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents SecondGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ThirdPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents ThirdGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ThirdAppButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RunOptionButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents HelpButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ToolsPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents ToolsGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ApplicationMenu As DevExpress.XtraBars.PopupMenu
    Friend WithEvents FileMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents ReportsMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents HelpMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents SettingsMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents OpenSettingsButton As DevExpress.XtraBars.BarButtonItem
End Class
