/*
 * Checks RFCs against the downloaded 69 / 69-B list table and keeps a history of each run. Around
 * that it offers a lookup across all lists, an investigation-status workflow on result rows, acuse
 * reports, mail delivery and a per-list concentrated report of invoices. Start takes RFCs from
 * typed text or from the module's invoices and inserts a history row. It then matches the RFCs in
 * memory against the article's list rows, writes one result row per match, and finally stamps the
 * end time and match count on the history row. Table names are resolved through Tabla, and every
 * query uses the connection string from Conexion. As in CLS_DownloadBL, Informar reaches the
 * window only when withForm is set and OnCallback has a subscriber; otherwise Fallar throws.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer;
using LORVAVEX.MINETRA.CoreFoundation.Estuder.DataLayer;
using LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Download;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.DataLayer;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Process;
using LORVAVEX.MINETRA.WinForms.Common;
using LORVAVEX.PROCNASA;
using LORVAVEX.PROCNASA.BackgroundTask;
using LORVAVEX.PROCNASA.DataAccess;
using static LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.CLS_Enums_Info;

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects
{
    /// <summary>
    /// Una verificación de los artículos 69 / 69-B (libro HistorialVerificacionLN).
    /// </summary>
    public class CLS_HistorialVerificacionArticulo69Info
    {
        public int Id { get; set; }
        /// <summary>
        /// Holds the Clave form of the article, "69" or "69B".
        /// </summary>
        public string Articulo { get; set; }
        /// <summary>
        /// Holds the GeneralOrIndividual name, "General" or "Individual".
        /// </summary>
        public string Estilo { get; set; }
        public DateTime Fecha { get; set; }
    }
}

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer
{
    /// <summary>
    /// Catálogo de estatus de investigación (libro EstatusInvestigacionLN); "Todos" quita los renglones.
    /// </summary>
    public class CLS_EstatusInvestigacionBAL
    {
        /// <summary>
        /// Logical book name. Tabla turns it into the physical table name.
        /// </summary>
        public const string BookName = "EstatusInvestigacionLN";

        public DataTable ListaEstatusInvestigacion()
        {
            try
            {
                // Returns every status ordered by Id. On failure the exception is replaced by one
                // carrying the method name and the original message only.
                return SqlHelper.ExecuteDatatable(string.Format("SELECT Id, Estatus FROM {0} ORDER BY Id", CLS_VerificationLNBL.Tabla(BookName)), GLOBAL.CONFIG.SystemConnectionString);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("CLS_EstatusInvestigacionBAL.ListaEstatusInvestigacion: {0}", ex.Message));
            }
        }
    }

    /// <summary>
    /// Historial de las verificaciones (libro HistorialVerificacionLN).
    /// </summary>
    public class CLS_HistorialVerificacionArticulo69BAL
    {
        public const string BookName = "HistorialVerificacionLN";

        /// <summary>La última verificación del artículo y estilo, o null.</summary>
        public CLS_HistorialVerificacionArticulo69Info GetLastHistorial(ArticleType articulo, GeneralOrIndividual estilo)
        {
            try
            {
                // The subquery takes the highest Id for the article and style. The newest run is
                // therefore chosen by insertion order, not by Fecha.
                DataTable dt = SqlHelper.ExecuteDatatable(string.Format("SELECT Id, Articulo, Estilo, Fecha FROM {0} WHERE Id = (SELECT MAX(Id) FROM {0} WHERE Articulo = @p0 AND Estilo = @p1)", CLS_VerificationLNBL.Tabla(BookName)),
                    GLOBAL.CONFIG.SystemConnectionString, CLS_VerificationLNBL.Clave(articulo), estilo.ToString());
                // Null when the article and style have never been verified. Callers then ask
                // Resultados for history 0.
                if (dt.Rows.Count == 0)
                {
                    return null;
                }
                DataRow r = dt.Rows[0];
                return new CLS_HistorialVerificacionArticulo69Info { Id = Convert.ToInt32(r["Id"]), Articulo = Convert.ToString(r["Articulo"]), Estilo = Convert.ToString(r["Estilo"]), Fecha = Convert.ToDateTime(r["Fecha"]) };
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("CLS_HistorialVerificacionArticulo69BAL.GetLastHistorial: {0}", ex.Message));
            }
        }
    }
}

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process
{
    /// <summary>
    /// Verificación de RFC contra las listas 69 / 69-B descargadas (libro ListasNegrasSAT): de los comprobantes del
    /// módulo o de los que se escriben; guarda cada verificación y sus resultados (HistorialVerificacionLN,
    /// ResultadoVerificacionLN), cambia su estatus de investigación, genera acuses, envía el resultado y arma el
    /// concentrado por división (lista). Cada paso llega a la ventana por OnCallback (StepCustom).
    /// </summary>
    public class CLS_VerificationLNBL
    {
        public delegate void Callback(object sender, CLS_BackgroundResponseInfo e);
        public event Callback OnCallback;

        /// <summary>
        /// Result rows, one per RFC match, linked to the history row through IdHistorial.
        /// </summary>
        public const string ResultBookName = "ResultadoVerificacionLN";
        /// <summary>
        /// Acuse rows, linked to a result row through IdResultado.
        /// </summary>
        public const string AcuseBookName = "AcuseVerificacionLN";

        private readonly CLS_LorvavexProcess_Info processInfo;
        private bool isAuto;
        private bool withForm;
        private bool withServer0;

        /// <summary>
        /// Start reads this as typed RFCs for the Empresa, SAT and Nomina origins.
        /// StartConsultationAll also accepts a file path here.
        /// </summary>
        public string RFCs { get; set; }
        /// <summary>
        /// Only Offline changes behaviour: the timer then shows the last download date instead of a
        /// time.
        /// </summary>
        public VerificationType VerifyType { get; set; }
        public ArticleType ArtType { get; set; }
        public OriginType OriginType { get; set; }
        public GeneralOrIndividual StyleType { get; set; }
        /// <summary>
        /// When true, Start mails the result right away, but only if there are matches.
        /// </summary>
        public bool AutoSend { get; set; }
        public InvoicesModule InvoiceMod { get; set; }
        /// <summary>
        /// With Yes, each match stores the RFC's summed invoice total as Monto; otherwise Monto is
        /// 0.
        /// </summary>
        public SaveInvoiceTotals SaveInvoice { get; set; }
        /// <summary>
        /// Set by ReporteConcentradoXDivision to the mail set, holding the detail table.
        /// </summary>
        public DataSet DsConcentrado { get; set; }
        /// <summary>
        /// Set by ReporteConcentradoXDivision to the Excel set: the detail table, plus the totals
        /// table when totals are requested.
        /// </summary>
        public DataSet DsFacturas { get; set; }
        public DataTable dtConcentrado { get; set; }
        /// <summary>
        /// Per-list totals built by ReporteConcentradoXDivision.
        /// </summary>
        public DataTable DT_Result_Concentrado { get; set; }

        public CLS_VerificationLNBL(string processName) : this(new CLS_LorvavexProcess_Info { NAME = processName, ISAUTO = true }, processName)
        {
        }

        /// <summary>
        /// processName is not stored. Step titles take the name from info.NAME.
        /// </summary>
        public CLS_VerificationLNBL(CLS_LorvavexProcess_Info info, string processName)
        {
            processInfo = info;
            isAuto = info.ISAUTO;
            withForm = info.FORM;
            withServer0 = info.SERVER0;
        }

        public void SetIsAuto(bool value) { isAuto = value; }
        public void SetWithForm(bool value) { withForm = value; }
        public void SetWithServer0(bool value) { withServer0 = value; }

        #region Verificación
        /// <summary>
        /// Verifica los RFC del origen contra las listas del artículo y guarda el resultado.
        /// </summary>
        public void Start()
        {
            // A single timestamp feeds both the history Fecha and the timer text, so the two
            // agree.
            DateTime inicio = DateTime.Now;
            Informar("BeginProccess", "Verificación " + Descripcion(ArtType), processInfo.NAME);
            try
            {
                // Offline runs show the last download date from the log; other runs show the start
                // time.
                Informar("Start_of_Timer", texto: VerifyType == VerificationType.Offline ? new CLS_BitacoraControl_LN_DAL().UltimaFechaDescarga() : inicio.ToString("HH:mm:ss"));
                // RFCs are gathered before the history insert so that TotalRFC can be written with
                // it.
                List<object[]> rfcs = RfcsDelOrigen();
                // The insert and the read-back of MAX(Id) run in one batch. The returned Id is the
                // folio that links the result rows and the later updates.
                int historial = Convert.ToInt32(SqlHelper.ExecuteScalar(string.Format("INSERT INTO {0} (Articulo, Estilo, Origen, Modulo, Fecha, TotalRFC) VALUES (@p0, @p1, @p2, @p3, @p4, @p5); SELECT MAX(Id) FROM {0}",
                    Tabla(CLS_HistorialVerificacionArticulo69BAL.BookName)), Conexion(), Clave(ArtType), StyleType.ToString(), OriginType.ToString(), InvoiceMod.ToString(), inicio, rfcs.Count));
                // The article's list rows are loaded once. Matching is done in memory and ignores
                // case.
                DataTable listas = SqlHelper.ExecuteDatatable(string.Format("SELECT RFC, Nombre, Lista, Situacion FROM {0} WHERE Articulo = @p0", Tabla(CLS_DowloadBAL.BookName)), Conexion(), Clave(ArtType));
                foreach (object[] rfc in rfcs)
                {
                    // An RFC that appears in several list rows produces one result row for each of
                    // them.
                    foreach (DataRow l in listas.Rows.Cast<DataRow>().Where(r => string.Equals(Convert.ToString(r["RFC"]), (string)rfc[0], StringComparison.OrdinalIgnoreCase)))
                    {
                        // New matches start with EstatusInv 0 and an empty Investigacion. DesArtc
                        // is derived from the list name. For typed origins rfc[1] is always 0.
                        SqlHelper.ExecuteNonQuery(string.Format("INSERT INTO {0} (IdHistorial, Documento, Nombre, DesArtc, DesEstatus, EstatusInv, Investigacion, Monto) VALUES (@p0, @p1, @p2, @p3, @p4, 0, '', @p5)", Tabla(ResultBookName)),
                            Conexion(), historial, l["RFC"], l["Nombre"], DesArticulo(Convert.ToString(l["Lista"])), l["Situacion"], SaveInvoice == SaveInvoiceTotals.Yes ? rfc[1] : 0m);
                    }
                }
                // Encontrados is counted from the stored result rows, so an RFC listed twice
                // counts twice.
                SqlHelper.ExecuteNonQuery(string.Format("UPDATE {0} SET HoraFin = @p0, Encontrados = (SELECT COUNT(*) FROM {1} WHERE IdHistorial = @p1) WHERE Id = @p1", Tabla(CLS_HistorialVerificacionArticulo69BAL.BookName), Tabla(ResultBookName)),
                    Conexion(), DateTime.Now, historial);
                // Re-read from the database so the grid gets the result Id, which the status and
                // acuse actions need later.
                DataTable resultado = Resultados(historial);
                // General runs fill the Done_2A grid; individual runs fill Done_2B.
                Informar(StyleType == GeneralOrIndividual.General ? "Done_2A" : "Done_2B", tabla: resultado);
                Informar("Show_Amount");
                // The folio goes to the window in IntValue, to be used later as the id for
                // SendResult.
                Informar("Save_Last_Row", numero: historial);
                Informar("Next_Label", texto: string.Format("Folio {0} - {1:g}", historial, DateTime.Now));
                if (AutoSend && resultado.Rows.Count > 0)
                {
                    // Automatic sending uses CONFIG99's SMTP login and password as the user
                    // credentials.
                    CLS_EstuderConfigurationInfo correo = new CLS_CONFIG99().GetConfig();
                    Enviar(historial, ArtType, resultado, correo.SmtpLogin, correo.SmtpPass);
                }
                Informar("EndProccess");
                // Counts result rows, not distinct RFCs: 3 matching rows out of 40 RFCs gives "3
                // de 40 RFC en las listas."
                Informar("Mssg_mediumAlert", string.Format("{0} de {1} RFC en las listas.", resultado.Rows.Count, rfcs.Count));
            }
            catch (Exception ex)
            {
                // The end step is sent before Fallar, because Fallar may throw.
                Informar("EndProccess");
                Fallar("Mssg_Error", ex);
            }
        }

        /// <summary>
        /// Muestra la última verificación del artículo: la general (69A) y la individual (69B).
        /// </summary>
        public void LoadDefaultValues(OriginType origen, int articulo, VerificationType tipo)
        {
            try
            {
                CLS_HistorialVerificacionArticulo69BAL historial = new CLS_HistorialVerificacionArticulo69BAL();
                // The int is cast to ArticleType by ordinal: 0 is Article69, 1 is Article69B.
                CLS_HistorialVerificacionArticulo69Info general = historial.GetLastHistorial((ArticleType)articulo, GeneralOrIndividual.General);
                CLS_HistorialVerificacionArticulo69Info individual = historial.GetLastHistorial((ArticleType)articulo, GeneralOrIndividual.Individual);
                // A missing run becomes history 0. Passing the article makes the amount column
                // follow it rather than ArtType.
                Informar("Done_2A", tabla: Resultados(general == null ? 0 : general.Id, (ArticleType)articulo));
                Informar("Done_2B", tabla: Resultados(individual == null ? 0 : individual.Id, (ArticleType)articulo));
                Informar("Show_Amount");
                // Latest date of the runs that exist. A run at 10:00 and one at 12:00 show 12:00;
                // with neither, the timer is empty.
                DateTime? ultima = new[] { general, individual }.Where(h => h != null).Select(h => (DateTime?)h.Fecha).Max();
                Informar("Start_of_Timer", texto: tipo == VerificationType.Offline ? new CLS_BitacoraControl_LN_DAL().UltimaFechaDescarga() : ultima.HasValue ? ultima.Value.ToString("g") : string.Empty);
            }
            catch (Exception ex)
            {
                Fallar("Mssg_Error", ex);
            }
        }

        /// <summary>
        /// Envía por correo el resultado de la verificación (servidor de CONFIG99; la cuenta del usuario) al
        /// administrador y lo anota como enviado.
        /// </summary>
        public void SendResult(int id, ArticleType articulo, DataTable tabla, string usuario, string contrasena)
        {
            Informar("BeginProccess", "Envío del resultado", Descripcion(articulo));
            try
            {
                // Enviar returns the administrator address the result was sent to, which is quoted
                // in the message.
                string para = Enviar(id, articulo, tabla, usuario, contrasena);
                Informar("EndProccess");
                Informar("Mssg_Alert", string.Format("Resultado enviado a {0}.", para));
            }
            catch (Exception ex)
            {
                Informar("EndProccess");
                Fallar("Mssg_Error", ex);
            }
        }

        /// <summary>
        /// Genera el acuse de verificación de los renglones marcados, con la leyenda dada, y lo muestra.
        /// </summary>
        public void AcuseVerificacion(DataTable tabla, ArticleType articulo, GridCheckBoxRowSelector selector, string leyenda)
        {
            DataTable acuse = new DataTable("Acuse");
            foreach (string columna in new[] { "Documento", "Nombre", "DesArtc", "DesEstatus", "Folio" })
            {
                acuse.Columns.Add(columna);
            }
            acuse.Columns.Add("Fecha", typeof(DateTime));
            // One timestamp is shared by every acuse row, both stored and shown.
            DateTime fecha = DateTime.Now;
            // Each marked row must carry Id, Documento, Nombre, DesArtc and DesEstatus, as the
            // grid built by Resultados does.
            foreach (DataRowView r in Marcados(selector))
            {
                // The legend is stored as Folio, and IdResultado links the acuse to its result
                // row.
                SqlHelper.ExecuteNonQuery(string.Format("INSERT INTO {0} (IdResultado, Documento, DesArtc, Folio, Fecha) VALUES (@p0, @p1, @p2, @p3, @p4)", Tabla(AcuseBookName)),
                    Conexion(), r["Id"], r["Documento"], r["DesArtc"], leyenda, fecha);
                acuse.Rows.Add(r["Documento"], r["Nombre"], r["DesArtc"], r["DesEstatus"], leyenda, fecha);
            }
            DataSet reporte = new DataSet("AcuseVerificacion");
            reporte.Tables.Add(acuse);
            // The report file is chosen by article key, AcuseVerificacion69.rpt or
            // AcuseVerificacion69B.rpt, and the DataSet travels in Obj. This method has no catch,
            // so failures reach the caller even when a window is attached.
            Informar("Show_Report", texto: string.Format("AcuseVerificacion{0}.rpt", Clave(articulo)), objeto: reporte);
        }

        /// <summary>
        /// Cambia el estatus de investigación de los renglones marcados; sin estatus los quita del resultado.
        /// </summary>
        public void CambiarEstatusInvestigacion(GridCheckBoxRowSelector selector, string estatus, ArticleType articulo, GeneralOrIndividual estilo, DataTable tabla)
        {
            try
            {
                // The marked rows are copied to a list first, so the count for the message is
                // still available after rows are deleted.
                List<DataRowView> marcados = Marcados(selector);
                foreach (DataRowView r in marcados)
                {
                    // An empty status means removal: the row is deleted from the database and
                    // marked Deleted in the grid's table.
                    if (string.IsNullOrEmpty(estatus))
                    {
                        SqlHelper.ExecuteNonQuery(string.Format("DELETE FROM {0} WHERE Id = @p0", Tabla(ResultBookName)), Conexion(), r["Id"]);
                        r.Row.Delete();
                    }
                    else
                    {
                        // The database row and the in-memory row are updated together, so the grid
                        // matches without a reload.
                        SqlHelper.ExecuteNonQuery(string.Format("UPDATE {0} SET EstatusInv = 1, Investigacion = @p0 WHERE Id = @p1", Tabla(ResultBookName)), Conexion(), estatus, r["Id"]);
                        r.Row["EstatusInv"] = true;
                        r.Row["Investigacion"] = estatus;
                    }
                }
                // AcceptChanges drops the deleted rows and clears change states before the table
                // is sent back to the grid.
                tabla.AcceptChanges();
                Informar(estilo == GeneralOrIndividual.General ? "Done_2A" : "Done_2B", tabla: tabla);
                // For example, two rows set to status X give "2 registro(s) con estatus X."
                Informar("Mssg_Alert", string.Format("{0} registro(s) {1}.", marcados.Count, string.IsNullOrEmpty(estatus) ? "eliminado(s)" : "con estatus " + estatus));
            }
            catch (Exception ex)
            {
                Fallar("Mssg_Error", ex);
            }
        }
        #endregion

        #region Consulta de usuarios
        /// <summary>
        /// Busca en todas las listas los RFC escritos (uno por renglón) o los de un archivo (Excel: la primera columna
        /// de cada hoja; otro: uno por renglón): los que están y los que no.
        /// </summary>
        public void StartConsultationAll()
        {
            Informar("bwkInitialize", "Consulta de usuarios en listas", processInfo.NAME);
            try
            {
                IEnumerable<string> entrada;
                // The field is read as a path when such a file exists, and as typed text
                // otherwise.
                string origen = (RFCs ?? string.Empty).Trim();
                if (File.Exists(origen))
                {
                    // Files ending in .xls or .xlsx supply the first column of every sheet that
                    // has columns; any other file supplies one RFC per line.
                    entrada = Regex.IsMatch(origen, @"\.xlsx?$", RegexOptions.IgnoreCase)
                        ? LORVAVEX.PROCNASA.BusinessLayer.CLS_Excel.GetExcelDataSet(origen).Tables.Cast<DataTable>().Where(t => t.Columns.Count > 0).SelectMany(t => t.Rows.Cast<DataRow>().Select(r => Convert.ToString(r[0])))
                        : File.ReadAllLines(origen);
                }
                else
                {
                    // Splitting on both \r and \n leaves empty pieces for CRLF line ends; the
                    // filter below removes them.
                    entrada = origen.Split('\r', '\n');
                }
                // Entries are trimmed, upper-cased, stripped of blanks and deduplicated: " abc",
                // "ABC" and "" give the single entry "ABC".
                List<string> rfcs = entrada.Select(r => r.Trim().ToUpperInvariant()).Where(r => r.Length > 0).Distinct().ToList();
                string fuente = File.Exists(origen) ? Path.GetFileName(origen) : "Captura";
                DateTime consulta = DateTime.Now;
                // All lists are read once, with columns renamed for the output.
                DataTable listas = SqlHelper.ExecuteDatatable(string.Format("SELECT RFC, Nombre, Lista, Articulo AS TipoLista, FechaCarga AS FechaPublicacion, Situacion FROM {0} ORDER BY RFC, Articulo, Lista", Tabla(CLS_DowloadBAL.BookName)), Conexion());
                // Clone copies the schema without rows. The two added columns line up with the
                // ItemArray plus source and time appended below.
                DataTable encontrados = listas.Clone();
                encontrados.Columns.Add("Origen");
                encontrados.Columns.Add("FechaConsulta", typeof(DateTime));
                DataTable sinDatos = new DataTable("SinDatos");
                sinDatos.Columns.Add("Origen");
                sinDatos.Columns.Add("RFC");
                sinDatos.Columns.Add("ResultadoConsulta");
                sinDatos.Columns.Add("FechaConsulta", typeof(DateTime));
                foreach (string rfc in rfcs)
                {
                    DataRow[] filas = listas.Rows.Cast<DataRow>().Where(r => string.Equals(Convert.ToString(r["RFC"]), rfc, StringComparison.OrdinalIgnoreCase)).ToArray();
                    foreach (DataRow f in filas)
                    {
                        encontrados.Rows.Add(f.ItemArray.Concat(new object[] { fuente, consulta }).ToArray());
                    }
                    // An RFC found in no list row goes to the not-found table.
                    if (filas.Length == 0)
                    {
                        sinDatos.Rows.Add(fuente, rfc, "Sin coincidencias en las listas 69 / 69-B", consulta);
                    }
                }
                // Matches go out under bwkInstructionError and misses under
                // bwkInstructionCompleted.
                Informar("bwkInstructionError", tabla: encontrados);
                Informar("bwkInstructionCompleted", tabla: sinDatos);
                Informar("bwkInsertTempCompleted");
                Informar("bwkWorkerCompleted");
            }
            catch (Exception ex)
            {
                // Sent on failure as well, before Fallar, which may throw.
                Informar("bwkInsertTempCompleted");
                Fallar("bwkWorkerCompletedByError", ex);
            }
        }
        #endregion

        #region Concentrado
        /// <summary>
        /// Árbol de las listas para escoger divisiones: un nodo por artículo y, debajo, uno por lista (CODIGO es la
        /// clave del nodo, MODALIDAD la de su padre).
        /// </summary>
        public void LoadEmpresasByDivision()
        {
            Informar("SHOW_DIALOG", "Listas", "Cargando las listas...");
            try
            {
                string tabla = Tabla(CLS_DowloadBAL.BookName);
                DataTable arbol = new DataTable("Listas");
                foreach (string columna in new[] { "ID", "ParentID", "CODIGO", "MODALIDAD", "DEFAULT", "NAME", "PATH", "LDTABLENAME" })
                {
                    arbol.Columns.Add(columna);
                }
                // One counter numbers both parents and children, so every ID in the tree is
                // unique. Article 69 with lists A and B gets 1, 2 and 3, and the next article
                // starts at 4.
                int nodo = 0;
                foreach (IGrouping<string, DataRow> articulo in SqlHelper.ExecuteDatatable(string.Format("SELECT DISTINCT Articulo, Lista FROM {0} ORDER BY Articulo, Lista", tabla), Conexion())
                    .Rows.Cast<DataRow>().GroupBy(r => Convert.ToString(r["Articulo"])))
                {
                    string padre = (++nodo).ToString(CultureInfo.InvariantCulture);
                    // Any article key other than "69" is labelled 69-B.
                    string nombre = articulo.Key == "69" ? "ARTICULO 69" : "ARTICULO 69-B";
                    // A root row has a null ParentID and an empty MODALIDAD. Its DEFAULT is the
                    // article label, NAME is the article key and LDTABLENAME is the list table.
                    arbol.Rows.Add(padre, DBNull.Value, padre, string.Empty, nombre, articulo.Key, string.Empty, tabla);
                    foreach (DataRow lista in articulo)
                    {
                        string hijo = (++nodo).ToString(CultureInfo.InvariantCulture);
                        // In a child row both DEFAULT and PATH hold the list name.
                        // ReporteConcentradoXDivision reads DEFAULT as the Lista filter and PATH
                        // as DESC_SEDA.
                        arbol.Rows.Add(hijo, padre, hijo, padre, lista["Lista"], articulo.Key, lista["Lista"], tabla);
                    }
                }
                Informar("LOAD_DGV", tabla: arbol);
                Informar("ENABLE_PROPERTIES");
            }
            catch (Exception ex)
            {
                Informar("ENABLE_PROPERTIES");
                Fallar("MSSG_ALERT", ex);
            }
        }

        /// <summary>
        /// Concentrado por división: los comprobantes del módulo cuyo RFC está en las listas escogidas (DEFAULT de
        /// cada renglón, en su tabla LDTABLENAME), por tasa de IVA y lista; concentrado, un renglón por RFC.
        /// </summary>
        public void ReporteConcentradoXDivision(ArticleType articulo, ConcentratedReport concentrado, InvoicesModule modulo, DataTable divisiones, SendMail enviar, DeleteFile borrar, OriginType origen, TotalInvoices totales)
        {
            // Steps are numbered: 0 begins, 1 delivers the data, 3 ends, 2 follows on success, 4
            // confirms sending and 5 reports an error.
            Informar("0", "Concentrado " + Descripcion(articulo), processInfo.NAME);
            try
            {
                // The module's invoices are read once and shared by every division.
                DataTable comprobantes = Comprobantes(modulo, origen);
                DataTable detalle = new DataTable("Concentrado");
                detalle.Columns.Add("IVA");
                detalle.Columns.Add("CVE_SEDA");
                detalle.Columns.Add("DESC_SEDA");
                detalle.Columns.Add("RFC");
                detalle.Columns.Add("Nombre");
                detalle.Columns.Add("Situacion");
                detalle.Columns.Add("Comprobantes", typeof(int));
                detalle.Columns.Add("Total", typeof(decimal));
                // Rows with an empty LDTABLENAME are skipped, because that column names the table
                // to query.
                foreach (DataRow division in divisiones.Rows.Cast<DataRow>().Where(d => !string.IsNullOrEmpty(Convert.ToString(d["LDTABLENAME"]))))
                {
                    // The table name comes from the row itself; DEFAULT filters on Lista.
                    DataTable contribuyentes = SqlHelper.ExecuteDatatable(string.Format("SELECT RFC, Nombre, Situacion FROM {0} WHERE Articulo = @p0 AND Lista = @p1", division["LDTABLENAME"]), Conexion(), Clave(articulo), division["DEFAULT"]);
                    foreach (DataRow c in contribuyentes.Rows)
                    {
                        var facturas = comprobantes.Rows.Cast<DataRow>().Where(f => string.Equals(Convert.ToString(f["RFC"]), Convert.ToString(c["RFC"]), StringComparison.OrdinalIgnoreCase));
                        // The concentrated form groups by VAT rate only; otherwise each UUID gets
                        // its own row. Three invoices at 16% and one at 0% give two concentrated
                        // rows, with counts 3 and 1.
                        foreach (var grupo in facturas.GroupBy(f => concentrado == ConcentratedReport.Yes ? Tasa(f) : Tasa(f) + "|" + f["UUID"]))
                        {
                            // The rate comes from the first invoice of the group; each group holds
                            // a single rate, or a single invoice.
                            detalle.Rows.Add(Tasa(grupo.First()), division["DEFAULT"], division["PATH"], c["RFC"], c["Nombre"], c["Situacion"], grupo.Count(), grupo.Sum(f => Convert.ToDecimal(f["Total"])));
                        }
                    }
                }
                // Separate copies are needed because a DataTable can belong to only one DataSet.
                DataSet correo = new DataSet("Correo");
                correo.Tables.Add(detalle.Copy());
                DataSet excel = new DataSet("Excel");
                excel.Tables.Add(detalle.Copy());
                DataTable resumen = new DataTable("Totales");
                resumen.Columns.Add("CVE_SEDA");
                resumen.Columns.Add("Comprobantes", typeof(int));
                resumen.Columns.Add("Total", typeof(decimal));
                // Totals per list, summing the typed Comprobantes and Total cells of the detail
                // rows.
                foreach (var lista in detalle.Rows.Cast<DataRow>().GroupBy(r => Convert.ToString(r["CVE_SEDA"])))
                {
                    resumen.Rows.Add(lista.Key, lista.Sum(r => (int)r["Comprobantes"]), lista.Sum(r => (decimal)r["Total"]));
                }
                // The totals table goes only into the Excel set, and only when TotalInvoices.Yes
                // is given.
                if (totales == TotalInvoices.Yes)
                {
                    excel.Tables.Add(resumen);
                }
                // Kept in properties so a later SendMailConcentrado can reuse the same sets.
                DsConcentrado = correo;
                DsFacturas = excel;
                dtConcentrado = detalle;
                DT_Result_Concentrado = resumen;
                // Both sets travel in ObjList, mail set first and Excel set second.
                Informar("1", tabla: detalle, lista: new List<object> { correo, excel });
                // Only SendMail.Yes sends here, and only when there are rows. The sender is
                // CONFIG99's SMTP login and the recipient is its administrator address.
                if (enviar == SendMail.Yes && detalle.Rows.Count > 0)
                {
                    CLS_EstuderConfigurationInfo config = new CLS_CONFIG99().GetConfig();
                    EnviarConcentrado(articulo, excel, correo, borrar, config.SmtpLogin, config.AdministratorEmail);
                }
                Informar("3");
                Informar("2");
            }
            catch (Exception ex)
            {
                Informar("3");
                Fallar("5", ex);
            }
        }

        /// <summary>
        /// Envía el concentrado (tablas del correo en el cuerpo, las de Excel como libro anexo) de "de" a "para" por
        /// el servidor de CONFIG99; con DeleteFile.Yes borra el libro después.
        /// </summary>
        public void SendMailConcentrado(ArticleType articulo, ConcentratedReport concentrado, InvoicesModule modulo, DataSet excel, DataSet correo, SendMail enviar, DeleteFile borrar, string de, string para, SendForm forma, TotalInvoices totales)
        {
            Informar("0", "Envío del concentrado", para);
            try
            {
                // Of the parameters, only the article, the two sets, the delete flag and the two
                // addresses are used for sending.
                EnviarConcentrado(articulo, excel, correo, borrar, de, para);
                Informar("3");
                Informar("4", string.Format("Concentrado enviado a {0}.", para));
            }
            catch (Exception ex)
            {
                Informar("3");
                Fallar("5", ex);
            }
        }
        #endregion

        #region Auxiliares
        private void EnviarConcentrado(ArticleType articulo, DataSet excel, DataSet correo, DeleteFile borrar, string de, string para)
        {
            // The workbook goes to the temp folder, named with the article key and a
            // yyyyMMddHHmmss timestamp.
            string libro = Path.Combine(Path.GetTempPath(), string.Format("Concentrado{0}_{1:yyyyMMddHHmmss}.xlsx", Clave(articulo), DateTime.Now));
            NPOI.XSSF.UserModel.XSSFWorkbook hoja = new NPOI.XSSF.UserModel.XSSFWorkbook();
            foreach (DataTable t in excel.Tables)
            {
                NPOI.SS.UserModel.ISheet s = hoja.CreateSheet(t.TableName);
                // Starting at -1 makes the first sheet row the column headers. Two data rows fill
                // sheet rows 0, 1 and 2.
                for (int r = -1; r < t.Rows.Count; r++)
                {
                    NPOI.SS.UserModel.IRow fila = s.CreateRow(r + 1);
                    for (int c = 0; c < t.Columns.Count; c++)
                    {
                        // Every cell is written as text in invariant culture, so decimals use a
                        // point.
                        fila.CreateCell(c).SetCellValue(r < 0 ? t.Columns[c].ColumnName : Convert.ToString(t.Rows[r][c], CultureInfo.InvariantCulture));
                    }
                }
            }
            // The stream is closed before the file is attached to the mail.
            using (FileStream f = File.Create(libro))
            {
                hoja.Write(f);
            }
            CLS_EstuderConfigurationInfo config = new CLS_CONFIG99().GetConfig();
            // Recipients are split on commas and semicolons, and blanks are dropped. The body
            // joins the HTML of each mail table. CONFIG99's login and password authenticate while
            // "de" is the sender address.
            LORVAVEX.PROCNASA.BusinessLayer.CLS_Email.SendEmailMessage(config.SmtpServer, config.SmtpPort, config.SmtpLogin, config.SmtpPass, de, "BlackListsNET", para.Split(',', ';').Where(p => p.Trim().Length > 0).ToList(),
                "Concentrado " + Descripcion(articulo), string.Concat(correo.Tables.Cast<DataTable>().Select(Html)), false, true, new List<string> { libro }, config.SmtpSSL);
            // The workbook is kept in the temp folder unless DeleteFile.Yes is given.
            if (borrar == DeleteFile.Yes)
            {
                File.Delete(libro);
            }
        }

        private string Enviar(int id, ArticleType articulo, DataTable tabla, string usuario, string contrasena)
        {
            CLS_EstuderConfigurationInfo config = new CLS_CONFIG99().GetConfig();
            // The sender is the user when it is a valid address, and CONFIG99's SMTP login
            // otherwise.
            string de = LORVAVEX.PROCNASA.BusinessLayer.CLS_Email.IsValidEmailAddress(usuario) ? usuario : config.SmtpLogin;
            // A non-empty user authenticates with its own password; an empty user falls back to
            // CONFIG99's credentials. The result always goes to the administrator address.
            LORVAVEX.PROCNASA.BusinessLayer.CLS_Email.SendEmailMessage(config.SmtpServer, config.SmtpPort, string.IsNullOrEmpty(usuario) ? config.SmtpLogin : usuario, string.IsNullOrEmpty(usuario) ? config.SmtpPass : contrasena,
                de, "BlackListsNET", new List<string> { config.AdministratorEmail }, string.Format("Resultado de la verificación del {0} (folio {1})", Descripcion(articulo), id), Html(tabla), false, true, null, config.SmtpSSL);
            // Enviado is stamped only after the mail call returns without an exception.
            SqlHelper.ExecuteNonQuery(string.Format("UPDATE {0} SET Enviado = @p0 WHERE Id = @p1", Tabla(CLS_HistorialVerificacionArticulo69BAL.BookName)), Conexion(), DateTime.Now, id);
            return config.AdministratorEmail;
        }

        /// <summary>
        /// RFC a verificar con su monto: los escritos, o los de la contraparte de los comprobantes del módulo.
        /// </summary>
        private List<object[]> RfcsDelOrigen()
        {
            // Typed RFCs are split on line breaks, commas, semicolons, spaces and tabs, then
            // upper-cased and deduplicated, each with amount 0.
            if (OriginType == OriginType.Empresa || OriginType == OriginType.SAT || OriginType == OriginType.Nomina)
            {
                return (RFCs ?? string.Empty).Split(new[] { '\r', '\n', ',', ';', ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries).Select(r => r.Trim().ToUpperInvariant()).Distinct()
                    .Select(r => new object[] { r, 0m }).ToList();
            }
            // Invoice RFCs are grouped case-insensitively and their totals summed: two invoices of
            // 100 and 50 give 150.
            return Comprobantes(InvoiceMod, OriginType).Rows.Cast<DataRow>().GroupBy(r => Convert.ToString(r["RFC"]).ToUpperInvariant())
                .Select(g => new object[] { g.Key, g.Sum(r => Convert.ToDecimal(r["Total"])) }).ToList();
        }

        /// <summary>
        /// Comprobantes del módulo (Sym y Sfo: emitidos, con el RFC del receptor; Rec y Sre: recibidos, con el del
        /// emisor): CFD los de versión 2, los demás orígenes los de versión 3 o posterior.
        /// </summary>
        internal static DataTable Comprobantes(InvoicesModule modulo, OriginType origen)
        {
            // Rec and Sre read received invoices; Sym and Sfo read issued ones.
            bool recibidos = modulo == InvoicesModule.Rec || modulo == InvoicesModule.Sre;
            string libro = recibidos ? Facturak.BusinessLayer.CLS_ReceivedComprobanteBAL.BookName : Facturak.BusinessLayer.CLS_ComprobanteBAL.BookName;
            // Version is compared as text. CFD takes versions below '3'; other origins take null
            // versions and '3' and above.
            return SqlHelper.ExecuteDatatable(string.Format("SELECT Id, UUID, {1} AS RFC, Total, Xml FROM {0} WHERE {2}", Tabla(libro), recibidos ? "EmisorRFC" : "ReceptorRfc",
                origen == OriginType.CFD ? "Version < '3'" : "(Version IS NULL OR Version >= '3')"), Conexion());
        }

        /// <summary>Tasa de IVA del comprobante en por ciento (Total contra SubTotal de su XML).</summary>
        private static string Tasa(DataRow comprobante)
        {
            try
            {
                XElement x = XElement.Parse(Convert.ToString(comprobante["Xml"]));
                decimal subtotal = decimal.Parse((string)x.Attribute("SubTotal"), CultureInfo.InvariantCulture);
                decimal total = decimal.Parse((string)x.Attribute("Total"), CultureInfo.InvariantCulture);
                // SubTotal 100 and Total 116 give "16%". A zero SubTotal gives "0%".
                return subtotal == 0 ? "0%" : Math.Round((total - subtotal) * 100 / subtotal).ToString(CultureInfo.InvariantCulture) + "%";
            }
            catch (Exception)
            {
                // Unparsable XML or a missing attribute gives an empty rate, so such invoices
                // group together.
                return string.Empty;
            }
        }

        private DataTable Resultados(int historial, ArticleType? articulo = null)
        {
            DataTable dt = SqlHelper.ExecuteDatatable(string.Format("SELECT Id, Documento, Nombre, DesArtc, DesEstatus, EstatusInv, Investigacion, Monto FROM {0} WHERE IdHistorial = @p0 ORDER BY Documento", Tabla(ResultBookName)), Conexion(), historial);
            DataTable resultado = new DataTable("Resultado");
            resultado.Columns.Add("Id", typeof(int));
            foreach (string columna in new[] { "Documento", "Nombre", "DesArtc", "DesEstatus" })
            {
                resultado.Columns.Add(columna);
            }
            resultado.Columns.Add("EstatusInv", typeof(bool));
            resultado.Columns.Add("Investigacion");
            // Article69 names the amount column MontoTotal; any other article names it
            // MontoClaveCancelacion.
            resultado.Columns.Add((articulo ?? ArtType) == ArticleType.Article69 ? "MontoTotal" : "MontoClaveCancelacion", typeof(decimal));
            foreach (DataRow r in dt.Rows)
            {
                // A null Monto is shown as 0.
                resultado.Rows.Add(r["Id"], r["Documento"], r["Nombre"], r["DesArtc"], r["DesEstatus"], Convert.ToBoolean(r["EstatusInv"]), r["Investigacion"], r["Monto"] == DBNull.Value ? 0m : Convert.ToDecimal(r["Monto"]));
            }
            return resultado;
        }

        private static List<DataRowView> Marcados(GridCheckBoxRowSelector selector)
        {
            // Reads selected rows 0 to SelectedCount - 1. Each must be a DataRowView for the cast
            // to hold.
            return Enumerable.Range(0, selector.SelectedCount).Select(i => (DataRowView)selector.GetSelectedRow(i)).ToList();
        }

        private static string Html(DataTable tabla)
        {
            StringBuilder sb = new StringBuilder("<table border=\"1\"><tr>");
            foreach (DataColumn c in tabla.Columns)
            {
                sb.AppendFormat("<th>{0}</th>", System.Net.WebUtility.HtmlEncode(c.ColumnName));
            }
            sb.Append("</tr>");
            // Deleted rows are skipped, because reading ItemArray on a deleted row throws.
            foreach (DataRow r in tabla.Rows.Cast<DataRow>().Where(r => r.RowState != DataRowState.Deleted))
            {
                sb.Append("<tr>").Append(string.Concat(r.ItemArray.Select(v => "<td>" + System.Net.WebUtility.HtmlEncode(Convert.ToString(v)) + "</td>"))).Append("</tr>");
            }
            return sb.Append("</table>").ToString();
        }

        private static string DesArticulo(string lista)
        {
            // The BIS test comes first because "69-B BIS" also matches the plain 69-B pattern.
            return Regex.IsMatch(lista, "69-?B.?BIS", RegexOptions.IgnoreCase) ? "ARTICULO 69-BIS" : Regex.IsMatch(lista, "69-?B", RegexOptions.IgnoreCase) ? "ARTICULO 69-B" : "ARTICULO 69";
        }

        private static string Descripcion(ArticleType articulo)
        {
            // Any article other than Article69, Extra included, is described as 69-B.
            return articulo == ArticleType.Article69 ? "Artículo 69" : "Artículo 69-B";
        }

        /// <summary>El artículo como lo guarda la descarga (columna Articulo de ListasNegrasSAT).</summary>
        internal static string Clave(ArticleType articulo)
        {
            // Same rule as Descripcion: Article69 maps to "69", everything else to "69B".
            return articulo == ArticleType.Article69 ? "69" : "69B";
        }

        internal static string Tabla(string libro)
        {
            // The physical table name is looked up again on every call.
            return CLS_BookStructure.GetTableName(libro, Conexion());
        }

        private static string Conexion()
        {
            return GLOBAL.CONFIG.SystemConnectionString;
        }

        /// <summary>Con ventana el error se informa en el paso dado; sin ella se lanza.</summary>
        private void Fallar(string paso, Exception ex)
        {
            // This test mirrors the one in Informar, so an error is either reported under the
            // given step or thrown.
            if (!withForm || OnCallback == null)
            {
                throw ex;
            }
            Informar(paso, ex.Message);
        }

        /// <summary>
        /// numero defaults to -1 when the step carries no number; objeto and lista fill Obj and
        /// ObjList.
        /// </summary>
        private void Informar(string paso, string mensaje = null, string detalle = null, string texto = null, int numero = -1, DataTable tabla = null, object objeto = null, List<object> lista = null)
        {
            if (withForm && OnCallback != null)
            {
                OnCallback(this, new CLS_BackgroundResponseInfo { StepCustom = paso, MssgGral = mensaje, MssgDet = detalle, StrValue = texto, IntValue = numero, TableValue = tabla, Obj = objeto, ObjList = lista });
            }
        }
        #endregion
    }
}
