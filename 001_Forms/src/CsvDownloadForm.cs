/*
 * A ribbon window lists the blacklist book's taxpayers in a read-only grid and exports them to
 * CSV. Load queries the table once and binds it, and the Download CSV button writes that same
 * bound table. The button never reads the grid's view, so the CSV keeps the query's columns and
 * row order.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Download;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process;
using LORVAVEX.PROCNASA.DataAccess;

/// <summary>
/// Los contribuyentes de las listas cargadas (libro ListasNegrasSAT); "Descargar CSV" los escribe en un archivo
/// CSV con encabezado.
/// </summary>
public sealed class CsvDownloadForm : LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm
{
    /// <summary>
    /// Fills the form's client panel; the grid view set in the constructor makes it read-only.
    /// </summary>
    public readonly GridControl ListsGridControl = new GridControl { Name = "ListsGridControl", Dock = DockStyle.Fill };
    public readonly BarButtonItem DownloadBarButtonItem = new BarButtonItem { Caption = "Descargar CSV", Name = "DownloadBarButtonItem" };

    public CsvDownloadForm()
    {
        Name = "CsvDownloadForm";
        Text = "Listas 69 y 69-B";
        Size = new System.Drawing.Size(800, 450);
        ListsGridControl.MainView = new GridView { Name = "ListsGridView" };
        ((GridView)ListsGridControl.MainView).OptionsBehavior.Editable = false;
        ClientPanel.Controls.Add(ListsGridControl);
        RibbonPageGroup grupo = new RibbonPageGroup { Text = "Listas" };
        grupo.ItemLinks.Add(DownloadBarButtonItem);
        RibbonPage pagina = new RibbonPage { Text = "CSV" };
        pagina.Groups.Add(grupo);
        // The button is registered in the ribbon's Items as well as linked into the group.
        RibbonControl.Items.Add(DownloadBarButtonItem);
        RibbonControl.Pages.Add(pagina);
        DownloadBarButtonItem.ItemClick += DownloadBarButtonItem_ItemClick;
        Load += CsvDownloadForm_Load;
    }

    private void CsvDownloadForm_Load(object sender, EventArgs e)
    {
        FormNameBarStaticItem.Caption = Name;
        try
        {
            // Rows are ordered by Articulo, Lista and RFC, and the CSV keeps this order and column
            // set. If the query fails, DataSource stays null and the download reports that there
            // is no data.
            ListsGridControl.DataSource = SqlHelper.ExecuteDatatable(string.Format("SELECT Articulo, Lista, RFC, Nombre, Situacion, FechaCarga FROM {0} ORDER BY Articulo, Lista, RFC",
                CLS_VerificationLNBL.Tabla(CLS_DowloadBAL.BookName)), LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString);
        }
        catch (Exception ex)
        {
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }

    private void DownloadBarButtonItem_ItemClick(object sender, ItemClickEventArgs e)
    {
        // Null when Load failed or the source is not a DataTable; both cases are treated like an
        // empty table.
        DataTable tabla = ListsGridControl.DataSource as DataTable;
        if (tabla == null || tabla.Rows.Count == 0)
        {
            MessageBox.Show("No existen datos a procesar.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information);
            return;
        }
        SaveFileDialog dialogo = new SaveFileDialog { FileName = "Listas.csv", Filter = "CSV (*.csv)|*.csv" };
        if (dialogo.ShowDialog() == DialogResult.OK)
        {
            // The header holds the unquoted column names joined by commas.
            StringBuilder csv = new StringBuilder(string.Join(",", tabla.Columns.Cast<DataColumn>().Select(c => c.ColumnName))).AppendLine();
            foreach (DataRow r in tabla.Rows)
            {
                // Every value is quoted and embedded quotes are doubled, so A "B" becomes "A
                // ""B""". DBNull becomes an empty quoted field, and dates take the current
                // culture's format.
                csv.AppendLine(string.Join(",", r.ItemArray.Select(v => "\"" + Convert.ToString(v).Replace("\"", "\"\"") + "\"")));
            }
            // Encoding.UTF8 writes a byte order mark before the text. An existing file at the
            // chosen path is replaced.
            File.WriteAllText(dialogo.FileName, csv.ToString(), Encoding.UTF8);
            MessageBox.Show(string.Format("{0} renglones en {1}.", tabla.Rows.Count, dialogo.FileName), Text, MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
    }
}
