using System;
using System.Collections.Generic;
using System.Data;
using LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects;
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
                List<CLS_ProjectInfo> proyectos = new List<CLS_ProjectInfo>();
                foreach (DataRow r in SqlHelper.ExecuteDatatable("SELECT Id, ConfigurationName FROM Proyectos ORDER BY Id", LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString).Rows)
                {
                    proyectos.Add(new CLS_ProjectInfo { Id = Convert.ToInt32(r["Id"]), ConfigurationName = Convert.ToString(r["ConfigurationName"]) });
                }
                return proyectos;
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
    }
}
