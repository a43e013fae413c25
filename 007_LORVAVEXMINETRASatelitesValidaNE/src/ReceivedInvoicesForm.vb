' Declares part of a designer-generated partial form class that derives from
' eBookGeneralRibbonForm and holds the controls and state for a form of received invoices. The
' grid fields cover three kinds of DevExpress view: a layout view with a card and its fields, an
' advanced banded grid view with one band and nine banded columns, and a plain grid view with nine
' numbered columns plus a Sucursal column. Beside them sit repository editors, a ribbon bar button
' and an image collection. Private fields follow for selection, permissions, invoice helpers,
' configuration, import logic and error text. Because the class is partial, every other part of
' the same class shares these fields.
Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports LORVAVEX.MINETRA.Common
Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Constraints
Imports LORVAVEX.MINETRA.CoreFoundation.eFacturasCFDI
Imports LORVAVEX.MINETRA.CoreFoundation.eFacturasCFDI.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eFacturasCFDI.EntityObjects.Constraints
Imports LORVAVEX.MINETRA.KGR_DAL.Interfaces.Transformation_LAY
Imports LORVAVEX.MINETRA.Microsoft
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces.ExportLay2Intermedio
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Utilities.Base
Imports LORVAVEX.MINETRA.Satelites.Facturak.DataAccessLayer.Base
Imports LORVAVEX.MINETRA.Satelites.Facturak.DataAccessLayer.EXT_Interop.Base
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.Satelites.Facturak.Transformation
Imports LORVAVEX.MINETRA.Satelites.Facturak.Transformation.Extensions
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.PROCNASA.Classes
Imports LORVAVEX.MINETRA.WinForms.Extensions
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces.CFDBusinessEntityFromXmlDocument

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ReceivedInvoicesForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Requerido por Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents, so any method of this class whose Handles clause names the field is
    ''' wired to whichever control is assigned to it, and assigning a new control moves those
    ''' handlers to the new one.
    ''' </summary>
    Friend WithEvents layoutViewField_PBookGridColumn As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewColumn8 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_FolioNumberGridColumn As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewColumn9 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_IsCancelledGridColumn As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewCard1 As DevExpress.XtraGrid.Views.Layout.LayoutViewCard
    ''' <summary>
    ''' An AdvBandedGridView arranges its columns inside bands such as GridBand1, so the
    ''' BandedGridColumn fields below belong to this view style rather than to the plain GridView4.
    ''' </summary>
    Friend WithEvents AdvBandedGridView1 As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents GridBand1 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents BandedGridColumn1 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn2 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn3 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn4 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn5 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn6 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn7 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn8 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn9 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents GridView4 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn8 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn9 As DevExpress.XtraGrid.Columns.GridColumn
    ''' <summary>
    ''' A repository item is an editor definition that several grid columns can share, so changing
    ''' its properties affects every column that uses it.
    ''' </summary>
    Friend WithEvents PCanceladosRepositoryItemCheckEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    ''' <summary>
    ''' A BarButtonItem raises ItemClick when pressed on the ribbon, and WithEvents lets a handler
    ''' in this class attach to it through a Handles clause.
    ''' </summary>
    Friend WithEvents EnviaAcuseBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemImageComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    ''' <summary>
    ''' An ImageCollection keeps its images by zero-based index, so reordering its images changes
    ''' what any index-based reference to it displays.
    ''' </summary>
    Friend WithEvents PagadoImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents GridColumnSucursal As DevExpress.XtraGrid.Columns.GridColumn

#Region "Variables"

    ''' <summary>
    ''' These fields are Private, so unlike the Friend controls above, only code inside this class
    ''' can reach them.
    ''' </summary>
    Private TempGridCheckMarksSelection As GridCheckMarksSelection
    Private FacturakPermissions As CLS_PERMISOS
    Private InvoiceFunctions As LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.CLS_Invoices
    Private GeneralConfigInfo As LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Facturak.CLS_GeneralConfigInfo
    Private ImportCFDBAL As CLS_ImportCFDBAL
    ''' <summary>
    ''' Starts as Nothing, so a StringBuilder must be assigned to it before Append or ToString is
    ''' called.
    ''' </summary>
    Private ErrorMessage As System.Text.StringBuilder
#End Region

End Class
