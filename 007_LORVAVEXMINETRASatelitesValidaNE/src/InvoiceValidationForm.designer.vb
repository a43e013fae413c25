Imports DevExpress.XtraBars
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.PROCNASA.Classes

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class InvoiceValidationForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm


    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PreviewBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ViewXMLBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents CancelBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ImportCFDBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PrincipalRibbonPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents OptionsRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents PreviewPrintBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ExportBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LargeImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents SmallImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents bbtnAutoFilter As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DigitalizacionBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents CbbBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DigitlizadorRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents SearchBarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents ExportXmlBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ExportPdfBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OtrosRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents GuardataRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents Sent2GuardataBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents iPagado As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents XtraProgressControl1 As LORVAVEX.MINETRA.WinForms.XtraProgressControl
    Friend WithEvents HistorialBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents EstatusRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents sbiPagado As DevExpress.XtraBars.BarSubItem
    Friend WithEvents iProgramado As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemPictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents iCancelEstatusPaid As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iDatosExtras As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnValidarContraSAT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents AdjuntarPDFBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PCanceladosRepositoryItemCheckEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents EnviaAcuseBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemImageComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents PagadoImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents BarButtonItemExporExcelSelec As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemReferencias As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnValidacionInterna As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnComentarios As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnReferencia As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnPreviewEntrada As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnRelSap As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl3 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewFacRec As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridViewPagos As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SplashScreenManager1 As DevExpress.XtraSplashScreen.SplashScreenManager

#Region "DECLARACIONES"

    Private TempGridCheckMarksSelection As GridCheckMarksSelection
    Private FacturakPermissions As CLS_PERMISOS

    Private InvoiceFunctions As CLS_Invoices
    Private GeneralConfigInfo As CLS_GeneralConfigInfo
    Private ImportCFDBAL As CLS_ImportCFDBAL
    Private CanceladoEnGuardata As Boolean = False
    Private seActualizoEnGuardata As Boolean = False
    Private _paymentsTable As New DataTable
    Private dtEstados As DataTable
    Private ButtonTEMP As New BarButtonItem

    Dim Buq_AnioxMes As SearchMothXYear
    Dim Buq_User_Fechas As SearchUserXDate
    Dim MetodoBusqueda As String = String.Empty
    Private dtExportar As New DataTable
    Private ErrorBook As Boolean = False


    Private _ViewSeries As String
    Private IdGuardataProject As Integer = 0
    Private IsGuardataActivate As Boolean = False

    Private ConnectionString As String = String.Empty

    Private ErrorMessage As Text.StringBuilder = Nothing

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
