/*
 * Handles support documents for a taxpayer on the lists. An info class describes a file and the
 * list row it attaches to. A business class stores the file's bytes in the DigitalizadorLN book.
 * CLS_DigitalizadorBL.Start resolves BookId and DocId from the ListasNegrasSAT book, lists that
 * RFC's documents and reports each step through OnCallback. StartDelete removes the selected rows
 * and then calls Start, so the listing is rebuilt. Steps are sent only when withForm is set and a
 * handler is attached; otherwise failures are rethrown.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Download;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Digitalizador;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Process;
using LORVAVEX.MINETRA.WinForms.Common;
using LORVAVEX.PROCNASA;
using LORVAVEX.PROCNASA.BackgroundTask;
using LORVAVEX.PROCNASA.DataAccess;
using static LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.CLS_Enums_Info;

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Digitalizador
{
    /// <summary>
    /// Documento de soporte de un contribuyente de las listas: el archivo y a qué documento (BookId, DocId) se anexa.
    /// </summary>
    public class CLS_Digitalizador_Info
    {
        public int BookId { get; set; }
        public int DocId { get; set; }
        public string RFC { get; set; }
        public bool TipoArticulo { get; set; }
        public string Descripcion { get; set; }
        /// <summary>
        /// Only used to read the file at save time. The stored name is FileName.
        /// </summary>
        public string FileFullName { get; set; }
        public string FileName { get; set; }
        public string FileType { get; set; }
        public string FileSizeDoc { get; set; }
    }
}

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Digitalizador
{
    /// <summary>
    /// Documentos digitalizados (libro DigitalizadorLN, con el contenido del archivo).
    /// </summary>
    public class CLS_Digitalizador_BAL
    {
        public const string BookName = "DigitalizadorLN";

        /// <summary>Guarda el documento con el contenido de su archivo.</summary>
        public void Save(CLS_Digitalizador_Info info)
        {
            try
            {
                // File.ReadAllBytes loads the whole file into memory and fails if the path does
                // not exist; that failure is rewrapped below. Fecha is the moment of saving, not
                // the file's own date.
                SqlHelper.ExecuteNonQuery(string.Format("INSERT INTO {0} (BookId, DocId, RFC, TipoArticulo, Descripcion, FileName, FileType, FileSizeDoc, Contenido, Fecha) " +
                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9)", CLS_VerificationLNBL.Tabla(BookName)), GLOBAL.CONFIG.SystemConnectionString,
                    info.BookId, info.DocId, info.RFC, info.TipoArticulo, info.Descripcion, info.FileName, info.FileType, info.FileSizeDoc, File.ReadAllBytes(info.FileFullName), DateTime.Now);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("CLS_Digitalizador_BAL.Save: {0}", ex.Message));
            }
        }
    }
}

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process
{
    /// <summary>
    /// Digitalizador de un RFC de las listas: los documentos de soporte de su renglón de la lista del artículo
    /// (BookId: el libro ListasNegrasSAT, DocId: el renglón), y su borrado. Los pasos llegan por OnCallback.
    /// </summary>
    public class CLS_DigitalizadorBL
    {
        public delegate void Callback(object sender, CLS_BackgroundResponseInfo e);
        public event Callback OnCallback;

        /// <summary>
        /// These three flags are copied from the process info at construction and can be changed
        /// later through the setters.
        /// </summary>
        private bool isAuto;
        private bool withForm;
        private bool withServer0;

        public string RFC { get; set; }
        public OriginType Origen { get; set; }
        public ArticleType Articulo { get; set; }
        /// <summary>El libro de las listas; se conoce al correr Start.</summary>
        public int BookId { get; private set; }
        /// <summary>El renglón del RFC en la lista del artículo (0 si no está); se conoce al correr Start.</summary>
        public int DocId { get; private set; }

        public CLS_DigitalizadorBL(CLS_LorvavexProcess_Info info)
        {
            isAuto = info.ISAUTO;
            withForm = info.FORM;
            withServer0 = info.SERVER0;
        }

        public void SetIsAuto(bool value) { isAuto = value; }
        public void SetWithForm(bool value) { withForm = value; }
        public void SetWithServer0(bool value) { withServer0 = value; }

        /// <summary>Lista los documentos del RFC.</summary>
        public void Start()
        {
            // The opening step carries "Digitalizador" as the message and the RFC as the detail.
            Informar(StringLookup.afn(-1054152343), "Digitalizador", RFC);
            try
            {
                // BookId is the id of the list book, not of the document book.
                BookId = new CLS_Book().GetBookId(CLS_DowloadBAL.BookName);
                // MIN(Id) picks one row when the RFC appears more than once under the same
                // article. Each file is deduplicated on load, but several lists of one article can
                // each hold the same RFC.
                object doc = SqlHelper.ExecuteScalar(string.Format("SELECT MIN(Id) FROM {0} WHERE RFC = @p0 AND Articulo = @p1", CLS_VerificationLNBL.Tabla(CLS_DowloadBAL.BookName)), Conexion(), RFC, CLS_VerificationLNBL.Clave(Articulo));
                // 0 when the RFC is not in that article's list. The next query then returns only
                // documents saved with DocId 0.
                DocId = doc == null || doc == DBNull.Value ? 0 : Convert.ToInt32(doc);
                // The first column repeats Id under a bracketed alias looked up through
                // StringLookup. StartDelete reads the same name back to get the Id to delete. The
                // other aliases rename columns for whoever receives the table.
                DataTable documentos = SqlHelper.ExecuteDatatable(string.Format("SELECT Id AS {1}, Id, Fecha AS createddate, FileName AS filename, FileType AS filetype, Descripcion AS errdescripcion, Fecha AS customcolumnupdate FROM {0} WHERE RFC = @p0 AND DocId = @p1 ORDER BY Id",
                    CLS_VerificationLNBL.Tabla(Digitalizador.CLS_Digitalizador_BAL.BookName), "[" + StringLookup.afn(-1054152582) + "]"), Conexion(), RFC, DocId);
                Informar(StringLookup.afn(-1054152325), tabla: documentos);
                // A closing step follows the table step.
                Informar(StringLookup.afn(-1054152421));
            }
            catch (Exception ex)
            {
                // The same closing step is sent on failure too, before the error, so a listener
                // sees it on both paths.
                Informar(StringLookup.afn(-1054152421));
                Fallar(ex);
            }
        }

        /// <summary>Borra los documentos marcados y vuelve a listar.</summary>
        public void StartDelete(GridCheckBoxRowSelector selector)
        {
            try
            {
                // The selected rows are collected into a list before the first DELETE runs. Each
                // delete is its own statement, so if one fails, the rows already deleted stay
                // deleted.
                foreach (DataRowView r in Enumerable.Range(0, selector.SelectedCount).Select(i => (DataRowView)selector.GetSelectedRow(i)).ToList())
                {
                    SqlHelper.ExecuteNonQuery(string.Format("DELETE FROM {0} WHERE Id = @p0", CLS_VerificationLNBL.Tabla(Digitalizador.CLS_Digitalizador_BAL.BookName)), Conexion(), r[StringLookup.afn(-1054152582)]);
                }
                // Start catches its own errors, so a failed re-listing is reported there and never
                // reaches the catch below.
                Start();
                Informar(StringLookup.afn(-1054152438));
            }
            catch (Exception ex)
            {
                Fallar(ex);
            }
        }

        private static string Conexion()
        {
            return GLOBAL.CONFIG.SystemConnectionString;
        }

        private void Fallar(Exception ex)
        {
            // Without a form or a handler there is no one to report to, so the exception goes back
            // to the caller.
            if (!withForm || OnCallback == null)
            {
                throw ex;
            }
            // With a listener, the failure becomes a step carrying the exception message, and
            // execution continues normally.
            Informar(StringLookup.afn(-1054152390), ex.Message);
        }

        private void Informar(string paso, string mensaje = null, string detalle = null, DataTable tabla = null)
        {
            // When this is false, every step is silently dropped.
            if (withForm && OnCallback != null)
            {
                OnCallback(this, new CLS_BackgroundResponseInfo { StepCustom = paso, MssgGral = mensaje, MssgDet = detalle, TableValue = tabla });
            }
        }
    }
}
