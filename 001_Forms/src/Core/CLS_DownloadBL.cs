/*
 * Downloads every file the list service publishes into the configured CSV and XML folders and
 * reports each step to a window through OnCallback. When no window is attached it runs silently,
 * and a failure escapes as an exception. CLS_LorvavexProcess_Info supplies the flags, which are
 * copied into the process fields once at construction and can be changed afterwards through the
 * Set methods. StartForm fills the window's starting state. Start runs the download and then
 * re-reads the same log data through InformarBitacora. Every report passes through the
 * seven-argument Informar, which does nothing unless withForm is set and a handler is subscribed;
 * Fallar uses the same test to decide between reporting and throwing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Download;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.GeneralConfig;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.Common;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.DataLayer;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Download;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.GeneralConfig;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Process;
using LORVAVEX.PROCNASA.BackgroundTask;

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Process
{
    /// <summary>
    /// Identidad de un proceso de MINETRA: quién es, cómo corre (automático, con ventana) y su Server Zero.
    /// </summary>
    public class CLS_LorvavexProcess_Info
    {
        public int Id { get; set; }
        public string PROCESSID { get; set; }
        public string MODULE { get; set; }
        public string NAME { get; set; }
        public string DESCRIPTION { get; set; }
        /// <summary>
        /// Copied into isAuto by the process constructors; the single-argument constructors set it
        /// to true.
        /// </summary>
        public bool ISAUTO { get; set; }
        /// <summary>
        /// Copied into withServer0 by the process constructors.
        /// </summary>
        public bool SERVER0 { get; set; }
        /// <summary>
        /// Copied into withForm. Only when it is true and OnCallback has a subscriber do steps
        /// reach the window and errors become messages instead of exceptions.
        /// </summary>
        public bool FORM { get; set; }
        public string SERVER0IP { get; set; }
        public int SERVER0PORT { get; set; }
    }
}

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Process
{
    /// <summary>
    /// Proceso de descarga de las listas 69 / 69-B. Con ventana informa cada paso por OnCallback (StepCustom con
    /// los nombres de CLS_Constants); sin ventana sólo descarga, y un error sale como excepción.
    /// </summary>
    public class CLS_DownloadBL
    {
        public delegate void Callback(object sender, CLS_BackgroundResponseInfo e);
        /// <summary>
        /// Raised synchronously for every step. With no subscriber nothing is reported, and Fallar
        /// throws instead.
        /// </summary>
        public event Callback OnCallback;

        private readonly CLS_LorvavexProcess_Info processInfo;
        private bool isAuto;
        private bool withForm;
        private bool withServer0;

        /// <summary>Proceso sin ventana (automático).</summary>
        public CLS_DownloadBL(string processName) : this(new CLS_LorvavexProcess_Info { NAME = processName, ISAUTO = true }, processName)
        {
        }

        /// <summary>
        /// processName is not stored. The name shown on the splash comes from info.NAME.
        /// </summary>
        public CLS_DownloadBL(CLS_LorvavexProcess_Info info, string processName)
        {
            processInfo = info;
            // The flags are copied, so later changes to info have no effect here; use the Set
            // methods instead.
            isAuto = info.ISAUTO;
            withForm = info.FORM;
            withServer0 = info.SERVER0;
        }

        public void SetIsAuto(bool value) { isAuto = value; }
        public void SetWithForm(bool value) { withForm = value; }
        public void SetWithServer0(bool value) { withServer0 = value; }

        /// <summary>
        /// Datos iniciales de la ventana: el servicio de listas, la bitácora y sus contadores.
        /// </summary>
        public void StartForm()
        {
            // The onDisconecting step carries the service URL with BoolValue false here, and the
            // error message with true in Fallar.
            Informar("onDisconecting", LORVAVEX.PROCNASA.GLOBAL.CONFIG.UrlServicioListas, false);
            InformarBitacora();
        }

        /// <summary>
        /// Descarga cada archivo que publica el servicio de listas a las carpetas configuradas y lo carga.
        /// </summary>
        public void Start()
        {
            CLS_ConfiguracionLNInfo config = new CLS_ConfiguracionLNBAL().GetGeneralConfigInfo();
            // Both download folders are required. This check runs before the splash is shown, so
            // no OCULTARSPLASH is needed on this path.
            if (config == null || string.IsNullOrEmpty(config.DirDescargaCSV) || string.IsNullOrEmpty(config.DirDescargaXML))
            {
                // Without a window Fallar throws here. With a window it reports the error and the
                // return ends the run.
                Fallar(new Exception("Configure las carpetas de descarga CSV y XML."));
                return;
            }

            CLS_DowloadBAL descarga = new CLS_DowloadBAL();
            Informar(CLS_Constants.MOSTRARSPLASH, "Descarga de las listas del SAT", processInfo.NAME ?? string.Empty);
            try
            {
                // The file list is fetched inside the try, so a failure here also hides the
                // splash.
                List<string> archivos = descarga.ListarArchivos();
                DataTable resultado = new DataTable("Descarga");
                resultado.Columns.Add("COLUMN1");
                resultado.Columns.Add("COLUMN2");
                resultado.Columns.Add("COLUMN3");
                resultado.Columns.Add("VERIFY", typeof(bool));
                for (int i = 0; i < archivos.Count; i++)
                {
                    // Percent is computed from files already done, in integer arithmetic. Four
                    // files give 0, 25, 50 and 75. With no files the loop does not run, so there
                    // is no division by zero.
                    Informar(CLS_Constants.STEP, null, null, "Descargando " + archivos[i], i * 100 / archivos.Count);
                    CLS_DescargaListaInfo info = descarga.Descargar(archivos[i], config);
                    // The third column reads as loaded of total: 950 loaded out of 1000 records
                    // gives "950 de 1000".
                    resultado.Rows.Add(info.Articulo + " " + info.Lista, info.Archivo, string.Format("{0} de {1}", info.Cargados, info.Registros), info.Verificado);
                }
                Informar("onRemoteCallComplete", null, null, tabla: resultado);
                // Runs after all the downloads, so the log and its counters are re-read from the
                // database after the loads.
                InformarBitacora();
                // Reached only if every Descargar call returned, so the count is the number of
                // files listed.
                Informar(CLS_Constants.FIN, string.Format("{0} archivo(s) descargado(s).", archivos.Count), null);
                Informar(CLS_Constants.OCULTARSPLASH, null, null);
            }
            catch (Exception ex)
            {
                // The splash is hidden before Fallar, because Fallar may throw.
                Informar(CLS_Constants.OCULTARSPLASH, null, null);
                Fallar(ex);
            }
        }

        private void InformarBitacora()
        {
            CLS_BitacoraControl_LN_DAL bitacora = new CLS_BitacoraControl_LN_DAL();
            Informar(CLS_Constants.FILTERDATA, null, null, tabla: bitacora.Consultar());
            Informar(CLS_Constants.ULTIMADESCARGA, null, null, bitacora.UltimaFechaDescarga());
            // Counts log entries since this moment seven days ago.
            Informar(CLS_Constants.ULTIMASEMANA, null, null, bitacora.ContarDesde(DateTime.Now.AddDays(-7)).ToString());
            Informar(CLS_Constants.ULTIMOMES, null, null, bitacora.ContarDesde(DateTime.Now.AddMonths(-1)).ToString());
            Informar(CLS_Constants.REPORT, null, null, new CLS_DowloadBAL().TotalRegistros().ToString());
            // DateTime.MinValue counts every log entry. The count goes out as IntValue, with
            // StrValue left null.
            Informar("cant_str_desc", null, null, null, bitacora.ContarDesde(DateTime.MinValue));
        }

        /// <summary>
        /// Con ventana el error se informa (MENSAJES_WARN); sin ella se lanza.
        /// </summary>
        private void Fallar(Exception ex)
        {
            // This test mirrors the one in Informar, so an error is either shown in the window or
            // thrown, never dropped.
            if (!withForm || OnCallback == null)
            {
                throw ex;
            }
            Informar("onDisconecting", ex.Message, true);
            Informar(CLS_Constants.MENSAJES_WARN, ex.Message, null);
        }

        /// <summary>
        /// Shorthand for steps that carry a flag in BoolValue, with no detail text.
        /// </summary>
        private void Informar(string paso, string mensaje, bool valor)
        {
            Informar(paso, mensaje, null, valor: valor);
        }

        /// <summary>
        /// numero defaults to -1 when the step carries no number.
        /// </summary>
        private void Informar(string paso, string mensaje, string detalle, string texto = null, int numero = -1, DataTable tabla = null, bool valor = false)
        {
            if (withForm && OnCallback != null)
            {
                OnCallback(this, new CLS_BackgroundResponseInfo { StepCustom = paso, MssgGral = mensaje, MssgDet = detalle, StrValue = texto, IntValue = numero, TableValue = tabla, BoolValue = valor });
            }
        }
    }
}
