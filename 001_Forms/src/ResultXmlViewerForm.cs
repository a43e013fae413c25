using System;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Comprobantes;

/// <summary>
/// Verificación de un comprobante: sus datos, los renglones de las listas en que están su emisor o su receptor y
/// su XML.
/// </summary>
public sealed class ResultXmlViewerForm : XtraForm
{
    private CLS_ResultInfo resultInfo;
    public readonly LabelControl SummaryLabel = new LabelControl { Name = "SummaryLabel", Dock = DockStyle.Top, Height = 40 };
    public readonly GridControl ListsGridControl = new GridControl { Name = "ListsGridControl", Dock = DockStyle.Top, Height = 150 };
    public readonly MemoEdit XmlMemoEdit = new MemoEdit { Name = "XmlMemoEdit", Dock = DockStyle.Fill };

    public ResultXmlViewerForm()
    {
        Name = "ResultXmlViewerForm";
        Text = "Verificación del comprobante";
        Size = new System.Drawing.Size(800, 500);
        StartPosition = FormStartPosition.CenterScreen;
        ListsGridControl.MainView = new GridView { Name = "ListsGridView" };
        ((GridView)ListsGridControl.MainView).OptionsBehavior.Editable = false;
        XmlMemoEdit.Properties.ReadOnly = true;
        Controls.Add(XmlMemoEdit);
        Controls.Add(ListsGridControl);
        Controls.Add(SummaryLabel);
        Load += ResultXmlViewerForm_Load;
    }

    public void SetResultInfo(CLS_ResultInfo value) { resultInfo = value; }

    private void ResultXmlViewerForm_Load(object sender, EventArgs e)
    {
        if (resultInfo == null)
        {
            return;
        }
        SummaryLabel.Text = string.Format("UUID {0}   Emisor {1}   Receptor {2}   Total {3:N2}\r\n{4}", resultInfo.UUID, resultInfo.EmisorRFC, resultInfo.ReceptorRfc, resultInfo.Total,
            resultInfo.Listas.Rows.Count == 0 ? "Ni el emisor ni el receptor están en las listas 69 / 69-B." : string.Format("{0} renglón(es) de las listas 69 / 69-B.", resultInfo.Listas.Rows.Count));
        ListsGridControl.DataSource = resultInfo.Listas;
        XmlMemoEdit.Text = resultInfo.Xml;
    }
}
