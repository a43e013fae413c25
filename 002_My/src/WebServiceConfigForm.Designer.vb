<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WebServiceConfigForm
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
        Me.components = New System.ComponentModel.Container()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WebServiceConfigForm))
        Me.LayoutControl = New DevExpress.XtraLayout.LayoutControl()
        Me.RemoveButton = New DevExpress.XtraEditors.SimpleButton()
        Me.InvokeButton = New DevExpress.XtraEditors.SimpleButton()
        Me.SendCheck = New DevExpress.XtraEditors.CheckEdit()
        Me.OperationEdit = New DevExpress.XtraEditors.TextEdit()
        Me.NamespaceEdit = New DevExpress.XtraEditors.TextEdit()
        Me.DataGrid = New DevExpress.XtraGrid.GridControl()
        Me.DataGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.KeyColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ValueColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.UrlEdit = New DevExpress.XtraEditors.TextEdit()
        Me.RootGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.UrlLayoutItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.NamespaceLayoutItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciUserName = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ButtonsGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.OperationLayoutItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GridLayoutItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SpacerItem = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.RemoveLayoutItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.InvokeLayoutItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.PreviewBrowser = New System.Windows.Forms.WebBrowser()
        Me.MainPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.MainPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.SaveButton = New DevExpress.XtraBars.BarButtonItem()
        Me.ImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl.SuspendLayout()
        CType(Me.SendCheck.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OperationEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NamespaceEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UrlEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UrlLayoutItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NamespaceLayoutItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciUserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonsGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OperationLayoutItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridLayoutItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpacerItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoveLayoutItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InvokeLayoutItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.SaveButton})
        Me.RibbonControl.LargeImages = Me.ImageCollection
        Me.RibbonControl.MaxItemId = 10
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.MainPage})
        Me.RibbonControl.Size = New System.Drawing.Size(530, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.LayoutControl)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(530, 318)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "SQL32.ico")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "Aplicativo32.ico")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "Config32.ico")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "Usuario32.ico")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "key.ico")
        '
        'LayoutControl
        '
        Me.LayoutControl.Controls.Add(Me.RemoveButton)
        Me.LayoutControl.Controls.Add(Me.InvokeButton)
        Me.LayoutControl.Controls.Add(Me.SendCheck)
        Me.LayoutControl.Controls.Add(Me.OperationEdit)
        Me.LayoutControl.Controls.Add(Me.NamespaceEdit)
        Me.LayoutControl.Controls.Add(Me.DataGrid)
        Me.LayoutControl.Controls.Add(Me.UrlEdit)
        Me.LayoutControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl.Name = "LayoutControl1"
        Me.LayoutControl.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl.Root = Me.RootGroup
        Me.LayoutControl.Size = New System.Drawing.Size(530, 318)
        Me.LayoutControl.TabIndex = 0
        Me.LayoutControl.Text = "LayoutControl1"
        '
        'RemoveButton
        '
        Me.RemoveButton.Location = New System.Drawing.Point(400, 137)
        Me.RemoveButton.Name = "BtnDesbloquear"
        Me.RemoveButton.Size = New System.Drawing.Size(106, 22)
        Me.RemoveButton.StyleController = Me.LayoutControl
        Me.RemoveButton.TabIndex = 12
        Me.RemoveButton.Text = "Desbloquear"
        '
        'InvokeButton
        '
        Me.InvokeButton.ImageOptions.Image = CType(UiResources.GetBitmapEight(), System.Drawing.Image)
        Me.InvokeButton.Location = New System.Drawing.Point(400, 272)
        Me.InvokeButton.Name = "BtnGuardarCambios"
        Me.InvokeButton.Size = New System.Drawing.Size(106, 22)
        Me.InvokeButton.StyleController = Me.LayoutControl
        Me.InvokeButton.TabIndex = 11
        Me.InvokeButton.Text = "Guardar"
        '
        'SendCheck
        '
        Me.SendCheck.Location = New System.Drawing.Point(12, 60)
        Me.SendCheck.MenuManager = Me.RibbonControl
        Me.SendCheck.Name = "chxUsarSecurity"
        Me.SendCheck.Properties.Caption = "Requiere usuario y contraseña"
        Me.SendCheck.Size = New System.Drawing.Size(506, 19)
        Me.SendCheck.StyleController = Me.LayoutControl
        Me.SendCheck.TabIndex = 10
        '
        'OperationEdit
        '
        Me.OperationEdit.Location = New System.Drawing.Point(67, 113)
        Me.OperationEdit.MenuManager = Me.RibbonControl
        Me.OperationEdit.Name = "txtUserName"
        Me.OperationEdit.Size = New System.Drawing.Size(439, 20)
        Me.OperationEdit.StyleController = Me.LayoutControl
        Me.OperationEdit.TabIndex = 9
        '
        'NamespaceEdit
        '
        Me.NamespaceEdit.Location = New System.Drawing.Point(55, 36)
        Me.NamespaceEdit.MenuManager = Me.RibbonControl
        Me.NamespaceEdit.Name = "txtPassword"
        Me.NamespaceEdit.Properties.NullValuePrompt = "Escribe para cambiar la contraseña"
        Me.NamespaceEdit.Properties.NullValuePromptShowForEmptyValue = True
        Me.NamespaceEdit.Size = New System.Drawing.Size(463, 20)
        Me.NamespaceEdit.StyleController = Me.LayoutControl
        Me.NamespaceEdit.TabIndex = 8
        '
        'DataGrid
        '
        Me.DataGrid.Location = New System.Drawing.Point(24, 137)
        Me.DataGrid.MainView = Me.DataGridView
        Me.DataGrid.MenuManager = Me.RibbonControl
        Me.DataGrid.Name = "GridControlSOAP"
        Me.DataGrid.Size = New System.Drawing.Size(372, 157)
        Me.DataGrid.TabIndex = 6
        Me.DataGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.DataGridView})
        '
        'DataGridView
        '
        Me.DataGridView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.KeyColumn, Me.ValueColumn})
        Me.DataGridView.GridControl = Me.DataGrid
        Me.DataGridView.Name = "GridView1"
        Me.DataGridView.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.DataGridView.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.DataGridView.OptionsCustomization.AllowGroup = False
        Me.DataGridView.OptionsSelection.CheckBoxSelectorColumnWidth = 30
        Me.DataGridView.OptionsSelection.MultiSelect = True
        Me.DataGridView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.DataGridView.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.DataGridView.OptionsView.ShowGroupPanel = False
        '
        'KeyColumn
        '
        Me.KeyColumn.Caption = "Clave"
        Me.KeyColumn.FieldName = "Clave"
        Me.KeyColumn.Name = "GridClave"
        Me.KeyColumn.Visible = True
        Me.KeyColumn.VisibleIndex = 1
        '
        'ValueColumn
        '
        Me.ValueColumn.Caption = "Valor"
        Me.ValueColumn.FieldName = "Valor"
        Me.ValueColumn.Name = "GridValor"
        Me.ValueColumn.Visible = True
        Me.ValueColumn.VisibleIndex = 2
        '
        'UrlEdit
        '
        Me.UrlEdit.Location = New System.Drawing.Point(55, 12)
        Me.UrlEdit.MenuManager = Me.RibbonControl
        Me.UrlEdit.Name = "txtURL"
        Me.UrlEdit.Size = New System.Drawing.Size(463, 20)
        Me.UrlEdit.StyleController = Me.LayoutControl
        Me.UrlEdit.TabIndex = 4
        '
        'RootGroup
        '
        Me.RootGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.RootGroup.GroupBordersVisible = False
        Me.RootGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.UrlLayoutItem, Me.NamespaceLayoutItem, Me.lciUserName, Me.ButtonsGroup})
        Me.RootGroup.Name = "LayoutControlGroup1"
        Me.RootGroup.Size = New System.Drawing.Size(530, 318)
        Me.RootGroup.TextVisible = False
        '
        'UrlLayoutItem
        '
        Me.UrlLayoutItem.Control = Me.UrlEdit
        Me.UrlLayoutItem.Location = New System.Drawing.Point(0, 0)
        Me.UrlLayoutItem.Name = "LayoutControlItem1"
        Me.UrlLayoutItem.Size = New System.Drawing.Size(510, 24)
        Me.UrlLayoutItem.Text = "URL:"
        Me.UrlLayoutItem.TextSize = New System.Drawing.Size(40, 13)
        '
        'NamespaceLayoutItem
        '
        Me.NamespaceLayoutItem.Control = Me.NamespaceEdit
        Me.NamespaceLayoutItem.Location = New System.Drawing.Point(0, 24)
        Me.NamespaceLayoutItem.Name = "LayoutControlItem2"
        Me.NamespaceLayoutItem.Size = New System.Drawing.Size(510, 24)
        Me.NamespaceLayoutItem.Text = "Password:"
        Me.NamespaceLayoutItem.TextSize = New System.Drawing.Size(40, 13)
        Me.NamespaceLayoutItem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'lciUserName
        '
        Me.lciUserName.Control = Me.SendCheck
        Me.lciUserName.Location = New System.Drawing.Point(0, 48)
        Me.lciUserName.Name = "lciUserName"
        Me.lciUserName.Size = New System.Drawing.Size(510, 23)
        Me.lciUserName.TextSize = New System.Drawing.Size(0, 0)
        Me.lciUserName.TextVisible = False
        Me.lciUserName.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'ButtonsGroup
        '
        Me.ButtonsGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.OperationLayoutItem, Me.GridLayoutItem, Me.SpacerItem, Me.RemoveLayoutItem, Me.InvokeLayoutItem})
        Me.ButtonsGroup.Location = New System.Drawing.Point(0, 71)
        Me.ButtonsGroup.Name = "LayoutControlGroup2"
        Me.ButtonsGroup.Size = New System.Drawing.Size(510, 227)
        Me.ButtonsGroup.Text = "Configuración"
        '
        'OperationLayoutItem
        '
        Me.OperationLayoutItem.Control = Me.OperationEdit
        Me.OperationLayoutItem.Location = New System.Drawing.Point(0, 0)
        Me.OperationLayoutItem.Name = "LayoutControlItem3"
        Me.OperationLayoutItem.Size = New System.Drawing.Size(486, 24)
        Me.OperationLayoutItem.Text = "UserName:"
        Me.OperationLayoutItem.TextSize = New System.Drawing.Size(40, 13)
        '
        'GridLayoutItem
        '
        Me.GridLayoutItem.Control = Me.DataGrid
        Me.GridLayoutItem.Location = New System.Drawing.Point(0, 24)
        Me.GridLayoutItem.Name = "LayoutControlItem4"
        Me.GridLayoutItem.Size = New System.Drawing.Size(376, 161)
        Me.GridLayoutItem.TextSize = New System.Drawing.Size(0, 0)
        Me.GridLayoutItem.TextVisible = False
        '
        'SpacerItem
        '
        Me.SpacerItem.AllowHotTrack = False
        Me.SpacerItem.Location = New System.Drawing.Point(376, 50)
        Me.SpacerItem.Name = "EmptySpaceItem1"
        Me.SpacerItem.Size = New System.Drawing.Size(110, 109)
        Me.SpacerItem.TextSize = New System.Drawing.Size(0, 0)
        '
        'RemoveLayoutItem
        '
        Me.RemoveLayoutItem.Control = Me.RemoveButton
        Me.RemoveLayoutItem.Location = New System.Drawing.Point(376, 24)
        Me.RemoveLayoutItem.Name = "lciBtnGuardar"
        Me.RemoveLayoutItem.Size = New System.Drawing.Size(110, 26)
        Me.RemoveLayoutItem.TextSize = New System.Drawing.Size(0, 0)
        Me.RemoveLayoutItem.TextVisible = False
        '
        'InvokeLayoutItem
        '
        Me.InvokeLayoutItem.Control = Me.InvokeButton
        Me.InvokeLayoutItem.Location = New System.Drawing.Point(376, 159)
        Me.InvokeLayoutItem.Name = "lciBtnDesbloquear"
        Me.InvokeLayoutItem.Size = New System.Drawing.Size(110, 26)
        Me.InvokeLayoutItem.TextSize = New System.Drawing.Size(0, 0)
        Me.InvokeLayoutItem.TextVisible = False
        '
        'PreviewBrowser
        '
        Me.PreviewBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreviewBrowser.Location = New System.Drawing.Point(2, 20)
        Me.PreviewBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.PreviewBrowser.Name = "WebBrowser1"
        Me.PreviewBrowser.Size = New System.Drawing.Size(382, 78)
        Me.PreviewBrowser.TabIndex = 5
        '
        'MainPage
        '
        Me.MainPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.MainPageGroup})
        Me.MainPage.Name = "RibbonPage1"
        Me.MainPage.Text = "Acciones"
        '
        'MainPageGroup
        '
        Me.MainPageGroup.ItemLinks.Add(Me.SaveButton)
        Me.MainPageGroup.Name = "RibbonGroups"
        Me.MainPageGroup.Text = "Acciones"
        '
        'SaveButton
        '
        Me.SaveButton.Caption = "Refrescar"
        Me.SaveButton.Id = 9
        Me.SaveButton.ImageOptions.LargeImageIndex = 0
        Me.SaveButton.Name = "rbnbtnRefrescar"
        ToolTipTitleItem1.Text = "Refrescar"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = ""
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = ""
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.SaveButton.SuperTip = SuperToolTip1
        '
        'ImageCollection
        '
        Me.ImageCollection.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageCollection.ImageStream = CType(resources.GetObject("LargeImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection.Images.SetKeyName(0, "Settings_32px.ico")
        '
        'WebServiceConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(530, 479)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DiversosWebServiceConfig"
        Me.Text = "Configuración CALTAZA"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl.ResumeLayout(False)
        CType(Me.SendCheck.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OperationEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NamespaceEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UrlEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UrlLayoutItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NamespaceLayoutItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciUserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonsGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OperationLayoutItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridLayoutItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpacerItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoveLayoutItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InvokeLayoutItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SaveButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MainPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents MainPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents LayoutControl As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents NamespaceEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents OperationEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PreviewBrowser As WebBrowser
    Friend WithEvents DataGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents DataGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents KeyColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ValueColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents UrlEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RootGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents UrlLayoutItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents NamespaceLayoutItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciUserName As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ButtonsGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents OperationLayoutItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GridLayoutItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents InvokeButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SendCheck As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SpacerItem As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents ImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents RemoveButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents RemoveLayoutItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents InvokeLayoutItem As DevExpress.XtraLayout.LayoutControlItem
End Class
