<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class GeneralConfigForm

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GeneralConfigForm))
        Me.SettingsTabs = New DevExpress.XtraTab.XtraTabControl()
        Me.GeneralTab = New DevExpress.XtraTab.XtraTabPage()
        Me.ContentPanel = New DevExpress.XtraEditors.PanelControl()
        Me.SettingsLayout = New DevExpress.XtraLayout.LayoutControl()
        Me.CfdiProductionCheck = New DevExpress.XtraEditors.CheckEdit()
        Me.PsecfdiCombo = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.RootGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ComboItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CheckItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GeneralPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.GeneralPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.SaveItem = New DevExpress.XtraBars.BarButtonItem()
        Me.components = New System.ComponentModel.Container()
        Me.LargeImages = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ValidationErrors = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SettingsTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SettingsTabs.SuspendLayout()
        Me.GeneralTab.SuspendLayout()
        CType(Me.ContentPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContentPanel.SuspendLayout()
        CType(Me.SettingsLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SettingsLayout.SuspendLayout()
        CType(Me.CfdiProductionCheck.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PsecfdiCombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LargeImages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValidationErrors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.SaveItem})
        Me.RibbonControl.LargeImages = Me.LargeImages
        Me.RibbonControl.MaxItemId = 10
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.GeneralPage})
        Me.RibbonControl.Size = New System.Drawing.Size(410, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.SettingsTabs)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(410, 88)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "")
        '
        'SettingsTabs
        '
        Me.SettingsTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SettingsTabs.Location = New System.Drawing.Point(0, 0)
        Me.SettingsTabs.Name = "XtraTabControl1"
        Me.SettingsTabs.SelectedTabPage = Me.GeneralTab
        Me.SettingsTabs.Size = New System.Drawing.Size(410, 88)
        Me.SettingsTabs.TabIndex = 0
        Me.SettingsTabs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.GeneralTab})
        '
        'GeneralTab
        '
        Me.GeneralTab.Controls.Add(Me.ContentPanel)
        Me.GeneralTab.Name = "XtraTabPage1"
        Me.GeneralTab.Size = New System.Drawing.Size(404, 60)
        Me.GeneralTab.Text = "Opciones"
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.SettingsLayout)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentPanel.Location = New System.Drawing.Point(0, 0)
        Me.ContentPanel.Name = "PanelControl2"
        Me.ContentPanel.Size = New System.Drawing.Size(404, 60)
        Me.ContentPanel.TabIndex = 0
        '
        'SettingsLayout
        '
        Me.SettingsLayout.Controls.Add(Me.CfdiProductionCheck)
        Me.SettingsLayout.Controls.Add(Me.PsecfdiCombo)
        Me.SettingsLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SettingsLayout.Location = New System.Drawing.Point(2, 2)
        Me.SettingsLayout.Name = "LayoutControl2"
        Me.SettingsLayout.OptionsView.UseDefaultDragAndDropRendering = False
        Me.SettingsLayout.Root = Me.RootGroup
        Me.SettingsLayout.Size = New System.Drawing.Size(400, 56)
        Me.SettingsLayout.TabIndex = 1
        Me.SettingsLayout.Text = "LayoutControl2"
        '
        'CfdiProductionCheck
        '
        Me.CfdiProductionCheck.Location = New System.Drawing.Point(293, 12)
        Me.CfdiProductionCheck.MenuManager = Me.RibbonControl
        Me.CfdiProductionCheck.Name = "CXCNOEXIGIBLECheck"
        Me.CfdiProductionCheck.Properties.Caption = "Activar CxC NoExigible"
        Me.CfdiProductionCheck.Size = New System.Drawing.Size(95, 19)
        Me.CfdiProductionCheck.StyleController = Me.SettingsLayout
        ToolTipTitleItem1.Text = "Activar CxC NoExigible"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Permite ver cuentas por cobrar a clientes con cuentas por pagar en proveedores"
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = "Presiona <b>F1</b> para obtener ayuda"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.CfdiProductionCheck.SuperTip = SuperToolTip1
        Me.CfdiProductionCheck.TabIndex = 5
        '
        'PsecfdiCombo
        '
        Me.PsecfdiCombo.Location = New System.Drawing.Point(61, 12)
        Me.PsecfdiCombo.MenuManager = Me.RibbonControl
        Me.PsecfdiCombo.Name = "PSECFDIconsultasCombo"
        Me.PsecfdiCombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.PsecfdiCombo.Size = New System.Drawing.Size(208, 20)
        Me.PsecfdiCombo.StyleController = Me.SettingsLayout
        ToolTipTitleItem3.Text = ""
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Permite seleccionar un proveedor de timbrado para consultas de comprobantes"
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "Presiona <b>F1</b> para obtener ayuda"
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        Me.PsecfdiCombo.SuperTip = SuperToolTip2
        Me.PsecfdiCombo.TabIndex = 4
        '
        'RootGroup
        '
        Me.RootGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.RootGroup.GroupBordersVisible = False
        Me.RootGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ComboItem, Me.CheckItem})
        Me.RootGroup.Name = "Root"
        Me.RootGroup.Size = New System.Drawing.Size(400, 56)
        Me.RootGroup.TextVisible = False
        '
        'ComboItem
        '
        Me.ComboItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ComboItem.AppearanceItemCaption.Options.UseForeColor = True
        Me.ComboItem.Control = Me.PsecfdiCombo
        Me.ComboItem.Location = New System.Drawing.Point(0, 0)
        Me.ComboItem.Name = "PSECFDIConsultasLayoutControlItem"
        Me.ComboItem.Size = New System.Drawing.Size(261, 36)
        Me.ComboItem.Text = "Timbrador"
        Me.ComboItem.TextSize = New System.Drawing.Size(46, 13)
        '
        'CheckItem
        '
        Me.CheckItem.Control = Me.CfdiProductionCheck
        Me.CheckItem.Location = New System.Drawing.Point(261, 0)
        Me.CheckItem.Name = "CXCNOEXIGIBLECheckLayoutControlItem"
        Me.CheckItem.Size = New System.Drawing.Size(119, 36)
        Me.CheckItem.Spacing = New DevExpress.XtraLayout.Utils.Padding(20, 0, 0, 0)
        Me.CheckItem.TextSize = New System.Drawing.Size(0, 0)
        Me.CheckItem.TextVisible = False
        '
        'GeneralPage
        '
        Me.GeneralPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.GeneralPageGroup})
        Me.GeneralPage.Name = "RibbonPage1"
        Me.GeneralPage.Text = "Guardar"
        '
        'GeneralPageGroup
        '
        Me.GeneralPageGroup.ItemLinks.Add(Me.SaveItem)
        Me.GeneralPageGroup.Name = "RibbonPageGroup1"
        Me.GeneralPageGroup.Text = "Opciones"
        '
        'SaveItem
        '
        Me.SaveItem.Caption = "Guardar Opciones Globales"
        Me.SaveItem.Id = 9
        Me.SaveItem.ImageOptions.LargeImageIndex = 0
        Me.SaveItem.Name = "GuardarDesktopButton"
        ToolTipTitleItem5.Text = "Guardar Opciones Globales"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Guarda las opciones de configuración de la aplicación cliente"
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = "Presiona <b>F1</b> para obtener ayuda"
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        Me.SaveItem.SuperTip = SuperToolTip3
        '
        'LargeImages
        '
        Me.LargeImages.ImageSize = New System.Drawing.Size(32, 32)
        Me.LargeImages.ImageStream = CType(resources.GetObject("Imagecollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.LargeImages.Images.SetKeyName(0, "Save.ico")
        '
        'ValidationErrors
        '
        Me.ValidationErrors.ContainerControl = Me
        '
        'GeneralConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(410, 249)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GuardarciasForm"
        Me.Text = "Opciones Globales"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SettingsTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SettingsTabs.ResumeLayout(False)
        Me.GeneralTab.ResumeLayout(False)
        CType(Me.ContentPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContentPanel.ResumeLayout(False)
        CType(Me.SettingsLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SettingsLayout.ResumeLayout(False)
        CType(Me.CfdiProductionCheck.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PsecfdiCombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LargeImages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValidationErrors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LargeImages As DevExpress.Utils.ImageCollection
    Friend WithEvents GeneralPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents GeneralPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents SettingsTabs As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents GeneralTab As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ContentPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents SettingsLayout As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents CfdiProductionCheck As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents PsecfdiCombo As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents RootGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ComboItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CheckItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ValidationErrors As System.Windows.Forms.ErrorProvider

End Class
