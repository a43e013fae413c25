<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReceivedCbbImportForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReceivedCbbImportForm))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar
        Me.GuardarBarButtonItem = New DevExpress.XtraBars.BarLargeButtonItem
        Me.SalirBarButtonItem = New DevExpress.XtraBars.BarLargeButtonItem
        Me.Bar3 = New DevExpress.XtraBars.Bar
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem
        Me.sbMensaje = New DevExpress.XtraBars.BarStaticItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.LargeImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl
        Me.chkIvaRetenido = New DevExpress.XtraEditors.CheckEdit
        Me.chkIsrRetenido = New DevExpress.XtraEditors.CheckEdit
        Me.txtIsrRetenido = New DevExpress.XtraEditors.TextEdit
        Me.txtIvaRetenido = New DevExpress.XtraEditors.TextEdit
        Me.cmbMoneda = New System.Windows.Forms.ComboBox
        Me.cmbTasaIva = New System.Windows.Forms.ComboBox
        Me.cmbTipo = New System.Windows.Forms.ComboBox
        Me.txtArchivo = New DevExpress.XtraEditors.ButtonEdit
        Me.txtRemision = New DevExpress.XtraEditors.TextEdit
        Me.txtNoOrden = New DevExpress.XtraEditors.TextEdit
        Me.txtNoControl = New DevExpress.XtraEditors.TextEdit
        Me.txtTotal = New DevExpress.XtraEditors.TextEdit
        Me.txtIva = New DevExpress.XtraEditors.TextEdit
        Me.txtSubtotal = New DevExpress.XtraEditors.TextEdit
        Me.txtFolio = New DevExpress.XtraEditors.TextEdit
        Me.txtSerie = New DevExpress.XtraEditors.TextEdit
        Me.dtpFecha = New DevExpress.XtraEditors.DateEdit
        Me.txtRazonSocial = New DevExpress.XtraEditors.TextEdit
        Me.txtRfc = New DevExpress.XtraEditors.TextEdit
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem7 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItemIvaTasa = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItemMoneda = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem8 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem
        Me.ofdFile = New System.Windows.Forms.OpenFileDialog
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LargeImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.chkIvaRetenido.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsrRetenido.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIsrRetenido.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIvaRetenido.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtArchivo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRemision.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOrden.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoControl.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIva.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubtotal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFolio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSerie.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFecha.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFecha.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRazonSocial.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRfc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemIvaTasa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemMoneda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.GuardarBarButtonItem, Me.SalirBarButtonItem, Me.BarStaticItem1, Me.sbMensaje})
        Me.BarManager1.LargeImages = Me.LargeImageCollection
        Me.BarManager1.MaxItemId = 4
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.GuardarBarButtonItem), New DevExpress.XtraBars.LinkPersistInfo(Me.SalirBarButtonItem)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Tools"
        '
        'GuardarBarButtonItem
        '
        Me.GuardarBarButtonItem.Caption = "Guardar"
        Me.GuardarBarButtonItem.Id = 0
        Me.GuardarBarButtonItem.ImageOptions.LargeImageIndex = 1
        Me.GuardarBarButtonItem.Name = "GuardarBarButtonItem"
        '
        'SalirBarButtonItem
        '
        Me.SalirBarButtonItem.Alignment = CType(2, DevExpress.XtraBars.BarItemLinkAlignment)
        Me.SalirBarButtonItem.Caption = "Salir"
        Me.SalirBarButtonItem.Id = 1
        Me.SalirBarButtonItem.ImageOptions.LargeImageIndex = 3
        Me.SalirBarButtonItem.Name = "SalirBarButtonItem"
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.sbMensaje)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Status bar"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Caption = "ReceivedCbbImportForm"
        Me.BarStaticItem1.Id = 2
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'sbMensaje
        '
        Me.sbMensaje.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.sbMensaje.Id = 3
        Me.sbMensaje.Name = "sbMensaje"
        Me.sbMensaje.Size = New System.Drawing.Size(32, 0)
        Me.sbMensaje.Width = 32
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Margin = New System.Windows.Forms.Padding(4)
        Me.barDockControlTop.Size = New System.Drawing.Size(1010, 80)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 584)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1010, 30)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 80)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 504)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1010, 80)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Margin = New System.Windows.Forms.Padding(4)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 504)
        '
        'LargeImageCollection
        '
        Me.LargeImageCollection.ImageSize = New System.Drawing.Size(32, 32)
        Me.LargeImageCollection.ImageStream = CType(resources.GetObject("LargeImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.LargeImageCollection.Images.SetKeyName(0, "Report Edit 2.png")
        Me.LargeImageCollection.Images.SetKeyName(1, "Save 2.png")
        Me.LargeImageCollection.Images.SetKeyName(2, "Books 3 Add.png")
        Me.LargeImageCollection.Images.SetKeyName(3, "exit_32_hot.png")
        Me.LargeImageCollection.Images.SetKeyName(4, "Data 0 Sitemap.png")
        Me.LargeImageCollection.Images.SetKeyName(5, "Search-Engines.png")
        Me.LargeImageCollection.Images.SetKeyName(6, "ExcelIcon64.png")
        Me.LargeImageCollection.Images.SetKeyName(7, "Printer.png")
        Me.LargeImageCollection.Images.SetKeyName(8, "Printer Search.png")
        Me.LargeImageCollection.Images.SetKeyName(9, "Document 2 Add.png")
        Me.LargeImageCollection.Images.SetKeyName(10, "Document 2 Edit 2.png")
        Me.LargeImageCollection.Images.SetKeyName(11, "Security Security.png")
        Me.LargeImageCollection.Images.SetKeyName(12, "Security Delete.png")
        Me.LargeImageCollection.Images.SetKeyName(13, "add_24.png")
        Me.LargeImageCollection.Images.SetKeyName(14, "Documents Forward.png")
        Me.LargeImageCollection.Images.SetKeyName(15, "Documents Down.png")
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.chkIvaRetenido)
        Me.LayoutControl1.Controls.Add(Me.chkIsrRetenido)
        Me.LayoutControl1.Controls.Add(Me.txtIsrRetenido)
        Me.LayoutControl1.Controls.Add(Me.txtIvaRetenido)
        Me.LayoutControl1.Controls.Add(Me.cmbMoneda)
        Me.LayoutControl1.Controls.Add(Me.cmbTasaIva)
        Me.LayoutControl1.Controls.Add(Me.cmbTipo)
        Me.LayoutControl1.Controls.Add(Me.txtArchivo)
        Me.LayoutControl1.Controls.Add(Me.txtRemision)
        Me.LayoutControl1.Controls.Add(Me.txtNoOrden)
        Me.LayoutControl1.Controls.Add(Me.txtNoControl)
        Me.LayoutControl1.Controls.Add(Me.txtTotal)
        Me.LayoutControl1.Controls.Add(Me.txtIva)
        Me.LayoutControl1.Controls.Add(Me.txtSubtotal)
        Me.LayoutControl1.Controls.Add(Me.txtFolio)
        Me.LayoutControl1.Controls.Add(Me.txtSerie)
        Me.LayoutControl1.Controls.Add(Me.dtpFecha)
        Me.LayoutControl1.Controls.Add(Me.txtRazonSocial)
        Me.LayoutControl1.Controls.Add(Me.txtRfc)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 80)
        Me.LayoutControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(357, 246, 250, 350)
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(1010, 504)
        Me.LayoutControl1.TabIndex = 4
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'chkIvaRetenido
        '
        Me.chkIvaRetenido.Location = New System.Drawing.Point(650, 197)
        Me.chkIvaRetenido.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIvaRetenido.MenuManager = Me.BarManager1
        Me.chkIvaRetenido.Name = "chkIvaRetenido"
        Me.chkIvaRetenido.Properties.Caption = "IVA [Retenido]:"
        Me.chkIvaRetenido.Size = New System.Drawing.Size(172, 27)
        Me.chkIvaRetenido.StyleController = Me.LayoutControl1
        Me.chkIvaRetenido.TabIndex = 29
        '
        'chkIsrRetenido
        '
        Me.chkIsrRetenido.Location = New System.Drawing.Point(650, 228)
        Me.chkIsrRetenido.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIsrRetenido.MenuManager = Me.BarManager1
        Me.chkIsrRetenido.Name = "chkIsrRetenido"
        Me.chkIsrRetenido.Properties.Caption = "ISR [Retenido]:"
        Me.chkIsrRetenido.Size = New System.Drawing.Size(172, 27)
        Me.chkIsrRetenido.StyleController = Me.LayoutControl1
        Me.chkIsrRetenido.TabIndex = 28
        '
        'txtIsrRetenido
        '
        Me.txtIsrRetenido.Location = New System.Drawing.Point(826, 228)
        Me.txtIsrRetenido.Margin = New System.Windows.Forms.Padding(4)
        Me.txtIsrRetenido.MenuManager = Me.BarManager1
        Me.txtIsrRetenido.Name = "txtIsrRetenido"
        Me.txtIsrRetenido.Size = New System.Drawing.Size(172, 26)
        Me.txtIsrRetenido.StyleController = Me.LayoutControl1
        Me.txtIsrRetenido.TabIndex = 26
        '
        'txtIvaRetenido
        '
        Me.txtIvaRetenido.Location = New System.Drawing.Point(826, 197)
        Me.txtIvaRetenido.Margin = New System.Windows.Forms.Padding(4)
        Me.txtIvaRetenido.MenuManager = Me.BarManager1
        Me.txtIvaRetenido.Name = "txtIvaRetenido"
        Me.txtIvaRetenido.Size = New System.Drawing.Size(172, 26)
        Me.txtIvaRetenido.StyleController = Me.LayoutControl1
        Me.txtIvaRetenido.TabIndex = 25
        '
        'cmbMoneda
        '
        Me.cmbMoneda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMoneda.FormattingEnabled = True
        Me.cmbMoneda.Location = New System.Drawing.Point(754, 367)
        Me.cmbMoneda.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbMoneda.Name = "cmbMoneda"
        Me.cmbMoneda.Size = New System.Drawing.Size(244, 27)
        Me.cmbMoneda.TabIndex = 24
        '
        'cmbTasaIva
        '
        Me.cmbTasaIva.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTasaIva.FormattingEnabled = True
        Me.cmbTasaIva.Items.AddRange(New Object() {" 0%", "11%", "16%"})
        Me.cmbTasaIva.Location = New System.Drawing.Point(754, 132)
        Me.cmbTasaIva.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbTasaIva.Name = "cmbTasaIva"
        Me.cmbTasaIva.Size = New System.Drawing.Size(90, 27)
        Me.cmbTasaIva.TabIndex = 23
        '
        'cmbTipo
        '
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Items.AddRange(New Object() {"Factura", "Nota de Crédito"})
        Me.cmbTipo.Location = New System.Drawing.Point(116, 132)
        Me.cmbTipo.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(195, 27)
        Me.cmbTipo.TabIndex = 22
        '
        'txtArchivo
        '
        Me.txtArchivo.Location = New System.Drawing.Point(116, 434)
        Me.txtArchivo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtArchivo.MenuManager = Me.BarManager1
        Me.txtArchivo.Name = "txtArchivo"
        Me.txtArchivo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtArchivo.Size = New System.Drawing.Size(882, 26)
        Me.txtArchivo.StyleController = Me.LayoutControl1
        Me.txtArchivo.TabIndex = 21
        '
        'txtRemision
        '
        Me.txtRemision.Location = New System.Drawing.Point(116, 372)
        Me.txtRemision.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRemision.MenuManager = Me.BarManager1
        Me.txtRemision.Name = "txtRemision"
        Me.txtRemision.Size = New System.Drawing.Size(195, 26)
        Me.txtRemision.StyleController = Me.LayoutControl1
        Me.txtRemision.TabIndex = 20
        '
        'txtNoOrden
        '
        Me.txtNoOrden.Location = New System.Drawing.Point(116, 342)
        Me.txtNoOrden.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNoOrden.MenuManager = Me.BarManager1
        Me.txtNoOrden.Name = "txtNoOrden"
        Me.txtNoOrden.Size = New System.Drawing.Size(195, 26)
        Me.txtNoOrden.StyleController = Me.LayoutControl1
        Me.txtNoOrden.TabIndex = 19
        '
        'txtNoControl
        '
        Me.txtNoControl.Location = New System.Drawing.Point(116, 312)
        Me.txtNoControl.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNoControl.MenuManager = Me.BarManager1
        Me.txtNoControl.Name = "txtNoControl"
        Me.txtNoControl.Size = New System.Drawing.Size(195, 26)
        Me.txtNoControl.StyleController = Me.LayoutControl1
        Me.txtNoControl.TabIndex = 18
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(754, 259)
        Me.txtTotal.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTotal.MenuManager = Me.BarManager1
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Properties.Appearance.Options.UseTextOptions = True
        Me.txtTotal.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtTotal.Properties.DisplayFormat.FormatString = "n2"
        Me.txtTotal.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.txtTotal.Properties.EditFormat.FormatString = "n2"
        Me.txtTotal.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.txtTotal.Properties.Mask.EditMask = "n2"
        Me.txtTotal.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtTotal.Properties.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(244, 26)
        Me.txtTotal.StyleController = Me.LayoutControl1
        Me.txtTotal.TabIndex = 17
        Me.txtTotal.TabStop = False
        Me.txtTotal.Tag = "0.00"
        '
        'txtIva
        '
        Me.txtIva.Location = New System.Drawing.Point(754, 167)
        Me.txtIva.Margin = New System.Windows.Forms.Padding(4)
        Me.txtIva.MenuManager = Me.BarManager1
        Me.txtIva.Name = "txtIva"
        Me.txtIva.Properties.Appearance.Options.UseTextOptions = True
        Me.txtIva.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtIva.Properties.DisplayFormat.FormatString = "n2"
        Me.txtIva.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.txtIva.Properties.Mask.EditMask = "n2"
        Me.txtIva.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtIva.Size = New System.Drawing.Size(244, 26)
        Me.txtIva.StyleController = Me.LayoutControl1
        Me.txtIva.TabIndex = 16
        Me.txtIva.Tag = "0.00"
        '
        'txtSubtotal
        '
        Me.txtSubtotal.Location = New System.Drawing.Point(754, 102)
        Me.txtSubtotal.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubtotal.MenuManager = Me.BarManager1
        Me.txtSubtotal.Name = "txtSubtotal"
        Me.txtSubtotal.Properties.Appearance.Options.UseTextOptions = True
        Me.txtSubtotal.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtSubtotal.Properties.DisplayFormat.FormatString = "n2"
        Me.txtSubtotal.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.txtSubtotal.Properties.Mask.EditMask = "n2"
        Me.txtSubtotal.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtSubtotal.Size = New System.Drawing.Size(244, 26)
        Me.txtSubtotal.StyleController = Me.LayoutControl1
        Me.txtSubtotal.TabIndex = 15
        Me.txtSubtotal.Tag = "0.00"
        '
        'txtFolio
        '
        Me.txtFolio.Location = New System.Drawing.Point(116, 197)
        Me.txtFolio.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFolio.MenuManager = Me.BarManager1
        Me.txtFolio.Name = "txtFolio"
        Me.txtFolio.Size = New System.Drawing.Size(195, 26)
        Me.txtFolio.StyleController = Me.LayoutControl1
        Me.txtFolio.TabIndex = 14
        '
        'txtSerie
        '
        Me.txtSerie.Location = New System.Drawing.Point(116, 167)
        Me.txtSerie.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSerie.MenuManager = Me.BarManager1
        Me.txtSerie.Name = "txtSerie"
        Me.txtSerie.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSerie.Size = New System.Drawing.Size(195, 26)
        Me.txtSerie.StyleController = Me.LayoutControl1
        Me.txtSerie.TabIndex = 13
        '
        'dtpFecha
        '
        Me.dtpFecha.EditValue = Nothing
        Me.dtpFecha.Location = New System.Drawing.Point(116, 102)
        Me.dtpFecha.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpFecha.MenuManager = Me.BarManager1
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(-5, DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.dtpFecha.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dtpFecha.Size = New System.Drawing.Size(195, 26)
        Me.dtpFecha.StyleController = Me.LayoutControl1
        Me.dtpFecha.TabIndex = 12
        '
        'txtRazonSocial
        '
        Me.txtRazonSocial.Location = New System.Drawing.Point(116, 42)
        Me.txtRazonSocial.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRazonSocial.MenuManager = Me.BarManager1
        Me.txtRazonSocial.Name = "txtRazonSocial"
        Me.txtRazonSocial.Size = New System.Drawing.Size(882, 26)
        Me.txtRazonSocial.StyleController = Me.LayoutControl1
        Me.txtRazonSocial.TabIndex = 11
        '
        'txtRfc
        '
        Me.txtRfc.Location = New System.Drawing.Point(116, 12)
        Me.txtRfc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRfc.MenuManager = Me.BarManager1
        Me.txtRfc.Name = "txtRfc"
        Me.txtRfc.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRfc.Size = New System.Drawing.Size(197, 26)
        Me.txtRfc.StyleController = Me.LayoutControl1
        Me.txtRfc.TabIndex = 10
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "Root"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.EmptySpaceItem1, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.EmptySpaceItem2, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.LayoutControlItem8, Me.EmptySpaceItem3, Me.EmptySpaceItem4, Me.EmptySpaceItem6, Me.LayoutControlItem12, Me.LayoutControlItem9, Me.LayoutControlItem10, Me.LayoutControlItem11, Me.EmptySpaceItem5, Me.LayoutControlItem13, Me.EmptySpaceItem7, Me.LayoutControlItemIvaTasa, Me.LayoutControlItemMoneda, Me.EmptySpaceItem8, Me.LayoutControlItem14, Me.LayoutControlItem15, Me.LayoutControlItem17, Me.LayoutControlItem16})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1010, 504)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlItem1.AppearanceItemCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LayoutControlItem1.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem1.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem1.Control = Me.txtRfc
        Me.LayoutControlItem1.CustomizationFormText = "LayoutControlItem1"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(305, 30)
        Me.LayoutControlItem1.Text = "RFC:"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(101, 21)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.txtRazonSocial
        Me.LayoutControlItem2.CustomizationFormText = "Razon Social:"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 30)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(990, 30)
        Me.LayoutControlItem2.Text = "Razon Social:"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(101, 19)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.AppearanceItemCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LayoutControlItem3.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem3.Control = Me.dtpFecha
        Me.LayoutControlItem3.CustomizationFormText = "Fecha:"
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 90)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(303, 30)
        Me.LayoutControlItem3.Text = "Fecha:"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(101, 19)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.CustomizationFormText = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(305, 0)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(685, 30)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.txtSerie
        Me.LayoutControlItem4.CustomizationFormText = "Serie:"
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 155)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(303, 30)
        Me.LayoutControlItem4.Text = "Serie:"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(101, 19)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.txtFolio
        Me.LayoutControlItem5.CustomizationFormText = "Folio:"
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 185)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(303, 30)
        Me.LayoutControlItem5.Text = "Folio:"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(101, 19)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.CustomizationFormText = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(303, 90)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(335, 300)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.AppearanceItemCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LayoutControlItem6.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem6.Control = Me.txtSubtotal
        Me.LayoutControlItem6.CustomizationFormText = "Subtotal:"
        Me.LayoutControlItem6.Location = New System.Drawing.Point(638, 90)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(352, 30)
        Me.LayoutControlItem6.Text = "Subtotal:"
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(101, 19)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.txtIva
        Me.LayoutControlItem7.CustomizationFormText = "IVA:"
        Me.LayoutControlItem7.Location = New System.Drawing.Point(638, 155)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(352, 30)
        Me.LayoutControlItem7.Text = "IVA:"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(101, 19)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.txtTotal
        Me.LayoutControlItem8.CustomizationFormText = "Total:"
        Me.LayoutControlItem8.Location = New System.Drawing.Point(638, 247)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(352, 30)
        Me.LayoutControlItem8.Text = "Total:"
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(101, 19)
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        Me.EmptySpaceItem3.CustomizationFormText = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 60)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(990, 30)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem4
        '
        Me.EmptySpaceItem4.AllowHotTrack = False
        Me.EmptySpaceItem4.CustomizationFormText = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(0, 452)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(990, 32)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem6
        '
        Me.EmptySpaceItem6.AllowHotTrack = False
        Me.EmptySpaceItem6.CustomizationFormText = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(0, 390)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(990, 32)
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.AppearanceItemCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LayoutControlItem12.AppearanceItemCaption.Options.UseForeColor = True
        Me.LayoutControlItem12.Control = Me.txtArchivo
        Me.LayoutControlItem12.CustomizationFormText = "Archivo:"
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 422)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(990, 30)
        Me.LayoutControlItem12.Text = "Archivo:"
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(101, 19)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.txtNoControl
        Me.LayoutControlItem9.CustomizationFormText = "LayoutControlItem9"
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 300)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(303, 30)
        Me.LayoutControlItem9.Text = "No. Control:"
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(101, 19)
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.txtNoOrden
        Me.LayoutControlItem10.CustomizationFormText = "LayoutControlItem10"
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 330)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(303, 30)
        Me.LayoutControlItem10.Text = "No. Orden:"
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(101, 19)
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.txtRemision
        Me.LayoutControlItem11.CustomizationFormText = "LayoutControlItem11"
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 360)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(303, 30)
        Me.LayoutControlItem11.Text = "No. Remisión:"
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(101, 19)
        '
        'EmptySpaceItem5
        '
        Me.EmptySpaceItem5.AllowHotTrack = False
        Me.EmptySpaceItem5.CustomizationFormText = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(0, 215)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(303, 85)
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.cmbTipo
        Me.LayoutControlItem13.CustomizationFormText = "Tipo:"
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(303, 35)
        Me.LayoutControlItem13.Text = "Tipo:"
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(101, 19)
        '
        'EmptySpaceItem7
        '
        Me.EmptySpaceItem7.AllowHotTrack = False
        Me.EmptySpaceItem7.CustomizationFormText = "EmptySpaceItem7"
        Me.EmptySpaceItem7.Location = New System.Drawing.Point(836, 120)
        Me.EmptySpaceItem7.Name = "EmptySpaceItem7"
        Me.EmptySpaceItem7.Size = New System.Drawing.Size(154, 35)
        Me.EmptySpaceItem7.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItemIvaTasa
        '
        Me.LayoutControlItemIvaTasa.Control = Me.cmbTasaIva
        Me.LayoutControlItemIvaTasa.CustomizationFormText = "IVA [%]:"
        Me.LayoutControlItemIvaTasa.Location = New System.Drawing.Point(638, 120)
        Me.LayoutControlItemIvaTasa.Name = "LayoutControlItemIvaTasa"
        Me.LayoutControlItemIvaTasa.Size = New System.Drawing.Size(198, 35)
        Me.LayoutControlItemIvaTasa.Text = "IVA [%]:"
        Me.LayoutControlItemIvaTasa.TextSize = New System.Drawing.Size(101, 19)
        '
        'LayoutControlItemMoneda
        '
        Me.LayoutControlItemMoneda.Control = Me.cmbMoneda
        Me.LayoutControlItemMoneda.CustomizationFormText = "Moneda:"
        Me.LayoutControlItemMoneda.Location = New System.Drawing.Point(638, 355)
        Me.LayoutControlItemMoneda.Name = "LayoutControlItemMoneda"
        Me.LayoutControlItemMoneda.Size = New System.Drawing.Size(352, 35)
        Me.LayoutControlItemMoneda.Text = "Moneda:"
        Me.LayoutControlItemMoneda.TextSize = New System.Drawing.Size(101, 19)
        '
        'EmptySpaceItem8
        '
        Me.EmptySpaceItem8.AllowHotTrack = False
        Me.EmptySpaceItem8.CustomizationFormText = "EmptySpaceItem8"
        Me.EmptySpaceItem8.Location = New System.Drawing.Point(638, 277)
        Me.EmptySpaceItem8.Name = "EmptySpaceItem8"
        Me.EmptySpaceItem8.Size = New System.Drawing.Size(352, 78)
        Me.EmptySpaceItem8.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.txtIvaRetenido
        Me.LayoutControlItem14.CustomizationFormText = "IVA [Retenido]"
        Me.LayoutControlItem14.Location = New System.Drawing.Point(814, 185)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(176, 31)
        Me.LayoutControlItem14.Text = "IVA [Retenido]"
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextVisible = False
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.txtIsrRetenido
        Me.LayoutControlItem15.CustomizationFormText = "ISR [Retenido]"
        Me.LayoutControlItem15.Location = New System.Drawing.Point(814, 216)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(176, 31)
        Me.LayoutControlItem15.Text = "ISR [Retenido]"
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.TextVisible = False
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.chkIsrRetenido
        Me.LayoutControlItem17.CustomizationFormText = "LayoutControlItem17"
        Me.LayoutControlItem17.Location = New System.Drawing.Point(638, 216)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(176, 31)
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem17.TextVisible = False
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.chkIvaRetenido
        Me.LayoutControlItem16.CustomizationFormText = "LayoutControlItem16"
        Me.LayoutControlItem16.Location = New System.Drawing.Point(638, 185)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(176, 31)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextVisible = False
        '
        'ofdFile
        '
        Me.ofdFile.FileName = "OpenFileDialog1"
        '
        'ReceivedCbbImportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1010, 614)
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.IconOptions.Icon = CType(resources.GetObject("ReceivedCbbImportForm.IconOptions.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReceivedCbbImportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importación CBB"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LargeImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.chkIvaRetenido.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsrRetenido.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIsrRetenido.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIvaRetenido.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtArchivo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRemision.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOrden.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoControl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIva.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubtotal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFolio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSerie.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFecha.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFecha.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRazonSocial.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRfc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemIvaTasa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemMoneda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents txtTotal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtIva As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtSubtotal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtFolio As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtSerie As DevExpress.XtraEditors.TextEdit
    Friend WithEvents dtpFecha As DevExpress.XtraEditors.DateEdit
    Friend WithEvents txtRazonSocial As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtRfc As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents GuardarBarButtonItem As DevExpress.XtraBars.BarLargeButtonItem
    Friend WithEvents SalirBarButtonItem As DevExpress.XtraBars.BarLargeButtonItem
    Friend WithEvents LargeImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents txtRemision As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtNoOrden As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtNoControl As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem5 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem6 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents txtArchivo As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ofdFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents sbMensaje As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cmbTasaIva As System.Windows.Forms.ComboBox
    Friend WithEvents EmptySpaceItem7 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItemIvaTasa As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents cmbMoneda As System.Windows.Forms.ComboBox
    Friend WithEvents LayoutControlItemMoneda As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem8 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents chkIvaRetenido As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkIsrRetenido As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtIsrRetenido As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtIvaRetenido As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
End Class
