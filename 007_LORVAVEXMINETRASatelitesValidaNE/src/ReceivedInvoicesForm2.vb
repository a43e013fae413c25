' Partial ribbon-form class for received invoices: the constructor builds the designer controls,
' Dispose releases the designer component container, and the class declares grid columns and a bar
' button with event wiring, helper objects, and flags and strings set to defaults.
#Region " IMPORTS "

Imports System.Text

Imports LORVAVEX.PROCNASA.Classes

Imports LORVAVEX.MINETRA.WinForms.Common

Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Facturak
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ReceivedInvoicesForm2
    Inherits WinForms.eBookGeneralRibbonForm

    ''' <summary>
    ''' Builds the designer-declared controls before anything else uses the form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose (disposing True); components
        ' can be Nothing when the designer added none.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's Dispose runs in both cases, after this class's own cleanup.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these columns, the check editor and the button.
    ''' </summary>
    Friend WithEvents PSerieGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents PBookGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FolioNumberGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents IsCancelledGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents PCanceladosRepositoryItemCheckEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents btnReferencia As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridColumnComplementosPagos As DevExpress.XtraGrid.Columns.GridColumn

#Region " DECLARATIONS "

    ''' <summary>
    ''' These helpers start as Nothing; the constructor does not create them.
    ''' </summary>
    Private TempGridCheckMarksSelection As GridCheckMarksSelection
    Private FacturakPermissions As CLS_PERMISOS
    Private InvoiceFunctions As CLS_Invoices
    Private GeneralConfigInfo As CLS_GeneralConfigInfo
    Private ImportCFDBAL As CLS_ImportCFDBAL
#End Region

#Region " PRIVATES "

#Region " VARIABLES "
    ''' <summary>
    ''' Flags start False and the project id at zero.
    ''' </summary>
    Private CanceladoEnGuardata As Boolean = False
    Private seActualizoEnGuardata As Boolean = False
    Private IdGuardataProject As Integer = 0
    Private IsGuardataActivate As Boolean = False
    Private ConnectionString As String = String.Empty
    ''' <summary>
    ''' ErrorMessage starts as Nothing, so it must be created before anything is appended.
    ''' </summary>
    Private ErrorMessage As StringBuilder = Nothing


#End Region

#End Region

End Class
