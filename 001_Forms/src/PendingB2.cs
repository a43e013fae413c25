using System;
using System.Windows.Forms;
using static LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.CLS_Enums_Info;

// Placeholders for the forms and classes that OptionRunner names and that [B2] (issue 12) brings into
// the build: each says so when its option is run. [B2] deletes this file as it brings in each one.

public sealed class VerificationForm : Form
{
    public VerificationForm() { throw new NotSupportedException("[B2] VerificationForm"); }
    public void SetVerificationType(VerificationType value) { }
    public void SetArticleType(ArticleType value) { }
    public void SetOriginType(OriginType value) { }
    public void SetAutoSend(bool value) { }
    public void SetSaveInvoice(SaveInvoiceTotals value) { }
    public void SetInvoiceModule(InvoicesModule value) { }
}

public sealed class InvoiceReportForm : Form
{
    public InvoiceReportForm() { throw new NotSupportedException("[B2] InvoiceReportForm"); }
    public void SetArticleType(ArticleType value) { }
    public void SetConcentratedReport(ConcentratedReport value) { }
    public void SetInvoicesModule(InvoicesModule value) { }
    public void SetDeleteFile(DeleteFile value) { }
    public void SetSendMail(SendMail value) { }
    public void SetOriginType(OriginType value) { }
    public void SetTotalInvoices(TotalInvoices value) { }
}

public sealed class CsvDownloadForm : Form
{
    public CsvDownloadForm() { throw new NotSupportedException("[B2] CsvDownloadForm"); }
}

public sealed class BitacoraSummaryForm : Form
{
    public BitacoraSummaryForm() { throw new NotSupportedException("[B2] BitacoraSummaryForm"); }
    public void SetArticleType(ArticleType value) { }
}

public sealed class ResultXmlViewerForm : Form
{
    public ResultXmlViewerForm() { throw new NotSupportedException("[B2] ResultXmlViewerForm"); }
    public void SetResultInfo(LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Comprobantes.CLS_ResultInfo value) { }
}

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Comprobantes
{
    public class CLS_ResultInfo { }

    public class ComprobantesBAL
    {
        public ComprobantesBAL() { throw new NotSupportedException("[B2] ComprobantesBAL"); }
        public CLS_ResultInfo GetResult(int id, InvoicesModule module) { return null; }
        public void DownloadXMLSubSet(string ids, InvoicesModule module, string path) { }
        public void VisualizarPDFSubSet(string ids, InvoicesModule module, eCFDDirection direction) { }
        public void DownloadPDFSubSet(string ids, InvoicesModule module, string path, eCFDDirection direction) { }
    }

}

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process
{
    public class CLS_VerificationLNBL
    {
        public CLS_VerificationLNBL(string name) { throw new NotSupportedException("[B2] CLS_VerificationLNBL"); }
    }
}

namespace LORVAVEX_BlackListNET_App.Forms
{
    public sealed class BlackListVerificationForm : Form
    {
        public BlackListVerificationForm() { throw new NotSupportedException("[B2] BlackListVerificationForm"); }
        public void SetRfcs(string value) { }
    }
}
