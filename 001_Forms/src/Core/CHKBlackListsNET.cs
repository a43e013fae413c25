/*
 * Describes the BlackListsNET module to the e-book framework: its name, description, icon and an
 * empty URL, plus the books it needs with their field specifications. The base installation
 * creates those books from GetDefaultBookStruct. ExecuteAssemblyBookStructure then seeds default
 * rows into them: one integrator setting per IntegradorSAT value, a footnote, and three
 * investigation statuses. Seeding has to follow the base call, because it writes into tables that
 * the base call creates.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using BlackListsNETCore;
using LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer;
using LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.Download;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer.GeneralConfig;
using LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.DataLayer;

namespace LORVAVEX.MINETRA.Satelites.BlackListsNET.Core.BusinessLayer
{
    /// <summary>
    /// Estructura de BlackListsNET en el libro electrónico: los libros de la configuración, la bitácora de
    /// descargas, las listas, la configuración del integrador (con las de BlackListsNET) y las notas al pie.
    /// </summary>
    public class CHKBlackListsNET : CLS_AssemblyStructure
    {
        public override string GetAssemblyName() { return "BlackListsNET"; }
        public override string GetAssemblyDescription() { return "Listas de contribuyentes de los artículos 69 y 69-B del SAT"; }
        public override Image GetAssemblyIcon() { return ImageResources.GetBitmapPrimary(); }
        /// <summary>
        /// The module publishes no URL.
        /// </summary>
        public override string GetAssemblyUrl() { return string.Empty; }

        /// <summary>
        /// Each field spec reads Name:TYPE, with a size where given. For example, "RFC:CAMPO:13"
        /// fits the longest RFC the download accepts: 4 letters + 6 digits + 3 characters = 13.
        /// </summary>
        public override List<CLS_BookStructure> GetDefaultBookStruct()
        {
            // Every book is registered under the module name, so they are created and found as
            // this module's books.
            string ensamble = GetAssemblyName();
            return new List<CLS_BookStructure>
            {
                CLS_BookStructure.Create(ensamble, CLS_ConfiguracionLNBAL.BookName, "Configuración de las listas", "DirDescargaCSV:CAMPO:255", "DirDescargaXML:CAMPO:255", "IdProject:ENTERO", "Proyecto:CAMPO:255"),
                CLS_BookStructure.Create(ensamble, CLS_BitacoraControl_LN_DAL.BookName, "Bitácora de descargas de las listas", "NombreLista:CAMPO:100", "NombreArchivo:CAMPO:255", "FechaDescarga:FECHA",
                    "HoraInicio:FECHA", "HoraFin:FECHA", "TotalRegistros:ENTERO", "TotalAltas:ENTERO", "TotalBajas:ENTERO", "EstatusDescarga:CAMPO:255"),
                CLS_BookStructure.Create(ensamble, CLS_DowloadBAL.BookName, "Contribuyentes de las listas 69 y 69-B", "Articulo:CAMPO:5", "Lista:CAMPO:100", "RFC:CAMPO:13", "Nombre:CAMPO:255",
                    "Situacion:CAMPO:100", "Archivo:CAMPO:255", "FechaCarga:FECHA"),
                CLS_BookStructure.Create(ensamble, CLS_HistorialVerificacionArticulo69BAL.BookName, "Verificaciones de las listas", "Articulo:CAMPO:5", "Estilo:CAMPO:20", "Origen:CAMPO:20",
                    "Modulo:CAMPO:5", "Fecha:FECHA", "HoraFin:FECHA", "TotalRFC:ENTERO", "Encontrados:ENTERO", "Enviado:FECHA"),
                CLS_BookStructure.Create(ensamble, Process.CLS_VerificationLNBL.ResultBookName, "Resultados de las verificaciones", "IdHistorial:ENTERO", "Documento:CAMPO:13", "Nombre:CAMPO:255",
                    "DesArtc:CAMPO:50", "DesEstatus:CAMPO:100", "EstatusInv:CHECK", "Investigacion:CAMPO:100", "Monto:NUMERICO"),
                CLS_BookStructure.Create(ensamble, CLS_EstatusInvestigacionBAL.BookName, "Estatus de investigación", "Estatus:CAMPO:100"),
                CLS_BookStructure.Create(ensamble, Process.CLS_VerificationLNBL.AcuseBookName, "Acuses de verificación", "IdResultado:ENTERO", "Documento:CAMPO:13", "DesArtc:CAMPO:50", "Folio:CAMPO:100", "Fecha:FECHA"),
                CLS_BookStructure.Create(ensamble, Digitalizador.CLS_Digitalizador_BAL.BookName, "Documentos digitalizados de las listas", "BookId:ENTERO", "DocId:ENTERO", "RFC:CAMPO:13", "TipoArticulo:CHECK",
                    "Descripcion:CAMPO:255", "FileName:CAMPO:255", "FileType:CAMPO:20", "FileSizeDoc:CAMPO:50", "Contenido:BINARIO", "Fecha:FECHA"),
                CLS_IntegradorConfigBAL.GetBookStructure(ensamble),
                CLS_BookStructure.Create(ensamble, Enums.FootnotesBook.MINETRA_LISTAS_CONFIG_PBE.ToString(), "Notas al pie de las listas", "Titulo:CAMPO:100", "Nota:MEMO")
            };
        }

        /// <summary>
        /// Instala los libros y agrega los documentos que faltan: las configuraciones del integrador de
        /// BlackListsNET y la nota al pie.
        /// </summary>
        public override int ExecuteAssemblyBookStructure()
        {
            // Runs first so the tables exist before any row is seeded. Its count is what this
            // method returns; seeded rows do not change it.
            int libros = base.ExecuteAssemblyBookStructure();
            string conexion = LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString;
            // Seeds one integrator row per enum member, keyed by the member's name in the Clave
            // column. For example, a member named X gets Clave "X", an active flag of 1 and the
            // shared description.
            foreach (Enums.IntegradorSAT clave in Enum.GetValues(typeof(Enums.IntegradorSAT)))
            {
                CLS_BookStructure.InsertarFilaPredeterminada(CLS_IntegradorConfigBAL.BookName, "Clave", conexion, "Clave", clave.ToString(), "Descripcion", "Listas 69 / 69-B", "Activo", 1);
            }
            CLS_BookStructure.InsertarFilaPredeterminada(Enums.FootnotesBook.MINETRA_LISTAS_CONFIG_PBE.ToString(), null, conexion, "Titulo", "Listas 69 y 69-B", "Nota", string.Empty);
            foreach (string estatus in new[] { "En investigación", "Aclarado", "Todos" })
            {
                CLS_BookStructure.InsertarFilaPredeterminada(CLS_EstatusInvestigacionBAL.BookName, "Estatus", conexion, "Estatus", estatus);
            }
            return libros;
        }
    }
}
