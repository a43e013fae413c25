<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UserClassificationForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Descartar reemplazos de formularios para limpiar la lista de componentes.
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
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip5 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip6 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem6 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem9 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserClassificationForm))
        Me.UserEdit = New DevExpress.XtraEditors.ButtonEdit()
        Me.LayoutHost = New DevExpress.XtraLayout.LayoutControl()
        Me.UsersGrid = New DevExpress.XtraGrid.GridControl()
        Me.UsersView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.UserColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NameColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DeleteButton = New DevExpress.XtraEditors.SimpleButton()
        Me.AddButton = New DevExpress.XtraEditors.SimpleButton()
        Me.RootGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.UserEditItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AddButtonItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DeleteButtonItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.Separator = New DevExpress.XtraLayout.SimpleSeparator()
        Me.GridItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.RibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.SaveItem = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutHost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutHost.SuspendLayout()
        CType(Me.UsersGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UsersView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserEditItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddButtonItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeleteButtonItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Separator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.SaveItem})
        Me.RibbonControl.MaxItemId = 10
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage})
        Me.RibbonControl.Size = New System.Drawing.Size(330, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.LayoutHost)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(330, 238)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "Ic_Save_16x16.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "Ic_Help_16x16.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "Ic_Inspect_16x16.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "Ic_Remove_16x16.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "Ic_Add_16x16.png")
        '
        'UserEdit
        '
        Me.UserEdit.Location = New System.Drawing.Point(89, 12)
        Me.UserEdit.MenuManager = Me.RibbonControl
        Me.UserEdit.Name = "txt_OTClasificacionUsuario"
        Me.UserEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.UserEdit.Properties.Appearance.Options.UseFont = True
        Me.UserEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.UserEdit.Properties.ReadOnly = True
        Me.UserEdit.Size = New System.Drawing.Size(229, 20)
        Me.UserEdit.StyleController = Me.LayoutHost
        ToolTipTitleItem4.Text = "Clasificaciones Usuario."
        ToolTipItem4.LeftIndent = 6
        ToolTipItem4.Text = "Aquí se mostrara el número de la Clasificaciones Usuario."
        ToolTipTitleItem5.LeftIndent = 6
        ToolTipTitleItem5.Text = "Cancela.Net"
        SuperToolTip4.Items.Add(ToolTipTitleItem4)
        SuperToolTip4.Items.Add(ToolTipItem4)
        SuperToolTip4.Items.Add(ToolTipTitleItem5)
        Me.UserEdit.SuperTip = SuperToolTip4
        Me.UserEdit.TabIndex = 0
        '
        'LayoutHost
        '
        Me.LayoutHost.Controls.Add(Me.UsersGrid)
        Me.LayoutHost.Controls.Add(Me.DeleteButton)
        Me.LayoutHost.Controls.Add(Me.AddButton)
        Me.LayoutHost.Controls.Add(Me.UserEdit)
        Me.LayoutHost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutHost.Location = New System.Drawing.Point(0, 0)
        Me.LayoutHost.Name = "LayoutControl1"
        Me.LayoutHost.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutHost.Root = Me.RootGroup
        Me.LayoutHost.Size = New System.Drawing.Size(330, 238)
        Me.LayoutHost.TabIndex = 7
        Me.LayoutHost.Text = "LayoutControl1"
        '
        'UsersGrid
        '
        Me.UsersGrid.Location = New System.Drawing.Point(12, 38)
        Me.UsersGrid.MainView = Me.UsersView
        Me.UsersGrid.MenuManager = Me.RibbonControl
        Me.UsersGrid.Name = "eBookGeneralGridControl1"
        Me.UsersGrid.Size = New System.Drawing.Size(306, 162)
        Me.UsersGrid.TabIndex = 7
        Me.UsersGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.UsersView})
        '
        'UsersView
        '
        Me.UsersView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.UserColumn, Me.NameColumn})
        Me.UsersView.GridControl = Me.UsersGrid
        Me.UsersView.Name = "eBookGeneralGridView1"
        Me.UsersView.OptionsBehavior.Editable = False
        Me.UsersView.OptionsBehavior.ReadOnly = True
        Me.UsersView.OptionsView.ShowGroupPanel = False
        Me.UsersView.OptionsView.ShowViewCaption = True
        Me.UsersView.ViewCaption = "Relación de Usuarios"
        '
        'UserColumn
        '
        Me.UserColumn.Caption = "Usuario"
        Me.UserColumn.FieldName = "Usuario_"
        Me.UserColumn.Name = "gc_Usuario_"
        Me.UserColumn.Visible = True
        Me.UserColumn.VisibleIndex = 0
        Me.UserColumn.Width = 305
        '
        'NameColumn
        '
        Me.NameColumn.Caption = "Nombre"
        Me.NameColumn.FieldName = "Nombre_"
        Me.NameColumn.Name = "gc_Nombre_"
        Me.NameColumn.Visible = True
        Me.NameColumn.VisibleIndex = 1
        Me.NameColumn.Width = 761
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(166, 204)
        Me.DeleteButton.Name = "btn_EliminaOTClasificacionUsuario"
        Me.DeleteButton.Size = New System.Drawing.Size(152, 22)
        Me.DeleteButton.StyleController = Me.LayoutHost
        ToolTipTitleItem6.Text = "Elimina Usuario"
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = "Con este botón puede dar de bajar el Usuario seleccionado de la Clasificacion."
        ToolTipTitleItem7.LeftIndent = 6
        ToolTipTitleItem7.Text = "Cancela.Net"
        SuperToolTip5.Items.Add(ToolTipTitleItem6)
        SuperToolTip5.Items.Add(ToolTipItem5)
        SuperToolTip5.Items.Add(ToolTipTitleItem7)
        Me.DeleteButton.SuperTip = SuperToolTip5
        Me.DeleteButton.TabIndex = 6
        Me.DeleteButton.Text = "Elimina Usuario"
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(12, 204)
        Me.AddButton.Name = "btn_NuevoOTClasificacionUsuario"
        Me.AddButton.Size = New System.Drawing.Size(150, 22)
        Me.AddButton.StyleController = Me.LayoutHost
        ToolTipTitleItem8.Text = "Agrega Usuario"
        ToolTipItem6.LeftIndent = 6
        ToolTipItem6.Text = "Con este botón puede dar de Alta un Usuario en la lista de la Clasificacion."
        ToolTipTitleItem9.LeftIndent = 6
        ToolTipTitleItem9.Text = "Cancela.Net"
        SuperToolTip6.Items.Add(ToolTipTitleItem8)
        SuperToolTip6.Items.Add(ToolTipItem6)
        SuperToolTip6.Items.Add(ToolTipTitleItem9)
        Me.AddButton.SuperTip = SuperToolTip6
        Me.AddButton.TabIndex = 5
        Me.AddButton.Text = "Agrega Usuario"
        '
        'RootGroup
        '
        Me.RootGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.RootGroup.GroupBordersVisible = False
        Me.RootGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.UserEditItem, Me.AddButtonItem, Me.DeleteButtonItem, Me.Separator, Me.GridItem})
        Me.RootGroup.Name = "Root"
        Me.RootGroup.Size = New System.Drawing.Size(330, 238)
        Me.RootGroup.TextVisible = False
        '
        'UserEditItem
        '
        Me.UserEditItem.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.UserEditItem.AppearanceItemCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.UserEditItem.AppearanceItemCaption.Options.UseFont = True
        Me.UserEditItem.AppearanceItemCaption.Options.UseForeColor = True
        Me.UserEditItem.Control = Me.UserEdit
        Me.UserEditItem.Location = New System.Drawing.Point(0, 0)
        Me.UserEditItem.Name = "lit_OTClasificacionUsuario"
        Me.UserEditItem.Size = New System.Drawing.Size(310, 24)
        Me.UserEditItem.Text = "Clasificacion"
        Me.UserEditItem.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.UserEditItem.TextSize = New System.Drawing.Size(72, 13)
        Me.UserEditItem.TextToControlDistance = 5
        '
        'AddButtonItem
        '
        Me.AddButtonItem.Control = Me.AddButton
        Me.AddButtonItem.Location = New System.Drawing.Point(0, 192)
        Me.AddButtonItem.Name = "ltm_NuevoOTClasificacionUsuario"
        Me.AddButtonItem.Size = New System.Drawing.Size(154, 26)
        Me.AddButtonItem.TextSize = New System.Drawing.Size(0, 0)
        Me.AddButtonItem.TextVisible = False
        '
        'DeleteButtonItem
        '
        Me.DeleteButtonItem.Control = Me.DeleteButton
        Me.DeleteButtonItem.Location = New System.Drawing.Point(154, 192)
        Me.DeleteButtonItem.Name = "ltm_EliminaOTClasificacionUsuario"
        Me.DeleteButtonItem.Size = New System.Drawing.Size(156, 26)
        Me.DeleteButtonItem.TextSize = New System.Drawing.Size(0, 0)
        Me.DeleteButtonItem.TextVisible = False
        '
        'Separator
        '
        Me.Separator.AllowHotTrack = False
        Me.Separator.Location = New System.Drawing.Point(0, 24)
        Me.Separator.Name = "esl_OTClasificacionUsuario"
        Me.Separator.Size = New System.Drawing.Size(310, 2)
        '
        'GridItem
        '
        Me.GridItem.Control = Me.UsersGrid
        Me.GridItem.Location = New System.Drawing.Point(0, 26)
        Me.GridItem.Name = "ltm_grTarjetaClasificacionUsuario"
        Me.GridItem.Size = New System.Drawing.Size(310, 166)
        Me.GridItem.TextSize = New System.Drawing.Size(0, 0)
        Me.GridItem.TextVisible = False
        '
        'RibbonPage
        '
        Me.RibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup})
        Me.RibbonPage.Name = "Config"
        Me.RibbonPage.Text = "Prefijos y Etapas de Medidores"
        '
        'RibbonPageGroup
        '
        Me.RibbonPageGroup.ItemLinks.Add(Me.SaveItem)
        Me.RibbonPageGroup.Name = "Guarda"
        Me.RibbonPageGroup.Text = "Archivo"
        '
        'SaveItem
        '
        Me.SaveItem.Caption = "Guardar"
        Me.SaveItem.Id = 9
        Me.SaveItem.ImageOptions.LargeImage = UiResources.GetBitmapSeven()
        Me.SaveItem.Name = "bbi_Save"
        ToolTipTitleItem1.Text = "Guardar"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Guarda los cambios que se hayan realizado en este formulario de Relación de Usuar" &
    "ios."
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = "Cancela.Net"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.SaveItem.SuperTip = SuperToolTip1
        '
        'UserClassificationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(330, 399)
        Me.DescripcionFormulario = "9D340B01-556B-4520-B537-036457EB9283"
        Me.FechaCreacionFormulario = New Date(2019, 5, 22, 10, 11, 13, 0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ClasificacionesUsuario_"
        Me.ProgramadorAutor = "PEDRO RAMIREZ SOTO"
        Me.Text = "MTTO Relación de Usuarios"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutHost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutHost.ResumeLayout(False)
        CType(Me.UsersGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UsersView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserEditItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddButtonItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeleteButtonItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Separator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UserEdit As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LayoutHost As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents DeleteButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents AddButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents RootGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents UserEditItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents AddButtonItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DeleteButtonItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Separator As DevExpress.XtraLayout.SimpleSeparator
    Friend WithEvents UsersGrid As DevExpress.XtraGrid.GridControl
    Friend WithEvents UsersView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents UserColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NameColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RibbonPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents SaveItem As DevExpress.XtraBars.BarButtonItem
End Class
