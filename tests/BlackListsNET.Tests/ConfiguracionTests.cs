/*
 * Tests both ways of saving the download folders and project into ConfiguracionLN: the GENERIC
 * wizard, whose page handlers are called directly by reflection, and the CONFIG screen, driven
 * through its controls and buttons. Each test reads the table back and compares a single
 * "csv|xml|project" line. So saving must leave exactly one row, whether the table started empty or
 * already held a configuration.
 */
using System;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using DevExpress.XtraWizard;
using Xunit;

namespace BlackListsNET.Tests
{
    /// <summary>
    /// La configuración de las carpetas y el proyecto: el asistente (GENERIC) y la pantalla de configuración (CONFIG).
    /// </summary>
    public class ConfiguracionTests
    {
        /// <summary>(4) El asistente no avanza con una carpeta vacía; con las dos, al confirmar la página, las guarda.</summary>
        [Fact]
        public void Asistente_RechazaCarpetaVaciaYGuarda()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarLibros();
                string error = null;
                // All the steps run in one callback posted on the wizard; its page events are
                // invoked directly instead of by pressing Next.
                Entorno.Mensajes(new OptionRunner("MINETRA_BLACKLISTS_NET_GENERIC").PerformOption, f => f.BeginInvoke(new Action(() =>
                {
                    Type t = f.GetType();
                    object pagina = Entorno.Campo<object>(f, "directoriesWizardPage");
                    // Validating forward before any folder is typed checks how the wizard handles
                    // empty folders.
                    WizardPageValidatingEventArgs args = new WizardPageValidatingEventArgs(Direction.Forward);
                    t.GetMethod("directoriesWizardPage_PageValidating", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(f, new object[] { pagina, args });
                    // ErrorText is kept only when validation fails, so a null here would mean
                    // empty folders were accepted.
                    error = args.Valid ? null : args.ErrorText;
                    Entorno.Campo<Control>(f, "txtCsvDirectory").Text = e.Csv;
                    Entorno.Campo<Control>(f, "txtXmlDirectory").Text = e.Xml;
                    // Commit runs after both fields are filled. The wizard never picked a project,
                    // and the row it saves has IdProject 0.
                    t.GetMethod("directoriesWizardPage_PageCommit", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(f, new object[] { pagina, EventArgs.Empty });
                    f.Close();
                })));
                // The error text is compared exactly as the page handler set it.
                Assert.Equal("-1054178974", error);
                Assert.Equal(new[] { e.Csv + "|" + e.Xml + "|0" },
                    e.Tabla("SELECT DirDescargaCSV, DirDescargaXML, IdProject FROM ConfiguracionLN").Rows.Cast<DataRow>().Select(r => r[0] + "|" + r[1] + "|" + r[2]));
            }
        }

        /// <summary>(4) La pantalla de configuración elige el proyecto en su catálogo y guarda las carpetas.</summary>
        [Fact]
        public void Configuracion_EligeProyectoYGuarda()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarLibros();
                // Seeds a row with project 1, so the screen starts from an existing configuration.
                // The single-row assert shows that saving replaces this row and does not add
                // another.
                e.Configurar();
                int catalogos = 0;
                Entorno.Mensajes(new OptionRunner("MINETRA_BLACKLISTS_NET_CONFIG").PerformOption, f =>
                {
                    if (f is BlackListsSettingsForm)
                    {
                        // The settings form's steps are posted so they run once the form is on
                        // screen; return keeps the form from being counted as a catalog.
                        f.BeginInvoke(new Action(() =>
                        {
                            // Appending "2" changes only the XML folder, so the assert can see the
                            // saved value differ from the seed while the CSV folder stays
                            // unchanged.
                            Entorno.Campo<Control>(f, "mButtonEditPathXML").Text = e.Xml + "2";
                            DevExpress.XtraEditors.ButtonEdit proyecto = Entorno.Campo<DevExpress.XtraEditors.ButtonEdit>(f, "mButtonEditProject");
                            // Clicking the editor's first button opens the project catalog, which
                            // the timer hands to this callback's code below.
                            proyecto.PerformClick(proyecto.Properties.Buttons[0]);
                            Entorno.Campo<DevExpress.XtraBars.BarButtonItem>(f, "metroButtonAceptar").PerformClick();
                            f.Close();
                        }));
                        return;
                    }
                    // La ayuda del catálogo de proyectos, que un clic abre una vez: elige el proyecto 2.
                    catalogos++;
                    DataGridView lista = f.Controls.OfType<DataGridView>().Single();
                    // Selects the row whose first cell reads "2"; Single throws if none or several
                    // rows match.
                    lista.CurrentCell = lista.Rows.Cast<DataGridViewRow>().Single(r => Convert.ToString(r.Cells[0].Value) == "2").Cells[0];
                    // Accepting the catalog makes the screen take project 2, which the row must
                    // show.
                    f.DialogResult = DialogResult.OK;
                });
                Assert.Equal(1, catalogos);
                Assert.Equal(new[] { e.Csv + "|" + e.Xml + "2|2" },
                    e.Tabla("SELECT DirDescargaCSV, DirDescargaXML, IdProject FROM ConfiguracionLN").Rows.Cast<DataRow>().Select(r => r[0] + "|" + r[1] + "|" + r[2]));
            }
        }
    }
}
