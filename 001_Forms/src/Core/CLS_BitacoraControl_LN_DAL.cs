using System;
using System.Data;
using System.Globalization;
using LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer;
using LORVAVEX.PROCNASA.DataAccess;

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.DataLayer
{
    /// <summary>
    /// Bitácora de las descargas de las listas (libro BitacoraControlLN): un renglón por archivo descargado.
    /// </summary>
    public class CLS_BitacoraControl_LN_DAL
    {
        public const string BookName = "BitacoraControlLN";

        /// <summary>
        /// Fecha de la última descarga como texto "yyyy-MM-dd HH:mm:ss" (cultura invariante), o vacío si no hay.
        /// </summary>
        public string UltimaFechaDescarga()
        {
            try
            {
                object fecha = SqlHelper.ExecuteScalar(string.Format("SELECT MAX(FechaDescarga) FROM {0}", Tabla()), Conexion());
                return fecha == null || fecha == DBNull.Value ? string.Empty : Convert.ToDateTime(fecha).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("CLS_BitacoraControl_LN_DAL.UltimaFechaDescarga: {0}", ex.Message));
            }
        }

        /// <summary>
        /// Anota la descarga de un archivo.
        /// </summary>
        public void Insertar(string lista, string archivo, DateTime inicio, DateTime fin, int registros, int altas, int bajas, string estatus)
        {
            SqlHelper.ExecuteNonQuery(string.Format("INSERT INTO {0} (NombreLista, NombreArchivo, FechaDescarga, HoraInicio, HoraFin, TotalRegistros, TotalAltas, TotalBajas, EstatusDescarga) " +
                "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)", Tabla()), Conexion(), lista, archivo, fin, inicio, fin, registros, altas, bajas, estatus);
        }

        /// <summary>
        /// Las descargas anotadas, la más reciente primero.
        /// </summary>
        public DataTable Consultar()
        {
            return SqlHelper.ExecuteDatatable(string.Format("SELECT NombreLista, NombreArchivo, FechaDescarga, HoraInicio, HoraFin, TotalRegistros, TotalAltas, TotalBajas, EstatusDescarga FROM {0} ORDER BY Id DESC", Tabla()), Conexion());
        }

        /// <summary>
        /// Número de descargas desde la fecha.
        /// </summary>
        public int ContarDesde(DateTime desde)
        {
            return Convert.ToInt32(SqlHelper.ExecuteScalar(string.Format("SELECT COUNT(*) FROM {0} WHERE FechaDescarga >= @p0", Tabla()), Conexion(), desde));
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
