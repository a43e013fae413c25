using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.GeneralConfig;
using Xunit;

namespace BlackListsNET.Tests
{
    /// <summary>
    /// La estructura del libro electrónico (LISTAPROCESOS, SYM), la configuración del integrador y las notas
    /// (CONFIG_LR, CONFIG_PBE) y el proceso de archivos duplicados del Integrador (CONCENTRADO_PROCESO).
    /// </summary>
    public class ProcesosTests
    {
        /// <summary>(5) Con la confirmación crea los libros de BlackListsNET con sus documentos predeterminados.</summary>
        [Fact]
        public void ListaProcesos_CreaLaEstructura()
        {
            using (Entorno e = new Entorno())
            {
                Assert.False(new CLS_ConfiguracionLNBAL().ValidateBook());
                List<string> textos = Entorno.Mensajes(new OptionRunner("MINETRA_BLACKLISTS_NET_LISTAPROCESOS").PerformOption);
                Assert.Equal(new[] { "Assembly|¿Esta seguro de crear la Estructura para la Sección del Libro Electrónico?", "Proceso|Estructura Generada Correctamente" }, textos);
                Assert.True(new CLS_ConfiguracionLNBAL().ValidateBook());
                Assert.Equal(new[] { "MINETRA_LISTAS_CONFIG_LC", "MINETRA_LISTAS_CONFIG_LR" }, e.Tabla("SELECT Clave FROM IntegradorConfig ORDER BY Id").Rows.Cast<DataRow>().Select(r => r[0]));
            }
        }

        /// <summary>(5) SYM crea la estructura sin ventana y escribe su avance en la tubería "consolftoplicjr".</summary>
        [Fact]
        public void Sym_InformaElAvancePorLaTuberia()
        {
            string raiz = Entorno.BuscarRaiz();
            // La tubería es un socket en la carpeta temporal (TMPDIR) del lanzador y del programa: la de esta corrida.
            string temporal = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "blacklists_sym_" + Guid.NewGuid().ToString("N"))).FullName;
            string bitacora = Path.Combine(temporal, "avance.log");
            ProcessStartInfo escucha = new ProcessStartInfo("python3", string.Format("\"{0}\" \"{1}\" consolftoplicjr --once", Path.Combine(raiz, "stubs", "launcher", "launcher.py"), bitacora)) { UseShellExecute = false, RedirectStandardError = true };
            escucha.EnvironmentVariables["TMPDIR"] = temporal;
            using (Process lanzador = Process.Start(escucha))
            {
                lanzador.StandardError.ReadLine();
                ProcessStartInfo inicio = new ProcessStartInfo("mono", "BlackListsNET.exe MINETRA_BLACKLISTS_NET_SYM") { UseShellExecute = false, WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory };
                inicio.EnvironmentVariables["MONO_IOMAP"] = "all";
                inicio.EnvironmentVariables["TMPDIR"] = temporal;
                using (Process programa = Process.Start(inicio))
                {
                    Assert.True(programa.WaitForExit(60000));
                    Assert.Equal(0, programa.ExitCode);
                }
                Assert.True(lanzador.WaitForExit(10000));
            }
            string[] avance = File.ReadAllLines(bitacora);
            Directory.Delete(temporal, true);
            Assert.Equal("ProgressPercent:0", avance.First());
            Assert.Equal("ProgressPercent:100", avance.Last());
            Assert.DoesNotContain(avance, l => !l.StartsWith("ProgressPercent:"));
            // El 100 llega al terminar la estructura: el avance nunca regresa.
            int[] numeros = avance.Select(l => int.Parse(l.Substring("ProgressPercent:".Length))).ToArray();
            Assert.Equal(numeros.OrderBy(n => n), numeros);
        }

        /// <summary>(6) CONFIG_LR abre su configuración del integrador; CONFIG_PBE el último documento de las notas.</summary>
        [Fact]
        public void ConfigLRyPBE_AbrenSuDocumento()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarLibros();
                e.Sql("INSERT INTO MINETRA_LISTAS_CONFIG_PBE (Titulo, Nota) VALUES ('Segunda', 'Al pie')");
                List<string> vistas = new List<string>();
                Action<Form> leer = f => f.BeginInvoke(new Action(() =>
                {
                    DataTable t = (DataTable)Entorno.Campo<DevExpress.XtraGrid.GridControl>(f, "Grid").DataSource;
                    vistas.Add(f.GetType().Name + ":" + string.Join(",", t.Rows.Cast<DataRow>().Select(r => r[1])));
                    f.Close();
                }));
                Entorno.Mensajes(new OptionRunner("MINETRA_BLACKLISTS_NET_CONFIG_LR").PerformOption, leer);
                Entorno.Mensajes(new OptionRunner("MINETRA_BLACKLISTS_NET_CONFIG_PBE").PerformOption, leer);
                Assert.Equal(new[] { "xEBC860010:MINETRA_LISTAS_CONFIG_LR", "xEBC110014:Segunda" }, vistas);
            }
        }

        /// <summary>(6) CONCENTRADO_PROCESO entrega el comando de archivos duplicados al Integrador (su sustituto lo anota).</summary>
        [Fact]
        public void ConcentradoProceso_EntregaElComandoAlIntegrador()
        {
            string carpeta = Path.Combine(Path.GetTempPath(), "bl_programas_" + Process.GetCurrentProcess().Id);
            Environment.SetEnvironmentVariable("PROGRAMAS_DIR", carpeta);
            Environment.SetEnvironmentVariable("PATH", Path.Combine(Entorno.BuscarRaiz(), "stubs", "programas") + Path.PathSeparator + Environment.GetEnvironmentVariable("PATH"));
            try
            {
                new OptionRunner("MINETRA_BLACKLISTS_NET_CONCENTRADO_PROCESO").PerformOption();
                Assert.Equal(new[] { "Integrador\tHeadquarter\tPRC_DUPLIFILE" }, File.ReadAllLines(Path.Combine(carpeta, "Integrador.log")));
            }
            finally
            {
                Directory.Delete(carpeta, true);
            }
        }

        /// <summary>Las opciones que leen la posición 1 no fallan con un solo parámetro.</summary>
        [Fact]
        public void OpcionesConDosParametros_ConUnoNoHacenNada()
        {
            foreach (string clave in new[] { "GUARDAR_PDF", "GUARDARREC_PDF", "GUARDARREC_PDF_SYM" })
            {
                OptionRunner opcion = new OptionRunner("MINETRA_BLACKLISTS_NET_" + clave);
                opcion.ParameterList.Add("5");
                opcion.PerformOption();
            }
        }
    }
}
