/*
 * Tests the download of the SAT 69 / 69-B lists from the local list service that Entorno starts
 * over its data folder. Each test writes list files into that folder and runs an option. It then
 * checks the copies in the configured CSV and XML folders, the rows loaded into ListasNegrasSAT
 * and the log rows in BitacoraControlLN. The windowed test drives the main form's buttons and
 * row-style handler inside one posted callback. The windowless tests call the option directly:
 * once twice in a row to compare loads, once with no configuration to see it fail.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace BlackListsNET.Tests
{
    /// <summary>
    /// La descarga de las listas 69 / 69-B con ventana (PROCESOTLDC, MainForm) y sin ella (PROCESODOWNLOADINVOICES).
    /// </summary>
    public class DescargaTests
    {
        /// <summary>(2) Descarga a las carpetas, carga, rejilla con el archivo no verificado marcado, bitácora y Excel.</summary>
        [Fact]
        public void DescargaConVentana_TraeCargaMarcaYExporta()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarLibros();
                e.Configurar();
                // One valid RFC and one malformed RFC that the load rejects; the quoted name keeps
                // its comma inside the field.
                File.WriteAllText(Path.Combine(e.Datos, "Incumplidos.csv"), "RFC,Razón social,Supuesto\nAAA010101AAA,\"Alfa, S.A.\",Incumplido\nMAL-RFC,Sin RFC,Incumplido\n");
                // A one-taxpayer XML list is served next to the CSV, so both download folders get
                // a file.
                File.WriteAllText(Path.Combine(e.Datos, "No_localizados.xml"), "<Lista><Contribuyente RFC=\"HHO070707HH8\" Nombre=\"Horizonte\" Situacion=\"No localizado\"/></Lista>");
                DataTable rejilla = null;
                List<string> marcas = new List<string>();
                string excel = null;
                OptionRunner opcion = new OptionRunner("MINETRA_BLACKLISTS_NET_PROCESOTLDC");
                List<string> textos = Entorno.Mensajes(opcion.PerformOption, f => f.BeginInvoke(new Action(() =>
                {
                    // The grid is read right after the click, so download, load and grid fill all
                    // happen within it.
                    Entorno.Campo<DevExpress.XtraBars.BarButtonItem>(f, "DownloadBarStaticItem").PerformClick();
                    DevExpress.XtraGrid.GridControl grid = Entorno.Campo<DevExpress.XtraGrid.GridControl>(f, "nGridControl");
                    rejilla = (DataTable)grid.DataSource;
                    DevExpress.XtraGrid.Views.Grid.GridView vista = Entorno.Campo<DevExpress.XtraGrid.Views.Grid.GridView>(f, "nbView");
                    // The row-style handler is invoked by reflection for each row with fresh
                    // arguments, and the resulting back colour is recorded.
                    foreach (int i in Enumerable.Range(0, vista.RowCount))
                    {
                        DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs estilo = new DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs(i);
                        f.GetType().GetMethod("nbView_RowStyle", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(f, new object[] { vista, estilo });
                        // A colour the handler never set is Color.Empty, whose Name is "0".
                        marcas.Add(estilo.Appearance.BackColor.Name);
                    }
                    Entorno.Campo<DevExpress.XtraBars.BarButtonItem>(f, "ExportarExcelBarStaticItem").PerformClick();
                    // Takes the newest export that matches the name in the temp folder, since
                    // files from earlier runs may remain there; the assert below also requires it
                    // to be under a minute old.
                    excel = Directory.GetFiles(Path.GetTempPath(), "nGridControl_*.xlsx").OrderBy(File.GetLastWriteTime).LastOrDefault();
                    f.Close();
                })));
                // Mensajes records each message box as "title|text", so this is the end-of-process
                // box.
                Assert.Contains("BLACK_LISTS|Proceso finalizado.", textos);
                // "1 de 2" means one of the two CSV rows loaded after the malformed RFC was
                // rejected. VERIFY is True only for the XML list, and the Salmon mark below falls
                // on the unverified row.
                Assert.Equal(new[] { "69 Incumplidos|1 de 2|False", "69 No_localizados|1 de 1|True" },
                    rejilla.Rows.Cast<DataRow>().Select(r => r["COLUMN1"] + "|" + r["COLUMN3"] + "|" + r["VERIFY"]));
                Assert.Equal(new[] { "Salmon", "0" }, marcas);
                Assert.True(File.Exists(Path.Combine(e.Csv, "Incumplidos.csv")) && File.Exists(Path.Combine(e.Xml, "No_localizados.xml")));
                Assert.Equal(new[] { "AAA010101AAA|Alfa, S.A.", "HHO070707HH8|Horizonte" },
                    e.Tabla("SELECT RFC, Nombre FROM ListasNegrasSAT ORDER BY RFC").Rows.Cast<DataRow>().Select(r => r[0] + "|" + r[1]));
                // The CSV list is logged "Con rechazos" because of its rejected row; the XML list
                // loaded without rejections.
                Assert.Equal(new[] { "Incumplidos|1|Con rechazos", "No_localizados|1|Correcta" },
                    e.Tabla("SELECT NombreLista, TotalRegistros, EstatusDescarga FROM BitacoraControlLN ORDER BY Id").Rows.Cast<DataRow>().Select(r => r[0] + "|" + r[1] + "|" + r[2]));
                Assert.True(File.Exists(excel) && File.GetLastWriteTime(excel) > DateTime.Now.AddMinutes(-1));
            }
        }

        /// <summary>(3) Sin ventana: la segunda descarga cuenta las altas y bajas de cada lista contra la anterior.</summary>
        [Fact]
        public void DescargaSinVentana_CuentaAltasYBajas()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarLibros();
                e.Configurar();
                string lista = Path.Combine(e.Datos, "Listado_Completo_69-B.csv");
                // First load: two 69-B taxpayers.
                File.WriteAllText(lista, "RFC,Nombre,Situación\nEFO040404EE5,Omega,Definitivo\nGGA060606GG7,Gamma,Presunto\n");
                new OptionRunner("MINETRA_BLACKLISTS_NET_PROCESODOWNLOADINVOICES").PerformOption();
                // The second file keeps GGA (its situation changes), drops EFO and adds FAPL and
                // JJU. That gives 3 rows, 2 additions and 1 removal, as asserted below.
                File.WriteAllText(lista, "RFC,Nombre,Situación\nGGA060606GG7,Gamma,Definitivo\nFAPL750505AB6,Farías,Presunto\nJJU090909JJ1,Juno,Presunto\n");
                new OptionRunner("MINETRA_BLACKLISTS_NET_PROCESODOWNLOADINVOICES").PerformOption();
                Assert.Equal(new[] { "2|2|0", "3|2|1" },
                    e.Tabla("SELECT TotalRegistros, TotalAltas, TotalBajas FROM BitacoraControlLN ORDER BY Id").Rows.Cast<DataRow>().Select(r => r[0] + "|" + r[1] + "|" + r[2]));
                // Only the second file's rows remain, so each load replaces the list's earlier
                // rows.
                Assert.Equal(new[] { "69B|FAPL750505AB6", "69B|GGA060606GG7", "69B|JJU090909JJ1" },
                    e.Tabla("SELECT Articulo, RFC FROM ListasNegrasSAT ORDER BY RFC").Rows.Cast<DataRow>().Select(r => r[0] + "|" + r[1]));
                // The CSV folder holds one file: the second download overwrote the first under the
                // same name.
                Assert.Equal(new[] { Path.Combine(e.Csv, "Listado_Completo_69-B.csv") }, Directory.GetFiles(e.Csv));
            }
        }

        /// <summary>Sin carpetas configuradas la descarga sin ventana falla y no trae nada.</summary>
        [Fact]
        public void DescargaSinVentana_SinConfiguracionFalla()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarLibros();
                File.WriteAllText(Path.Combine(e.Datos, "Incumplidos.csv"), "RFC,Nombre,Supuesto\nAAA010101AAA,Alfa,Incumplido\n");
                // No Configurar call, so ConfiguracionLN is empty and the option must throw before
                // loading anything.
                Exception error = Assert.ThrowsAny<Exception>(() => new OptionRunner("MINETRA_BLACKLISTS_NET_PROCESODOWNLOADINVOICES").PerformOption());
                Assert.Contains("Configure las carpetas", error.Message);
                // The count shows nothing was loaded even though the service had a list to offer.
                Assert.Equal(0L, Convert.ToInt64(e.Tabla("SELECT COUNT(*) FROM ListasNegrasSAT").Rows[0][0]));
            }
        }
    }
}
