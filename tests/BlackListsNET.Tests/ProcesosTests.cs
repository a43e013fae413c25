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
    /// (CONFIG_LR, CONFIG_PBE) y el proceso de archivos duplicados (CONCENTRADO_PROCESO).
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
            string bitacora = Path.GetTempFileName();
            using (Process lanzador = Process.Start(new ProcessStartInfo("python3", string.Format("\"{0}\" \"{1}\" consolftoplicjr --once", Path.Combine(raiz, "stubs", "launcher", "launcher.py"), bitacora)) { UseShellExecute = false, RedirectStandardError = true }))
            {
                lanzador.StandardError.ReadLine();
                ProcessStartInfo inicio = new ProcessStartInfo("mono", "BlackListsNET.exe MINETRA_BLACKLISTS_NET_SYM") { UseShellExecute = false, WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory };
                inicio.EnvironmentVariables["MONO_IOMAP"] = "all";
                using (Process programa = Process.Start(inicio))
                {
                    Assert.True(programa.WaitForExit(60000));
                    Assert.Equal(0, programa.ExitCode);
                }
                Assert.True(lanzador.WaitForExit(10000));
            }
            string[] avance = File.ReadAllLines(bitacora);
            File.Delete(bitacora);
            Assert.Equal("ProgressPercent:0", avance.First());
            Assert.Equal("ProgressPercent:100", avance.Last());
            Assert.DoesNotContain(avance, l => !l.StartsWith("ProgressPercent:"));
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

        /// <summary>(6) CONCENTRADO_PROCESO deja el archivo más reciente de cada contenido y anota las copias.</summary>
        [Fact]
        public void ConcentradoProceso_BorraLosDuplicados()
        {
            using (Entorno e = new Entorno())
            {
                e.InstalarLibros();
                e.Configurar();
                Directory.CreateDirectory(e.Csv);
                Directory.CreateDirectory(e.Xml);
                string viejo = Path.Combine(e.Csv, "Incumplidos_20261201080000000.csv"), nuevo = Path.Combine(e.Csv, "Incumplidos_20261210080000000.csv"), otro = Path.Combine(e.Csv, "Cancelados_20261201080000000.csv");
                File.WriteAllText(viejo, "RFC\nAAA010101AAA\n");
                File.WriteAllText(nuevo, "RFC\nAAA010101AAA\n");
                File.WriteAllText(otro, "RFC\nDDI030303DD4\n");
                File.SetLastWriteTime(viejo, new DateTime(2026, 12, 1, 8, 0, 0));
                new OptionRunner("MINETRA_BLACKLISTS_NET_CONCENTRADO_PROCESO").PerformOption();
                Assert.Equal(new[] { otro, nuevo }, Directory.GetFiles(e.Csv).OrderBy(x => x));
                Assert.Equal(new[] { "Incumplidos|2026-12-01|Duplicado de Incumplidos_20261210080000000.csv" },
                    e.Tabla("SELECT NombreLista, FechaDescarga, EstatusDescarga FROM BitacoraControlLN").Rows.Cast<DataRow>().Select(r => r[0] + "|" + ((DateTime)r[1]).ToString("yyyy-MM-dd") + "|" + r[2]));
            }
        }

        /// <summary>Las opciones que leen la posición 1 no fallan con un solo parámetro.</summary>
        [Fact]
        public void OpcionesConDosParametros_ConUnoNoHacenNada()
        {
            foreach (string clave in new[] { "GUARDAR_PDF", "GUARDARREC_PDF", "GUARDAR_XMLREC_SYM", "GUARDARREC_PDF_SYM" })
            {
                OptionRunner opcion = new OptionRunner("MINETRA_BLACKLISTS_NET_" + clave);
                opcion.ParameterList.Add("5");
                opcion.PerformOption();
            }
        }
    }
}
