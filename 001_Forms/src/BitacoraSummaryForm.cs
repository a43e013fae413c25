/*
 * A read-only grid form that, on Load, shows the verification log rows for the article set through
 * SetArticleType, newest first, and exports the grid to Excel from a ribbon button. The
 * constructor builds the grid, the ribbon page and the event handlers. SetArticleType must be
 * called before the form loads, because the query filters by the key derived from that value at
 * Load time.
 */
using System;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process;
using LORVAVEX.MINETRA.WinForms.Common.Classes;
using LORVAVEX.PROCNASA.DataAccess;
using static LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.CLS_Enums_Info;

/// <summary>
/// Resumen de la bitácora de verificaciones de un artículo (libro HistorialVerificacionLN): cuándo, de qué
/// origen, cuántos RFC se verificaron, cuántos estaban en las listas y cuándo se envió el resultado.
/// </summary>
public sealed class BitacoraSummaryForm : LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm
{
    /// <summary>
    /// If SetArticleType is not called before Load, the query uses the key of this enum's default
    /// value.
    /// </summary>
    private ArticleType articleType;
    public readonly GridControl SummaryGridControl = new GridControl { Name = "SummaryGridControl", Dock = DockStyle.Fill };
    public readonly BarButtonItem ExportBarButtonItem = new BarButtonItem { Caption = "Exportar Excel", Name = "ExportBarButtonItem" };

    public BitacoraSummaryForm()
    {
        Name = "BitacoraSummaryForm";
        Size = new System.Drawing.Size(800, 450);
        SummaryGridControl.MainView = new GridView { Name = "SummaryGridView" };
        ((GridView)SummaryGridControl.MainView).OptionsBehavior.Editable = false;
        ClientPanel.Controls.Add(SummaryGridControl);
        RibbonPageGroup grupo = new RibbonPageGroup { Text = "Bitácora" };
        grupo.ItemLinks.Add(ExportBarButtonItem);
        RibbonPage pagina = new RibbonPage { Text = "Resumen" };
        pagina.Groups.Add(grupo);
        RibbonControl.Items.Add(ExportBarButtonItem);
        RibbonControl.Pages.Add(pagina);
        ExportBarButtonItem.ItemClick += ExportBarButtonItem_ItemClick;
        Load += BitacoraSummaryForm_Load;
    }

    public ArticleType GetArticleType() { return articleType; }

    public void SetArticleType(ArticleType value) { articleType = value; }

    private void BitacoraSummaryForm_Load(object sender, EventArgs e)
    {
        // The status caption shows the form's Name ("BitacoraSummaryForm"), not its Text.
        FormNameBarStaticItem.Caption = Name;
        try
        {
            // The table name is resolved from the log book name, and the article key is bound as
            // @p0. ORDER BY Id DESC puts the latest verification first.
            SummaryGridControl.DataSource = SqlHelper.ExecuteDatatable(string.Format("SELECT Id, Fecha, HoraFin, Estilo, Origen, Modulo, TotalRFC, Encontrados, Enviado FROM {0} WHERE Articulo = @p0 ORDER BY Id DESC",
                CLS_VerificationLNBL.Tabla(CLS_HistorialVerificacionArticulo69BAL.BookName)), LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString, CLS_VerificationLNBL.Clave(articleType));
        }
        catch (Exception ex)
        {
            // On any failure the grid keeps no data and only the message is shown.
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }

    private void ExportBarButtonItem_ItemClick(object sender, ItemClickEventArgs e)
    {
        // Exports whatever the grid currently holds.
        CLS_Excel.ExportAndOpenExcelFile(SummaryGridControl);
    }
}
