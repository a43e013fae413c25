/*
 * Loads issued or received invoices by Id and serves them to the invoice screens: their XML, their
 * attached PDF, and the blacklist rows that match their issuer or receiver RFC. The private
 * Comprobante method turns each Id into a full invoice object, and every public method builds on
 * it, directly or through Comprobantes. The Start and Load methods wrap that work in Correr, which
 * reports each step to OnCallback through Informar. The work runs on the caller's thread, so a
 * subscriber gets every step before the Start method returns. CLS_QRCodeBAL only deletes the
 * stored QR image of a consecutive number.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Download;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Process;
using LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer;
using LORVAVEX.MINETRA.Satelites.Facturak;
using LORVAVEX.MINETRA.WinForms.Common;
using LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms;
using LORVAVEX.PROCNASA;
using LORVAVEX.PROCNASA.BackgroundTask;
using LORVAVEX.PROCNASA.DataAccess;
using static LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.CLS_Enums_Info;

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer
{
    /// <summary>
    /// Imágenes temporales de los códigos QR que se imprimen (libro QRCode).
    /// </summary>
    public class CLS_QRCodeBAL
    {
        /// <summary>
        /// Book key passed to Tabla to resolve the table that holds the QR images.
        /// </summary>
        public const string BookName = "QRCode";

        /// <summary>Borra el código QR del consecutivo.</summary>
        public void DeleteQRCode(int opcion, int consecutivo)
        {
            // Deletes the row whose Id equals the consecutive number; if no row matches, nothing
            // is deleted and no error is raised.
            SqlHelper.ExecuteNonQuery(string.Format("DELETE FROM {0} WHERE Id = @p0", CLS_VerificationLNBL.Tabla(BookName)), GLOBAL.CONFIG.SystemConnectionString, consecutivo);
        }
    }
}

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Comprobantes
{
    /// <summary>
    /// Verificación de un comprobante: sus datos, su XML y los renglones de las listas 69 / 69-B en que están su
    /// emisor o su receptor.
    /// </summary>
    public class CLS_ResultInfo
    {
        public int Id { get; set; }
        public string UUID { get; set; }
        public string EmisorRFC { get; set; }
        public string ReceptorRfc { get; set; }
        public double Total { get; set; }
        public string Xml { get; set; }
        /// <summary>
        /// Rows from the blacklist book for either RFC, ordered by RFC and then Articulo; the table
        /// is empty when neither RFC is listed.
        /// </summary>
        public DataTable Listas { get; set; }
    }

    /// <summary>
    /// Comprobantes de un módulo (Sym y Sfo: emitidos, libro Comprobantes; Rec y Sre: recibidos, libro
    /// RecibidasConPago) por su Id: su XML, su PDF anexo (ArchivosAdjuntos, campo SAR) y su verificación.
    /// </summary>
    public class ComprobantesBAL
    {
        public delegate void Callback(object sender, CLS_BackgroundResponseInfo e);
        /// <summary>
        /// Receives every step that Informar raises: Loading, Reconnect, then Exit, Error or
        /// Success.
        /// </summary>
        public event Callback OnCallback;

        public ComprobantesBAL()
        {
        }

        public ComprobantesBAL(CLS_LorvavexProcess_Info info)
        {
        }

        /// <summary>Datos del comprobante y los renglones de las listas de sus RFC.</summary>
        public CLS_ResultInfo GetResult(int id, InvoicesModule module)
        {
            // Comprobante throws when the Id does not exist, so the list query never runs for a
            // missing invoice.
            CLS_ComprobanteInfo c = Comprobante(id, module);
            // Both RFCs are passed as parameters. If the issuer and receiver share an RFC, each
            // matching row still appears once, because IN tests each row a single time.
            DataTable listas = SqlHelper.ExecuteDatatable(string.Format("SELECT RFC, Nombre, Articulo, Lista, Situacion FROM {0} WHERE RFC IN (@p0, @p1) ORDER BY RFC, Articulo", CLS_VerificationLNBL.Tabla(CLS_DowloadBAL.BookName)),
                GLOBAL.CONFIG.SystemConnectionString, c.EmisorRFC, c.ReceptorRfc);
            return new CLS_ResultInfo { Id = id, UUID = c.UUID, EmisorRFC = c.EmisorRFC, ReceptorRfc = c.ReceptorRfc, Total = c.Total, Xml = c.CFDXML, Listas = listas };
        }

        /// <summary>Escribe el XML de cada comprobante (Ids separados por comas) en la carpeta, como UUID.xml.</summary>
        public void DownloadXMLSubSet(string ids, InvoicesModule module, string path)
        {
            // Comprobantes builds its whole list before returning, so an unknown Id throws before
            // any file is written.
            foreach (CLS_ComprobanteInfo c in Comprobantes(ids, module))
            {
                // Each file is named by its UUID, so an existing file or a repeated Id overwrites
                // the earlier XML.
                File.WriteAllText(Path.Combine(path, c.UUID + ".xml"), c.CFDXML);
            }
        }

        /// <summary>Muestra la representación impresa de cada comprobante: el CFD con su CBB, el CFDI con su PDF anexo.</summary>
        public void VisualizarPDFSubSet(string ids, InvoicesModule module, eCFDDirection direction)
        {
            foreach (CLS_ComprobanteInfo c in Comprobantes(ids, module))
            {
                if (direction == eCFDDirection.CFD)
                {
                    CLS_FacturaPreview.ShowPreviewCBB(c);
                }
                else
                {
                    CLS_FacturaPreview.ShowPreviewPDF(c, false);
                }
            }
        }

        /// <summary>Escribe en la carpeta el PDF anexo de cada comprobante; falla en el que no tiene.</summary>
        public void DownloadPDFSubSet(string ids, InvoicesModule module, string path, eCFDDirection direction)
        {
            // The attachments table name is resolved once and reused for every invoice in the
            // loop.
            string anexos = CLS_VerificationLNBL.Tabla(CLS_FileFieldAttachmentBAL.BookName);
            foreach (CLS_ComprobanteInfo c in Comprobantes(ids, module))
            {
                // Only attachments of field SAR whose name ends in .pdf are considered. Sorting by
                // Id descending makes row 0 the one with the highest Id.
                DataTable pdf = SqlHelper.ExecuteDatatable(string.Format("SELECT FileName, Contenido FROM {0} WHERE BookId = @p0 AND RecordId = @p1 AND FieldName = 'SAR' AND FileName LIKE '%.pdf' ORDER BY Id DESC", anexos),
                    GLOBAL.CONFIG.SystemConnectionString, c.OperationBookId, c.OperationId);
                // Files already written for earlier invoices stay on disk when a later invoice has
                // no PDF.
                if (pdf.Rows.Count == 0)
                {
                    throw new Exception(string.Format("El comprobante {0} no tiene PDF.", c.UUID));
                }
                // The file keeps its stored name, so two invoices whose PDFs share a name
                // overwrite each other.
                File.WriteAllBytes(Path.Combine(path, Convert.ToString(pdf.Rows[0]["FileName"])), (byte[])pdf.Rows[0]["Contenido"]);
            }
        }

        #region Pantallas de comprobantes
        /// <summary>Los comprobantes del módulo (tabla 0 del DataSet del paso Success).</summary>
        public void StartForm(string context, string direction, InvoicesModule module)
        {
            Correr(() =>
            {
                DataSet ds = new DataSet();
                // The table is copied because a DataTable can belong to only one DataSet; the copy
                // has no owner and can be added.
                ds.Tables.Add(CLS_VerificationLNBL.Comprobantes(module, OriginType.CFDI).Copy());
                Informar("Success", objeto: ds);
            });
        }

        /// <summary>Los pagos dados (tabla 0 del DataSet del paso Success).</summary>
        public void LoadPayment(DataTable table, string paymentId)
        {
            Correr(() =>
            {
                DataSet ds = new DataSet();
                // Copied for the same reason, and so the caller's table is not bound to this
                // DataSet.
                ds.Tables.Add(table.Copy());
                Informar("Success", objeto: ds);
            });
        }

        public void StartDownloadXML(GridCheckBoxRowSelector selector, InvoicesModule module, string path)
        {
            // The Ids are read inside Correr, so a failure while reading the selection is reported
            // as an Error step as well.
            Correr(() => DownloadXMLSubSet(Ids(selector), module, path));
        }

        public void StartViewPDF(GridCheckBoxRowSelector selector, InvoicesModule module, eCFDDirection direction)
        {
            Correr(() => VisualizarPDFSubSet(Ids(selector), module, direction));
        }

        public void StartDownLoadPDF(GridCheckBoxRowSelector selector, InvoicesModule module, string path, eCFDDirection direction)
        {
            Correr(() => DownloadPDFSubSet(Ids(selector), module, path, direction));
        }
        #endregion

        /// <summary>
        /// Runs the action synchronously. On success it reports Loading, Reconnect and Exit; on
        /// failure it reports Loading, Reconnect and Error with the exception message. Any Success
        /// step from the action comes between Loading and Reconnect.
        /// </summary>
        private void Correr(Action accion)
        {
            Informar("Loading", "Comprobantes", string.Empty);
            try
            {
                accion();
                Informar("Reconnect");
                Informar("Exit");
            }
            catch (Exception ex)
            {
                Informar("Reconnect");
                // Only the exception message reaches the subscriber.
                Informar("Error", ex.Message);
            }
        }

        private static string Ids(GridCheckBoxRowSelector selector)
        {
            // Reads the Id column of selected rows 0 through SelectedCount-1. Rows with Ids 5 and
            // 12 give "5,12". With nothing selected the string is empty, nothing is processed, and
            // Exit is still reported.
            return string.Join(",", Enumerable.Range(0, selector.SelectedCount).Select(i => ((DataRowView)selector.GetSelectedRow(i))["Id"]));
        }

        private static IEnumerable<CLS_ComprobanteInfo> Comprobantes(string ids, InvoicesModule module)
        {
            // Blank entries are skipped, so "5,,12," yields invoices 5 and 12. A non-numeric entry
            // makes Convert.ToInt32 throw.
            return ids.Split(',').Where(i => i.Trim().Length > 0).Select(i => Comprobante(Convert.ToInt32(i), module)).ToList();
        }

        private static CLS_ComprobanteInfo Comprobante(int id, InvoicesModule module)
        {
            // Rec and Sre read the received book; every other module reads the issued book.
            bool recibido = module == InvoicesModule.Rec || module == InvoicesModule.Sre;
            string libro = recibido ? CLS_ReceivedComprobanteBAL.BookName : CLS_ComprobanteBAL.BookName;
            // Only the UUID is read by Id; the full invoice is then loaded by that UUID.
            object uuid = SqlHelper.ExecuteScalar(string.Format("SELECT UUID FROM {0} WHERE Id = @p0", CLS_VerificationLNBL.Tabla(libro)), GLOBAL.CONFIG.SystemConnectionString, id);
            // Null means no row has that Id, and DBNull means the row has no UUID; both cases
            // throw an error naming the Id and the book.
            if (uuid == null || uuid == DBNull.Value)
            {
                throw new Exception(string.Format("El comprobante {0} no existe en {1}.", id, libro));
            }
            return recibido ? new CLS_ReceivedComprobanteBAL().GetComprobante((string)uuid) : new CLS_ComprobanteBAL().GetComprobanteByUUID((string)uuid);
        }

        private void Informar(string paso, string mensaje = null, string detalle = null, object objeto = null)
        {
            // With no subscriber, the step is dropped.
            if (OnCallback != null)
            {
                OnCallback(this, new CLS_BackgroundResponseInfo { StepCustom = paso, MssgGral = mensaje, MssgDet = detalle, Obj = objeto });
            }
        }
    }
}
