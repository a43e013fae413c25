using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text.RegularExpressions;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.GeneralConfig;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.DataLayer;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.GeneralConfig;

namespace BlackListsNETCore
{
    /// <summary>
    /// Procesos de BlackListsNET que corren sin ventana con los parámetros de la configuración.
    /// </summary>
    public class CLS_Execute
    {
        private CLS_ConfiguracionLNInfo parametros;

        /// <summary>
        /// Carga los parámetros de los procesos: la configuración de BlackListsNET.
        /// </summary>
        public void GetParameters()
        {
            parametros = new CLS_ConfiguracionLNBAL().GetGeneralConfigInfo();
        }

        /// <summary>
        /// Ejecuta el comando de la opción y el módulo; regresa el número de archivos que trató.
        /// PRC_DUPLIFILE (Integrador, Headquarter): en las carpetas de descarga, de los archivos de igual
        /// contenido deja el más reciente, borra los demás y anota cada uno en la bitácora como duplicado
        /// (con la fecha en que se descargó).
        /// </summary>
        public int ExecuteOption(Options option, Modulos module, Commands command)
        {
            try
            {
                if (parametros == null)
                {
                    GetParameters();
                }
                if (parametros == null)
                {
                    throw new Exception("No existe la configuración de las carpetas de descarga.");
                }
                if (command != Commands.PRC_DUPLIFILE)
                {
                    throw new Exception(string.Format("El comando {0} no está definido para {1} / {2}.", command, option, module));
                }

                CLS_BitacoraControl_LN_DAL bitacora = new CLS_BitacoraControl_LN_DAL();
                int borrados = 0;
                foreach (string carpeta in new[] { parametros.DirDescargaCSV, parametros.DirDescargaXML }.Where(Directory.Exists).Distinct())
                {
                    foreach (IGrouping<string, FileInfo> iguales in new DirectoryInfo(carpeta).GetFiles().GroupBy(Huella))
                    {
                        foreach (FileInfo copia in iguales.OrderByDescending(f => f.LastWriteTime).Skip(1))
                        {
                            DateTime descargado = copia.LastWriteTime;
                            copia.Delete();
                            bitacora.Insertar(Regex.Replace(Path.GetFileNameWithoutExtension(copia.Name), @"_\d{17}$", string.Empty), copia.FullName, descargado, descargado, 0, 0, 0,
                                "Duplicado de " + iguales.OrderByDescending(f => f.LastWriteTime).First().Name);
                            borrados++;
                        }
                    }
                }
                return borrados;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("CLS_Execute.ExecuteOption: {0}", ex.Message));
            }
        }

        private static string Huella(FileInfo archivo)
        {
            using (SHA256 sha = SHA256.Create())
            using (FileStream flujo = archivo.OpenRead())
            {
                return Convert.ToBase64String(sha.ComputeHash(flujo));
            }
        }
    }
}
