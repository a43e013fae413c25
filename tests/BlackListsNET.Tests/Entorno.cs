/*
 * Builds an isolated environment for each test and removes it in Dispose: a MySQL database and
 * temp folder named from the process id and a run counter, a local list-service process on a free
 * port, and a GLOBAL.CONFIG pointing the program at both. The code under test reads GLOBAL.CONFIG,
 * so options run only after the constructor returns. Dispose restores the previous config, stops
 * the service and drops the database and folder. The other members install scripts, seed rows, run
 * SQL, fill file dialogs, and, in Mensajes, feed new windows to test callbacks from a WinForms
 * timer while an action runs.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;
using LORVAVEX.PROCNASA;
using LORVAVEX.PROCNASA.BusinessLayer;
using LORVAVEX.PROCNASA.DataAccess;

namespace BlackListsNET.Tests
{
    /// <summary>
    /// Base propia de cada prueba (MAESTRA, proyectos y los libros de db/70_blacklists.sql), carpetas de
    /// descarga temporales y el servicio de listas (stubs/listas) sobre una carpeta de datos propia.
    /// </summary>
    public class Entorno : IDisposable
    {
        /// <summary>
        /// Static and incremented with Interlocked, so each Entorno in one process gets a distinct
        /// number even when tests run in parallel.
        /// </summary>
        private static int corrida;
        public readonly string Raiz;
        public readonly string Temporal;
        public readonly string Datos, Csv, Xml;
        private readonly string baseDatos;
        /// <summary>
        /// The GLOBAL.CONFIG in force before this environment; Dispose puts it back.
        /// </summary>
        private readonly CLS_Config99 anterior;
        private readonly Process servicio;

        public Entorno()
        {
            Raiz = BuscarRaiz();
            // For example, the third Entorno in process 4120 gives "4120_3", which names both the
            // folder bl_4120_3 and the database of the same name.
            string id = Process.GetCurrentProcess().Id + "_" + Interlocked.Increment(ref corrida);
            Temporal = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "bl_" + id)).FullName;
            Datos = Directory.CreateDirectory(Path.Combine(Temporal, "sat")).FullName;
            // Csv and Xml are only paths and are not created here; the download tests find files
            // in them after the option runs.
            Csv = Path.Combine(Temporal, "csv");
            Xml = Path.Combine(Temporal, "xml");

            // The "Pruebas" settings supply the server connection, used here only to create the
            // per-test database.
            CLS_Config99 principal = new CLS_Config99("Pruebas");
            principal.Read();
            anterior = GLOBAL.CONFIG;
            baseDatos = "bl_" + id;
            // Dropping first clears a database with the same name left from an earlier run.
            SqlHelper.ExecuteNonQuery(string.Format("DROP DATABASE IF EXISTS {0}; CREATE DATABASE {0}", baseDatos), principal.SystemConnectionString);
            // Same server and credentials, with the new database as the default schema.
            string cs = new MySqlConnector.MySqlConnectionStringBuilder(principal.SystemConnectionString) { Database = baseDatos }.ConnectionString;
            // Script strips the USE lines, so the ebook script builds its tables in the new
            // database; Proyectos is copied from eBook so the project catalog has rows.
            SqlHelper.ExecuteNonQuery(Script("10_ebook.sql") + "CREATE TABLE Proyectos LIKE eBook.Proyectos; INSERT INTO Proyectos SELECT * FROM eBook.Proyectos;", cs);

            int puerto = PuertoLibre();
            // Starts python3 with the service script, the port and the data folder, where tests
            // put the list files the service offers.
            servicio = Process.Start(new ProcessStartInfo("python3", string.Format("\"{0}\" {1} \"{2}\"", Path.Combine(Raiz, "stubs", "listas", "listas.py"), puerto, Datos)) { UseShellExecute = false });
            // Waits up to 50 × 100 ms = 5 s for the port to accept a connection; if it never does,
            // the loop ends without error.
            for (int i = 0; i < 50 && !Responde(puerto); i++)
            {
                Thread.Sleep(100);
            }
            // Both the system and book connection strings point at the test database, and the list
            // URL at the local service.
            GLOBAL.CONFIG = new CLS_Config99("Pruebas")
            {
                SystemConnectionString = cs, CONN_STRING_BOOK = cs, EstuderConnectionString = principal.EstuderConnectionString,
                UrlServicioListas = string.Format("http://127.0.0.1:{0}/", puerto), SERVER0IP = "127.0.0.1"
            };
        }

        /// <summary>La carpeta del repositorio (la que tiene db/).</summary>
        public static string BuscarRaiz()
        {
            string raiz = AppDomain.CurrentDomain.BaseDirectory;
            while (!Directory.Exists(Path.Combine(raiz, "db")))
            {
                // Trimming the trailing '/' makes GetDirectoryName step to the parent instead of
                // only dropping the slash. If no ancestor has db, the name eventually becomes null
                // and Path.Combine throws.
                raiz = Path.GetDirectoryName(raiz.TrimEnd('/'));
            }
            return raiz;
        }

        /// <summary>Instala los libros de BlackListsNET como lo hace db/70_blacklists.sql.</summary>
        public void InstalarLibros()
        {
            Sql(Script("70_blacklists.sql"));
        }

        /// <summary>
        /// Instala los libros de la verificación (db/71_verificacion.sql) y copia los comprobantes emitidos y recibidos de
        /// la base del sistema (db/50_satelites.sql) con sus anexos, y da de alta dos contribuyentes en las listas:
        /// CLI010101AA1 (69, el receptor de los emitidos) y PRO010101AB1 (69-B, el emisor de los recibidos).
        /// </summary>
        public void InstalarVerificacion()
        {
            // The blacklist tables and a configuration row come first, then the verification
            // tables.
            InstalarLibros();
            Configurar();
            Sql(Script("71_verificacion.sql"));
            foreach (string tabla in new[] { "Comprobantes", "ComprobantesRecibidos", "ArchivosAdjuntos" })
            {
                // Each table is copied with its rows from eBook, along with its MAESTRA entries
                // matched on TablaEncabezado.
                Sql(string.Format("CREATE TABLE {0} LIKE eBook.{0}; INSERT INTO {0} SELECT * FROM eBook.{0}; INSERT INTO MAESTRA (Id, Nombre, Descripcion, TablaEncabezado) SELECT Id, Nombre, Descripcion, TablaEncabezado FROM eBook.MAESTRA WHERE TablaEncabezado = '{0}'", tabla));
            }
            Sql("INSERT INTO ListasNegrasSAT (Articulo, Lista, RFC, Nombre, Situacion) VALUES ('69', 'Incumplidos', 'CLI010101AA1', 'Cliente Uno', 'Incumplido'), ('69B', 'Listado_Completo_69-B', 'PRO010101AB1', 'Proveedor Uno', 'Definitivo')");
        }

        /// <summary>El último correo que recibió el sustituto de SMTP (stubs/smtp), como "de|para|asunto".</summary>
        public string UltimoCorreo()
        {
            // Takes the newest mail file. Equal write times fall back to name length and then
            // name, so "m10" ranks after "m9".
            System.Xml.Linq.XElement m = System.Xml.Linq.XElement.Load(new DirectoryInfo(Path.Combine(Raiz, ".data", "smtp")).GetFiles("*.xml").OrderBy(f => f.LastWriteTimeUtc).ThenBy(f => f.Name.Length).ThenBy(f => f.Name).Last().FullName);
            // Multiple recipients are joined with commas inside the second field.
            return m.Element("De").Value + "|" + string.Join(",", m.Element("Para").Elements().Select(x => x.Value)) + "|" + m.Element("Asunto").Value;
        }

        /// <summary>En la ventana de archivo (abrir o guardar) escribe la ruta y la acepta.</summary>
        public static void Archivo(Form dialogo, string ruta)
        {
            // The first editable combo box is taken to be the file name box.
            Controles(dialogo).OfType<ComboBox>().First(c => c.DropDownStyle == ComboBoxStyle.DropDown).Text = ruta;
            // Matching on "Save" or "Open" finds the button only when the dialog's text is in
            // English.
            Controles(dialogo).OfType<Button>().First(b => b.Text == "Save" || b.Text == "Open").PerformClick();
        }

        public static IEnumerable<Control> Controles(Control padre)
        {
            // Depth-first: each control comes before its descendants.
            return padre.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(Controles(c)));
        }

        /// <summary>Guarda la configuración con las carpetas temporales.</summary>
        public void Configurar()
        {
            // The @p0 and @p1 placeholders take Csv and Xml in order; the project is fixed at 1
            // with an empty name.
            Sql("INSERT INTO ConfiguracionLN (DirDescargaCSV, DirDescargaXML, IdProject, Proyecto) VALUES (@p0, @p1, 1, '')", Csv, Xml);
        }

        public void Dispose()
        {
            // Restores the config first, so code running after this sees the previous settings
            // even if later cleanup throws.
            GLOBAL.CONFIG = anterior;
            // Kill throws InvalidOperationException if the process has already exited; that case
            // is ignored.
            try { servicio.Kill(); } catch (InvalidOperationException) { }
            CLS_Config99 principal = new CLS_Config99("Pruebas");
            principal.Read();
            // Connects through the main "Pruebas" settings, because the test database is the one
            // being dropped.
            SqlHelper.ExecuteNonQuery(string.Format("DROP DATABASE IF EXISTS {0}", baseDatos), principal.SystemConnectionString);
            // Recursive delete removes the data, CSV and XML folders with the temp folder.
            Directory.Delete(Temporal, true);
        }

        public System.Data.DataTable Tabla(string sql, params object[] valores)
        {
            // Goes through GLOBAL.CONFIG, so it reaches the test database only while this Entorno
            // is alive.
            return SqlHelper.ExecuteDatatable(sql, GLOBAL.CONFIG.SystemConnectionString, valores);
        }

        public void Sql(string sql, params object[] valores)
        {
            SqlHelper.ExecuteNonQuery(sql, GLOBAL.CONFIG.SystemConnectionString, valores);
        }

        private string Script(string nombre)
        {
            // Multiline makes ^ and $ match each line, so every USE line is removed, not just one
            // at the start of the file.
            return Regex.Replace(File.ReadAllText(Path.Combine(Raiz, "db", nombre)), "^USE .*$", string.Empty, RegexOptions.Multiline);
        }

        private static int PuertoLibre()
        {
            // Port 0 lets the OS choose a free loopback port, which is read back and released for
            // the service.
            TcpListener l = new TcpListener(System.Net.IPAddress.Loopback, 0);
            l.Start();
            int p = ((System.Net.IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return p;
        }

        private static bool Responde(int puerto)
        {
            // A connection that succeeds means the service is listening; a refused one returns
            // false.
            try { using (new TcpClient("127.0.0.1", puerto)) { return true; } }
            catch (SocketException) { return false; }
        }

        /// <summary>
        /// Corre la acción; cada 100 ms contesta "Sí" a cada mensaje nuevo (lo anota como "título|texto") y pasa
        /// cada otra ventana nueva a Ventana, que la usa y la cierra.
        /// </summary>
        public static List<string> Mensajes(Action accion, Action<Form> ventana = null)
        {
            List<string> textos = new List<string>();
            // Forms already open before the action are marked as seen, so they are never answered
            // or handed to the callback.
            HashSet<Form> vistos = new HashSet<Form>(Application.OpenForms.Cast<Form>());
            using (System.Windows.Forms.Timer reloj = new System.Windows.Forms.Timer { Interval = 100 })
            {
                // A WinForms timer ticks on the UI thread, and it keeps ticking inside modal loops
                // that the action opens.
                reloj.Tick += (s, e) =>
                {
                    // ToList takes a snapshot, because callbacks may open or close forms while the
                    // loop runs.
                    foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
                    {
                        // A hidden form is skipped without being marked, so it is handled once it
                        // becomes visible; Add returns false for forms already handled.
                        if (!f.Visible || !vistos.Add(f)) continue;
                        // Message boxes are recognised by type name, and their text is read from a
                        // private field.
                        if (f.GetType().Name == "MessageBoxForm")
                        {
                            textos.Add(f.Text + "|" + f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f));
                            // Setting Yes closes the box as if the user confirmed.
                            f.DialogResult = DialogResult.Yes;
                        }
                        else if (ventana != null)
                        {
                            ventana(f);
                        }
                    }
                };
                reloj.Start();
                // The action runs synchronously; the using block disposes the timer when it
                // returns, so no callback runs afterwards.
                accion();
            }
            return textos;
        }

        public static T Campo<T>(object objeto, string nombre)
        {
            // Walks up the base types, because GetField on a derived type does not return private
            // fields declared in its bases.
            for (Type t = objeto.GetType(); t != null; t = t.BaseType)
            {
                FieldInfo f = t.GetField(nombre, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance);
                if (f != null) return (T)f.GetValue(objeto);
            }
            // Thrown when no type in the chain declares the field.
            throw new MissingFieldException(nombre);
        }
    }
}
