using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using Microsoft.VisualBasic.FileIO;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.DataLayer;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Download;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.GeneralConfig;
using LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer;
using LORVAVEX.PROCNASA.DataAccess;

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.Download
{
    /// <summary>
    /// Resultado de la descarga de un archivo de las listas.
    /// </summary>
    public class CLS_DescargaListaInfo
    {
        public string Articulo { get; set; }
        public string Lista { get; set; }
        public string Archivo { get; set; }
        /// <summary>Renglones del archivo.</summary>
        public int Registros { get; set; }
        /// <summary>Renglones cargados: los de RFC válido.</summary>
        public int Cargados { get; set; }
        public int Altas { get; set; }
        public int Bajas { get; set; }
        /// <summary>True cuando cada renglón del archivo se cargó.</summary>
        public bool Verificado { get; set; }
    }
}

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Download
{
    /// <summary>
    /// Descarga de las listas de los artículos 69 y 69-B del SAT: trae cada archivo que publica el servicio de
    /// listas (ServicioListasSAT en Config99.xml) a la carpeta configurada (CSV o XML), carga sus contribuyentes
    /// en el libro ListasNegrasSAT y anota la descarga en la bitácora.
    /// </summary>
    public class CLS_DowloadBAL
    {
        public const string BookName = "ListasNegrasSAT";
        private static readonly Regex RfcValido = new Regex(@"^[A-ZÑ&]{3,4}\d{6}[A-Z0-9]{3}$");

        /// <summary>
        /// Los archivos que publica el servicio, uno por renglón de su índice.
        /// </summary>
        public List<string> ListarArchivos()
        {
            using (WebClient cliente = Cliente())
            {
                return cliente.DownloadString(Url(string.Empty)).Split(new[] { '\n', '\r' }, StringSplitOptions.RemoveEmptyEntries).Select(a => a.Trim()).Where(a => a.Length > 0).ToList();
            }
        }

        /// <summary>
        /// Descarga el archivo a la carpeta de su tipo, carga sus contribuyentes y anota la descarga.
        /// </summary>
        public CLS_DescargaListaInfo Descargar(string archivo, CLS_ConfiguracionLNInfo config)
        {
            DateTime inicio = DateTime.Now;
            bool esXml = Path.GetExtension(archivo).Equals(".xml", StringComparison.OrdinalIgnoreCase);
            CLS_DescargaListaInfo info = new CLS_DescargaListaInfo
            {
                Lista = Path.GetFileNameWithoutExtension(archivo),
                Articulo = Regex.IsMatch(archivo, "69-?B", RegexOptions.IgnoreCase) ? "69B" : "69",
                Archivo = Path.Combine(esXml ? config.DirDescargaXML : config.DirDescargaCSV, archivo)
            };
            try
            {
                Directory.CreateDirectory(Path.GetDirectoryName(info.Archivo));
                using (WebClient cliente = Cliente())
                {
                    cliente.DownloadFile(Url(archivo), info.Archivo);
                }
                List<string[]> renglones = esXml ? LeerXml(info.Archivo) : LeerCsv(info.Archivo);
                List<string[]> validos = renglones.Where(r => RfcValido.IsMatch(r[0])).GroupBy(r => r[0]).Select(g => g.First()).ToList();
                info.Registros = renglones.Count;
                info.Cargados = validos.Count;
                info.Verificado = validos.Count == renglones.Count;
                Cargar(info, validos);
                new CLS_BitacoraControl_LN_DAL().Insertar(info.Lista, info.Archivo, inicio, DateTime.Now, info.Cargados, info.Altas, info.Bajas, info.Verificado ? "Correcta" : "Con rechazos");
                return info;
            }
            catch (Exception ex)
            {
                new CLS_BitacoraControl_LN_DAL().Insertar(info.Lista, info.Archivo, inicio, DateTime.Now, 0, 0, 0, "Error: " + ex.Message);
                throw new Exception(string.Format("CLS_DowloadBAL.Descargar {0}: {1}", archivo, ex.Message));
            }
        }

        /// <summary>Total de contribuyentes cargados en las listas.</summary>
        public int TotalRegistros()
        {
            return Convert.ToInt32(SqlHelper.ExecuteScalar(string.Format("SELECT COUNT(*) FROM {0}", Tabla()), Conexion()));
        }

        /// <summary>
        /// Cambia los contribuyentes de la lista por los del archivo; cuenta las altas (RFC nuevos) y las bajas
        /// (RFC que ya no vienen).
        /// </summary>
        private void Cargar(CLS_DescargaListaInfo info, List<string[]> renglones)
        {
            string tabla = Tabla();
            HashSet<string> anteriores = new HashSet<string>(SqlHelper.ExecuteDatatable(string.Format("SELECT RFC FROM {0} WHERE Lista = @p0", tabla), Conexion(), info.Lista)
                .Rows.Cast<System.Data.DataRow>().Select(r => Convert.ToString(r[0])));
            HashSet<string> nuevos = new HashSet<string>(renglones.Select(r => r[0]));
            info.Altas = nuevos.Count(r => !anteriores.Contains(r));
            info.Bajas = anteriores.Count(r => !nuevos.Contains(r));
            SqlHelper.ExecuteNonQuery(string.Format("DELETE FROM {0} WHERE Lista = @p0", tabla), Conexion(), info.Lista);
            DateTime carga = DateTime.Now;
            for (int i = 0; i < renglones.Count; i += 200)
            {
                List<string[]> bloque = renglones.Skip(i).Take(200).ToList();
                List<object> valores = new List<object>();
                StringBuilder sql = new StringBuilder(string.Format("INSERT INTO {0} (Articulo, Lista, RFC, Nombre, Situacion, Archivo, FechaCarga) VALUES ", tabla));
                for (int j = 0; j < bloque.Count; j++)
                {
                    int p = valores.Count;
                    sql.AppendFormat("{0}(@p{1}, @p{2}, @p{3}, @p{4}, @p{5}, @p{6}, @p{7})", j == 0 ? string.Empty : ", ", p, p + 1, p + 2, p + 3, p + 4, p + 5, p + 6);
                    valores.AddRange(new object[] { info.Articulo, info.Lista, bloque[j][0], bloque[j][1], bloque[j][2], Path.GetFileName(info.Archivo), carga });
                }
                SqlHelper.ExecuteNonQuery(sql.ToString(), Conexion(), valores.ToArray());
            }
        }

        /// <summary>
        /// Renglones RFC, Nombre, Situacion de un CSV con encabezado (campos entre comillas cuando llevan comas).
        /// </summary>
        private static List<string[]> LeerCsv(string archivo)
        {
            List<string[]> renglones = new List<string[]>();
            using (TextFieldParser lector = new TextFieldParser(archivo, Encoding.UTF8) { TextFieldType = FieldType.Delimited, HasFieldsEnclosedInQuotes = true })
            {
                lector.SetDelimiters(",");
                lector.ReadFields();
                while (!lector.EndOfData)
                {
                    string[] campos = lector.ReadFields();
                    if (campos == null || campos.All(string.IsNullOrWhiteSpace))
                    {
                        continue;
                    }
                    renglones.Add(Renglon(campos.ElementAtOrDefault(0), campos.ElementAtOrDefault(1), campos.ElementAtOrDefault(2)));
                }
            }
            return renglones;
        }

        /// <summary>
        /// Renglones de un XML con un elemento Contribuyente por renglón (atributos RFC, Nombre, Situacion).
        /// </summary>
        private static List<string[]> LeerXml(string archivo)
        {
            return XDocument.Load(archivo).Descendants("Contribuyente")
                .Select(c => Renglon((string)c.Attribute("RFC"), (string)c.Attribute("Nombre"), (string)c.Attribute("Situacion"))).ToList();
        }

        private static string[] Renglon(string rfc, string nombre, string situacion)
        {
            return new[] { (rfc ?? string.Empty).Trim().ToUpperInvariant(), (nombre ?? string.Empty).Trim(), (situacion ?? string.Empty).Trim() };
        }

        private static WebClient Cliente()
        {
            return new WebClient { Encoding = Encoding.UTF8 };
        }

        private static string Url(string archivo)
        {
            string servicio = LORVAVEX.PROCNASA.GLOBAL.CONFIG.UrlServicioListas;
            if (string.IsNullOrEmpty(servicio))
            {
                throw new Exception("No está configurado el servicio de las listas del SAT (ServicioListasSAT).");
            }
            return servicio.TrimEnd('/') + "/" + Uri.EscapeDataString(archivo);
        }

        private static string Tabla()
        {
            return CLS_BookStructure.GetTableName(BookName, Conexion());
        }

        private static string Conexion()
        {
            return LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString;
        }
    }
}
