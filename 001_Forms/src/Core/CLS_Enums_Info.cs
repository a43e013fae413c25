namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects
{
    /// <summary>
    /// Enumeraciones de BlackListsNET: artículo de las listas, tipo de verificación, origen de los
    /// comprobantes, módulo y las banderas de los procesos.
    /// </summary>
    public sealed class CLS_Enums_Info
    {
        public enum ArticleType { Article69, Article69B, Extra }
        public enum VerificationType { Penality, Invoices, Offline }
        /// <summary>Origen de los RFC: los comprobantes (CFDI, CFD, CFDINetos) o los que se escriben (Empresa, SAT, Nomina).</summary>
        public enum OriginType { CFDI, CFD, CFDINetos, Empresa, SAT, Nomina }
        public enum InvoicesModule { Sfo, Sym, Rec, Sre }
        public enum SaveInvoiceTotals { Yes, No }
        public enum ConcentratedReport { Yes, No }
        public enum DeleteFile { Yes, No }
        public enum TotalInvoices { Yes, No }
        public enum SendMail { Yes, No, Minetra }
        public enum SendForm { NoEspecifica }
        public enum GeneralOrIndividual { General, Individual }
        public enum eCFDDirection { CFD, CFDI, EMITIDO, RECIBIDO, Issued = EMITIDO, Received = RECIBIDO }
    }
}
