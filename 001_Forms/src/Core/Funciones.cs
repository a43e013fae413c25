using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects;
using LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer;
using LORVAVEX.PROCNASA.DataAccess;

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Funciones
{
    /// <summary>
    /// Funciones de las pantallas de configuración: el catálogo de proyectos del sistema local.
    /// </summary>
    public class Funciones
    {
        /// <summary>
        /// Los proyectos registrados en la tabla Proyectos del sistema.
        /// </summary>
        public List<CLS_ProjectInfo> ProjectsCatalog()
        {
            try
            {
                return new CLS_Project().DeserializeProjects();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("Funciones.ProjectsCatalog: {0}", ex.Message));
            }
        }

        /// <summary>
        /// Los proyectos como tabla para la ayuda: IdProject y Name.
        /// </summary>
        public DataTable ProjectsToDataTable(List<CLS_ProjectInfo> projects)
        {
            DataTable dt = new DataTable("Proyectos");
            dt.Columns.Add("IdProject", typeof(int));
            dt.Columns.Add("Name", typeof(string));
            foreach (CLS_ProjectInfo p in projects)
            {
                dt.Rows.Add(p.Id, p.ConfigurationName);
            }
            return dt;
        }

        /// <summary>
        /// Escribe el documento digitalizado en la carpeta temporal y lo abre con el programa del sistema; regresa la
        /// ruta. Si el sistema no tiene con qué abrirlo, el archivo queda escrito.
        /// </summary>
        public string OpenDocumentFile(int id)
        {
            try
            {
                DataTable dt = SqlHelper.ExecuteDatatable(string.Format("SELECT FileName, FileType, Contenido FROM {0} WHERE Id = @p0", Process.CLS_VerificationLNBL.Tabla(Digitalizador.CLS_Digitalizador_BAL.BookName)),
                    LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString, id);
                if (dt.Rows.Count == 0)
                {
                    throw new Exception(string.Format("El documento {0} no existe.", id));
                }
                string archivo = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "BlackListsNET")).FullName, string.Format("{0}_{1}{2}", id, dt.Rows[0]["FileName"], dt.Rows[0]["FileType"]));
                File.WriteAllBytes(archivo, (byte[])dt.Rows[0]["Contenido"]);
                try
                {
                    System.Diagnostics.Process.Start(new System.Diagnostics.ProcessStartInfo(archivo) { UseShellExecute = true });
                }
                catch (System.ComponentModel.Win32Exception)
                {
                }
                return archivo;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("Funciones.OpenDocumentFile: {0}", ex.Message));
            }
        }
    }
}
