<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SmtpSettingsForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem14 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem17 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem15 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip8 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem16 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem18 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem17 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip9 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem18 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem19 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem19 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip10 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem20 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem20 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem21 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip11 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem22 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem21 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem23 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip12 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem24 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem22 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem25 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem26 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem23 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem27 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SmtpSettingsForm))
        Me.SettingsPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.SettingsPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.SaveButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.LayoutControl = New DevExpress.XtraLayout.LayoutControl()
        Me.SendTestButton = New DevExpress.XtraEditors.SimpleButton()
        Me.LoginEdit = New DevExpress.XtraEditors.TextEdit()
        Me.SslCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.PortEdit = New DevExpress.XtraEditors.TextEdit()
        Me.PasswordEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ServerEdit = New DevExpress.XtraEditors.TextEdit()
        Me.RootGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ServerItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.PasswordItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.PortItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SslItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LoginItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ButtonItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LargeImages = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl.SuspendLayout()
        CType(Me.LoginEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SslCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PortEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PasswordEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServerEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServerItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PasswordItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PortItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SslItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LoginItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LargeImages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.SaveButtonItem})
        Me.RibbonControl.LargeImages = Me.LargeImages
        Me.RibbonControl.MaxItemId = 10
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.SettingsPage})
        Me.RibbonControl.Size = New System.Drawing.Size(455, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.LayoutControl)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(455, 116)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "Folder.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "Empty_24x24.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "Create_Table_24x24.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "Delete_24x24.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "Drop_Table_24x24.png")
        '
        'SettingsPage
        '
        Me.SettingsPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.SettingsPageGroup})
        Me.SettingsPage.Name = "SettingsPage"
        Me.SettingsPage.Text = "Configuraciones"
        '
        'SettingsPageGroup
        '
        Me.SettingsPageGroup.ItemLinks.Add(Me.SaveButtonItem)
        Me.SettingsPageGroup.Name = "SettingsPageGroup"
        Me.SettingsPageGroup.Text = "Guardar"
        '
        'SaveButtonItem
        '
        Me.SaveButtonItem.Caption = "Probar Configuración Correo"
        Me.SaveButtonItem.Id = 9
        Me.SaveButtonItem.ImageOptions.LargeImageIndex = 0
        Me.SaveButtonItem.Name = "SaveButtonItem"
        ToolTipTitleItem14.Text = "Probar Configuración Correo"
        ToolTipItem17.LeftIndent = 6
        ToolTipItem17.Text = "Probar la configuración de correo primero a una dirección personal"
        ToolTipTitleItem15.LeftIndent = 6
        ToolTipTitleItem15.Text = "<b>Sugerencia</b>"
        SuperToolTip1.Items.Add(ToolTipTitleItem14)
        SuperToolTip1.Items.Add(ToolTipItem17)
        SuperToolTip1.Items.Add(ToolTipTitleItem15)
        Me.SaveButtonItem.SuperTip = SuperToolTip1
        '
        'LayoutControl
        '
        Me.LayoutControl.Controls.Add(Me.SendTestButton)
        Me.LayoutControl.Controls.Add(Me.LoginEdit)
        Me.LayoutControl.Controls.Add(Me.SslCheckEdit)
        Me.LayoutControl.Controls.Add(Me.PortEdit)
        Me.LayoutControl.Controls.Add(Me.PasswordEdit)
        Me.LayoutControl.Controls.Add(Me.ServerEdit)
        Me.LayoutControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl.Name = "LayoutControl"
        Me.LayoutControl.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl.Root = Me.RootGroup
        Me.LayoutControl.Size = New System.Drawing.Size(455, 116)
        Me.LayoutControl.TabIndex = 0
        Me.LayoutControl.Text = "LayoutControl"
        '
        'SendTestButton
        '
        Me.SendTestButton.Location = New System.Drawing.Point(329, 80)
        Me.SendTestButton.Name = "SendTestButton"
        Me.SendTestButton.Size = New System.Drawing.Size(114, 22)
        Me.SendTestButton.StyleController = Me.LayoutControl
        ToolTipTitleItem16.Text = "Buscar Servidor"
        ToolTipItem18.LeftIndent = 6
        ToolTipItem18.Text = ""
        ToolTipTitleItem17.LeftIndent = 6
        ToolTipTitleItem17.Text = "<b>Sugerencia</b>"
        SuperToolTip8.Items.Add(ToolTipTitleItem16)
        SuperToolTip8.Items.Add(ToolTipItem18)
        SuperToolTip8.Items.Add(ToolTipTitleItem17)
        Me.SendTestButton.SuperTip = SuperToolTip8
        Me.SendTestButton.TabIndex = 10
        Me.SendTestButton.Text = "Buscar Servidor"
        '
        'LoginEdit
        '
        Me.LoginEdit.Location = New System.Drawing.Point(87, 36)
        Me.LoginEdit.MenuManager = Me.RibbonControl
        Me.LoginEdit.Name = "LoginEdit"
        Me.LoginEdit.Size = New System.Drawing.Size(138, 20)
        Me.LoginEdit.StyleController = Me.LayoutControl
        ToolTipTitleItem18.Text = "Correo"
        ToolTipItem19.LeftIndent = 6
        ToolTipItem19.Text = ""
        ToolTipTitleItem19.LeftIndent = 6
        ToolTipTitleItem19.Text = "<b>Sugerencia</b>"
        SuperToolTip9.Items.Add(ToolTipTitleItem18)
        SuperToolTip9.Items.Add(ToolTipItem19)
        SuperToolTip9.Items.Add(ToolTipTitleItem19)
        Me.LoginEdit.SuperTip = SuperToolTip9
        Me.LoginEdit.TabIndex = 9
        '
        'SslCheckEdit
        '
        Me.SslCheckEdit.Location = New System.Drawing.Point(85, 60)
        Me.SslCheckEdit.MenuManager = Me.RibbonControl
        Me.SslCheckEdit.Name = "SslCheckEdit"
        Me.SslCheckEdit.Properties.Caption = "Si"
        Me.SslCheckEdit.Size = New System.Drawing.Size(140, 19)
        Me.SslCheckEdit.StyleController = Me.LayoutControl
        ToolTipTitleItem20.Text = "Si"
        ToolTipItem20.LeftIndent = 6
        ToolTipItem20.Text = ""
        ToolTipTitleItem21.LeftIndent = 6
        ToolTipTitleItem21.Text = "<b>Sugerencia</b>"
        SuperToolTip10.Items.Add(ToolTipTitleItem20)
        SuperToolTip10.Items.Add(ToolTipItem20)
        SuperToolTip10.Items.Add(ToolTipTitleItem21)
        Me.SslCheckEdit.SuperTip = SuperToolTip10
        Me.SslCheckEdit.TabIndex = 8
        '
        'PortEdit
        '
        Me.PortEdit.Location = New System.Drawing.Point(304, 12)
        Me.PortEdit.MenuManager = Me.RibbonControl
        Me.PortEdit.Name = "PortEdit"
        Me.PortEdit.Properties.Mask.EditMask = "n0"
        Me.PortEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.PortEdit.Size = New System.Drawing.Size(139, 20)
        Me.PortEdit.StyleController = Me.LayoutControl
        ToolTipTitleItem22.Text = "Puerto"
        ToolTipItem21.LeftIndent = 6
        ToolTipItem21.Text = ""
        ToolTipTitleItem23.LeftIndent = 6
        ToolTipTitleItem23.Text = "<b>Sugerencia</b>"
        SuperToolTip11.Items.Add(ToolTipTitleItem22)
        SuperToolTip11.Items.Add(ToolTipItem21)
        SuperToolTip11.Items.Add(ToolTipTitleItem23)
        Me.PortEdit.SuperTip = SuperToolTip11
        Me.PortEdit.TabIndex = 6
        '
        'PasswordEdit
        '
        Me.PasswordEdit.Location = New System.Drawing.Point(304, 36)
        Me.PasswordEdit.MenuManager = Me.RibbonControl
        Me.PasswordEdit.Name = "PasswordEdit"
        Me.PasswordEdit.Properties.UseSystemPasswordChar = True
        Me.PasswordEdit.Size = New System.Drawing.Size(139, 20)
        Me.PasswordEdit.StyleController = Me.LayoutControl
        ToolTipTitleItem24.Text = "Password"
        ToolTipItem22.LeftIndent = 6
        ToolTipItem22.Text = ""
        ToolTipTitleItem25.LeftIndent = 6
        ToolTipTitleItem25.Text = "<b>Sugerencia</b>"
        SuperToolTip12.Items.Add(ToolTipTitleItem24)
        SuperToolTip12.Items.Add(ToolTipItem22)
        SuperToolTip12.Items.Add(ToolTipTitleItem25)
        Me.PasswordEdit.SuperTip = SuperToolTip12
        Me.PasswordEdit.TabIndex = 5
        '
        'ServerEdit
        '
        Me.ServerEdit.Location = New System.Drawing.Point(87, 12)
        Me.ServerEdit.MenuManager = Me.RibbonControl
        Me.ServerEdit.Name = "ServerEdit"
        Me.ServerEdit.Size = New System.Drawing.Size(138, 20)
        Me.ServerEdit.StyleController = Me.LayoutControl
        ToolTipTitleItem26.Text = "Servidor"
        ToolTipItem23.LeftIndent = 6
        ToolTipItem23.Text = ""
        ToolTipTitleItem27.LeftIndent = 6
        ToolTipTitleItem27.Text = "<b>Sugerencia</b>"
        SuperToolTip2.Items.Add(ToolTipTitleItem26)
        SuperToolTip2.Items.Add(ToolTipItem23)
        SuperToolTip2.Items.Add(ToolTipTitleItem27)
        Me.ServerEdit.SuperTip = SuperToolTip2
        Me.ServerEdit.TabIndex = 4
        '
        'RootGroup
        '
        Me.RootGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.RootGroup.GroupBordersVisible = False
        Me.RootGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ServerItem, Me.PasswordItem, Me.PortItem, Me.SslItem, Me.LoginItem, Me.ButtonItem})
        Me.RootGroup.Name = "RootGroup"
        Me.RootGroup.Size = New System.Drawing.Size(455, 116)
        Me.RootGroup.TextVisible = False
        '
        'ServerItem
        '
        Me.ServerItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.ServerItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.ServerItem.Control = Me.ServerEdit
        Me.ServerItem.Location = New System.Drawing.Point(0, 0)
        Me.ServerItem.Name = "ServerItem"
        Me.ServerItem.Size = New System.Drawing.Size(217, 24)
        Me.ServerItem.Text = "Servidor"
        Me.ServerItem.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.ServerItem.TextSize = New System.Drawing.Size(70, 13)
        Me.ServerItem.TextToControlDistance = 5
        '
        'PasswordItem
        '
        Me.PasswordItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.PasswordItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.PasswordItem.Control = Me.PasswordEdit
        Me.PasswordItem.Location = New System.Drawing.Point(217, 24)
        Me.PasswordItem.Name = "PasswordItem"
        Me.PasswordItem.Size = New System.Drawing.Size(218, 24)
        Me.PasswordItem.Text = "Password"
        Me.PasswordItem.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.PasswordItem.TextSize = New System.Drawing.Size(70, 13)
        Me.PasswordItem.TextToControlDistance = 5
        '
        'PortItem
        '
        Me.PortItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.PortItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.PortItem.Control = Me.PortEdit
        Me.PortItem.Location = New System.Drawing.Point(217, 0)
        Me.PortItem.Name = "PortItem"
        Me.PortItem.Size = New System.Drawing.Size(218, 24)
        Me.PortItem.Text = "Puerto"
        Me.PortItem.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.PortItem.TextSize = New System.Drawing.Size(70, 13)
        Me.PortItem.TextToControlDistance = 5
        '
        'SslItem
        '
        Me.SslItem.Control = Me.SslCheckEdit
        Me.SslItem.Location = New System.Drawing.Point(0, 48)
        Me.SslItem.Name = "SslItem"
        Me.SslItem.Size = New System.Drawing.Size(217, 48)
        Me.SslItem.Spacing = New DevExpress.XtraLayout.Utils.Padding(73, 0, 0, 0)
        Me.SslItem.TextSize = New System.Drawing.Size(0, 0)
        Me.SslItem.TextVisible = False
        '
        'LoginItem
        '
        Me.LoginItem.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LoginItem.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LoginItem.Control = Me.LoginEdit
        Me.LoginItem.Location = New System.Drawing.Point(0, 24)
        Me.LoginItem.Name = "LoginItem"
        Me.LoginItem.Size = New System.Drawing.Size(217, 24)
        Me.LoginItem.Text = "Correo"
        Me.LoginItem.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LoginItem.TextSize = New System.Drawing.Size(70, 13)
        Me.LoginItem.TextToControlDistance = 5
        '
        'ButtonItem
        '
        Me.ButtonItem.Control = Me.SendTestButton
        Me.ButtonItem.Location = New System.Drawing.Point(217, 48)
        Me.ButtonItem.Name = "ButtonItem"
        Me.ButtonItem.Size = New System.Drawing.Size(218, 48)
        Me.ButtonItem.Spacing = New DevExpress.XtraLayout.Utils.Padding(100, 0, 20, 0)
        Me.ButtonItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ButtonItem.TextVisible = False
        '
        'LargeImages
        '
        Me.LargeImages.ImageSize = New System.Drawing.Size(32, 32)
        Me.LargeImages.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.LargeImages.Images.SetKeyName(0, "_32x32_Configure.png")
        '
        'SmtpSettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(455, 277)
        Me.Name = "SmtpSettingsForm"
        Me.Text = "Configuración Cuenta Correo"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl.ResumeLayout(False)
        CType(Me.LoginEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SslCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PortEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PasswordEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServerEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServerItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PasswordItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PortItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SslItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LoginItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LargeImages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SettingsPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents SettingsPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents LargeImages As DevExpress.Utils.ImageCollection
    Friend WithEvents LayoutControl As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents SendTestButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LoginEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SslCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents PortEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PasswordEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ServerEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RootGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ServerItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PasswordItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PortItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SslItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LoginItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ButtonItem As DevExpress.XtraLayout.LayoutControlItem
End Class
