Partial Public NotInheritable Class CancelationConfigForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    Friend WithEvents ItemClickButton As DevExpress.XtraBars.BarButtonItem

    Friend WithEvents MainRibbonPage As DevExpress.XtraBars.Ribbon.RibbonPage

    Friend WithEvents MainRibbonGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup

    Friend WithEvents MainLayout As DevExpress.XtraLayout.LayoutControl

    Friend WithEvents MainLayoutGroup As DevExpress.XtraLayout.LayoutControlGroup

    Friend WithEvents IntervalSpinEdit As DevExpress.XtraEditors.SpinEdit

    Friend WithEvents IntervalItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents EnableCheckBox As DevExpress.XtraEditors.CheckEdit

    Friend WithEvents EnableItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents PrimaryButton As DevExpress.XtraEditors.SimpleButton

    Friend WithEvents PrimaryButtonItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents StartTimeEdit As DevExpress.XtraEditors.TimeEdit

    Friend WithEvents StartTimeItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents PagesGrid As DevExpress.XtraGrid.GridControl

    Friend WithEvents PagesGridView As DevExpress.XtraGrid.Views.Grid.GridView

    Friend WithEvents PagesGridItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents SecondaryButton As DevExpress.XtraEditors.SimpleButton

    Friend WithEvents SecondaryButtonItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents LimitSpinEdit As DevExpress.XtraEditors.SpinEdit

    Friend WithEvents LimitItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents OffsetSpinEdit As DevExpress.XtraEditors.SpinEdit

    Friend WithEvents OffsetItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents PageNumberColumn As DevExpress.XtraGrid.Columns.GridColumn

    Private WithEvents TimeRepositoryEdit As DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit

    Friend WithEvents DurationSpinEdit As DevExpress.XtraEditors.SpinEdit

    Friend WithEvents DurationItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents CaptionLabelItem As DevExpress.XtraLayout.SimpleLabelItem

    Friend WithEvents VisibleCheckBox As DevExpress.XtraEditors.CheckEdit

    Friend WithEvents VisibleItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents SettingsTabs As DevExpress.XtraTab.XtraTabControl

    Friend WithEvents GeneralTab As DevExpress.XtraTab.XtraTabPage

    Friend WithEvents AdvancedTab As DevExpress.XtraTab.XtraTabPage

    Friend WithEvents ContentSplitter As DevExpress.XtraEditors.SplitContainerControl

    Friend WithEvents DetailLayout As DevExpress.XtraLayout.LayoutControl

    Friend WithEvents SaveButton As DevExpress.XtraEditors.SimpleButton

    Friend WithEvents CancelButton As DevExpress.XtraEditors.SimpleButton

    Private WithEvents LookupGrid As DevExpress.XtraGrid.GridControl

    Friend WithEvents LookupGridView As DevExpress.XtraGrid.Views.Grid.GridView

    Private WithEvents LookupKeyColumn As DevExpress.XtraGrid.Columns.GridColumn

    Private WithEvents LookupValueColumn As DevExpress.XtraGrid.Columns.GridColumn

    Private WithEvents LookupRepositoryEdit As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit

    Private WithEvents TextRepositoryEdit As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit

    Friend WithEvents DetailGroup As DevExpress.XtraLayout.LayoutControlGroup

    Friend WithEvents LookupGridItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents CancelButtonItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents SaveButtonItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents FooterLayout As DevExpress.XtraLayout.LayoutControl

    Friend WithEvents ResetButton As DevExpress.XtraEditors.SimpleButton

    Friend WithEvents ApplyButton As DevExpress.XtraEditors.SimpleButton

    Friend WithEvents TemplateLookUpEdit As DevExpress.XtraEditors.LookUpEdit

    Friend WithEvents TitleTextEdit As DevExpress.XtraEditors.TextEdit

    Friend WithEvents StatusLabel As DevExpress.XtraEditors.LabelControl

    Friend WithEvents FooterGroup As DevExpress.XtraLayout.LayoutControlGroup

    Friend WithEvents FooterItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents FooterSpacer As DevExpress.XtraLayout.EmptySpaceItem

    Friend WithEvents SpareItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents NotesItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents TagsItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents ResetButtonItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents ActionSpacer As DevExpress.XtraLayout.EmptySpaceItem

    Friend WithEvents ButtonSpacer As DevExpress.XtraLayout.EmptySpaceItem

    Friend WithEvents ActiveCheckBox As DevExpress.XtraEditors.CheckEdit

    Friend WithEvents ActiveItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents NameTextEdit As DevExpress.XtraEditors.TextEdit

    Friend WithEvents NameItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents BrowseButton As DevExpress.XtraEditors.SimpleButton

    Friend WithEvents BrowseItem As DevExpress.XtraLayout.LayoutControlItem

    Friend WithEvents IconImages As DevExpress.Utils.ImageCollection

    Friend WithEvents ViewComboBox As DevExpress.XtraEditors.ComboBoxEdit

End Class
