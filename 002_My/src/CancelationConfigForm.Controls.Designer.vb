Partial Public NotInheritable Class CancelationConfigForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    Friend WithEvents SaveButton As DevExpress.XtraBars.BarButtonItem

    Friend WithEvents MainRibbonPage As DevExpress.XtraBars.Ribbon.RibbonPage

    Friend WithEvents MainRibbonGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup

    Friend WithEvents MainLayout As DevExpress.XtraLayout.LayoutControl

    Friend WithEvents MainLayoutGroup As DevExpress.XtraLayout.LayoutControlGroup

    Friend WithEvents TimeIntervalSpin As DevExpress.XtraEditors.SpinEdit

    Friend WithEvents TimeIntervalItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents AutomaticEnabledCheck As DevExpress.XtraEditors.CheckEdit

    Friend WithEvents AutomaticEnabledItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents AddHourButton As DevExpress.XtraEditors.SimpleButton

    Friend WithEvents AddHourItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents HourTimeEdit As DevExpress.XtraEditors.TimeEdit

    Friend WithEvents HourItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents DailyHoursGrid As DevExpress.XtraGrid.GridControl

    Friend WithEvents DailyHoursView As DevExpress.XtraGrid.Views.Grid.GridView

    Friend WithEvents DailyHoursItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents RemoveHourButton As DevExpress.XtraEditors.SimpleButton

    Friend WithEvents RemoveHourItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents AttemptsSpin As DevExpress.XtraEditors.SpinEdit

    Friend WithEvents AttemptsItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents TimeAttempSpin As DevExpress.XtraEditors.SpinEdit

    Friend WithEvents TimeAttempItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents HourColumn As DevExpress.XtraGrid.Columns.GridColumn

    Private WithEvents TimeRepositoryEdit As DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit

    Friend WithEvents AfterHourSpin As DevExpress.XtraEditors.SpinEdit

    Friend WithEvents AfterHourItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents CaptionLabelItem As DevExpress.XtraLayout.SimpleLabelItem

    Friend WithEvents SupplierCancellationCheck As DevExpress.XtraEditors.CheckEdit

    Friend WithEvents SupplierCancellationItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents SettingsTabs As DevExpress.XtraTab.XtraTabControl

    Friend WithEvents GeneralTab As DevExpress.XtraTab.XtraTabPage

    Friend WithEvents ProjectsTab As DevExpress.XtraTab.XtraTabPage

    Friend WithEvents ProjectsSplitter As DevExpress.XtraEditors.SplitContainerControl

    Friend WithEvents ProjectsLayout As DevExpress.XtraLayout.LayoutControl

    Friend WithEvents DeleteProjectButton As DevExpress.XtraEditors.SimpleButton

    Friend WithEvents NewProjectButton As DevExpress.XtraEditors.SimpleButton

    Private WithEvents ProjectsGrid As DevExpress.XtraGrid.GridControl

    Friend WithEvents ProjectsView As DevExpress.XtraGrid.Views.Grid.GridView

    Private WithEvents LookupKeyColumn As DevExpress.XtraGrid.Columns.GridColumn

    Private WithEvents LookupValueColumn As DevExpress.XtraGrid.Columns.GridColumn

    Private WithEvents LookupRepositoryEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit

    Private WithEvents TextRepositoryEdit As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit

    Friend WithEvents ProjectsLayoutRoot As DevExpress.XtraLayout.LayoutControlGroup

    Friend WithEvents ProjectsGridItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents NewProjectItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents DeleteProjectItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents ProjectInputLayout As DevExpress.XtraLayout.LayoutControl

    Friend WithEvents CancelProjectButton As DevExpress.XtraEditors.SimpleButton

    Friend WithEvents AddProjectButton As DevExpress.XtraEditors.SimpleButton

    Friend WithEvents ProjectIdLookUp As DevExpress.XtraEditors.LookUpEdit

    Friend WithEvents RfcTextEdit As DevExpress.XtraEditors.TextEdit

    Friend WithEvents ProjectTitleLabel As DevExpress.XtraEditors.LabelControl

    Friend WithEvents ProjectInputRoot As DevExpress.XtraLayout.LayoutControlGroup

    Friend WithEvents ProjectTitleItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents FooterSpacer As DevExpress.XtraLayout.EmptySpaceItem

    Friend WithEvents RfcItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents ProjectIdItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents AddProjectItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents CancelProjectItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents ActionSpacer As DevExpress.XtraLayout.EmptySpaceItem

    Friend WithEvents ButtonSpacer As DevExpress.XtraLayout.EmptySpaceItem

    Friend WithEvents ClientCancellationCheck As DevExpress.XtraEditors.CheckEdit

    Friend WithEvents ClientCancellationItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents AdminEmailEdit As DevExpress.XtraEditors.TextEdit

    Friend WithEvents AdminEmailItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents EmailSettingsButton As DevExpress.XtraEditors.SimpleButton

    Friend WithEvents EmailSettingsItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents IconImages As DevExpress.Utils.ImageCollection

    Friend WithEvents DataSourceCombo As DevExpress.XtraEditors.ComboBoxEdit

End Class
