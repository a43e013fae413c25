/*
 * Exercises the article 69 / 69-B verification window, its status, report, download and document
 * buttons, and the user lookup option, over data seeded by InstalarVerificacion. Most tests go
 * through Verificar, which runs the PROCESOASSEMBLY option and accepts the combo selector. On
 * VerificationForm it starts the verification, selects the first result row, then hands the form
 * to the test's callback before closing it. Any other window goes to a second callback. Outcomes
 * are read from the grids' DataTable sources while the form is open, and from database tables
 * through Entorno.Tabla.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraGrid;
using Xunit;

namespace BlackListsNET.Tests
{
    /// <summary>
    /// La verificación contra las listas 69 / 69-B (PROCESOASSEMBLY: VerificationForm y lo que abre) y la consulta
    /// de usuarios (FORM_INVOICES), sobre los comprobantes de la base del sistema y dos contribuyentes de las listas.
    /// </summary>
    public class VerificacionTests
    {
        /// <summary>
        /// Abre la verificación del artículo 69 (comprobantes emitidos, CFDI), la corre con el origen propuesto, marca
        /// el primer renglón y hace lo que pida la prueba; las demás ventanas que se abran las atiende "otra".
        /// </summary>
        private static List<string> Verificar(Action<Form> despues, Action<Form> otra = null)
        {
            OptionRunner opcion = new OptionRunner("MINETRA_BLACKLISTS_NET_PROCESOASSEMBLY");
            // These seven values are passed to the option unchanged. The 69-B test passes only
            // two.
            opcion.ParameterList.AddRange(new[] { "ON", "ON", "ON", "ON", "0", "ON", "ON" });
            // Each form is handled through BeginInvoke, so the clicks run on the message loop
            // after the form is shown rather than inside the code that opens it.
            return Entorno.Mensajes(opcion.PerformOption, f => f.BeginInvoke(new Action(() =>
            {
                if (f is LORVAVEX.PROCNASA.Forms.Generic.xFrmSimpleComboSelector)
                {
                    // Setting DialogResult closes the modal selector with OK, keeping its proposed
                    // choice.
                    f.DialogResult = DialogResult.OK;
                }
                else if (f is VerificationForm)
                {
                    Entorno.Campo<BarButtonItem>(f, "StartVerificationBarButtonItem").PerformClick();
                    // The first row is selected so the buttons act on it. Rows[0] throws if the
                    // verification found nothing, so despues never runs on an empty result.
                    Entorno.Campo<DataGridView>(Entorno.Campo<object>(f, "Article69AGridView"), "Grid").Rows[0].Selected = true;
                    despues(f);
                    f.Close();
                }
                else
                {
                    // otra defaults to null, so a window the test did not plan for throws here.
                    otra(f);
                }
            })));
        }

        /// <summary>
        /// Clicks the status submenu entry whose caption equals the given text. First throws if no
        /// entry matches.
        /// </summary>
        private static void Estatus(Form f, string estatus)
        {
            // The entry is matched through the submenu's LinksPersistInfo, comparing each item's
            // caption.
            Entorno.Campo<BarSubItem>(f, "InvestigationStatusBarSubItem").LinksPersistInfo.Cast<LinkPersistInfo>().First(l => l.Item.Caption == estatus).Item.PerformClick();
        }

        /// <summary>(1) El receptor de los comprobantes está en la lista 69: resultado con su monto; se cambia su estatus y "Todos" lo quita.</summary>
        [Fact]
        public void Verificacion_EncuentraElReceptorYCambiaYQuitaSuEstatus()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarVerificacion();
                List<string> resultado = null, estatus = null;
                List<string> textos = Verificar(f =>
                {
                    // Rows are read before any status change, joined as document, article, status
                    // description and total amount.
                    resultado = ((DataTable)Entorno.Campo<GridControl>(f, "Article69AGridControl").DataSource).Rows.Cast<DataRow>().Select(r => r["Documento"] + "|" + r["DesArtc"] + "|" + r["DesEstatus"] + "|" + r["MontoTotal"]).ToList();
                    Estatus(f, "En investigación");
                    estatus = e.Tabla("SELECT Documento, EstatusInv, Investigacion FROM ResultadoVerificacionLN").Rows.Cast<DataRow>().Select(r => r[0] + "|" + r[1] + "|" + r[2]).ToList();
                    Estatus(f, "Todos");
                });
                Assert.Equal(new[] { "CLI010101AA1|ARTICULO 69|Incumplido|4176" }, resultado);
                Assert.Equal(new[] { "CLI010101AA1|True|En investigación" }, estatus);
                Assert.Equal(0L, Convert.ToInt64(e.Tabla("SELECT COUNT(*) FROM ResultadoVerificacionLN").Rows[0][0]));
                // The history row records one RFC checked and one found, with style General and
                // origin CFDI.
                Assert.Equal("1|1|General|CFDI", string.Join("|", e.Tabla("SELECT TotalRFC, Encontrados, Estilo, Origen FROM HistorialVerificacionLN").Rows[0].ItemArray));
                Assert.Contains("Proceso Terminado|1 registro(s) eliminado(s).", textos);
            }
        }

        /// <summary>(1) En la pestaña 69B se verifican los RFC escritos contra las listas 69-B; "Exportar" exporta esa rejilla.</summary>
        [Fact]
        public void Verificacion69B_ConLosRfcEscritos()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarVerificacion();
                List<string> resultado = null;
                string excel = null;
                OptionRunner opcion = new OptionRunner("MINETRA_BLACKLISTS_NET_PROCESOASSEMBLY");
                // With only these two values the test picks the 69B tab itself before starting.
                opcion.ParameterList.AddRange(new[] { "OFF", "OFF" });
                Entorno.Mensajes(opcion.PerformOption, f => f.BeginInvoke(new Action(() =>
                {
                    DevExpress.XtraTab.XtraTabControl pestanas = Entorno.Campo<DevExpress.XtraTab.XtraTabControl>(f, "ArticlesTabControl");
                    pestanas.SelectedTabPage = Entorno.Campo<DevExpress.XtraTab.XtraTabPage>(f, "Article69BTabPage");
                    // Two RFCs separated by a space. Only PRO010101AB1 appears in the 69-B grid,
                    // so history shows TotalRFC 2 and Encontrados 1.
                    Entorno.Campo<TextBox>(f, "RfcTextBox").Text = "PRO010101AB1 CLI010101AA1";
                    Entorno.Campo<BarButtonItem>(f, "StartVerificationBarButtonItem").PerformClick();
                    resultado = ((DataTable)Entorno.Campo<GridControl>(f, "Article69BGridControl").DataSource).Rows.Cast<DataRow>().Select(r => r["Documento"] + "|" + r["DesArtc"] + "|" + r["MontoClaveCancelacion"]).ToList();
                    Entorno.Campo<BarButtonItem>(f, "ExportBarButtonItem").PerformClick();
                    excel = Directory.GetFiles(Path.GetTempPath(), "*.xlsx").OrderBy(File.GetLastWriteTime).Last();
                    f.Close();
                })));
                Assert.Equal(new[] { "PRO010101AB1|ARTICULO 69-B|0" }, resultado);
                Assert.Equal("69B|Individual|Empresa|2|1", string.Join("|", e.Tabla("SELECT Articulo, Estilo, Origen, TotalRFC, Encontrados FROM HistorialVerificacionLN").Rows[0].ItemArray));
                Assert.StartsWith("Article69BGridControl_", Path.GetFileName(excel));
            }
        }

        /// <summary>
        /// (1) El reporte del artículo 69 no sale si se cancela la ventana de la cuenta; después va por correo al
        /// administrador con la cuenta dada, y el acuse sale en el visor.
        /// </summary>
        [Fact]
        public void Verificacion_EnviaElReporteYGeneraElAcuse()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarVerificacion();
                DataTable acuse = null;
                // Starting at -1 shows whether the count was ever read.
                long enviadosAlCancelar = -1;
                int cuentas = 0;
                Verificar(f =>
                {
                    // The first report click meets the cancelled account window, so the count read
                    // right after must be 0.
                    Entorno.Campo<BarButtonItem>(f, "Article69ReportBarButtonItem").PerformClick();
                    enviadosAlCancelar = Convert.ToInt64(e.Tabla("SELECT COUNT(*) FROM HistorialVerificacionLN WHERE Enviado IS NOT NULL").Rows[0][0]);
                    Entorno.Campo<BarButtonItem>(f, "Article69ReportBarButtonItem").PerformClick();
                    // AdditionalLoad opens the viewer, which falls into the last branch of the
                    // second callback.
                    Entorno.Campo<BarButtonItem>(f, "AdditionalLoadBarButtonItem").PerformClick();
                }, f =>
                {
                    // ++cuentas counts account windows: only the first is cancelled, later ones
                    // are filled in and accepted.
                    if (f is MailRecipientForm && ++cuentas == 1)
                    {
                        f.DialogResult = DialogResult.Cancel;
                    }
                    else if (f is MailRecipientForm correo)
                    {
                        correo.UserTextEdit.Text = "verificador@lorvavex.local";
                        correo.PasswordTextEdit.Text = "clave";
                        correo.DialogResult = DialogResult.OK;
                    }
                    else
                    {
                        // The cast throws for any other window type, so an unexpected form fails
                        // the test.
                        acuse = ((LORVAVEX.MINETRA.WinForms.eBook.Forms.xEBR170010)f).ReportSource.Tables[0];
                        f.Close();
                    }
                });
                Assert.Equal(0L, enviadosAlCancelar);
                // The last mail's sender, recipient and subject, joined with "|"; the subject
                // carries folio 1 from the history row.
                Assert.Equal("verificador@lorvavex.local|admin@lorvavex.local|Resultado de la verificación del Artículo 69 (folio 1)", e.UltimoCorreo());
                // After the accepted send, no history row is left without Enviado.
                Assert.Equal(0L, Convert.ToInt64(e.Tabla("SELECT COUNT(*) FROM HistorialVerificacionLN WHERE Enviado IS NULL").Rows[0][0]));
                // StartsWith is used because the folio text continues after "Folio 1 - ".
                Assert.StartsWith("CLI010101AA1|ARTICULO 69|Folio 1 - ", string.Join("|", acuse.Rows[0]["Documento"], acuse.Rows[0]["DesArtc"], acuse.Rows[0]["Folio"]));
                Assert.Equal("CLI010101AA1", e.Tabla("SELECT Documento FROM AcuseVerificacionLN").Rows[0][0]);
            }
        }

        /// <summary>(1) "Solicitar Archivos SAT" y "Carga Rapida" arrancan los programas de descarga con el RFC y el artículo marcados.</summary>
        [Fact]
        public void Verificacion_ArrancaLosProgramasDeDescarga()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarVerificacion();
                string carpeta = Path.Combine(e.Temporal, "programas");
                // PROGRAMAS_DIR and a PATH starting with the stub folder make the started programs
                // write their logs into carpeta. These process-wide variables are not restored.
                Environment.SetEnvironmentVariable("PROGRAMAS_DIR", carpeta);
                Environment.SetEnvironmentVariable("PATH", Path.Combine(e.Raiz, "stubs", "programas") + Path.PathSeparator + Environment.GetEnvironmentVariable("PATH"));
                Verificar(f =>
                {
                    Entorno.Campo<BarButtonItem>(f, "RequestSatFilesBarButtonItem").PerformClick();
                    Entorno.Campo<BarButtonItem>(f, "QuickLoadBarButtonItem").PerformClick();
                });
                // The programs start without being awaited. This polls up to 50 times at 100 ms,
                // about 5 seconds, until both logs exist, then asserts anyway.
                for (int i = 0; i < 50 && (!Directory.Exists(carpeta) || Directory.GetFiles(carpeta).Length < 2); i++)
                {
                    System.Threading.Thread.Sleep(100);
                }
                Assert.Equal(new[] { "OptimizarDescarga\tArticulo=ARTICULO 69\tEstatus=CLI010101AA1" }, File.ReadAllLines(Path.Combine(carpeta, "OptimizarDescarga.log")));
                Assert.Equal(new[] { "OptimizarDescargaComplemento\tArticulo=ARTICULO 69\tEstatus=CLI010101AA1" }, File.ReadAllLines(Path.Combine(carpeta, "OptimizarDescargaComplemento.log")));
            }
        }

        /// <summary>(3) Desde "Cambiar Estatus" el digitalizador del RFC carga un documento, lo lista, lo abre y lo borra.</summary>
        [Fact]
        public void Digitalizador_CargaListaAbreYBorraUnDocumento()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarVerificacion();
                string archivo = Path.Combine(e.Temporal, "acuse_sat.pdf");
                File.WriteAllText(archivo, "%PDF-1.4 acuse");
                List<string> listado = null, guardado = null;
                string abierto = null;
                // ChangeStatus opens the digitizer. The upload form also reaches the second
                // callback and returns after saving; every other form is treated as the digitizer.
                Verificar(f => Entorno.Campo<BarButtonItem>(f, "ChangeStatusBarButtonItem").PerformClick(), f =>
                {
                    if (f is ArticleUploadForm)
                    {
                        Entorno.Campo<DevExpress.XtraEditors.TextEdit>(f, "TxtDescripcion").Text = "Acuse del SAT";
                        Entorno.Campo<DevExpress.XtraEditors.ButtonEdit>(f, "TxtFullName").Text = archivo;
                        Entorno.Campo<DevExpress.XtraEditors.SimpleButton>(f, "btnSave").PerformClick();
                        return;
                    }
                    Entorno.Campo<BarButtonItem>(f, "iProcess").PerformClick();
                    // The stored row splits the file into name and extension: "acuse_sat" and
                    // ".pdf" for acuse_sat.pdf.
                    guardado = e.Tabla("SELECT BookId = (SELECT Id FROM MAESTRA WHERE Nombre = 'ListasNegrasSAT'), DocId, RFC, FileName, FileType FROM DigitalizadorLN").Rows.Cast<DataRow>().Select(r => string.Join("|", r.ItemArray)).ToList();
                    DataTable documentos = (DataTable)Entorno.Campo<GridControl>(f, "gcReport").DataSource;
                    listado = documentos.Rows.Cast<DataRow>().Select(r => r["filename"] + "|" + r["errdescripcion"]).ToList();
                    Entorno.Campo<DataGridView>(Entorno.Campo<object>(f, "gvReport"), "Grid").Rows[0].Selected = true;
                    Entorno.Campo<BarButtonItem>(f, "iRMShow").PerformClick();
                    // Opening writes a copy into temp/BlackListsNET named "<Id>_acuse_sat.pdf",
                    // where Id comes from the listed row.
                    abierto = File.ReadAllText(Path.Combine(Path.GetTempPath(), "BlackListsNET", documentos.Rows[0]["Id"] + "_acuse_sat.pdf"));
                    Entorno.Campo<BarButtonItem>(f, "iReport").PerformClick();
                    f.Close();
                });
                Assert.Equal(new[] { "1|1|CLI010101AA1|acuse_sat|.pdf" }, guardado);
                Assert.Equal(new[] { "acuse_sat|Acuse del SAT" }, listado);
                Assert.Equal("%PDF-1.4 acuse", abierto);
                Assert.Equal(0L, Convert.ToInt64(e.Tabla("SELECT COUNT(*) FROM DigitalizadorLN").Rows[0][0]));
            }
        }

        /// <summary>(2) Los RFC de un archivo: los que están en alguna lista y los que no; "Exportar a Excel" exporta los encontrados.</summary>
        [Fact]
        public void ConsultaDeUsuarios_SeparaLosEncontradosDeLosQueNo()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarVerificacion();
                string archivo = Path.Combine(e.Temporal, "usuarios.txt");
                // The first RFC is lower case but expected upper case in the results.
                // XAXX010101000 matches no list and lands in the no-data grid.
                File.WriteAllText(archivo, "cli010101aa1\nXAXX010101000\nPRO010101AB1\n");
                List<string> encontrados = null, sinDatos = null;
                string excel = null;
                OptionRunner opcion = new OptionRunner("MINETRA_BLACKLISTS_NET_FORM_INVOICES");
                opcion.ParameterList.Add(archivo);
                List<string> textos = Entorno.Mensajes(opcion.PerformOption, f => f.BeginInvoke(new Action(() =>
                {
                    encontrados = ((DataTable)Entorno.Campo<GridControl>(f, "chkList_HasBL").DataSource).Rows.Cast<DataRow>().Select(r => r["RFC"] + "|" + r["TipoLista"] + "|" + r["Lista"] + "|" + r["Origen"]).ToList();
                    sinDatos = ((DataTable)Entorno.Campo<GridControl>(f, "chkList_NoData").DataSource).Rows.Cast<DataRow>().Select(r => (string)r["RFC"]).ToList();
                    Entorno.Campo<BarButtonItem>(f, "bBtnExportAll").PerformClick();
                    excel = Directory.GetFiles(Path.GetTempPath(), "chkList_HasBL_*.xlsx").OrderBy(File.GetLastWriteTime).LastOrDefault();
                    f.Close();
                })));
                Assert.Contains("MESSAGE|Proceso de consulta de Usuarios en listas se ha completado", textos);
                // Each found RFC carries its list type, list name and the source file name without
                // its folder.
                Assert.Equal(new[] { "CLI010101AA1|69|Incumplidos|usuarios.txt", "PRO010101AB1|69B|Listado_Completo_69-B|usuarios.txt" }, encontrados);
                Assert.Equal(new[] { "XAXX010101000" }, sinDatos);
                // Requiring a write within the last minute ties the export file to this run.
                Assert.True(File.GetLastWriteTime(excel) > DateTime.Now.AddMinutes(-1));
            }
        }
    }
}
