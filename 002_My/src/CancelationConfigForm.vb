' Declares one part of a ribbon form class that holds the editors, grids, tabs, buttons and layout
' items for a cancellation configuration screen. The constructor first stores a value read from
' the global project code in the path field, then calls InitializeComponent, which creates the
' controls. The Dispose override releases the form's component container before the base form
' cleans up, and each control field stays Nothing until InitializeComponent assigns it.
Imports DevExpress.XtraEditors
Imports LORVAVEX.MINETRA.eFacturas
Imports LORVAVEX.PROCNASA.GLOBAL
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.Components

Partial Public NotInheritable Class CancelationConfigForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs if disposing the component container
        ' throws.
        Try
            ' The container is disposed only on an explicit Dispose (disposing True), not on a
            ' finalizer pass, and only if it was created; a Nothing container is skipped.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' The base form's cleanup always runs last, after the components this form owns are
            ' released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Control fields start as Nothing and only hold instances once InitializeComponent has run, so
    ''' code must not use them before that call.
    ''' </summary>
    Private _ribbonBarButton As DevExpress.XtraBars.BarButtonItem
    Private _ribbonMainPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Private _ribbonMainGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Private _mainLayoutControl As DevExpress.XtraLayout.LayoutControl
    Private _timeoutSpinEdit As DevExpress.XtraEditors.SpinEdit
    Private _timeoutItem As DevExpress.XtraLayout.LayoutControlItem
    Private _enabledCheckEdit As DevExpress.XtraEditors.CheckEdit
    Private _enabledItem As DevExpress.XtraLayout.LayoutControlItem
    Private _runButton As DevExpress.XtraEditors.SimpleButton
    Private _runButtonItem As DevExpress.XtraLayout.LayoutControlItem
    Private _pagesGridControl As DevExpress.XtraGrid.GridControl
    Private _clearButton As DevExpress.XtraEditors.SimpleButton
    Private _clearButtonItem As DevExpress.XtraLayout.LayoutControlItem
    Private _retryCountSpinEdit As DevExpress.XtraEditors.SpinEdit
    Private _retryCountItem As DevExpress.XtraLayout.LayoutControlItem
    Private _timeColumn As DevExpress.XtraGrid.Columns.GridColumn
    Private _thresholdSpinEdit As DevExpress.XtraEditors.SpinEdit
    Private _infoLabelItem As DevExpress.XtraLayout.SimpleLabelItem
    Private _autoCloseCheckEdit As DevExpress.XtraEditors.CheckEdit
    Private _autoCloseItem As DevExpress.XtraLayout.LayoutControlItem
    Private _mainTabControl As DevExpress.XtraTab.XtraTabControl
    Private _settingsTabPage As DevExpress.XtraTab.XtraTabPage
    Private _pagesTabPage As DevExpress.XtraTab.XtraTabPage
    Private _splitContainer As DevExpress.XtraEditors.SplitContainerControl
    Private _splitLayoutControl As DevExpress.XtraLayout.LayoutControl
    Private _reloadButton As DevExpress.XtraEditors.SimpleButton
    Private _closePageButton As DevExpress.XtraEditors.SimpleButton
    Private _splitGridControl As DevExpress.XtraGrid.GridControl
    Private _splitGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Private _codeColumn As DevExpress.XtraGrid.Columns.GridColumn
    Private _nameColumn As DevExpress.XtraGrid.Columns.GridColumn
    ''' <summary>
    ''' A repository item is an editor definition that grids use for in-place cell editing, unlike
    ''' the standalone LookUpEdit at _categoryLookUpEdit.
    ''' </summary>
    Private _statusLookUpEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Private _splitLayoutGroup As DevExpress.XtraLayout.LayoutControlGroup
    Private _bottomLayoutControl As DevExpress.XtraLayout.LayoutControl
    Private _okButton As DevExpress.XtraEditors.SimpleButton
    Private _dismissButton As DevExpress.XtraEditors.SimpleButton
    Private _categoryLookUpEdit As DevExpress.XtraEditors.LookUpEdit
    Private _codeTextEdit As DevExpress.XtraEditors.TextEdit
    Private _codeLabel As DevExpress.XtraEditors.LabelControl
    Private _bottomLayoutGroup As DevExpress.XtraLayout.LayoutControlGroup
    Private _categoryItem As DevExpress.XtraLayout.LayoutControlItem
    Private _leftSpacerItem As DevExpress.XtraLayout.EmptySpaceItem
    Private _codeItem As DevExpress.XtraLayout.LayoutControlItem
    Private _descriptionItem As DevExpress.XtraLayout.LayoutControlItem
    Private _statusItem As DevExpress.XtraLayout.LayoutControlItem
    Private _rightSpacerItem As DevExpress.XtraLayout.EmptySpaceItem
    Private _bottomSpacerItem As DevExpress.XtraLayout.EmptySpaceItem
    Private _activeCheckEdit As DevExpress.XtraEditors.CheckEdit
    Private _descriptionTextEdit As DevExpress.XtraEditors.TextEdit
    Private _descriptionTextItem As DevExpress.XtraLayout.LayoutControlItem
    Private _imageCollection As DevExpress.Utils.ImageCollection
    Private _endLabel As System.Windows.Forms.Label
    Private _endSpinEdit As DevExpress.XtraEditors.SpinEdit
    Private _separatorItem As DevExpress.XtraLayout.SimpleSeparator
    Private _fourthRowItem As DevExpress.XtraLayout.LayoutControlItem

    ''' <summary>
    ''' Despite its name, this is filled from the global ProjectCode value in the constructor, not
    ''' from a file dialog or a fixed path.
    ''' </summary>
    Private _configFilePath As String
    ''' <summary>
    ''' Declared without an initializer, so it is Nothing until some code assigns it; any reader
    ''' must allow for that.
    ''' </summary>
    Private _configInfo As CLS_CancelacionConfig_Info

#Region "Definición de constructor"
    ''' <summary>
    ''' Setting up the form happens in two ordered steps: record the path value, then build the
    ''' controls.
    ''' </summary>
    Public Sub New()
        ' The path is stored before InitializeComponent so that it is already set if anything
        ' raised during control creation reads it.
        _configFilePath = LORVAVEX.PROCNASA.GLOBAL.CONFIG.ProjectCode
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
    End Sub

#End Region

End Class
