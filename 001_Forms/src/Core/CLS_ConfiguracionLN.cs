/*
 * Holds the module settings as a plain data class, plus a business class that reads and writes the
 * single settings row of the ConfiguracionLN book and checks whether the module's books are
 * installed. Save reads the current row first. It updates that row by its Id, or inserts one when
 * none exists, so the book is kept at one row. Every query resolves the table name through
 * CLS_BookStructure.GetTableName on the system connection.
 */
using System;
using System.Data;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.GeneralConfig;
using LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer;
using LORVAVEX.PROCNASA.DataAccess;

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.EntityObjects.GeneralConfig
{
    /// <summary>
    /// Configuración de BlackListsNET: las carpetas donde se descargan las listas (CSV y XML) y el proyecto.
    /// </summary>
    public class CLS_ConfiguracionLNInfo
    {
        /// <summary>
        /// Assigned by the database. Save never writes it; it only uses it to pick the row to
        /// update.
        /// </summary>
        public int Id { get; set; }
        public string DirDescargaCSV { get; set; }
        public string DirDescargaXML { get; set; }
        /// <summary>
        /// Read as 0 when the stored value is NULL.
        /// </summary>
        public int IdProject { get; set; }
        public string Proyecto { get; set; }
    }
}

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.GeneralConfig
{
    /// <summary>
    /// Libro de la configuración (ConfiguracionLN, un solo documento) en la base del sistema.
    /// </summary>
    public class CLS_ConfiguracionLNBAL
    {
        public const string BookName = "ConfiguracionLN";

        /// <summary>
        /// Regresa la configuración guardada, o null cuando no hay ninguna.
        /// </summary>
        public CLS_ConfiguracionLNInfo GetGeneralConfigInfo()
        {
            try
            {
                // Ordering by Id makes row 0 the one with the lowest Id if several rows exist.
                DataTable dt = SqlHelper.ExecuteDatatable(string.Format("SELECT Id, DirDescargaCSV, DirDescargaXML, IdProject, Proyecto FROM {0} ORDER BY Id", Tabla()), Conexion());
                if (dt.Rows.Count == 0)
                {
                    // Returns null rather than an empty object, so callers must check before
                    // reading the folders.
                    return null;
                }
                DataRow r = dt.Rows[0];
                return new CLS_ConfiguracionLNInfo
                {
                    Id = Convert.ToInt32(r["Id"]),
                    DirDescargaCSV = Convert.ToString(r["DirDescargaCSV"]),
                    DirDescargaXML = Convert.ToString(r["DirDescargaXML"]),
                    IdProject = r["IdProject"] == DBNull.Value ? 0 : Convert.ToInt32(r["IdProject"]),
                    Proyecto = Convert.ToString(r["Proyecto"])
                };
            }
            catch (Exception ex)
            {
                // Only the message is carried on, prefixed with the method name to show where it
                // failed.
                throw new Exception(string.Format("CLS_ConfiguracionLNBAL.GetGeneralConfigInfo: {0}", ex.Message));
            }
        }

        /// <summary>
        /// Guarda la configuración: cambia el documento que hay o, si no hay, lo crea.
        /// </summary>
        public void Save(CLS_ConfiguracionLNInfo info)
        {
            try
            {
                // Looking up the current row decides between INSERT and UPDATE, which keeps the
                // book at a single row.
                CLS_ConfiguracionLNInfo actual = GetGeneralConfigInfo();
                if (actual == null)
                {
                    SqlHelper.ExecuteNonQuery(string.Format("INSERT INTO {0} (DirDescargaCSV, DirDescargaXML, IdProject, Proyecto) VALUES (@p0, @p1, @p2, @p3)", Tabla()), Conexion(),
                        info.DirDescargaCSV, info.DirDescargaXML, info.IdProject, info.Proyecto);
                }
                else
                {
                    // Changes only the row that was read. For example, with rows of Id 1 and 3,
                    // row 1 is updated and row 3 is left as it was.
                    SqlHelper.ExecuteNonQuery(string.Format("UPDATE {0} SET DirDescargaCSV = @p0, DirDescargaXML = @p1, IdProject = @p2, Proyecto = @p3 WHERE Id = @p4", Tabla()), Conexion(),
                        info.DirDescargaCSV, info.DirDescargaXML, info.IdProject, info.Proyecto, actual.Id);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("CLS_ConfiguracionLNBAL.Save: {0}", ex.Message));
            }
        }

        /// <summary>
        /// Indica si los libros de BlackListsNET están instalados en la base del sistema.
        /// </summary>
        public bool ValidateBook()
        {
            CLS_Book book = new CLS_Book();
            // Checks just three books: the settings, the download log and the list of taxpayers.
            // It stops with false at the first one missing.
            foreach (string libro in new[] { BookName, DataLayer.CLS_BitacoraControl_LN_DAL.BookName, BusinessLayer.Download.CLS_DowloadBAL.BookName })
            {
                if (!book.ChkifBookExists(libro))
                {
                    return false;
                }
            }
            return true;
        }

        private static string Tabla()
        {
            // The table name is looked up on every call, not cached.
            return CLS_BookStructure.GetTableName(BookName, Conexion());
        }

        private static string Conexion()
        {
            return LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString;
        }
    }
}
