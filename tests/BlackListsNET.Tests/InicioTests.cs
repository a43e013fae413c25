/*
 * Drives the program's start-up path and main menu. One test shows the menu with no configuration
 * and a six-day-old download record. One calls the private RunOption by reflection to check that
 * an option's error leaves the window usable. One invokes the assembly entry point with an option
 * argument. Dialogs and opened forms are captured through Entorno.Mensajes.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using LORVAVEX.PROCNASA;
using LORVAVEX.PROCNASA.BusinessLayer;
using Xunit;

namespace BlackListsNET.Tests
{
    /// <summary>
    /// El inicio (Program.Main) y el menú principal (MainForm2).
    /// </summary>
    public class InicioTests
    {
        /// <summary>(1) Sin configuración el menú abre el asistente; con la última descarga de hace 6 días avisa.</summary>
        [Fact]
        public void Menu_SinConfiguracionAbreAsistenteYAvisaDescargaVieja()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarLibros();
                e.Sql("INSERT INTO BitacoraControlLN (NombreLista, FechaDescarga) VALUES ('Incumplidos', @p0)", DateTime.Now.AddDays(-6));
                List<string> vistas = new List<string>();
                using (MainForm2 menu = new MainForm2())
                {
                    // Showing the form and pumping DoEvents lets its load logic run. Each form
                    // handed to the callback is recorded as "TypeName:Text" and closed so nothing
                    // blocks.
                    Entorno.Mensajes(() => { menu.Show(); Application.DoEvents(); }, f => { vistas.Add(f.GetType().Name + ":" + f.Text); f.Close(); });
                    // The id goes through f, so the title is compared as its decimal text.
                    Assert.Contains("ConfigurationWizardForm:" + f(-1054179075), vistas);
                    // Single throws unless exactly one open form has this text. Closing it keeps
                    // it out of later tests' OpenForms.
                    Form aviso = Application.OpenForms.Cast<Form>().Single(x => x.Text == "-1054162683");
                    aviso.Close();
                }
            }
        }

        /// <summary>(1) Un error dentro de la opción que corre un botón se muestra y la ventana sigue abierta.</summary>
        [Fact]
        public void Menu_ErrorDeLaOpcionSeMuestraSinCerrarLaVentana()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarLibros();
                e.Configurar();
                using (MainForm2 menu = new MainForm2())
                {
                    menu.Show();
                    // RunOption is non-public and is looked up by its exact single-string
                    // signature. If it were absent, correr would be null and Invoke would throw.
                    MethodInfo correr = typeof(MainForm2).GetMethod("RunOption", BindingFlags.NonPublic | BindingFlags.Instance, null, new[] { typeof(string) }, null);
                    List<string> textos = Entorno.Mensajes(() => correr.Invoke(menu, new object[] { "MINETRA_BLACKLISTS_NET_PROCESOASSEMBLY" }));
                    // The option fails with the single captured message. Afterwards the menu must
                    // stay visible with bEnableEvents back to true.
                    Assert.Equal(new[] { "-1054153852|No existen parámetros" }, textos);
                    Assert.True(menu.Visible && menu.bEnableEvents);
                    // ToList copies the forms first, because closing them changes
                    // Application.OpenForms while it is being enumerated.
                    foreach (Form aviso in Application.OpenForms.Cast<Form>().Where(x => x != menu).ToList()) aviso.Close();
                }
            }
        }

        /// <summary>(1, 6) Con argumentos el inicio lee Config99.xml y corre la opción: CONFIG_LC abre la configuración LC del integrador.</summary>
        [Fact]
        public void Inicio_ConArgumentosCorreLaOpcion()
        {
            // Main replaces GLOBAL.CONFIG, so the previous value is kept and restored in finally
            // for the other tests.
            CLS_Config99 anterior = GLOBAL.CONFIG;
            List<string> vistas = new List<string>();
            try
            {
                // EntryPoint is the static Main, invoked with a null target and the argument array
                // wrapped in an object[].
                MethodInfo main = typeof(OptionRunner).Assembly.EntryPoint;
                Entorno.Mensajes(() => main.Invoke(null, new object[] { new[] { "MINETRA_BLACKLISTS_NET_CONFIG_LC" } }), v =>
                {
                    // BeginInvoke queues the grid read on the form's message loop, so it runs
                    // after the form has been shown.
                    v.BeginInvoke(new Action(() =>
                    {
                        System.Data.DataTable t = (System.Data.DataTable)Entorno.Campo<DevExpress.XtraGrid.GridControl>(v, "Grid").DataSource;
                        vistas.Add(v.GetType().Name + ":" + string.Join(",", t.Rows.Cast<System.Data.DataRow>().Select(r => r["Clave"])));
                        v.Close();
                    }));
                });
                Assert.Equal("BlackListsNET", GLOBAL.CONFIG.CLAVE_SISTEMA);
            }
            finally
            {
                GLOBAL.CONFIG = anterior;
            }
            // This check sits after finally, so GLOBAL.CONFIG is restored even if the view list is
            // wrong.
            Assert.Equal(new[] { "xEBC860010:MINETRA_LISTAS_CONFIG_LC" }, vistas);
        }

        /// <summary>
        /// Turns a numeric id into its decimal string for comparing form titles.
        /// </summary>
        private static string f(int id) { return id.ToString(); }
    }
}
