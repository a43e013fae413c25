<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class xVNC100010
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(xVNC100010))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem1 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem2 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem3 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem4 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.RibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.SaveConfigButton = New DevExpress.XtraBars.BarButtonItem()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.ValListasTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.txtFormatOutputNameTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.chkFormatOutputNameCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.SinfButtonEdit = New DevExpress.XtraEditors.ButtonEdit()
        Me.GuardataButtonEdit = New DevExpress.XtraEditors.ButtonEdit()
        Me.SendGuardataCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.PDFRequiresCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.SendResultsToSuppliersCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.EmailForResultsTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.CloseWhenFinishCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.AutoStartCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.SendEmailResultsCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.ImportProcessSortByComboBoxEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ValidateXMLCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.AllowImportUnauthorizedCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.ImportCFDIdentityCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.OldDaysAllowedForImportSpinEdit = New DevExpress.XtraEditors.SpinEdit()
        Me.ImportedDirectoryButtonEdit = New DevExpress.XtraEditors.ButtonEdit()
        Me.ImportInputDirectoryButtonEdit = New DevExpress.XtraEditors.ButtonEdit()
        Me.ValidarSoloEnSATCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.IsDigitalizadorValidaNETCheckEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.ValInternaComboBoxEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.ValListasTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFormatOutputNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFormatOutputNameCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SinfButtonEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GuardataButtonEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SendGuardataCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PDFRequiresCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SendResultsToSuppliersCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmailForResultsTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CloseWhenFinishCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoStartCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SendEmailResultsCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportProcessSortByComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValidateXMLCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AllowImportUnauthorizedCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportCFDIdentityCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OldDaysAllowedForImportSpinEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportedDirectoryButtonEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportInputDirectoryButtonEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValidarSoloEnSATCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsDigitalizadorValidaNETCheckEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValInternaComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject("RibbonControl.ApplicationButtonImageOptions.Image"), System.Drawing.Image)
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.SaveConfigButton})
        Me.RibbonControl.MaxItemId = 11
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage})
        Me.RibbonControl.SearchEditItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.RibbonControl.SearchEditItem.EditWidth = 150
        Me.RibbonControl.SearchEditItem.Id = -5000
        Me.RibbonControl.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.Size = New System.Drawing.Size(806, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.LayoutControl1)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(806, 438)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "exit_24_hot.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "user_32.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "win_32_hot.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "Help.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "1412975925_Revert.png")
        '
        'RibbonPage
        '
        Me.RibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup})
        Me.RibbonPage.Name = "RibbonPage"
        Me.RibbonPage.Text = "General"
        '
        'RibbonPageGroup
        '
        Me.RibbonPageGroup.ItemLinks.Add(Me.SaveConfigButton)
        Me.RibbonPageGroup.Name = "RibbonPageGroup"
        Me.RibbonPageGroup.Text = "General"
        '
        'SaveConfigButton
        '
        Me.SaveConfigButton.Caption = "Guardar"
        Me.SaveConfigButton.Id = 10
        Me.SaveConfigButton.ImageOptions.Image = CType(resources.GetObject("SaveConfigButton.ImageOptions.Image"), System.Drawing.Image)
        Me.SaveConfigButton.ImageOptions.LargeImage = CType(resources.GetObject("SaveConfigButton.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.SaveConfigButton.Name = "SaveConfigButton"
        ToolTipTitleItem1.Text = "Guardar configuración"
        ToolTipItem1.Text = "Permite guardar la configuración general ingresada."
        ToolTipTitleItem2.Text = "RalleNia"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.SaveConfigButton.SuperTip = SuperToolTip1
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.GroupControl1)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.Root
        Me.LayoutControl1.Size = New System.Drawing.Size(806, 438)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'GroupControl1
        '
        Me.GroupControl1.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 6.6!, System.Drawing.FontStyle.Bold)
        Me.GroupControl1.AppearanceCaption.Options.UseFont = True
        Me.GroupControl1.Controls.Add(Me.LayoutControl2)
        Me.GroupControl1.Location = New System.Drawing.Point(12, -59)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(765, 485)
        Me.GroupControl1.TabIndex = 4
        Me.GroupControl1.Text = "Configuración general"
        '
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.ValListasTextEdit)
        Me.LayoutControl2.Controls.Add(Me.txtFormatOutputNameTextEdit)
        Me.LayoutControl2.Controls.Add(Me.chkFormatOutputNameCheckEdit)
        Me.LayoutControl2.Controls.Add(Me.SinfButtonEdit)
        Me.LayoutControl2.Controls.Add(Me.GuardataButtonEdit)
        Me.LayoutControl2.Controls.Add(Me.SendGuardataCheckEdit)
        Me.LayoutControl2.Controls.Add(Me.PDFRequiresCheckEdit)
        Me.LayoutControl2.Controls.Add(Me.SendResultsToSuppliersCheckEdit)
        Me.LayoutControl2.Controls.Add(Me.EmailForResultsTextEdit)
        Me.LayoutControl2.Controls.Add(Me.CloseWhenFinishCheckEdit)
        Me.LayoutControl2.Controls.Add(Me.AutoStartCheckEdit)
        Me.LayoutControl2.Controls.Add(Me.SendEmailResultsCheckEdit)
        Me.LayoutControl2.Controls.Add(Me.ImportProcessSortByComboBoxEdit)
        Me.LayoutControl2.Controls.Add(Me.ValidateXMLCheckEdit)
        Me.LayoutControl2.Controls.Add(Me.AllowImportUnauthorizedCheckEdit)
        Me.LayoutControl2.Controls.Add(Me.ImportCFDIdentityCheckEdit)
        Me.LayoutControl2.Controls.Add(Me.OldDaysAllowedForImportSpinEdit)
        Me.LayoutControl2.Controls.Add(Me.ImportedDirectoryButtonEdit)
        Me.LayoutControl2.Controls.Add(Me.ImportInputDirectoryButtonEdit)
        Me.LayoutControl2.Controls.Add(Me.ValidarSoloEnSATCheckEdit)
        Me.LayoutControl2.Controls.Add(Me.IsDigitalizadorValidaNETCheckEdit)
        Me.LayoutControl2.Controls.Add(Me.ValInternaComboBoxEdit)
        Me.LayoutControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl2.Location = New System.Drawing.Point(2, 20)
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(559, 249, 475, 468))
        Me.LayoutControl2.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl2.Root = Me.LayoutControlGroup1
        Me.LayoutControl2.Size = New System.Drawing.Size(761, 463)
        Me.LayoutControl2.TabIndex = 0
        Me.LayoutControl2.Text = "LayoutControl2"
        '
        'ValListasTextEdit
        '
        Me.ValListasTextEdit.Location = New System.Drawing.Point(497, 317)
        Me.ValListasTextEdit.MenuManager = Me.RibbonControl
        Me.ValListasTextEdit.Name = "ValListasTextEdit"
        Me.ValListasTextEdit.Size = New System.Drawing.Size(252, 20)
        Me.ValListasTextEdit.StyleController = Me.LayoutControl2
        ToolTipTitleItem3.Text = "Listas Negras"
        ToolTipItem2.Text = "1 - Incumplidos" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2 - Nolocalizados" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3 - Presuntos" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4 - Defini" &
    "tivos" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "5 - Desvirtuaron" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Ej.: 4,5)"
        ToolTipTitleItem4.Text = "RalleNia"
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipSeparatorItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        Me.ValListasTextEdit.SuperTip = SuperToolTip2
        Me.ValListasTextEdit.TabIndex = 41
        '
        'txtFormatOutputNameTextEdit
        '
        Me.txtFormatOutputNameTextEdit.Location = New System.Drawing.Point(260, 341)
        Me.txtFormatOutputNameTextEdit.MenuManager = Me.RibbonControl
        Me.txtFormatOutputNameTextEdit.Name = "txtFormatOutputNameTextEdit"
        Me.txtFormatOutputNameTextEdit.Size = New System.Drawing.Size(489, 20)
        Me.txtFormatOutputNameTextEdit.StyleController = Me.LayoutControl2
        Me.txtFormatOutputNameTextEdit.TabIndex = 40
        '
        'chkFormatOutputNameCheckEdit
        '
        Me.chkFormatOutputNameCheckEdit.Location = New System.Drawing.Point(12, 341)
        Me.chkFormatOutputNameCheckEdit.MenuManager = Me.RibbonControl
        Me.chkFormatOutputNameCheckEdit.Name = "chkFormatOutputNameCheckEdit"
        Me.chkFormatOutputNameCheckEdit.Properties.Caption = "Formato [Nombre] archivos exportados"
        Me.chkFormatOutputNameCheckEdit.Size = New System.Drawing.Size(244, 19)
        Me.chkFormatOutputNameCheckEdit.StyleController = Me.LayoutControl2
        Me.chkFormatOutputNameCheckEdit.TabIndex = 39
        '
        'SinfButtonEdit
        '
        Me.SinfButtonEdit.Location = New System.Drawing.Point(261, 419)
        Me.SinfButtonEdit.MenuManager = Me.RibbonControl
        Me.SinfButtonEdit.Name = "SinfButtonEdit"
        Me.SinfButtonEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SinfButtonEdit.Size = New System.Drawing.Size(238, 20)
        Me.SinfButtonEdit.StyleController = Me.LayoutControl2
        Me.SinfButtonEdit.TabIndex = 38
        '
        'GuardataButtonEdit
        '
        Me.GuardataButtonEdit.Location = New System.Drawing.Point(261, 395)
        Me.GuardataButtonEdit.MenuManager = Me.RibbonControl
        Me.GuardataButtonEdit.Name = "GuardataButtonEdit"
        Me.GuardataButtonEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.GuardataButtonEdit.Size = New System.Drawing.Size(238, 20)
        Me.GuardataButtonEdit.StyleController = Me.LayoutControl2
        Me.GuardataButtonEdit.TabIndex = 37
        '
        'SendGuardataCheckEdit
        '
        Me.SendGuardataCheckEdit.Location = New System.Drawing.Point(503, 395)
        Me.SendGuardataCheckEdit.MenuManager = Me.RibbonControl
        Me.SendGuardataCheckEdit.Name = "SendGuardataCheckEdit"
        Me.SendGuardataCheckEdit.Properties.Caption = "Envío automatico a Guardata"
        Me.SendGuardataCheckEdit.Size = New System.Drawing.Size(234, 19)
        Me.SendGuardataCheckEdit.StyleController = Me.LayoutControl2
        Me.SendGuardataCheckEdit.TabIndex = 36
        '
        'PDFRequiresCheckEdit
        '
        Me.PDFRequiresCheckEdit.Location = New System.Drawing.Point(12, 293)
        Me.PDFRequiresCheckEdit.MenuManager = Me.RibbonControl
        Me.PDFRequiresCheckEdit.Name = "PDFRequiresCheckEdit"
        Me.PDFRequiresCheckEdit.Properties.Caption = "Pdf requierido para validar factura"
        Me.PDFRequiresCheckEdit.Size = New System.Drawing.Size(244, 19)
        Me.PDFRequiresCheckEdit.StyleController = Me.LayoutControl2
        Me.PDFRequiresCheckEdit.TabIndex = 33
        '
        'SendResultsToSuppliersCheckEdit
        '
        Me.SendResultsToSuppliersCheckEdit.Location = New System.Drawing.Point(12, 270)
        Me.SendResultsToSuppliersCheckEdit.MenuManager = Me.RibbonControl
        Me.SendResultsToSuppliersCheckEdit.Name = "SendResultsToSuppliersCheckEdit"
        Me.SendResultsToSuppliersCheckEdit.Properties.Caption = "Enviar respuesta a proveedores"
        Me.SendResultsToSuppliersCheckEdit.Size = New System.Drawing.Size(737, 19)
        Me.SendResultsToSuppliersCheckEdit.StyleController = Me.LayoutControl2
        Me.SendResultsToSuppliersCheckEdit.TabIndex = 32
        '
        'EmailForResultsTextEdit
        '
        Me.EmailForResultsTextEdit.Location = New System.Drawing.Point(254, 108)
        Me.EmailForResultsTextEdit.MenuManager = Me.RibbonControl
        Me.EmailForResultsTextEdit.Name = "EmailForResultsTextEdit"
        Me.EmailForResultsTextEdit.Size = New System.Drawing.Size(495, 20)
        Me.EmailForResultsTextEdit.StyleController = Me.LayoutControl2
        Me.EmailForResultsTextEdit.TabIndex = 31
        '
        'CloseWhenFinishCheckEdit
        '
        Me.CloseWhenFinishCheckEdit.Location = New System.Drawing.Point(12, 247)
        Me.CloseWhenFinishCheckEdit.MenuManager = Me.RibbonControl
        Me.CloseWhenFinishCheckEdit.Name = "CloseWhenFinishCheckEdit"
        Me.CloseWhenFinishCheckEdit.Properties.Caption = "Cerrar al terminar"
        Me.CloseWhenFinishCheckEdit.Size = New System.Drawing.Size(737, 19)
        Me.CloseWhenFinishCheckEdit.StyleController = Me.LayoutControl2
        Me.CloseWhenFinishCheckEdit.TabIndex = 30
        '
        'AutoStartCheckEdit
        '
        Me.AutoStartCheckEdit.Location = New System.Drawing.Point(12, 224)
        Me.AutoStartCheckEdit.MenuManager = Me.RibbonControl
        Me.AutoStartCheckEdit.Name = "AutoStartCheckEdit"
        Me.AutoStartCheckEdit.Properties.Caption = "Auto iniciar"
        Me.AutoStartCheckEdit.Size = New System.Drawing.Size(737, 19)
        Me.AutoStartCheckEdit.StyleController = Me.LayoutControl2
        Me.AutoStartCheckEdit.TabIndex = 29
        '
        'SendEmailResultsCheckEdit
        '
        Me.SendEmailResultsCheckEdit.Location = New System.Drawing.Point(12, 108)
        Me.SendEmailResultsCheckEdit.MenuManager = Me.RibbonControl
        Me.SendEmailResultsCheckEdit.Name = "SendEmailResultsCheckEdit"
        Me.SendEmailResultsCheckEdit.Properties.Caption = "Enviar respuesta de validación"
        Me.SendEmailResultsCheckEdit.Size = New System.Drawing.Size(183, 19)
        Me.SendEmailResultsCheckEdit.StyleController = Me.LayoutControl2
        Me.SendEmailResultsCheckEdit.TabIndex = 28
        '
        'ImportProcessSortByComboBoxEdit
        '
        Me.ImportProcessSortByComboBoxEdit.Location = New System.Drawing.Point(249, 60)
        Me.ImportProcessSortByComboBoxEdit.MenuManager = Me.RibbonControl
        Me.ImportProcessSortByComboBoxEdit.Name = "ImportProcessSortByComboBoxEdit"
        Me.ImportProcessSortByComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ImportProcessSortByComboBoxEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ImportProcessSortByComboBoxEdit.Size = New System.Drawing.Size(500, 20)
        Me.ImportProcessSortByComboBoxEdit.StyleController = Me.LayoutControl2
        Me.ImportProcessSortByComboBoxEdit.TabIndex = 27
        '
        'ValidateXMLCheckEdit
        '
        Me.ValidateXMLCheckEdit.Location = New System.Drawing.Point(12, 132)
        Me.ValidateXMLCheckEdit.Name = "ValidateXMLCheckEdit"
        Me.ValidateXMLCheckEdit.Properties.Caption = "Validar XML por WebService."
        Me.ValidateXMLCheckEdit.Size = New System.Drawing.Size(737, 19)
        Me.ValidateXMLCheckEdit.StyleController = Me.LayoutControl2
        Me.ValidateXMLCheckEdit.TabIndex = 25
        '
        'AllowImportUnauthorizedCheckEdit
        '
        Me.AllowImportUnauthorizedCheckEdit.Location = New System.Drawing.Point(12, 178)
        Me.AllowImportUnauthorizedCheckEdit.Name = "AllowImportUnauthorizedCheckEdit"
        Me.AllowImportUnauthorizedCheckEdit.Properties.Caption = "Permitir importar documentos de proveedores/clientes no registrados."
        Me.AllowImportUnauthorizedCheckEdit.Size = New System.Drawing.Size(737, 19)
        Me.AllowImportUnauthorizedCheckEdit.StyleController = Me.LayoutControl2
        Me.AllowImportUnauthorizedCheckEdit.TabIndex = 22
        '
        'ImportCFDIdentityCheckEdit
        '
        Me.ImportCFDIdentityCheckEdit.Location = New System.Drawing.Point(12, 201)
        Me.ImportCFDIdentityCheckEdit.Name = "ImportCFDIdentityCheckEdit"
        Me.ImportCFDIdentityCheckEdit.Properties.Caption = "Importar el proveedor/cliente del documento importado."
        Me.ImportCFDIdentityCheckEdit.Size = New System.Drawing.Size(737, 19)
        Me.ImportCFDIdentityCheckEdit.StyleController = Me.LayoutControl2
        Me.ImportCFDIdentityCheckEdit.TabIndex = 24
        '
        'OldDaysAllowedForImportSpinEdit
        '
        Me.OldDaysAllowedForImportSpinEdit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.OldDaysAllowedForImportSpinEdit.Location = New System.Drawing.Point(249, 84)
        Me.OldDaysAllowedForImportSpinEdit.Name = "OldDaysAllowedForImportSpinEdit"
        Me.OldDaysAllowedForImportSpinEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.OldDaysAllowedForImportSpinEdit.Properties.Mask.EditMask = "n0"
        Me.OldDaysAllowedForImportSpinEdit.Size = New System.Drawing.Size(500, 20)
        Me.OldDaysAllowedForImportSpinEdit.StyleController = Me.LayoutControl2
        ToolTipTitleItem5.Text = "Dias de antigüedad permitidos para importación."
        ToolTipItem3.LeftIndent = 6
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = "Rallenia"
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipSeparatorItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        Me.OldDaysAllowedForImportSpinEdit.SuperTip = SuperToolTip3
        Me.OldDaysAllowedForImportSpinEdit.TabIndex = 21
        '
        'ImportedDirectoryButtonEdit
        '
        Me.ImportedDirectoryButtonEdit.Location = New System.Drawing.Point(249, 36)
        Me.ImportedDirectoryButtonEdit.Name = "ImportedDirectoryButtonEdit"
        Me.ImportedDirectoryButtonEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.ImportedDirectoryButtonEdit.Properties.MaxLength = 500
        Me.ImportedDirectoryButtonEdit.Size = New System.Drawing.Size(500, 20)
        Me.ImportedDirectoryButtonEdit.StyleController = Me.LayoutControl2
        Me.ImportedDirectoryButtonEdit.TabIndex = 20
        '
        'ImportInputDirectoryButtonEdit
        '
        Me.ImportInputDirectoryButtonEdit.Location = New System.Drawing.Point(249, 12)
        Me.ImportInputDirectoryButtonEdit.Name = "ImportInputDirectoryButtonEdit"
        Me.ImportInputDirectoryButtonEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.ImportInputDirectoryButtonEdit.Properties.MaxLength = 500
        Me.ImportInputDirectoryButtonEdit.Size = New System.Drawing.Size(500, 20)
        Me.ImportInputDirectoryButtonEdit.StyleController = Me.LayoutControl2
        Me.ImportInputDirectoryButtonEdit.TabIndex = 19
        '
        'ValidarSoloEnSATCheckEdit
        '
        Me.ValidarSoloEnSATCheckEdit.Location = New System.Drawing.Point(12, 155)
        Me.ValidarSoloEnSATCheckEdit.MenuManager = Me.RibbonControl
        Me.ValidarSoloEnSATCheckEdit.Name = "ValidarSoloEnSATCheckEdit"
        Me.ValidarSoloEnSATCheckEdit.Properties.Caption = "Validar sólo en SAT"
        Me.ValidarSoloEnSATCheckEdit.Size = New System.Drawing.Size(737, 19)
        Me.ValidarSoloEnSATCheckEdit.StyleController = Me.LayoutControl2
        ToolTipTitleItem7.Text = "Validar sólo en SAT"
        ToolTipItem4.Text = "Para que el servicio de validación de facturas sea más rápido puede validar solo " &
    "que la factura esté en el SAT para considerarla válida y no realizar una valida" &
    "ción detallada."
        ToolTipTitleItem8.Text = "RalleNia"
        SuperToolTip4.Items.Add(ToolTipTitleItem7)
        SuperToolTip4.Items.Add(ToolTipItem4)
        SuperToolTip4.Items.Add(ToolTipSeparatorItem4)
        SuperToolTip4.Items.Add(ToolTipTitleItem8)
        Me.ValidarSoloEnSATCheckEdit.SuperTip = SuperToolTip4
        Me.ValidarSoloEnSATCheckEdit.TabIndex = 34
        '
        'IsDigitalizadorValidaNETCheckEdit
        '
        Me.IsDigitalizadorValidaNETCheckEdit.Location = New System.Drawing.Point(12, 317)
        Me.IsDigitalizadorValidaNETCheckEdit.MenuManager = Me.RibbonControl
        Me.IsDigitalizadorValidaNETCheckEdit.Name = "IsDigitalizadorValidaNETCheckEdit"
        Me.IsDigitalizadorValidaNETCheckEdit.Properties.Caption = "Activar módulo digitalizador"
        Me.IsDigitalizadorValidaNETCheckEdit.Size = New System.Drawing.Size(244, 19)
        Me.IsDigitalizadorValidaNETCheckEdit.StyleController = Me.LayoutControl2
        Me.IsDigitalizadorValidaNETCheckEdit.TabIndex = 35
        '
        'ValInternaComboBoxEdit
        '
        Me.ValInternaComboBoxEdit.Location = New System.Drawing.Point(497, 293)
        Me.ValInternaComboBoxEdit.MenuManager = Me.RibbonControl
        Me.ValInternaComboBoxEdit.Name = "ValInternaComboBoxEdit"
        Me.ValInternaComboBoxEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ValInternaComboBoxEdit.Size = New System.Drawing.Size(252, 20)
        Me.ValInternaComboBoxEdit.StyleController = Me.LayoutControl2
        Me.ValInternaComboBoxEdit.TabIndex = 42
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem6, Me.LayoutControlItem9, Me.LayoutControlItem10, Me.LayoutControlItem12, Me.LayoutControlItem8, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem7, Me.LayoutControlItem11, Me.LayoutControlItem13, Me.LayoutControlItem15, Me.LayoutControlItem16, Me.LayoutControlGroup2, Me.LayoutControlItem20, Me.LayoutControlItem21, Me.LayoutControlItem22, Me.LayoutControlItem23})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(761, 463)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem1.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem1.Control = Me.ImportInputDirectoryButtonEdit
        Me.LayoutControlItem1.CustomizationFormText = "Directorio de Entrada Facturas a Importar :"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(741, 24)
        Me.LayoutControlItem1.Text = "Directorio de entrada facturas a importar:"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(234, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.AppearanceItemCaption.ForeColor = System.Drawing.Color.Red
        Me.LayoutControlItem2.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem2.Control = Me.ImportedDirectoryButtonEdit
        Me.LayoutControlItem2.CustomizationFormText = "Directorio de Facturas Importadas :"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(741, 24)
        Me.LayoutControlItem2.Text = "Directorio de facturas importadas:"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(234, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.OldDaysAllowedForImportSpinEdit
        Me.LayoutControlItem3.CustomizationFormText = "Días de antigüedad permitidos para importación :"
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(741, 24)
        Me.LayoutControlItem3.Text = "Días de antigüedad permitidos para importación :"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(234, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.ValidateXMLCheckEdit
        Me.LayoutControlItem6.CustomizationFormText = "LayoutControlItem6"
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(741, 23)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.AutoStartCheckEdit
        Me.LayoutControlItem9.CustomizationFormText = "LayoutControlItem9"
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 212)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(741, 23)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.CloseWhenFinishCheckEdit
        Me.LayoutControlItem10.CustomizationFormText = "LayoutControlItem10"
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 235)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(741, 23)
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextVisible = False
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.SendResultsToSuppliersCheckEdit
        Me.LayoutControlItem12.CustomizationFormText = "LayoutControlItem12"
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 258)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(741, 23)
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.ImportProcessSortByComboBoxEdit
        Me.LayoutControlItem8.CustomizationFormText = "LayoutControlItem8"
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(741, 24)
        Me.LayoutControlItem8.Text = "Facturas importadas organizarlas por:"
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(234, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.AllowImportUnauthorizedCheckEdit
        Me.LayoutControlItem4.CustomizationFormText = "LayoutControlItem4"
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 166)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(741, 23)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.ImportCFDIdentityCheckEdit
        Me.LayoutControlItem5.CustomizationFormText = "LayoutControlItem5"
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 189)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(741, 23)
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.SendEmailResultsCheckEdit
        Me.LayoutControlItem7.CustomizationFormText = "LayoutControlItem7"
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(187, 24)
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.EmailForResultsTextEdit
        Me.LayoutControlItem11.CustomizationFormText = "Email:"
        Me.LayoutControlItem11.Location = New System.Drawing.Point(187, 96)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(554, 24)
        Me.LayoutControlItem11.Text = "Email:"
        Me.LayoutControlItem11.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(50, 20)
        Me.LayoutControlItem11.TextToControlDistance = 5
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.PDFRequiresCheckEdit
        Me.LayoutControlItem13.CustomizationFormText = "LayoutControlItem13"
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 281)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(248, 24)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.ValidarSoloEnSATCheckEdit
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 143)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(741, 23)
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.TextVisible = False
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.IsDigitalizadorValidaNETCheckEdit
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 305)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(248, 24)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem19, Me.LayoutControlItem18, Me.LayoutControlItem17, Me.EmptySpaceItem1})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 353)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(741, 90)
        Me.LayoutControlGroup2.Text = "Modulos"
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.Control = Me.SinfButtonEdit
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(479, 24)
        Me.LayoutControlItem19.Text = "Proyecto Sinf"
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(234, 13)
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.Control = Me.GuardataButtonEdit
        Me.LayoutControlItem18.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(479, 24)
        Me.LayoutControlItem18.Text = "Proyecto Guardata"
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(234, 13)
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.SendGuardataCheckEdit
        Me.LayoutControlItem17.Location = New System.Drawing.Point(479, 0)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(238, 24)
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem17.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(479, 24)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(238, 24)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem20
        '
        Me.LayoutControlItem20.Control = Me.chkFormatOutputNameCheckEdit
        Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 329)
        Me.LayoutControlItem20.Name = "LayoutControlItem20"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(248, 24)
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem20.TextVisible = False
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.Control = Me.txtFormatOutputNameTextEdit
        Me.LayoutControlItem21.Location = New System.Drawing.Point(248, 329)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(493, 24)
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem21.TextVisible = False
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.Control = Me.ValListasTextEdit
        Me.LayoutControlItem22.Location = New System.Drawing.Point(248, 305)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(493, 24)
        Me.LayoutControlItem22.Text = "No importar documentos de listas negras"
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(234, 13)
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.Control = Me.ValInternaComboBoxEdit
        Me.LayoutControlItem23.Location = New System.Drawing.Point(248, 281)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(493, 24)
        Me.LayoutControlItem23.Text = "Validación Interna"
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(234, 13)
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem14})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(789, 509)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.GroupControl1
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(769, 489)
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextVisible = False
        '
        'xVNC100010
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(806, 599)
        Me.IconOptions.Icon = CType(resources.GetObject("xVNC100010.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "xVNC100010"
        Me.Text = "xVNC100010"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.ValListasTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFormatOutputNameTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFormatOutputNameCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SinfButtonEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GuardataButtonEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SendGuardataCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PDFRequiresCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SendResultsToSuppliersCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmailForResultsTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CloseWhenFinishCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoStartCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SendEmailResultsCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportProcessSortByComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValidateXMLCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AllowImportUnauthorizedCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportCFDIdentityCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OldDaysAllowedForImportSpinEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportedDirectoryButtonEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportInputDirectoryButtonEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValidarSoloEnSATCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsDigitalizadorValidaNETCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValInternaComboBoxEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SaveConfigButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents PDFRequiresCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SendResultsToSuppliersCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents EmailForResultsTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CloseWhenFinishCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents AutoStartCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SendEmailResultsCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ImportProcessSortByComboBoxEdit As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ValidateXMLCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents AllowImportUnauthorizedCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ImportCFDIdentityCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents OldDaysAllowedForImportSpinEdit As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ImportedDirectoryButtonEdit As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents ImportInputDirectoryButtonEdit As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ValidarSoloEnSATCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents IsDigitalizadorValidaNETCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SinfButtonEdit As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents GuardataButtonEdit As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents SendGuardataCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem19 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents txtFormatOutputNameTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkFormatOutputNameCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem20 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem21 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ValListasTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem22 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem23 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ValInternaComboBoxEdit As DevExpress.XtraEditors.ComboBoxEdit
End Class
