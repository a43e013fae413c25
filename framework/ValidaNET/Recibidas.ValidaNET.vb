' Libros de las facturas recibidas de ValidaNET: "eFact_ReceivedCFD" (una fila por CFDI importado, con su XML),
' sus series, su ciclo de firmas y los procedimientos de la validación interna (libros ProceduresDb y
' ProgramParameters).
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak
    Partial Public Class CLS_GeneralConfigInfo
        ''' <summary>Carpeta a donde pasan los XML ya importados.</summary>
        Public Property ImportedDirectory As String
        ''' <summary>Carpeta de donde se leen los XML recibidos.</summary>
        Public Property ImportInputDirectory As String
        ''' <summary>True: cada XML se valida con el servicio de validación; False: se valida aquí.</summary>
        Public Property ValidateXMLforWebService As Boolean
        ''' <summary>True: sólo se pregunta al SAT el estado del CFDI, sin revisar estructura ni sello.</summary>
        Public Property ValidarSoloEnSAT As Boolean
        ''' <summary>True: cada XML debe llegar con su PDF del mismo nombre.</summary>
        Public Property IsPDFRequired As Boolean
        Public Property IsDigitalizadorValidaNET As Boolean
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_ReceivedComprobanteBAL
        ''' <summary>Libro de las facturas recibidas que ValidaNET importa.</summary>
        Public Const ReceivedBookName As String = "eFact_ReceivedCFD"

        Public Shared Function GetReceivedBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, ReceivedBookName, "Facturas recibidas", "UUID:CAMPO:36", "VERSION:CAMPO:5", "Serie:CAMPO:25", "Folio:CAMPO:40",
                "InvoiceDate:FECHA", "EmisorRFC:CAMPO:13", "EmisorRazonSocial:CAMPO:255", "ReceptorRFC:CAMPO:13", "ReceptorRazonSocial:CAMPO:255", "SubTotal:NUMERICO",
                "TotalAmount:NUMERICO", "Currency:CAMPO:3", "MetodoDePago:CAMPO:3", "FormaPago:CAMPO:3", "CondicionesPago:CAMPO:200", "TipoDeComprobante:CAMPO:1",
                "CFDXML:MEMO", "FileName:CAMPO:255", "IsValid:CHECK", "MENSAJE:MEMO", "IsCancelled:CHECK", "FHA_ALTA:FECHA", "USUARIO:CAMPO:50",
                "ValInterna:CHECK", "Comentario:CAMPO:500", "Referencia:CAMPO:100", "EstadoPagado:ENTERO", "IsInGuardata:CHECK", "IsCancelledSAT:CHECK", "CancelledOn:FECHA",
                "CancelledOnSAT:FECHA", "IsCancelledInGuardata:CHECK", "IsPaid:CHECK", "IsProgramado:CHECK", "PaidOn:FECHA", "EstatusSAT:CAMPO:20", "FechaActualizacionSAT:FECHA",
                "AcuseCancelacion:MEMO", "DocSAP:CAMPO:50", "MonSAP:CAMPO:10", "ImporteSAP:NUMERICO", "Iva:NUMERICO", "IvaRetenido:NUMERICO", "IsrRetenido:NUMERICO", "TasaIVA:NUMERICO",
                "NumeroControl:CAMPO:50", "NumeroOrden:CAMPO:50", "NumeroRemision:CAMPO:50", "SatReport:CAMPO:500", "SerieId:ENTERO", "PDFFile:CAMPO:500")
        End Function

        ''' <summary>
        ''' Instala el libro de las facturas recibidas y las columnas de ValidaNET en la configuración general.
        ''' </summary>
        Public Sub VerifyReceivedCFDRows(ByVal Crear As Boolean)
            If Not Crear Then Return
            GetReceivedBookStructure("ValidaNet").Install([GLOBAL].CONFIG.SystemConnectionString)
            Call New CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().GetBookStructure("ValidaNet").Install([GLOBAL].CONFIG.SystemConnectionString)
        End Sub

        ''' <summary>Vista con los datos de cada factura recibida que los reportes agregan.</summary>
        Public Sub CreateRecividasDatosExtraView()
            SqlHelper.ExecuteNonQuery(String.Format("CREATE OR REPLACE VIEW vRecibidasDatosExtra AS SELECT Id, UUID, EmisorRFC, EmisorRazonSocial, InvoiceDate, TotalAmount, MetodoDePago, FormaPago FROM {0}",
                                                    CLS_BookStructure.GetTableName(ReceivedBookName, [GLOBAL].CONFIG.SystemConnectionString)), [GLOBAL].CONFIG.SystemConnectionString)
        End Sub

        ''' <summary>Columnas que las ventanas de recibidas editan: validación interna, comentario, referencia, estatus de pago.</summary>
        Public Sub Addcolumns()
            CLS_BookStructure.Create("ValidaNet", ReceivedBookName, "Facturas recibidas", "ValInterna:CHECK", "Comentario:CAMPO:500", "Referencia:CAMPO:100",
                                     "EstadoPagado:ENTERO", "IsInGuardata:CHECK").Install([GLOBAL].CONFIG.SystemConnectionString)
        End Sub

        ''' <summary>Series "Recibidas" (facturas recibidas) y "RECPAG" (pagos recibidos), cada una con su libro.</summary>
        Public Sub VerifySerieRECPAG()
            CLS_BookStructure.Create("ValidaNet", CLS_SerieBAL.BookName, "Series de comprobantes", "BookId:ENTERO").Install([GLOBAL].CONFIG.SystemConnectionString)
            Dim Libros As New CoreFoundation.eBook.BusinessLayer.CLS_Book
            CLS_BookStructure.InsertarFilaPredeterminada(CLS_SerieBAL.BookName, "Serie", [GLOBAL].CONFIG.SystemConnectionString, "Serie", "Recibidas", "Descripcion", "Facturas recibidas", "BookId", Libros.GetBookId(ReceivedBookName))
            CLS_BookStructure.InsertarFilaPredeterminada(CLS_SerieBAL.BookName, "Serie", [GLOBAL].CONFIG.SystemConnectionString, "Serie", "RECPAG", "Descripcion", "Pagos recibidos", "BookId", Libros.GetBookId("RecPagos"))
        End Sub

        ''' <summary>Libro del ciclo de firmas (autorizaciones) de las facturas recibidas.</summary>
        Public Sub VerificaCicloDeFirmas()
            CLS_BookStructure.Create("ValidaNet", "CicloFirmas", "Ciclo de firmas", "UUID:CAMPO:36", "Orden:ENTERO", "Firmante:CAMPO:50", "Fecha:FECHA", "Autorizado:CHECK").Install([GLOBAL].CONFIG.SystemConnectionString)
        End Sub

        ''' <summary>Plantilla del correo con el resultado de la importación para el administrador.</summary>
        Public Shared Sub VerifyMailTemplate()
            CLS_BookStructure.InsertarFilaPredeterminada("EmailTemplate", "Name", [GLOBAL].CONFIG.SystemConnectionString, "Name", "ResultAdminEmail",
                "Subject", "Resultado de la importación de facturas recibidas", "Body", "<p>Facturas procesadas:</p>{@ResultTable}", "DisplayName", "ValidaNET")
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.DataLayer
    Public Class CLS_ReceivedComprobanteDAO
        ''' <summary>Reportes de recibidas que se envían por correo.</summary>
        Public Enum TipoReporteRecibidos
            ''' <summary>Facturas recibidas del periodo.</summary>
            ICR01 = 1
            ''' <summary>Facturas recibidas no válidas del periodo.</summary>
            ICR02 = 2
        End Enum

        ''' <summary>Agrega la parte numérica del folio (FolioNumber) a las facturas recibidas.</summary>
        Public Sub AlterTableFieldFolioNumber()
            BusinessLayer.CLS_ReceivedComprobanteBAL.GetReceivedBookStructure("ValidaNet").Install([GLOBAL].CONFIG.SystemConnectionString)
            CLS_BookStructure.Create("ValidaNet", BusinessLayer.CLS_ReceivedComprobanteBAL.ReceivedBookName, "Facturas recibidas", "FolioNumber:ENTERO").Install([GLOBAL].CONFIG.SystemConnectionString)
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
    ''' <summary>Procedimiento de la base registrado en el libro ProceduresDb: código, nombre y cuerpo.</summary>
    Public Class CLS_ProceduresDbInfo
        Public Property Id As Integer
        Public Property Code As String
        Public Property Name As String
        Public Property Description As String
        Public Property StoredProcedure As String
    End Class

    ''' <summary>Parámetro de un procedimiento (libro ProgramParameters).</summary>
    Public Class CLS_ProgramParametersInfo
        Public Property Id As Integer
        Public Property ProcedureId As Integer
        Public Property Name As String
        Public Property Description As String
        Public Property FieldType As String
        Public Property Comparator As String
        Public Property DefaultValue As String
        ''' <summary>ENTRADA o SALIDA.</summary>
        Public Property Type As String
        Public Property EnvironmentVariable As Integer
        Public Property Mandatory As Boolean
        Public Property Read_Only As Boolean
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
    ''' <summary>Procedimientos de la base que los programas ofrecen por código (ValInterna, ...).</summary>
    Public Class CLS_ProceduresDbBAL
        Public Const BookName As String = "ProceduresDb"

        Public Sub New()
            CLS_BookStructure.Create("MINETRA", BookName, "Procedimientos", "Code:CAMPO:50", "Name:CAMPO:128", "Description:CAMPO:255", "StoredProcedure:MEMO").Install([GLOBAL].CONFIG.SystemConnectionString)
        End Sub

        ''' <summary>Procedimientos con el código.</summary>
        Public Function GetEntityLists(ByVal Code As String) As List(Of EntityObjects.InternalBooks.CLS_ProceduresDbInfo)
            Dim dt As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT Id FROM {0} WHERE Code = @p0 ORDER BY Id", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                                             [GLOBAL].CONFIG.SystemConnectionString, Code)
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) GetEntityObjects(CInt(r(0)))).ToList
        End Function

        Public Function GetEntityObjects(ByVal Id As Integer) As EntityObjects.InternalBooks.CLS_ProceduresDbInfo
            Return CLS_LibroEntidades.Leer(Of EntityObjects.InternalBooks.CLS_ProceduresDbInfo)(BookName, "Id", Id, [GLOBAL].CONFIG.SystemConnectionString)
        End Function

        ''' <summary>Guarda el procedimiento y regresa su Id.</summary>
        Public Function Save(ByVal Info As EntityObjects.InternalBooks.CLS_ProceduresDbInfo) As Integer
            Return CLS_LibroEntidades.Guardar(BookName, Info, [GLOBAL].CONFIG.SystemConnectionString)
        End Function

        ''' <summary>
        ''' Crea (o reemplaza) en la base el procedimiento con sus parámetros de ProgramParameters y su cuerpo.
        ''' </summary>
        Public Sub UpdateBaseStoredProcedure(ByVal Info As EntityObjects.InternalBooks.CLS_ProceduresDbInfo)
            Dim Parametros As List(Of EntityObjects.InternalBooks.CLS_ProgramParametersInfo) = New CLS_ProgramParametersBAL().GetEntityObjectsList(Info.Id)
            Dim Firma As String = String.Join(", ", Parametros.Select(Function(p) String.Format("{0} {1} {2}", If(p.Type = "SALIDA", "OUT", "IN"), p.Name.TrimStart("@"c),
                                                                                              If(p.FieldType = "NUMERO", "INT", "VARCHAR(4000)"))))
            SqlHelper.ExecuteNonQuery(String.Format("CREATE OR REPLACE PROCEDURE {0}({1}) BEGIN {2}; END", Info.Name, Firma, Info.StoredProcedure), [GLOBAL].CONFIG.SystemConnectionString)
        End Sub
    End Class

    Public Class CLS_ProgramParametersBAL
        Public Const BookName As String = "ProgramParameters"

        Public Sub New()
            CLS_BookStructure.Create("MINETRA", BookName, "Parámetros de procedimientos", "ProcedureId:ENTERO", "Name:CAMPO:128", "Description:CAMPO:255", "FieldType:CAMPO:20",
                                     "Comparator:CAMPO:10", "DefaultValue:CAMPO:255", "Type:CAMPO:10", "EnvironmentVariable:ENTERO", "Mandatory:CHECK", "Read_Only:CHECK").Install([GLOBAL].CONFIG.SystemConnectionString)
        End Sub

        Public Function Save(ByVal Info As EntityObjects.InternalBooks.CLS_ProgramParametersInfo) As Integer
            Return CLS_LibroEntidades.Guardar(BookName, Info, [GLOBAL].CONFIG.SystemConnectionString)
        End Function

        ''' <summary>Parámetros del procedimiento ProcedureId, en orden.</summary>
        Public Function GetEntityObjectsList(ByVal ProcedureId As Integer) As List(Of EntityObjects.InternalBooks.CLS_ProgramParametersInfo)
            Dim dt As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT Id FROM {0} WHERE ProcedureId = @p0 ORDER BY Id", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                                             [GLOBAL].CONFIG.SystemConnectionString, ProcedureId)
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) CLS_LibroEntidades.Leer(Of EntityObjects.InternalBooks.CLS_ProgramParametersInfo)(BookName, "Id", CInt(r(0)), [GLOBAL].CONFIG.SystemConnectionString)).ToList
        End Function
    End Class
End Namespace
