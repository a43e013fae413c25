namespace BlackListsNETCore
{
    /// <summary>
    /// Valores de las opciones de BlackListsNET: los parámetros ON / OFF / YES / NO, las etiquetas de las
    /// ventanas, el prefijo de los mensajes de avance por la tubería y las plantillas de conexión.
    /// </summary>
    public static class ValueConstants
    {
        public const string STRING_ON = "ON";
        public const string STRING_OFF = "OFF";
        public const string STRING_YES = "YES";
        public const string STRING_NO = "NO";
        public const string STRING_INVOICESOPTION = "Comprobantes";
        public const string STRING_PENALITIESOPTION = "Sanciones";
        /// <summary>El carácter de código 69 ("E"): la referencia que marca un CFD.</summary>
        public const string STRING_CHAR_69 = "E";
        /// <summary>Prefijo de cada avance que se escribe en la tubería del lanzador.</summary>
        public const string PIPES_CODE_080 = "ProgressPercent:";
        /// <summary>Servidor, usuario, contraseña y base.</summary>
        public const string MINETRA_LICENCE_CONNECTIONSTRING = "Server={0};User ID={1};Password={2};Database={3}";
        /// <summary>Base y servidor, con la seguridad integrada.</summary>
        public const string MINETRA_LICENCE_INTEGRADED_CONNECTIONSTRING = "Database={0};Server={1};Integrated Security=True";
    }

    /// <summary>
    /// Claves de los libros de BlackListsNET.
    /// </summary>
    public static class Enums
    {
        /// <summary>Configuraciones del integrador (libro IntegradorConfig, campo Clave).</summary>
        public enum IntegradorSAT { MINETRA_LISTAS_CONFIG_LC, MINETRA_LISTAS_CONFIG_LR }
        /// <summary>Libro de notas al pie.</summary>
        public enum FootnotesBook { MINETRA_LISTAS_CONFIG_PBE }
    }

    public enum Options { Integrador }
    public enum Modulos { Headquarter }
    public enum Commands { PRC_DUPLIFILE }
}

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.Common
{
    /// <summary>
    /// Pasos que la descarga informa a su ventana (StepCustom) y los textos de la ventana.
    /// </summary>
    public static class CLS_Constants
    {
        public const string MOSTRARSPLASH = "onBeforeStart";
        public const string OCULTARSPLASH = "onCloseClick";
        public const string MENSAJES_INFO = "onRunWorkerCompleted";
        public const string MENSAJES_WARN = "onError";
        public const string STEP = "onProgressChanged";
        public const string FIN = "onProgressChangedValue";
        public const string MODULE_NOTFOUND = "onModuleNotFound";
        public const string FILTERDATA = "onFilterData";
        public const string FILTERFUTUROSDATA = "onFilterFuturosData";
        public const string ULTIMADESCARGA = "onUltimaDescarga";
        public const string ULTIMASEMANA = "onUltimaSemana";
        public const string ULTIMOMES = "onUltimoMes";
        public const string REPORT = "onReport";
        public const string SOMETHINGWRONG = "Ocurrió un error: ";
        public const string WINFORMMSGBOXTITLE = "BLACK_LISTS";
        public const string THEREISNODATA = "No existen datos a procesar.";
        public const string EXPORT_DATA = "Exportar Excel";
        public const string DESCARGA_COMPLETA = "Descarga completa.";
        public const string DLLNOTEXIST = "No se encontró el módulo de descarga.";
    }
}
