<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EmailRecipientDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmailRecipientDialog))
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem3 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem1 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem2 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.LayoutControl = New DevExpress.XtraLayout.LayoutControl()
        Me.HeadingLabel = New DevExpress.XtraEditors.LabelControl()
        Me.MessageEdit = New DevExpress.XtraEditors.MemoEdit()
        Me.EmailEdit = New DevExpress.XtraEditors.TextEdit()
        Me.RootGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmailItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BottomSpaceItem = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.MessageItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.HeadingItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.HeadingSpaceItem = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.RibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.SaveButtonItem = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl.SuspendLayout()
        CType(Me.MessageEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmailEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmailItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomSpaceItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MessageItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HeadingItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HeadingSpaceItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.SaveButtonItem})
        Me.RibbonControl.MaxItemId = 10
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage})
        Me.RibbonControl.Size = New System.Drawing.Size(590, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.LayoutControl)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(590, 168)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'LayoutControl
        '
        Me.LayoutControl.Controls.Add(Me.HeadingLabel)
        Me.LayoutControl.Controls.Add(Me.MessageEdit)
        Me.LayoutControl.Controls.Add(Me.EmailEdit)
        Me.LayoutControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl.Name = "layoutMain"
        Me.LayoutControl.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(633, 18, 650, 400)
        Me.LayoutControl.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl.Root = Me.RootGroup
        Me.LayoutControl.Size = New System.Drawing.Size(590, 168)
        Me.LayoutControl.TabIndex = 0
        Me.LayoutControl.Text = "layoutMain"
        '
        'HeadingLabel
        '
        Me.HeadingLabel.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeadingLabel.Appearance.Options.UseFont = True
        Me.HeadingLabel.Location = New System.Drawing.Point(12, 12)
        Me.HeadingLabel.Name = "labelDeliveryNoteInfo"
        Me.HeadingLabel.Size = New System.Drawing.Size(119, 13)
        Me.HeadingLabel.StyleController = Me.LayoutControl
        Me.HeadingLabel.TabIndex = 6
        Me.HeadingLabel.Text = "INFORMACIÓN ADICIONAL"
        '
        'MessageEdit
        '
        Me.MessageEdit.Location = New System.Drawing.Point(122, 70)
        Me.MessageEdit.MenuManager = Me.RibbonControl
        Me.MessageEdit.Name = "memoInCharge"
        Me.MessageEdit.Size = New System.Drawing.Size(456, 29)
        Me.MessageEdit.StyleController = Me.LayoutControl
        ToolTipTitleItem7.Text = ""
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = ""
        ToolTipTitleItem8.LeftIndent = 6
        ToolTipTitleItem8.Text = "Presione F1 para obtener más ayuda"
        SuperToolTip3.Items.Add(ToolTipTitleItem7)
        SuperToolTip3.Items.Add(ToolTipItem5)
        SuperToolTip3.Items.Add(ToolTipSeparatorItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem8)
        Me.MessageEdit.SuperTip = SuperToolTip3
        Me.MessageEdit.TabIndex = 5
        '
        'EmailEdit
        '
        Me.EmailEdit.Location = New System.Drawing.Point(122, 46)
        Me.EmailEdit.MenuManager = Me.RibbonControl
        Me.EmailEdit.Name = "textEditName"
        Me.EmailEdit.Size = New System.Drawing.Size(456, 20)
        Me.EmailEdit.StyleController = Me.LayoutControl
        ToolTipTitleItem3.Text = ""
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = ""
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "Presione F1 para obtener más ayuda"
        SuperToolTip1.Items.Add(ToolTipTitleItem3)
        SuperToolTip1.Items.Add(ToolTipItem2)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem4)
        Me.EmailEdit.SuperTip = SuperToolTip1
        Me.EmailEdit.TabIndex = 4
        '
        'RootGroup
        '
        Me.RootGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.RootGroup.GroupBordersVisible = False
        Me.RootGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmailItem, Me.BottomSpaceItem, Me.MessageItem, Me.HeadingItem, Me.HeadingSpaceItem})
        Me.RootGroup.Name = "Root"
        Me.RootGroup.Size = New System.Drawing.Size(590, 168)
        Me.RootGroup.TextVisible = False
        '
        'EmailItem
        '
        Me.EmailItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.EmailItem.AppearanceItemCaption.Options.UseForeColor = True
        Me.EmailItem.Control = Me.EmailEdit
        Me.EmailItem.Location = New System.Drawing.Point(0, 34)
        Me.EmailItem.Name = "layoutItemDeliveryNoteReferenceLegend"
        Me.EmailItem.Size = New System.Drawing.Size(570, 24)
        Me.EmailItem.Text = "Correo:"
        Me.EmailItem.TextSize = New System.Drawing.Size(107, 13)
        '
        'BottomSpaceItem
        '
        Me.BottomSpaceItem.AllowHotTrack = False
        Me.BottomSpaceItem.Location = New System.Drawing.Point(0, 91)
        Me.BottomSpaceItem.Name = "emptySpaceItemDeliveryNoteInfo"
        Me.BottomSpaceItem.Size = New System.Drawing.Size(570, 57)
        Me.BottomSpaceItem.TextSize = New System.Drawing.Size(0, 0)
        '
        'MessageItem
        '
        Me.MessageItem.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MessageItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MessageItem.AppearanceItemCaption.Options.UseFont = True
        Me.MessageItem.AppearanceItemCaption.Options.UseForeColor = True
        Me.MessageItem.Control = Me.MessageEdit
        Me.MessageItem.Location = New System.Drawing.Point(0, 58)
        Me.MessageItem.Name = "layoutItemInCharge"
        Me.MessageItem.Size = New System.Drawing.Size(570, 33)
        Me.MessageItem.Text = "Impedimento o Motivo:"
        Me.MessageItem.TextSize = New System.Drawing.Size(107, 13)
        '
        'HeadingItem
        '
        Me.HeadingItem.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeadingItem.AppearanceItemCaption.Options.UseFont = True
        Me.HeadingItem.Control = Me.HeadingLabel
        Me.HeadingItem.Location = New System.Drawing.Point(0, 0)
        Me.HeadingItem.Name = "layoutItemDeliveryNoteInfo"
        Me.HeadingItem.Size = New System.Drawing.Size(570, 17)
        Me.HeadingItem.TextSize = New System.Drawing.Size(0, 0)
        Me.HeadingItem.TextVisible = False
        '
        'HeadingSpaceItem
        '
        Me.HeadingSpaceItem.AllowHotTrack = False
        Me.HeadingSpaceItem.Location = New System.Drawing.Point(0, 17)
        Me.HeadingSpaceItem.Name = "emptySpaceItem1"
        Me.HeadingSpaceItem.Size = New System.Drawing.Size(570, 17)
        Me.HeadingSpaceItem.TextSize = New System.Drawing.Size(0, 0)
        '
        'RibbonPage
        '
        Me.RibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup})
        Me.RibbonPage.Name = "RibbonPage"
        Me.RibbonPage.Text = "Operaciones"
        '
        'RibbonPageGroup
        '
        Me.RibbonPageGroup.ItemLinks.Add(Me.SaveButtonItem)
        Me.RibbonPageGroup.Name = "RibbonPageGroupDocuments"
        Me.RibbonPageGroup.Text = "Operaciones"
        '
        'SaveButtonItem
        '
        Me.SaveButtonItem.Caption = "Aceptar"
        Me.SaveButtonItem.Id = 9
        Me.SaveButtonItem.ImageOptions.LargeImage = UiResources.GetBitmapNine()
        Me.SaveButtonItem.Name = "BarButtonItemAccept"
        Me.SaveButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        ToolTipTitleItem5.Text = "Aceptar"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Aplicar Autorización"
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = "Presione F1 para obtener más ayuda"
        SuperToolTip2.Items.Add(ToolTipTitleItem5)
        SuperToolTip2.Items.Add(ToolTipItem3)
        SuperToolTip2.Items.Add(ToolTipSeparatorItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem6)
        Me.SaveButtonItem.SuperTip = SuperToolTip2
        '
        'EmailRecipientDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(590, 329)
        Me.Name = "EmailRecipientDialog"
        Me.Text = "Autorización"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl.ResumeLayout(False)
        CType(Me.MessageEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmailEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmailItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomSpaceItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MessageItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HeadingItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HeadingSpaceItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LayoutControl As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents RootGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents SaveButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents MessageEdit As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents EmailEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents EmailItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BottomSpaceItem As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents MessageItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents HeadingLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents HeadingItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents HeadingSpaceItem As DevExpress.XtraLayout.EmptySpaceItem
End Class
