/*
 * Runs report, download and verification options end to end against the database that
 * Entorno.InstalarVerificacion fills, then checks grids, written files and the last mail captured.
 * Each test runs one option through Correr. Correr hands every new window to a callback posted
 * with BeginInvoke, and Entorno.Mensajes answers any message box with Yes. Callbacks store what
 * they read in locals, close the windows they use, and the asserts check those locals once
 * PerformOption returns. Filas flattens grid data into pipe-joined strings, so a whole table
 * compares as one sequence.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraGrid;
using Xunit;

namespace BlackListsNET.Tests
{
    /// <summary>
    /// El concentrado por división (CONCENTRADO), los comprobantes por Id (GUARDAR_*, CFDM*), las listas en CSV
    /// (INVOICES) y el resumen de la bitácora de verificaciones (VERIFICATION_RESPONSE).
    /// </summary>
    public class ComprobantesTests
    {
        /// <summary>
        /// Builds the option name from the fixed prefix plus the key and appends the parameters in
        /// order. BeginInvoke queues the callback on the window's message loop, so it runs after
        /// the timer tick that found the window, not inside it.
        /// </summary>
        private static List<string> Correr(string clave, Action<Form> ventana, params string[] parametros)
        {
            OptionRunner opcion = new OptionRunner("MINETRA_BLACKLISTS_NET_" + clave);
            opcion.ParameterList.AddRange(parametros);
            return Entorno.Mensajes(opcion.PerformOption, f => f.BeginInvoke(new Action(() => ventana(f))));
        }

        /// <summary>
        /// Casts the source to DataTable, so any other source throws InvalidCastException. It joins
        /// the named columns of each row with "|" in row order; DBNull values become empty text, as
        /// in "a||c".
        /// </summary>
        private static List<string> Filas(object tabla, params string[] columnas)
        {
            return ((DataTable)tabla).Rows.Cast<DataRow>().Select(r => string.Join("|", columnas.Select(c => r[c]))).ToList();
        }

        /// <summary>(4) La lista escogida del árbol da los comprobantes de sus contribuyentes por IVA y lista; el concentrado va por correo de "De" a "Para".</summary>
        [Fact]
        public void Concentrado_PorDivisionYPorCorreo()
        {
            using (Entorno e = new Entorno())
            {
                // Seeds the emitted and received vouchers and the two listed taxpayers that every
                // assert in this class depends on.
                e.InstalarVerificacion();
                List<string> filas = null;
                // The seven ON/OFF switches go to CONCENTRADO in this order; the single expected
                // row below is the result for this exact combination.
                Correr("CONCENTRADO", f =>
                {
                    if (f is NodeSelectionForm)
                    {
                        // Accepting without changing the tree selection picks the list whose
                        // taxpayers produce the row asserted below.
                        Entorno.Campo<BarButtonItem>(f, "barButtonAceptar").PerformClick();
                    }
                    else if (f is MailRecipientForm correo)
                    {
                        // These two addresses come back as the first two fields of UltimoCorreo,
                        // which shows that the form's values reach the mail.
                        correo.MailFrom.Text = "listas@lorvavex.local";
                        correo.MailTo.Text = "division.norte@lorvavex.local";
                        // Setting DialogResult closes the modal recipient form as accepted, so
                        // sending goes on.
                        correo.DialogResult = DialogResult.OK;
                    }
                    else
                    {
                        // The report window is shown before its load asks for the nodes: it is used once its grid has data.
                        Timer espera = new Timer { Interval = 200 };
                        // Any window that is neither the tree nor the mail form is taken to be the
                        // report.
                        espera.Tick += (s, a) =>
                        {
                            // A null DataSource means the grid is not loaded yet; the tick returns
                            // and tries again 200 ms later.
                            if (Entorno.Campo<GridControl>(f, "GCDataFind").DataSource == null) return;
                            // Stopping before reading keeps a later tick from sending and closing
                            // a second time.
                            espera.Stop();
                            filas = Filas(Entorno.Campo<GridControl>(f, "GCDataFind").DataSource, "IVA", "CVE_SEDA", "DESC_SEDA", "RFC", "Comprobantes", "Total");
                            // The mail is sent before the window closes, so UltimoCorreo finds it
                            // after the option returns.
                            Entorno.Campo<BarButtonItem>(f, "barButtonItem_SendMail").PerformClick();
                            f.Close();
                        };
                        espera.Start();
                    }
                }, "ON", "ON", "ON", "ON", "OFF", "ON", "ON");
                // One row: 16% VAT, the list's key and description, the article 69 taxpayer seeded
                // for this test, 4 vouchers and a total of 4176.
                Assert.Equal(new[] { "16%|Incumplidos|ARTICULO 69 → Incumplidos|CLI010101AA1|4|4176" }, filas);
                Assert.Equal("listas@lorvavex.local|division.norte@lorvavex.local|Concentrado Artículo 69", e.UltimoCorreo());
            }
        }

        /// <summary>(5) GUARDAR_XML escribe el XML de cada emitido y GUARDARREC_PDF_SYM el PDF anexo del recibido, en la carpeta escogida.</summary>
        [Fact]
        public void Descargas_EscribenXmlYPdfEnLaCarpeta()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarVerificacion();
                string carpeta = Directory.CreateDirectory(Path.Combine(e.Temporal, "salida")).FullName;
                // "1,2" carries two Ids in one parameter, and each Id yields an XML named by its
                // UUID. No file named "Archivo" appears, so only the folder of the chosen path is
                // used.
                Correr("GUARDAR_XML", f => Entorno.Archivo(f, Path.Combine(carpeta, "Archivo")), "1,2");
                Correr("GUARDARREC_PDF_SYM", f => Entorno.Archivo(f, Path.Combine(carpeta, "Archivo")), "1", "X");
                // Names are sorted so the check does not depend on the order the file system
                // returns.
                Assert.Equal(new[] { "5E0C4A10-0001-4F00-9000-000000000101.xml", "5E0C4A10-0001-4F00-9000-000000000102.xml", "P-3301.pdf" }, Directory.GetFiles(carpeta).Select(Path.GetFileName).OrderBy(n => n));
                Assert.Contains("UUID=\"5E0C4A10-0001-4F00-9000-000000000102\"", File.ReadAllText(Path.Combine(carpeta, "5E0C4A10-0001-4F00-9000-000000000102.xml")));
                // The attachment file's whole content must be exactly this text.
                Assert.Equal("%PDF-1.4", File.ReadAllText(Path.Combine(carpeta, "P-3301.pdf")));
            }
        }

        /// <summary>(6) CFDM_GR muestra el recibido con el renglón de la lista 69-B de su emisor y su XML.</summary>
        [Fact]
        public void VerificacionDeUnComprobante_MuestraSusListas()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarVerificacion();
                string resumen = null, xml = null;
                List<string> listas = null;
                Correr("CFDM_GR", f =>
                {
                    // The cast throws if CFDM_GR opens any window other than the viewer.
                    ResultXmlViewerForm visor = (ResultXmlViewerForm)f;
                    resumen = visor.SummaryLabel.Text;
                    listas = Filas(visor.ListsGridControl.DataSource, "RFC", "Articulo", "Situacion");
                    xml = visor.XmlMemoEdit.Text;
                    f.Close();
                }, "1");
                // The summary starts with the UUID and the issuer, separated by three spaces.
                Assert.StartsWith("UUID 7A11B2C3-0002-4F00-9000-000000000201   Emisor PRO010101AB1", resumen);
                // Only the issuer's 69-B row is shown; the article 69 taxpayer does not appear for
                // this received voucher.
                Assert.Equal(new[] { "PRO010101AB1|69B|Definitivo" }, listas);
                Assert.StartsWith("<cfdi:Comprobante", xml);
            }
        }

        /// <summary>(6) INVOICES lista los contribuyentes y "Descargar CSV" los escribe en el archivo escogido.</summary>
        [Fact]
        public void DescargaCsv_EscribeLasListas()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarVerificacion();
                string csv = Path.Combine(e.Temporal, "listas.csv");
                Correr("INVOICES", f =>
                {
                    // The list window is recognised by its type; any other new window is the file
                    // dialog that its download button opens.
                    if (f is CsvDownloadForm lista)
                    {
                        // The click opens the save dialog, which a later timer tick passes to the
                        // else branch below.
                        lista.DownloadBarButtonItem.PerformClick();
                        f.Close();
                    }
                    else
                    {
                        Entorno.Archivo(f, csv);
                    }
                });
                // A header, then one row per list entry with every value quoted and FechaCarga
                // empty. TrimStart drops a byte-order mark if the writer put one at the start of
                // the first line.
                Assert.Equal(new[] { "Articulo,Lista,RFC,Nombre,Situacion,FechaCarga", "\"69\",\"Incumplidos\",\"CLI010101AA1\",\"Cliente Uno\",\"Incumplido\",\"\"",
                    "\"69B\",\"Listado_Completo_69-B\",\"PRO010101AB1\",\"Proveedor Uno\",\"Definitivo\",\"\"" }, File.ReadAllLines(csv).Select(l => l.TrimStart('\uFEFF')));
            }
        }

        /// <summary>(6) VERIFICATION_RESPONSE ON resume las verificaciones del artículo 69, la más reciente primero.</summary>
        [Fact]
        public void ResumenDeBitacora_SoloDelArticulo()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarVerificacion();
                // Three rows, two of article 69. The expected result keeps only those two and
                // lists the one inserted last first.
                e.Sql("INSERT INTO HistorialVerificacionLN (Articulo, Estilo, Origen, TotalRFC, Encontrados) VALUES ('69', 'General', 'CFDI', 4, 1), ('69B', 'Individual', 'Empresa', 2, 2), ('69', 'Individual', 'Empresa', 3, 0)");
                List<string> filas = null;
                Correr("VERIFICATION_RESPONSE", f =>
                {
                    filas = Filas(((BitacoraSummaryForm)f).SummaryGridControl.DataSource, "Estilo", "TotalRFC", "Encontrados");
                    f.Close();
                }, "ON");
                Assert.Equal(new[] { "Individual|3|0", "General|4|1" }, filas);
            }
        }
    }
}
