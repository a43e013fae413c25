' Más de lo que las ventanas de facturas recibidas de ValidaNET usan: cancelación, Guardata, exportaciones,
' anexos, acuses por correo, reportes, avisos y diálogos de Facturak.
Imports System.IO
Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.Satelites.Facturak
    Partial Public Class CLS_OperacionInfo
        ''' <summary>Libro de la operación.</summary>
        Public Property BookId As Integer
        Public Property PDFFile As String
        Public Property EstadoPagado As Integer
    End Class

    Partial Public Class CLS_OperacionBAL
        ''' <summary>La operación del comprobante: para una factura recibida, su propio renglón del libro.</summary>
        Public Function GetOperacionByComprobante(ByVal Serie As CLS_SerieInfo, ByVal BookId As Integer, ByVal Id As Integer) As CLS_OperacionInfo
            Dim Libro = New CoreFoundation.eBook.BusinessLayer.CLS_Book().GetBook(CStr(BookId))
            If Libro Is Nothing Then Return Nothing
            Dim Pdf As Object = SqlHelper.ExecuteScalar(String.Format("SELECT PDFFile FROM {0} WHERE Id = @p0", Libro.HeaderTableName), [GLOBAL].CONFIG.SystemConnectionString, Id)
            Return New CLS_OperacionInfo With {.Id = Id, .BookId = BookId, .Serie = If(Serie Is Nothing, String.Empty, Serie.Serie), .PDFFile = If(IsDBNull(Pdf), Nothing, CStr(Pdf))}
        End Function

        ''' <summary>Guarda el PDF de la operación.</summary>
        Public Sub SavePDFFile(ByVal Operacion As CLS_OperacionInfo)
            Dim Libro = New CoreFoundation.eBook.BusinessLayer.CLS_Book().GetBook(CStr(Operacion.BookId))
            SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET PDFFile = @p0 WHERE Id = @p1", Libro.HeaderTableName), [GLOBAL].CONFIG.SystemConnectionString, Operacion.PDFFile, Operacion.Id)
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak
    ''' <summary>Estatus de pago de un comprobante recibido.</summary>
    Public Class CLS_ComprobanteDAO
        Public Function UpdateStatusPagado2(ByVal Comprobante As CLS_ComprobanteInfo) As Integer
            Return New BusinessLayer.CLS_ComprobanteBAL().PagaComprobante(Comprobante)
        End Function
    End Class

    ''' <summary>Estatus de pago de la operación de un comprobante (el renglón de su libro).</summary>
    Public Class CLS_OperacionDAO
        Inherits CLS_OperacionBAL
        Public Function UpdateStatusPagado2(ByVal Operacion As CLS_OperacionInfo) As Integer
            Dim Libro = New CoreFoundation.eBook.BusinessLayer.CLS_Book().GetBook(CStr(Operacion.BookId))
            If Libro Is Nothing Then Return 0
            Return SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET EstadoPagado = @p0 WHERE Id = @p1", Libro.HeaderTableName), [GLOBAL].CONFIG.SystemConnectionString, Operacion.EstadoPagado, Operacion.Id)
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_ComprobanteBAL
        ''' <summary>True cuando la última CancelaComprobante canceló el documento.</summary>
        Public Property CanceloDocumento As Boolean

        ''' <summary>
        ''' Marca cancelada la factura recibida (el receptor no la cancela ante el SAT: sólo la da de baja) con el motivo y el
        ''' UUID que la sustituye; regresa las filas cambiadas.
        ''' </summary>
        Public Function CancelaComprobante(ByVal Comprobante As CLS_ComprobanteInfo, ByVal Motivo As String, ByVal UUIDSustitucion As String, ByVal AnteSAT As Boolean) As Integer
            Dim n As Integer = SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET IsCancelled = 1, CancelledOn = NOW(), MENSAJE = CONCAT(IFNULL(MENSAJE, ''), @p0) WHERE UUID = @p1", Tabla(CLS_ReceivedComprobanteBAL.ReceivedBookName)),
                                                         [GLOBAL].CONFIG.SystemConnectionString, String.Format(" Cancelada: motivo {0} {1}", Motivo, UUIDSustitucion).TrimEnd, Comprobante.UUID)
            CanceloDocumento = n > 0
            Return n
        End Function
    End Class

    Partial Public Class CLS_SerieBAL
        Public Property ConnectionString As String
        ''' <summary>La serie con ese nombre; Nothing cuando no existe.</summary>
        Public Function GetSeriesBySerie(ByVal Serie As String, Optional ByVal ConnectionString As String = Nothing) As CLS_SerieInfo
            Return GetSeries().FirstOrDefault(Function(s) s.Serie = Serie)
        End Function
    End Class

    Partial Public Class CLS_CancelacionCFDI
        ''' <summary>El texto EsCancelable del SAT como enumeración.</summary>
        Public Shared Function GetEnumEsCancelable(ByVal EsCancelable As String) As CLS_ComprobanteInfo.eEsCancelable
            Dim t As String = If(EsCancelable, String.Empty).ToLower
            If t.Contains("sin aceptaci") Then Return CLS_ComprobanteInfo.eEsCancelable.CancelableSinAceptacion
            If t.Contains("con aceptaci") Then Return CLS_ComprobanteInfo.eEsCancelable.CancelableConAceptacion
            If t.Contains("sustituci") Then Return CLS_ComprobanteInfo.eEsCancelable.CancelablePorSustitucion
            Return CLS_ComprobanteInfo.eEsCancelable.NoCancelable
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
    Partial Public Class CLS_ImportCFDBAL
        Public Sub New()
            Me.New(CLS_ComprobanteInfo.eCFDDirection.eIn, Nothing, eImportStatusCFD.NotImported)
        End Sub

        ''' <summary>Historial de importaciones del UUID (libro ImportCFD).</summary>
        Public Function GetImportCFDtable(ByVal UUID As String) As DataTable
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT Sesion, FileName, UUID, EmisorRFC, IsValid, Imported, ResultMessage FROM {0} WHERE UUID = @p0 ORDER BY Id", CLS_BookStructure.GetTableName("ImportCFD", [GLOBAL].CONFIG.SystemConnectionString)),
                                              [GLOBAL].CONFIG.SystemConnectionString, UUID)
        End Function

        ''' <summary>Resultado de la última importación del UUID con las columnas de la sesión (para el acuse al proveedor).</summary>
        Public Shared Function GetImportCFDXMLTableByUUID(ByVal UUID As String) As DataTable
            Return New CLS_ImportCFDBAL().GetImportCFDtable(UUID)
        End Function

        ''' <summary>Tabla HTML con el resultado de los renglones.</summary>
        Public Function CreateHTMLResultBody(ByVal Renglones As IEnumerable(Of DataRow)) As String
            Return "<table><tr><th>UUID</th><th>Archivo</th><th>Válido</th><th>Mensaje</th></tr>" &
                String.Concat(Renglones.Select(Function(r) String.Format("<tr><td>{0}</td><td>{1}</td><td>{2}</td><td>{3}</td></tr>", r("UUID"), Net.WebUtility.HtmlEncode(Convert.ToString(r("FileName"))),
                    If(Convert.ToBoolean(r("IsValid")), "SI", "NO"), Net.WebUtility.HtmlEncode(Convert.ToString(r("ResultMessage")))))) & "</table>"
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.Business
    Partial Public Class CLS_gMaestraBAL
        ''' <summary>Guarda en el archivo de Guardata la vigencia y la información del comprobante.</summary>
        Public Function Save(ByVal Info As Entity.CLS_gMaestraInfo, ByVal Detalle As Object, ByVal Anexos As Object, ByVal ConnectionString As String) As Integer
            Return SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET IsValid = @p0, Cancelado = @p1, Informacion = @p2 WHERE UUID = @p3", CLS_BookStructure.GetTableName(BookName, ConnectionString)),
                                             ConnectionString, Info.IsValid, Info.Cancelado, Info.Informacion, Info.UUID)
        End Function
    End Class

    ''' <summary>Bitácora de los movimientos de Facturak con Guardata (libro BitacoraGuardata).</summary>
    Public Class CLS_BitacoraBAL
        Public Shared Sub PushBitacora(ByVal Proceso As String, ByVal Archivo As String, ByVal Ruta As String, ByVal Id As Integer, ByVal Mensaje As String, ByVal Origen As String, ByVal Detalle As String)
            CLS_BookStructure.Create("Facturak", "BitacoraGuardata", "Bitácora de Guardata", "Proceso:CAMPO:100", "Archivo:CAMPO:255", "Ruta:CAMPO:500", "Documento:ENTERO",
                                     "Mensaje:MEMO", "Origen:CAMPO:100", "Detalle:MEMO", "Fecha:FECHA").Install([GLOBAL].CONFIG.SystemConnectionString)
            Functions.InsertinBook("BitacoraGuardata", New List(Of CLS_FieldValues) From {
                New CLS_FieldValues("Proceso", Proceso, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Text), New CLS_FieldValues("Archivo", Archivo, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Text),
                New CLS_FieldValues("Ruta", Ruta, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Text), New CLS_FieldValues("Documento", Id, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Number),
                New CLS_FieldValues("Mensaje", Mensaje, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Text), New CLS_FieldValues("Origen", Origen, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Text),
                New CLS_FieldValues("Detalle", Detalle, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Text), New CLS_FieldValues("Fecha", Now, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.DateField)},
                Nothing, [GLOBAL].CONFIG.SystemConnectionString)
        End Sub
    End Class

    ''' <summary>Importación de XML a Guardata.</summary>
    Public Class CLS_IoXMLBAL
        ''' <summary>Parámetros de la importación a Guardata.</summary>
        Public Class CLS_Interface2GuardataCore
            Public Property Origen As String = "Proveedores"
        End Class
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.Entity
    Partial Public Class CLS_gMaestraInfo
        Public Property IsValid As Boolean = True
        Public Property Cancelado As Boolean
        Public Property Informacion As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks
    Partial Public Class CLS_CompaniaInfo
        Public Property NombreComercial As String
    End Class

    ''' <summary>Cuenta del proveedor en el portal de proveedores.</summary>
    Public Class CLS_ContactUserInfo
        Public Property UserName As String
        Public Property Password As String
        Public Property Email As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
    ''' <summary>Los proveedores como usuarios del portal (libro SupplierUsers).</summary>
    Public Class EndUserSupplier
        ''' <summary>La cuenta del proveedor con el RFC; una cuenta vacía cuando no tiene.</summary>
        Public Function GetContactInfoByClaveSupplier(ByVal Rfc As String) As EntityObjects.DefaultBooks.CLS_ContactUserInfo
            Dim dt As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT Usuario, Password, Email FROM {0} WHERE Rfc = @p0", CLS_BookStructure.GetTableName("SupplierUsers", [GLOBAL].CONFIG.SystemConnectionString)),
                                                             [GLOBAL].CONFIG.SystemConnectionString, Rfc)
            If dt.Rows.Count = 0 Then Return New EntityObjects.DefaultBooks.CLS_ContactUserInfo With {.UserName = String.Empty, .Password = String.Empty}
            Return New EntityObjects.DefaultBooks.CLS_ContactUserInfo With {.UserName = Convert.ToString(dt.Rows(0)(0)), .Password = Convert.ToString(dt.Rows(0)(1)), .Email = Convert.ToString(dt.Rows(0)(2))}
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
    Partial Public Class CLS_ClientConfiguration
        ''' <summary>La configuración de Estuder (correo del sistema).</summary>
        Public Shared Function GetConfig() As EntityObjects.CLS_EstuderConfigurationInfo
            Return New DataLayer.CLS_CONFIG99().GetConfig()
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
    Partial Public Class CLS_FileFieldAttachmentBAL
        Public Property ConnectionString As String
        ''' <summary>Anexa el archivo al campo del documento (reemplaza el que tuviera); regresa su Id.</summary>
        Public Function UploadFile(ByVal BookId As Integer, ByVal Seccion As String, ByVal RecordId As Integer, ByVal FieldName As String, ByVal Usuario As String, ByVal Archivo As String) As Integer
            Dim Tabla As String = CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)
            SqlHelper.ExecuteNonQuery(String.Format("DELETE FROM {0} WHERE BookId = @p0 AND RecordId = @p1 AND FieldName = @p2", Tabla), [GLOBAL].CONFIG.SystemConnectionString, BookId, RecordId, FieldName)
            Return CInt(SqlHelper.ExecuteScalar(String.Format("INSERT INTO {0} (BookId, RecordId, FieldName, FileName, Contenido) VALUES (@p0, @p1, @p2, @p3, @p4); SELECT LAST_INSERT_ID();", Tabla),
                                                [GLOBAL].CONFIG.SystemConnectionString, BookId, RecordId, FieldName, Path.GetFileName(Archivo), File.ReadAllBytes(Archivo)))
        End Function
    End Class

    Partial Public Class CLS_ReportBAL
        ''' <summary>Archivo del reporte (su campo Archivo) en la carpeta dada.</summary>
        Public Function GetRPTFilePath(ByVal Carpeta As String, ByVal Id As Integer) As String
            Dim r = GetReport(Id)
            Return Path.Combine(Carpeta, If(String.IsNullOrEmpty(r?.Archivo), String.Format("{0}.rpt", r?.Nombre), r.Archivo))
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms.eBook
    Partial Public Class CLS_Report
        ''' <summary>
        ''' El reporte del archivo con los parámetros (nombre y valor) y sus filas del procedimiento del reporte del mismo
        ''' nombre en el libro de reportes.
        ''' </summary>
        Public Shared Function LoadRPT(ByVal Archivo As String, ByVal Parametros As Hashtable, ByVal ConnectionString As String) As CrystalDecisions.CrystalReports.Engine.ReportDocument
            Dim Info = New CLS_ReportBAL().GetReport(Path.GetFileNameWithoutExtension(Archivo))
            Dim Valores() As Object = If(Parametros Is Nothing, New Object() {}, Parametros.Values.Cast(Of Object).ToArray)
            Dim Datos As DataTable = If(Info Is Nothing, Nothing, SqlHelper.ExecuteDatatable(String.Format("CALL {0}({1})", Info.Procedimiento, String.Join(", ", Valores.Select(Function(v, i) "@p" & i))), ConnectionString, Valores))
            Return New CrystalDecisions.CrystalReports.Engine.ReportDocument With {.Datos = Datos, .Titulo = Path.GetFileNameWithoutExtension(Archivo)}
        End Function
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA.BusinessLayer
    Partial Public Class CLS_Excel
        Public Shared Function GetExcelDataXLSX(ByVal Archivo As String) As DataSet
            Return GetExcelDataSet(Archivo)
        End Function
        Public Shared Function GetExcelData(ByVal Archivo As String) As DataSet
            Return GetExcelDataSet(Archivo)
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak
    Partial Public Class CLS_ComprobanteInfo
        ''' <summary>Datos de un CFD en papel con código de barras (CBB) que se captura a mano.</summary>
        Public Property NumeroControl As String
        Public Property NumeroOrden As String
        Public Property NumeroRemision As String
        Public Property Iva As Double
        Public Property IvaRetenido As Double
        Public Property IsrRetenido As Double
        Public Property TasaIVA As Double
        ''' <summary>Archivo del reporte impreso del SAT que acompaña al CBB.</summary>
        Public Property SatReport As String
        Public Property SerieId As Integer
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_ReceivedComprobanteBAL
        ''' <summary>
        ''' Guarda un CBB capturado entre las facturas recibidas (versión CBB, sin XML); regresa su Id, o -100 cuando el
        ''' proveedor ya tiene esa serie y folio.
        ''' </summary>
        Public Function SaveComprobanteCBB(ByVal c As CLS_ComprobanteInfo) As Integer
            GetReceivedBookStructure("ValidaNet").Install(ConnectionString)
            Dim Tabla As String = CoreFoundation.eBook.BusinessLayer.CLS_BookStructure.GetTableName(ReceivedBookName, ConnectionString)
            If CInt(SqlHelper.ExecuteScalar(String.Format("SELECT COUNT(*) FROM {0} WHERE EmisorRFC = @p0 AND Serie = @p1 AND Folio = @p2", Tabla), ConnectionString, c.EmisorRFC, c.FolioSeries, c.FolioNumber)) > 0 Then Return -100
            Return CInt(SqlHelper.ExecuteScalar(String.Format("INSERT INTO {0} (VERSION, Serie, Folio, InvoiceDate, EmisorRFC, EmisorRazonSocial, ReceptorRFC, SubTotal, TotalAmount, Currency, TipoDeComprobante, " &
                                                          "FileName, IsValid, MENSAJE, FHA_ALTA, USUARIO, Referencia) VALUES ('CBB', @p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, 1, @p11, NOW(), @p12, @p13); SELECT LAST_INSERT_ID();", Tabla),
                                                ConnectionString, c.FolioSeries, c.FolioNumber, c.InvoiceDate, c.EmisorRFC, c.EmisorName,
                                                New CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_CompaniaBAL().GetCompaniaInfo()?.Rfc, c.SubTotal, c.Total, c.Moneda,
                                                New CLS_TipoComprobanteBAL().GetClave(c.OperationType), c.SatReport,
                                                String.Format("CBB control {0} orden {1} remisión {2}; IVA {3} ({4}%), IVA ret. {5}, ISR ret. {6}", c.NumeroControl, c.NumeroOrden, c.NumeroRemision, c.Iva, c.TasaIVA, c.IvaRetenido, c.IsrRetenido),
                                                If([GLOBAL].gUsuario Is Nothing, String.Empty, [GLOBAL].gUsuario.Login), c.NumeroControl))
        End Function
    End Class

    Partial Public Class CLS_TipoComprobanteBAL
        ''' <summary>Los tipos de comprobante (Id, Clave, Descripcion).</summary>
        Public Function GetTiposComprobanteParaEmision() As DataTable
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT Id, Clave, Descripcion FROM {0} ORDER BY Id", CoreFoundation.eBook.BusinessLayer.CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                              [GLOBAL].CONFIG.SystemConnectionString)
        End Function
        ''' <summary>Clave del tipo de comprobante con el Id.</summary>
        Public Function GetClave(ByVal Id As Integer) As String
            Return Convert.ToString(SqlHelper.ExecuteScalar(String.Format("SELECT Clave FROM {0} WHERE Id = @p0", CoreFoundation.eBook.BusinessLayer.CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                                            [GLOBAL].CONFIG.SystemConnectionString, Id))
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
    Partial Public Class CLS_Currency
        ''' <summary>Las monedas para las ayudas: la clave en Name05 y la descripción en Name06.</summary>
        Public Shared Function GetSimpleHelpTable() As DataTable
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT Clave AS Name05, Descripcion AS Name06 FROM {0} ORDER BY Clave", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                              [GLOBAL].CONFIG.SystemConnectionString)
        End Function
    End Class
End Namespace
