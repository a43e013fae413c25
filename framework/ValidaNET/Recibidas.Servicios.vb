' Catálogos, anexos, archivo de Guardata, reportes y diálogos que usan las ventanas de facturas recibidas de
' ValidaNET.
Imports System.IO
Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer
    ' Dentro de ValidaNET, "BusinessLayer." nombra este espacio (el del instalador); las ventanas llaman así a las
    ' clases de Facturak, que aquí llevan ese otro nombre.
    Public Class CLS_ComprobanteBAL
        Inherits Facturak.BusinessLayer.CLS_ComprobanteBAL
    End Class
    ''' <summary>
    ''' Adds nothing to the Facturak class it inherits, so a call made through this namespace's name
    ''' runs the Facturak implementation, including SaveComprobanteCBB defined further on.
    ''' </summary>
    Public Class CLS_ReceivedComprobanteBAL
        Inherits Facturak.BusinessLayer.CLS_ReceivedComprobanteBAL
    End Class
    ''' <summary>
    ''' Adds nothing: calls through this name reach the Facturak series class, including
    ''' GetSeriesBySerie and its ConnectionString fallback below.
    ''' </summary>
    Public Class CLS_SerieBAL
        Inherits Facturak.BusinessLayer.CLS_SerieBAL
    End Class
    ''' <summary>
    ''' Adds nothing: this name is bound to the general configuration class of the eBook core, not
    ''' to a Facturak class.
    ''' </summary>
    Public Class CLS_GeneralConfigBAL
        Inherits CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL
    End Class
    ''' <summary>
    ''' Adds nothing: GetUserPermissionsOverValidaNET and the rest of the Facturak permission class
    ''' are reached through this name.
    ''' </summary>
    Public Class CLS_PermissionBAL
        Inherits Facturak.BusinessLayer.CLS_PermissionBAL
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak
    Partial Public Class CLS_OperacionInfo
        ''' <summary>Libro de la operación.</summary>
        Public Property BookId As Integer
        ''' <summary>PDF anexo a la operación (ruta con que se anexó).</summary>
        Public Property PDFFile As String
        ''' <summary>
        ''' Holds the payment-status Id: the same Id that GetEstadosPagado returns as num_doc and
        ''' that GetEstado takes. UpdateStatusPagado2 writes it to the EstadoPagado column of the
        ''' operation row.
        ''' </summary>
        Public Property EstadoPagado As Integer
    End Class

    Partial Public Class CLS_OperacionBAL
        ''' <summary>
        ''' Operación del comprobante: la de una factura recibida es su propio renglón (libro OperationBookId,
        ''' Id OperationId), con el PDF que tenga anexo.
        ''' </summary>
        Public Function GetOperacionByComprobante(ByVal Serie As CLS_SerieInfo, ByVal OperationBookId As Integer, ByVal OperationId As Integer) As CLS_OperacionInfo
            ' Passes the arguments straight to the DAO. The result is Nothing when OperationBookId
            ' has no row in MAESTRA; the Serie argument does not affect the result.
            Return New CLS_OperacionDAO().GetOperacionByComprobante(Serie, OperationBookId, OperationId)
        End Function

        ''' <summary>Guarda la ruta del PDF en el renglón de la operación.</summary>
        Public Sub SavePDFFile(ByVal Info As CLS_OperacionInfo)
            ' Actualizar finds the table through Info.BookId and the row through Info.Id, so both
            ' must be set before this call. Its count of changed rows is discarded here.
            CLS_OperacionDAO.Actualizar(Info, "PDFFile", Info.PDFFile)
        End Sub
    End Class

    ''' <summary>
    ''' Reads and updates operation rows. The book is resolved on each call: MAESTRA maps the book
    ''' Id to a book name, and CLS_BookStructure.GetTableName maps that name to the physical table.
    ''' </summary>
    Public Class CLS_OperacionDAO
        Public Function GetOperacionByComprobante(ByVal Serie As CLS_SerieInfo, ByVal OperationBookId As Integer, ByVal OperationId As Integer) As CLS_OperacionInfo
            ' Only checks that the book Id exists in MAESTRA. The name it returns is not used, and
            ' a Nothing result ends the lookup before any attachment is read.
            Dim Libro As Object = SqlHelper.ExecuteScalar("SELECT Nombre FROM MAESTRA WHERE Id = @p0", [GLOBAL].CONFIG.SystemConnectionString, OperationBookId)
            If Libro Is Nothing Then Return Nothing
            ' Id and BookId are copied from the arguments, not read from the operation table.
            ' PDFFile is the file name attached to field PDFFile in the header section "E".
            ' EstadoPagado is left at 0.
            Return New CLS_OperacionInfo With {.Id = OperationId, .BookId = OperationBookId,
                .PDFFile = New CoreFoundation.eBook.BusinessLayer.CLS_FileFieldAttachmentBAL().GetFileName(OperationBookId, "E", OperationId, "PDFFile")}
        End Function

        ''' <summary>Guarda el estatus de pago en el renglón de la operación.</summary>
        Public Function UpdateStatusPagado2(ByVal Info As CLS_OperacionInfo) As Integer
            ' Returns the number of rows the UPDATE changed: 0 when no row of that book has
            ' Info.Id.
            Return Actualizar(Info, "EstadoPagado", Info.EstadoPagado)
        End Function

        Friend Shared Function Actualizar(ByVal Info As CLS_OperacionInfo, ByVal Campo As String, ByVal Valor As Object) As Integer
            Dim cs As String = [GLOBAL].CONFIG.SystemConnectionString
            ' The book name is read again on every update. Nothing is cached, so a renamed book is
            ' picked up on the next call.
            Dim Libro As String = CStr(SqlHelper.ExecuteScalar("SELECT Nombre FROM MAESTRA WHERE Id = @p0", cs, Info.BookId))
            Return SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET {1} = @p0 WHERE Id = @p1", CLS_BookStructure.GetTableName(Libro, cs), Campo), cs, Valor, Info.Id)
        End Function
    End Class

    ''' <summary>
    ''' Stores a comprobante's payment status through the same helper as operations. The
    ''' comprobante's own Id and book stand in for the operation's Id and book.
    ''' </summary>
    Public Class CLS_ComprobanteDAO
        ''' <summary>Pone el estatus de pago del catálogo (EstadoPagado) al comprobante; regresa los renglones cambiados.</summary>
        Public Function UpdateStatusPagado2(ByVal Info As CLS_ComprobanteInfo) As Integer
            ' Example: a comprobante with Id 15 in book 7 and EstadoPagado 2 becomes UPDATE <table
            ' of book 7> SET EstadoPagado = @p0 WHERE Id = @p1, with @p0 = 2 and @p1 = 15.
            Return CLS_OperacionDAO.Actualizar(New CLS_OperacionInfo With {.Id = Info.Id, .BookId = Info.ComprobanteBookId}, "EstadoPagado", Info.EstadoPagado)
        End Function
    End Class

    ''' <summary>Renglón del historial de estatus de pago.</summary>
    Public Class CLS_HistorialEstatusPagadoInfo
        ''' <summary>
        ''' Insert below stores only UUID, Estatus, Usuario and Fecha. Id, ComprobanteBookId and
        ''' ComprobanteId are carried on the object but are not written by it.
        ''' </summary>
        Public Property Id As Integer
        Public Property UUID As String
        Public Property Estatus As String
        Public Property ComprobanteBookId As Integer
        Public Property ComprobanteId As Integer
        ''' <summary>
        ''' Overwritten by Insert with the session login, or with an empty string when no user is
        ''' signed in.
        ''' </summary>
        Public Property Usuario As String
        Public Property Fecha As Date
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_SerieBAL
        ''' <summary>
        ''' Nothing means "use the system connection". The getter resolves this on every read, so a
        ''' change to the global configuration is seen without setting the property again.
        ''' </summary>
        Private _ConnectionString As String
        Public Property ConnectionString As String
            Get
                ' If returns the system connection only when the field is Nothing. An empty string
                ' set by a caller is returned as is.
                Return If(_ConnectionString, [GLOBAL].CONFIG.SystemConnectionString)
            End Get
            Set(value As String)
                _ConnectionString = value
            End Set
        End Property

        ''' <summary>La serie con ese nombre; Nothing cuando no está.</summary>
        Public Function GetSeriesBySerie(ByVal Serie As String, Optional ByVal ConnectionString As String = Nothing) As CLS_SerieInfo
            ' Order of choice: the argument first, then the property. The property in turn falls
            ' back to the system connection.
            Dim cs As String = If(ConnectionString, Me.ConnectionString)
            ' The series name travels as @p0. The table comes from this class's BookName resolved
            ' on the same connection that is queried.
            Dim dt As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT Id, Serie, BookId FROM {0} WHERE Serie = @p0", CLS_BookStructure.GetTableName(BookName, cs)), cs, Serie)
            ' No match gives Nothing. When several rows share the name, only the first one
            ' returned is used.
            If dt.Rows.Count = 0 Then Return Nothing
            ' A NULL BookId in the row becomes 0 instead of raising a cast error.
            Return New CLS_SerieInfo With {.Id = CInt(dt.Rows(0)(0)), .Serie = CStr(dt.Rows(0)(1)), .BookId = If(IsDBNull(dt.Rows(0)(2)), 0, CInt(dt.Rows(0)(2)))}
        End Function
    End Class

    Partial Public Class ClS_EstatusPagadoBAL
        ''' <summary>Estatus de pago del catálogo: num_doc y Nombre, en orden.</summary>
        Public Function GetEstadosPagado() As DataTable
            ' Id is aliased to num_doc. Callers read the status Id from that column, in ascending
            ' Id order.
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT Id AS num_doc, Nombre FROM {0} ORDER BY Id", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                              [GLOBAL].CONFIG.SystemConnectionString)
        End Function

        ''' <summary>Nombre del estatus Id.</summary>
        Public Function GetEstado(ByVal Id As Integer) As String
            ' Convert.ToString turns a missing row (Nothing) or a NULL name into an empty string.
            ' An unknown Id therefore yields "" rather than an exception.
            Return Convert.ToString(SqlHelper.ExecuteScalar(String.Format("SELECT Nombre FROM {0} WHERE Id = @p0", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                                            [GLOBAL].CONFIG.SystemConnectionString, Id))
        End Function
    End Class

    Partial Public Class CLS_HistorialEstatusPagadoBAL
        ''' <summary>Agrega al historial el cambio de estatus, con el usuario de la sesión y la fecha.</summary>
        Public Function Insert(ByVal Info As CLS_HistorialEstatusPagadoInfo) As Integer
            ' Usuario and Fecha are set on the caller's own object, so after the call the caller
            ' sees the values that were stored.
            Info.Usuario = If([GLOBAL].gUsuario Is Nothing, String.Empty, [GLOBAL].gUsuario.Login)
            Info.Fecha = Date.Now
            ' Uses the fixed book name "HistorialEstatusPagado" and returns the rows inserted: 1
            ' on success.
            Return SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO {0} (UUID, Estatus, Usuario, Fecha) VALUES (@p0, @p1, @p2, @p3)", CLS_BookStructure.GetTableName("HistorialEstatusPagado", [GLOBAL].CONFIG.SystemConnectionString)),
                                             [GLOBAL].CONFIG.SystemConnectionString, Info.UUID, Info.Estatus, Info.Usuario, Info.Fecha)
        End Function
    End Class

    Partial Public Class CLS_Configurar_Formulario_BAL
        ''' <summary>Método de búsqueda de la ventana: 0 año y mes (AnioxMes), 1 usuario y fechas.</summary>
        Public Function MetodoBusquedaActual(ByVal Formulario As String) As Integer
            ' Only active rows (Estatus = 1) with Componente 'MetodoBusqueda' for this form are
            ' read. If several match, the first one returned decides.
            Dim Valor As Object = SqlHelper.ExecuteScalar(String.Format("SELECT Valor FROM {0} WHERE Formulario = @p0 AND Componente = 'MetodoBusqueda' AND Estatus = 1", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                                          [GLOBAL].CONFIG.SystemConnectionString, Formulario)
            ' A missing row or the value "AnioxMes" gives 0. Any other stored value, for example
            ' "Usuario", gives 1.
            Return If(Valor Is Nothing OrElse Convert.ToString(Valor) = "AnioxMes", 0, 1)
        End Function

        ''' <summary>Componentes (Componente, Estatus) de la ventana del tipo dado (M: menú).</summary>
        Public Function GetComponente(ByVal Formulario As String, ByVal Tipo As String) As DataTable
            ' Tipo is matched against the Valor column, for example "M" for menu entries. All of
            ' the form's components of that type come back with their Estatus.
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT Componente, Estatus FROM {0} WHERE Formulario = @p0 AND Valor = @p1", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                              [GLOBAL].CONFIG.SystemConnectionString, Formulario, Tipo)
        End Function
    End Class

    Partial Public Class CLS_ReceivedComprobanteBAL
        ''' <summary>
        ''' Guarda un documento CBB (sin XML) recibido del proveedor con su archivo; -100 cuando el proveedor ya tiene
        ''' registrado ese documento (misma serie y folio).
        ''' </summary>
        Public Function SaveComprobanteCBB(ByVal Info As CLS_ComprobanteInfo) As Integer
            ' Every failure below, including the duplicate and type lookups, is rethrown at the
            ' end with the method name prefixed to the message.
            Try
                Dim cs As String = [GLOBAL].CONFIG.SystemConnectionString
                ' Install of the ValidaNet received book structure runs on the system connection
                ' before its table is resolved, read or written. It runs on every save.
                GetReceivedBookStructure("ValidaNet").Install(cs)
                Dim Tabla As String = CLS_BookStructure.GetTableName(ReceivedBookName, cs)
                ' Duplicate test on supplier RFC, series and folio. Example: if RFC X already has
                ' series A, folio 10, a second A-10 from X returns -100 and nothing is inserted.
                ' The same series and folio from another RFC is accepted.
                If CLng(SqlHelper.ExecuteScalar(String.Format("SELECT COUNT(*) FROM {0} WHERE EmisorRFC = @p0 AND Serie = @p1 AND Folio = @p2", Tabla), cs, Info.EmisorRFC, Info.FolioSeries, Info.FolioNumber)) > 0 Then Return -100
                ' Looks up the Clave of the type whose Id is Info.OperationType. If no such type
                ' exists, Convert.ToString stores an empty TipoDeComprobante.
                Dim Tipo As Object = SqlHelper.ExecuteScalar(String.Format("SELECT Clave FROM {0} WHERE Id = @p0", CLS_BookStructure.GetTableName(CLS_TipoComprobanteBAL.BookName, cs)), cs, Info.OperationType)
                ' Values are matched to columns by position: 24 columns against 'CBB', @p0..@p19,
                ' the literal 1, @p20 and @p21. A new column must therefore be added to both lists
                ' at the same place. ReceptorRFC is the company's Rfc, or NULL when there is no
                ' company info. FileName keeps only the file name of the path in SatReport. A
                ' normal save returns 1, which keeps it apart from -100.
                Return SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO {0} (VERSION, Serie, Folio, InvoiceDate, EmisorRFC, EmisorRazonSocial, ReceptorRFC, SubTotal, Iva, IvaRetenido, IsrRetenido, TasaIVA, " &
                    "TotalAmount, Currency, TipoDeComprobante, NumeroControl, NumeroOrden, NumeroRemision, SatReport, SerieId, FileName, IsValid, FHA_ALTA, USUARIO) " &
                    "VALUES ('CBB', @p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17, @p18, @p19, 1, @p20, @p21)", Tabla), cs,
                    Info.FolioSeries, Info.FolioNumber, Info.InvoiceDate, Info.EmisorRFC, Info.EmisorName, New CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_CompaniaBAL().GetCompaniaInfo()?.Rfc,
                    Info.SubTotal, Info.Iva, Info.IvaRetenido, Info.IsrRetenido, Info.TasaIVA, Info.Total, Info.Moneda, Convert.ToString(Tipo), Info.NumeroControl, Info.NumeroOrden,
                    Info.NumeroRemision, Info.SatReport, Info.SerieId, Path.GetFileName(Info.SatReport), Date.Now, If([GLOBAL].gUsuario Is Nothing, String.Empty, [GLOBAL].gUsuario.Login))
            Catch ex As Exception
                ' The new exception carries only the original message text, prefixed with the
                ' method name. The original exception is not attached to it.
                Throw New Exception(String.Format("CLS_ReceivedComprobanteBAL.SaveComprobanteCBB: {0}", ex.Message))
            End Try
        End Function
    End Class

    Partial Public Class CLS_TipoComprobanteBAL
        ''' <summary>Tipos de comprobante (Id, Clave, Descripcion).</summary>
        Public Function GetTiposComprobanteParaEmision() As DataTable
            ' All types come back in ascending Id order, with no filter applied.
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT Id, Clave, Descripcion FROM {0} ORDER BY Id", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                              [GLOBAL].CONFIG.SystemConnectionString)
        End Function
    End Class

End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
    Partial Public Class CLS_ImportCFDBAL
        ''' <summary>
        ''' The parameterless constructor chains to the three-argument one with an incoming
        ''' direction, an empty string and the NotImported status.
        ''' </summary>
        Public Sub New()
            Me.New(CLS_ComprobanteInfo.eCFDDirection.eIn, String.Empty, eImportStatusCFD.NotImported)
        End Sub

        ''' <summary>Renglones de la bitácora de importaciones (libro ImportCFD) del UUID.</summary>
        Public Shared Function GetImportCFDXMLTableByUUID(ByVal UUID As String) As DataTable
            ' Returns every column of every import-log row for that UUID, ordered by ascending Id.
            ' An unknown UUID gives an empty table.
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM {0} WHERE UUID = @p0 ORDER BY Id", CLS_BookStructure.GetTableName("ImportCFD", [GLOBAL].CONFIG.SystemConnectionString)),
                                              [GLOBAL].CONFIG.SystemConnectionString, UUID)
        End Function

        ''' <summary>Historial de importación del UUID.</summary>
        Public Function GetImportCFDtable(ByVal UUID As String) As DataTable
            ' Instance form of the shared lookup; it returns the same rows.
            Return GetImportCFDXMLTableByUUID(UUID)
        End Function

        ''' <summary>Tabla HTML con el resultado de los renglones.</summary>
        Public Function CreateHTMLResultBody(ByVal Renglones As IEnumerable(Of DataRow)) As String
            ' Hands the rows unchanged to TablaResultados and returns its text.
            Return TablaResultados(Renglones)
        End Function

        ''' <summary>Envía a cada proveedor el resultado de sus facturas de la sesión.</summary>
        Public Sub EnviaAcuseAProveedores()
            ' A fresh CLS_ImportCFD sends the results from this instance's ImportCFDXMLTable. The
            ' overload EnviaAcuseAProveedores(Tabla) further on reaches the same
            ' SendResultsToSuppliers with a table the caller passes.
            Call New eFacturasWinForms.CLS_ImportCFD().SendResultsToSuppliers(ImportCFDXMLTable)
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
    Partial Public Class CLS_FileFieldAttachmentBAL
        ''' <summary>
        ''' When Nothing, UploadFile uses the system connection. GetFileContent always reads from
        ''' the system connection, whatever this holds.
        ''' </summary>
        Public Property ConnectionString As String

        ''' <summary>
        ''' Anexa el archivo (su nombre y contenido) al campo Campo del documento RecordId del libro BookId, en la
        ''' sección dada (E encabezado); un anexo anterior del mismo campo queda reemplazado.
        ''' </summary>
        Public Function UploadFile(ByVal BookId As Integer, ByVal Seccion As String, ByVal RecordId As Integer, ByVal Campo As String, ByVal Iniciales As String, ByVal Archivo As String) As Integer
            Try
                ' Same fallback as elsewhere: the instance connection if set, otherwise the system
                ' connection.
                Dim cs As String = If(ConnectionString, [GLOBAL].CONFIG.SystemConnectionString)
                Dim Tabla As String = CLS_BookStructure.GetTableName(BookName, cs)
                ' Deleting every earlier row of this book, record and field before inserting
                ' leaves a single current attachment for that field. Reading the file happens only
                ' in the next statement, so if the file cannot be read, the earlier attachment has
                ' already been removed.
                SqlHelper.ExecuteNonQuery(String.Format("DELETE FROM {0} WHERE BookId = @p0 AND RecordId = @p1 AND FieldName = @p2", Tabla), cs, BookId, RecordId, Campo)
                ' Only the bare file name is stored, next to the full byte content read into
                ' memory. The return value is the inserted row count.
                Return SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO {0} (BookId, RecordId, FieldName, FileName, Contenido) VALUES (@p0, @p1, @p2, @p3, @p4)", Tabla), cs,
                                                 BookId, RecordId, Campo, Path.GetFileName(Archivo), File.ReadAllBytes(Archivo))
            Catch ex As Exception
                ' Only the message survives, prefixed with the method name.
                Throw New Exception(String.Format("CLS_FileFieldAttachmentBAL.UploadFile: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>Contenido del anexo del campo; Nothing cuando no hay.</summary>
        Public Function GetFileContent(ByVal BookId As Integer, ByVal RecordId As Integer, ByVal Campo As String) As Byte()
            ' ORDER BY Id DESC with a scalar read takes the newest row's content when more than
            ' one row exists for the field.
            Dim v As Object = SqlHelper.ExecuteScalar(String.Format("SELECT Contenido FROM {0} WHERE BookId = @p0 AND RecordId = @p1 AND FieldName = @p2 ORDER BY Id DESC", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                                      [GLOBAL].CONFIG.SystemConnectionString, BookId, RecordId, Campo)
            ' No row, or a NULL Contenido, gives Nothing. Callers such as Exportar treat Nothing
            ' as "nothing to write".
            Return If(v Is Nothing OrElse IsDBNull(v), Nothing, CType(v, Byte()))
        End Function
    End Class

    Partial Public Class CLS_ReportBAL
        ''' <summary>
        ''' Deja en la carpeta la definición del reporte (ReporteId.rpt: su nombre y su procedimiento) y regresa su ruta.
        ''' </summary>
        Public Function GetRPTFilePath(ByVal Carpeta As String, ByVal ReporteId As Integer) As String
            ' GetReport provides the name and the procedure that are written below.
            Dim Reporte As EntityObjects.CLS_ReportInfo = GetReport(ReporteId)
            ' An unknown Id stops here with a message that names the Id, and no file is written.
            If Reporte Is Nothing Then Throw New Exception(String.Format("El reporte {0} no existe.", ReporteId))
            ' The file is named after the Id. Example: ReporteId 12 gives Carpeta\12.rpt.
            Dim Ruta As String = Path.Combine(Carpeta, String.Format("{0}.rpt", ReporteId))
            File.WriteAllLines(Ruta, {Reporte.Nombre, Reporte.Procedimiento})
            Return Ruta
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
    Partial Public Class CLS_Currency
        ''' <summary>Monedas para una lista de ayuda: clave (Name05) y descripción.</summary>
        Public Shared Function GetSimpleHelpTable() As DataTable
            ' Clave is aliased to Name05, so the help list reads the currency key from that
            ' column. Rows are ordered by Id.
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT Clave AS Name05, Descripcion FROM {0} ORDER BY Id", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                              [GLOBAL].CONFIG.SystemConnectionString)
        End Function
    End Class

    ''' <summary>Cuentas de los proveedores en su portal (libro SupplierUsers).</summary>
    Public Class EndUserSupplier
        ''' <summary>Usuario y contraseña del portal del proveedor con la clave (Id en Supplier); Nothing si no tiene.</summary>
        Public Shared Function GetContactInfoByClaveSupplier(ByVal Clave As String) As EntityObjects.DefaultBooks.CLS_ContactUserInfo
            ' A supplier's portal account is found by joining SupplierUsers to the supplier book
            ' on Rfc. The supplier is picked by its Id.
            Dim cs As String = [GLOBAL].CONFIG.SystemConnectionString
            ' Val turns the key text into a number. Example: "12" gives 12, and a non-numeric key
            ' gives 0, which then matches only a supplier whose Id is 0.
            Dim dt As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT u.Usuario, u.Password FROM {0} u JOIN {1} s ON s.Rfc = u.Rfc WHERE s.Id = @p0",
                                                                           CLS_BookStructure.GetTableName("SupplierUsers", cs), CLS_BookStructure.GetTableName(CLS_SupplierBAL.BookName, cs)), cs, Val(Clave))
            ' No account gives Nothing. When several accounts share the supplier's Rfc, only the
            ' first row returned is used.
            If dt.Rows.Count = 0 Then Return Nothing
            ' Convert.ToString maps NULL user or password values to empty strings.
            Return New EntityObjects.DefaultBooks.CLS_ContactUserInfo With {.UserName = Convert.ToString(dt.Rows(0)(0)), .Password = Convert.ToString(dt.Rows(0)(1))}
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks
    ''' <summary>
    ''' Plain holder for the portal user name and password returned by
    ''' GetContactInfoByClaveSupplier.
    ''' </summary>
    Public Class CLS_ContactUserInfo
        Public Property UserName As String
        Public Property Password As String
    End Class

    Partial Public Class CLS_CompaniaInfo
        ''' <summary>
        ''' Adds a trade-name property to the company entity.
        ''' </summary>
        Public Property NombreComercial As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
    Partial Public Class CLS_ClientConfiguration
        ''' <summary>Configuración de Estuder (servidor de correo).</summary>
        Public Function GetConfig() As CoreFoundation.Estuder.EntityObjects.CLS_EstuderConfigurationInfo
            ' A new CLS_CONFIG99 is created on every call, so each call reads the configuration
            ' afresh.
            Return New CoreFoundation.Estuder.DataLayer.CLS_CONFIG99().GetConfig()
        End Function
    End Class
End Namespace

Namespace LORVAVEX.EVRERA.BusinessLayer
    ''' <summary>CLS_Email de PROCNASA con el nombre de EVRERA.</summary>
    Public NotInheritable Class CLS_Email
        ''' <summary>
        ''' Forwards all thirteen arguments, in the same order, to the PROCNASA implementation.
        ''' </summary>
        Public Shared Sub SendEmailMessage(ByVal SmtpServer As String, ByVal SmtpPort As Integer, ByVal Login As String, ByVal Password As String, ByVal Remitente As String, ByVal Nombre As String,
                                           ByVal Destinatarios As List(Of String), ByVal Asunto As String, ByVal Cuerpo As String, ByVal Prioridad As Boolean, ByVal Html As Boolean,
                                           ByVal Anexos As List(Of String), ByVal SSL As Boolean)
            PROCNASA.BusinessLayer.CLS_Email.SendEmailMessage(SmtpServer, SmtpPort, Login, Password, Remitente, Nombre, Destinatarios, Asunto, Cuerpo, Prioridad, Html, Anexos, SSL)
        End Sub
        ''' <summary>
        ''' Same forwarding for address validation; the result is returned unchanged.
        ''' </summary>
        Public Shared Function IsValidEmailAddress(ByVal Email As String) As Boolean
            Return PROCNASA.BusinessLayer.CLS_Email.IsValidEmailAddress(Email)
        End Function
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA.BusinessLayer
    Partial Public Class CLS_Excel
        ''' <summary>
        ''' Both readers call GetExcelDataSet with the same path, so they behave identically
        ''' whatever the file's extension.
        ''' </summary>
        Public Shared Function GetExcelData(ByVal Archivo As String) As DataSet
            Return GetExcelDataSet(Archivo)
        End Function
        Public Shared Function GetExcelDataXLSX(ByVal Archivo As String) As DataSet
            Return GetExcelDataSet(Archivo)
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms.eBook
    Partial Public Class CLS_Report
        ''' <summary>
        ''' Carga el reporte de la definición (GetRPTFilePath) con los datos que da su procedimiento con los parámetros
        ''' (@NOMBRE → valor, en el orden en que se agregaron).
        ''' </summary>
        Public Shared Function LoadRPT(ByVal Ruta As String, ByVal Parametros As Hashtable, ByVal ConnectionString As String) As CrystalDecisions.CrystalReports.Engine.ReportDocument
            Try
                ' Expects the two-line file written by GetRPTFilePath. A file with fewer than two
                ' lines makes Definicion(1) throw, and the catch below rewraps that error.
                Dim Definicion As String() = File.ReadAllLines(Ruta)
                ' Values are taken in ascending order of key name, not in insertion order.
                ' Example: {"@HASTA" → b, "@DESDE" → a} gives [a, b]. Keys must be strings, or
                ' Cast fails. Nothing yields no values at all.
                Dim Valores As Object() = If(Parametros Is Nothing, New Object() {}, Parametros.Keys.Cast(Of String).OrderBy(Function(k) k).Select(Function(k) Parametros(k)).ToArray)
                ' Builds CALL proc(@p0, @p1, ...) with one placeholder per value. Binding is by
                ' position only, so the procedure's parameters must be declared in that sorted-key
                ' order. With no parameters the call is CALL proc().
                Dim Datos As DataTable = SqlHelper.ExecuteDatatable(String.Format("CALL {0}({1})", Definicion(1), String.Join(", ", Valores.Select(Function(v, i) "@p" & i))), ConnectionString, Valores)
                ' Parametros becomes a display string of key=value pairs separated by two spaces,
                ' in the same sorted order. Example: "@A=1  @B=2". Nothing gives an empty string.
                Return New CrystalDecisions.CrystalReports.Engine.ReportDocument With {.Titulo = Definicion(0), .Datos = Datos,
                    .Parametros = If(Parametros Is Nothing, String.Empty, String.Join("  ", Parametros.Keys.Cast(Of String).OrderBy(Function(k) k).Select(Function(k) String.Format("{0}={1}", k, Parametros(k)))))}
            Catch ex As Exception
                ' Only the message is kept, prefixed with the method name.
                Throw New Exception(String.Format("CLS_Report.LoadRPT: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.Entity
    Partial Public Class CLS_gMaestraInfo
        ''' <summary>
        ''' IsValid starts True. Cancelado is set by StartCancelacion, and Informacion is set to
        ''' "Importado" by Desde.
        ''' </summary>
        Public Property IsValid As Boolean = True
        Public Property Cancelado As Boolean
        Public Property Informacion As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.Business
    Partial Public Class CLS_gMaestraBAL
        ''' <summary>Guarda (agrega o actualiza) el comprobante en el archivo de la base dada.</summary>
        Public Function Save(ByVal Info As Global.LORVAVEX.MINETRA.Satelites.Guardata.Core.EntityObjects.CLS_gMaestraInfo, ByVal Detalle As Object, ByVal Transaccion As Object, ByVal ConnectionString As String) As Integer
            Try
                ' A query that returns no rows (WHERE 1 = 0) gives only the table's columns. ID
                ' and any column without a public property of the same name on Info's type are
                ' dropped. BookName is used directly as the table name here.
                Dim Campos As String() = SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM {0} WHERE 1 = 0", BookName), ConnectionString).Columns.Cast(Of DataColumn).
                    Select(Function(c) c.ColumnName).Where(Function(n) Not n.Equals("ID", StringComparison.OrdinalIgnoreCase) AndAlso Info.GetType.GetProperty(n) IsNot Nothing).ToArray
                ' Values follow the order of Campos, so position i of Valores binds to @pi.
                Dim Valores As Object() = Campos.Select(Function(n) As Object
                                                            Dim v As Object = Info.GetType.GetProperty(n).GetValue(Info)
                                                            ' Date.MinValue is sent as Nothing. For example, a
                                                            ' comprobante with no Fecha attribute, which Desde
                                                            ' leaves at MinValue, stores no date.
                                                            Return If(TypeOf v Is Date AndAlso CDate(v) = Date.MinValue, Nothing, v)
                                                        End Function).ToArray
                ' A positive ID updates the existing row. Zero or a negative ID inserts a new row.
                If Info.ID > 0 Then
                    ' Example with three columns A, B, C: SET A = @p0, B = @p1, C = @p2 WHERE ID =
                    ' @p3. The ID is appended after the column values, so its placeholder index
                    ' equals Campos.Length.
                    SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET {1} WHERE ID = @p{2}", BookName, String.Join(", ", Campos.Select(Function(n, i) String.Format("{0} = @p{1}", n, i))), Campos.Length),
                                              ConnectionString, Valores.Concat({CObj(Info.ID)}).ToArray)
                Else
                    ' The insert and SELECT LAST_INSERT_ID() run as one batch. The new key is
                    ' written back into Info.ID, so the caller's object knows its row afterwards.
                    Info.ID = CInt(SqlHelper.ExecuteScalar(String.Format("INSERT INTO {0} ({1}) VALUES ({2}); SELECT LAST_INSERT_ID();", BookName, String.Join(", ", Campos), String.Join(", ", Campos.Select(Function(n, i) "@p" & i))),
                                                           ConnectionString, Valores))
                End If
                ' Both branches return the row's ID: the existing one for an update, the new one
                ' for an insert.
                Return Info.ID
            Catch ex As Exception
                ' Only the message is kept, prefixed with the method name.
                Throw New Exception(String.Format("CLS_gMaestraBAL.Save: {0}", ex.Message))
            End Try
        End Function
    End Class

    ''' <summary>Bitácora de los comprobantes que se archivan en Guardata (libro BitacoraGuardata del sistema).</summary>
    Public NotInheritable Class CLS_BitacoraBAL
        Public Shared Sub PushBitacora(ByVal Proceso As String, ByVal Archivo As String, ByVal Ruta As String, ByVal Numero As Integer, ByVal Mensaje As String, ByVal Origen As String, ByVal Detalle As String)
            Dim cs As String = [GLOBAL].CONFIG.SystemConnectionString
            ' The log book's definition is built and installed on every call, before the insert.
            ' Each field is given as name:type or name:type:size.
            CLS_BookStructure.Create("Guardata", "BitacoraGuardata", "Bitácora de Guardata", "Proceso:CAMPO:100", "Archivo:CAMPO:255", "Ruta:CAMPO:500", "Numero:ENTERO", "Mensaje:MEMO",
                                     "Origen:CAMPO:100", "Detalle:MEMO", "Usuario:CAMPO:50", "Fecha:FECHA").Install(cs)
            ' Nine values are bound by position. Usuario is the session login, or empty with no
            ' user, and Fecha is the current time.
            SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO {0} (Proceso, Archivo, Ruta, Numero, Mensaje, Origen, Detalle, Usuario, Fecha) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)",
                                                    CLS_BookStructure.GetTableName("BitacoraGuardata", cs)), cs, Proceso, Archivo, Ruta, Numero, Mensaje, Origen, Detalle,
                                      If([GLOBAL].gUsuario Is Nothing, String.Empty, [GLOBAL].gUsuario.Login), Date.Now)
        End Sub
    End Class

    Namespace CLS_IoXMLBAL
        ''' <summary>Lo que Guardata guarda de un CFDI: arma el comprobante del archivo a partir de su XML.</summary>
        Public Class CLS_Interface2GuardataCore
            ''' <summary>
            ''' Timbre namespace used to find the TimbreFiscalDigital element anywhere in the
            ''' document.
            ''' </summary>
            Private Shared ReadOnly Tfd As XNamespace = "http://www.sat.gob.mx/TimbreFiscalDigital"

            ''' <summary>Comprobante del archivo con los datos del XML y el origen dado.</summary>
            Public Function Desde(ByVal Xml As String, ByVal Origen As String) As Entity.CLS_gMaestraInfo
                ' Malformed XML throws here. Archivar does not catch it, so the importers record
                ' it as an error for that file or UUID.
                Dim x As XElement = XElement.Parse(Xml)
                ' Emisor and Receptor are looked up in the root element's own namespace, whatever
                ' namespace that is.
                Dim ns As XNamespace = x.Name.Namespace
                ' UUID is taken from the first timbre element under the root, in upper case, or
                ' Nothing if there is none. Fecha is parsed with the invariant culture, and
                ' MinValue stands for a missing date. Val makes Total "1160.00" into 1160 and
                ' non-numeric text into 0. Missing attributes give Nothing.
                Return New Entity.CLS_gMaestraInfo With {.UUID = CStr(x.Descendants(Tfd + "TimbreFiscalDigital").FirstOrDefault?.@UUID)?.ToUpper, .XML = Xml, .Origen = Origen,
                    .TipoComprobante = CStr(x.@TipoDeComprobante), .FechaFacturacion = If(x.@Fecha Is Nothing, Date.MinValue, Date.Parse(x.@Fecha, Globalization.CultureInfo.InvariantCulture)),
                    .RFCEmisor = CStr(x.Element(ns + "Emisor")?.@Rfc), .RazonSocialEmisor = CStr(x.Element(ns + "Emisor")?.@Nombre), .RFCReceptor = CStr(x.Element(ns + "Receptor")?.@Rfc),
                    .RazonSocialReceptor = CStr(x.Element(ns + "Receptor")?.@Nombre), .Serie = CStr(x.@Serie), .Folio = CStr(x.@Folio), .Total = Val(CStr(x.@Total)), .Informacion = "Importado"}
            End Function

            ''' <summary>Archiva el XML en la base de Guardata: lo agrega o, si ya está, lo actualiza.</summary>
            Public Function Archivar(ByVal Xml As String, ByVal ConnectionString As String, ByVal Origen As String) As Entity.CLS_gMaestraInfo
                Dim Info As Entity.CLS_gMaestraInfo = Desde(Xml, Origen)
                Dim Bal As New CLS_gMaestraBAL
                ' Looks up an existing archive row with the same UUID. Taking its ID makes Save
                ' update that row instead of adding a second one.
                Dim Existente As Entity.CLS_gMaestraInfo = Bal.GetEntityObjectsByUUID(Info.UUID, ConnectionString)
                If Existente IsNot Nothing Then Info.ID = Existente.ID
                ' Save fills Info.ID when it inserts, so the returned object carries the database
                ' ID on both paths.
                Bal.Save(Info, Nothing, Nothing, ConnectionString)
                Return Info
            End Function
        End Class
    End Namespace

    Namespace Guardata
        ''' <summary>Importador de XML al archivo de Guardata de la base dada.</summary>
        Public Class CLS_ImportationBAL
            ''' <summary>
            ''' The target Guardata database; it is fixed for the life of the importer.
            ''' </summary>
            Private ReadOnly ConnectionString As String
            ''' <summary>
            ''' Raised once before each file, with a 1-based "n of total" title.
            ''' </summary>
            Public Event OnProgressChange(ByVal Message As ImportCore.Import.ImportMessagesDto)

            Public Sub New(ByVal ConnectionString As String)
                Me.ConnectionString = ConnectionString
            End Sub

            ''' <summary>Archiva cada archivo; regresa los errores (vacío si todos entraron).</summary>
            Public Function Start(ByVal Archivos As List(Of String)) As String
                ' Failures are collected rather than thrown, so one bad file does not stop the
                ' rest of the list.
                Dim Errores As New Text.StringBuilder
                For i As Integer = 0 To Archivos.Count - 1
                    ' Example: the first of three files reports "Importando 1 de 3".
                    RaiseEvent OnProgressChange(New ImportCore.Import.ImportMessagesDto With {.Title = String.Format("Importando {0} de {1}", i + 1, Archivos.Count)})
                    Try
                        ' Every file imported here is tagged with the origin "Proveedores".
                        Dim Info = New CLS_IoXMLBAL.CLS_Interface2GuardataCore().Archivar(IO.File.ReadAllText(Archivos(i)), ConnectionString, "Proveedores")
                        ' A log entry is written only after the file was archived. Numero is the
                        ' file's 1-based position in the list.
                        CLS_BitacoraBAL.PushBitacora("Envío a Guardata", IO.Path.GetFileName(Archivos(i)), Archivos(i), i + 1, "Importado", Info.Origen, Info.UUID)
                    Catch ex As Exception
                        ' One line per failed file: its name, then the message.
                        Errores.AppendLine(String.Format("{0}: {1}", IO.Path.GetFileName(Archivos(i)), ex.Message))
                    End Try
                Next
                ' An empty string means every file was archived.
                Return Errores.ToString
            End Function
        End Class
    End Namespace
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
    ''' <summary>Formato que la vista previa muestra primero.</summary>
    Public Enum PrintableFile
        ''' <summary>
        ''' PNG has the value 0, the default for a field of this enum that was never set.
        ''' </summary>
        PNG = 0
        XML = 1
    End Enum

    Partial Public Class CLS_ImportCFD
        ''' <summary>
        ''' Same sending as the import class's EnviaAcuseAProveedores, but with a table given by the
        ''' caller.
        ''' </summary>
        Public Sub EnviaAcuseAProveedores(ByVal Tabla As DataTable)
            SendResultsToSuppliers(Tabla)
        End Sub
    End Class

    Partial Public Class CLS_Interface2Guardata
        ''' <summary>
        ''' Archiva en la base de Guardata (ConnectionString) la factura recibida con el UUID, la marca enviada en el libro y suma uno a Contador;
        ''' regresa los errores por UUID (vacío si entró).
        ''' </summary>
        Public Function StartImportation(ByVal UUID As String, ByVal ConnectionString As String, ByVal Espera As DevExpress.XtraSplashScreen.SplashScreenManager, ByVal Origen As String, ByRef Contador As Integer) As Hashtable
            ' Keyed by UUID: empty on success, one entry on failure.
            Dim Errores As New Hashtable
            Try
                ' The invoice is looked up by UUID in the received-invoice book only.
                Dim Comp As CLS_ComprobanteInfo = New BusinessLayer.CLS_ComprobanteBAL().GetComprobante(UUID, BusinessLayer.CLS_ReceivedComprobanteBAL.ReceivedBookName)
                ' A missing invoice is turned into an exception, so it ends up as the error entry
                ' for this UUID.
                If Comp Is Nothing Then Throw New Exception(String.Format("No existe la factura recibida {0}.", UUID))
                Dim Info = New Business.CLS_IoXMLBAL.CLS_Interface2GuardataCore().Archivar(Comp.CFDXML, ConnectionString, Origen)
                ' The log file name is series plus folio, for example "A" and "10" give "A10.xml".
                ' Numero is Contador + 1 taken before the increment, so it matches the new count.
                Business.CLS_BitacoraBAL.PushBitacora("Envío a Guardata", String.Format("{0}{1}.xml", Info.Serie, Info.Folio), "", Contador + 1, "Importado", Origen, UUID)
                ' Contador is ByRef, so the caller keeps a running count across UUIDs. It is
                ' raised only after archiving and logging succeeded.
                Contador += 1
                Comp.IsInGuardata = True
                ' Marks the invoice as archived and stores that mark. If this step fails, Contador
                ' has already been raised and the UUID still gets an error entry.
                Call New BusinessLayer.CLS_ComprobanteBAL().SetEstatusDeComprobanteRespectoAGuardata(Comp)
            Catch ex As Exception
                Errores.Add(UUID, ex.Message)
            End Try
            Return Errores
        End Function

        ''' <summary>Archiva en Guardata la factura cancelada con su acuse de cancelación; regresa los errores por UUID.</summary>
        Public Function StartCancelacion(ByVal UUID As String, ByVal ConnectionString As String, ByVal Espera As DevExpress.XtraSplashScreen.SplashScreenManager, ByVal Origen As String, ByRef Contador As Integer) As Hashtable
            Dim Errores As New Hashtable
            Try
                Dim Comp As CLS_ComprobanteInfo = New BusinessLayer.CLS_ComprobanteBAL().GetComprobante(UUID, BusinessLayer.CLS_ReceivedComprobanteBAL.ReceivedBookName)
                If Comp Is Nothing Then Throw New Exception(String.Format("No existe la factura recibida {0}.", UUID))
                Dim Core As New Business.CLS_IoXMLBAL.CLS_Interface2GuardataCore
                ' Archivar already saves the row once, which sets Info.ID.
                Dim Info As Entity.CLS_gMaestraInfo = Core.Archivar(Comp.CFDXML, ConnectionString, Origen)
                Info.AcuseCancelado = Comp.AcuseCancelacion
                Info.Cancelado = True
                ' Because Info.ID is set by then, this second save updates the same row with the
                ' cancellation receipt and Cancelado = True.
                Call New Business.CLS_gMaestraBAL().Save(Info, Nothing, Nothing, ConnectionString)
                Contador += 1
            Catch ex As Exception
                Errores.Add(UUID, ex.Message)
            End Try
            Return Errores
        End Function

        ''' <summary>UUID del timbre del XML (el documento Id no lo trae de otro lado).</summary>
        Public Function VerificaUUID(ByVal Id As Integer, ByVal Xml As String) As String
            ' Parses the XML only to read its UUID. A missing timbre gives an empty string, and
            ' malformed XML throws to the caller.
            Return If(New Business.CLS_IoXMLBAL.CLS_Interface2GuardataCore().Desde(Xml, String.Empty).UUID, String.Empty)
        End Function
    End Class

    Partial Public Class CLS_Invoices
        ''' <summary>Guarda en la carpeta que el usuario elige el XML de cada renglón marcado (UUID.xml).</summary>
        Public Sub ExportXML(ByVal Seleccion As WinForms.Common.GridCheckMarksSelection)
            ' The XML is written as UTF-8 bytes. A row whose comprobante has no XML returns
            ' Nothing and is skipped.
            Exportar(Seleccion, Function(c) If(String.IsNullOrEmpty(c.CFDXML), Nothing, Text.Encoding.UTF8.GetBytes(c.CFDXML)), ".xml")
        End Sub

        ''' <summary>Guarda en la carpeta que el usuario elige el PDF anexo de cada renglón marcado (UUID.pdf).</summary>
        Public Sub ExportPDF(ByVal Seleccion As WinForms.Common.GridCheckMarksSelection, ByVal Direction As CLS_ComprobanteInfo.eCFDDirection)
            ' Writes the newest PDFFile attachment of the comprobante's operation row, taken from
            ' its operation book and Id.
            Exportar(Seleccion, Function(c) New CoreFoundation.eBook.BusinessLayer.CLS_FileFieldAttachmentBAL().GetFileContent(c.OperationBookId, c.OperationId, "PDFFile"), ".pdf")
        End Sub

        ''' <summary>
        ''' Shared export loop. Contenido chooses which bytes to write for each comprobante, and
        ''' Extension sets the file suffix.
        ''' </summary>
        Private Sub Exportar(ByVal Seleccion As WinForms.Common.GridCheckMarksSelection, ByVal Contenido As Func(Of CLS_ComprobanteInfo, Byte()), ByVal Extension As String)
            ' With nothing selected, the user is told so and no folder is asked for.
            If Seleccion.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura.", "Aviso")
                Return
            End If
            Dim Carpeta As String = WinForms.Common.Classes.CLS_Directory.SelectPath()
            ' A folder choice that returns Nothing or empty ends the export silently.
            If String.IsNullOrEmpty(Carpeta) Then Return
            Dim n As Integer = 0
            For i As Integer = 0 To Seleccion.SelectedCount - 1
                Dim r As DataRowView = CType(Seleccion.GetSelectedRow(i), DataRowView)
                ' Each selected grid row must expose NUM_DOC and BOOKID columns. They identify the
                ' comprobante to load.
                Dim c As CLS_ComprobanteInfo = New BusinessLayer.CLS_ComprobanteBAL().GetComprobante(New CLS_ComprobanteInfo With {.Id = CInt(r("NUM_DOC")), .ComprobanteBookId = CInt(r("BOOKID"))})
                Dim Bytes As Byte() = If(c Is Nothing, Nothing, Contenido(c))
                ' A missing comprobante or empty content skips the row, and the row is not
                ' counted.
                If Bytes Is Nothing Then Continue For
                ' The file is named by UUID, or by Id when UUID is Nothing: for example Id 42
                ' gives 42.pdf. A file with the same name is overwritten.
                IO.File.WriteAllBytes(IO.Path.Combine(Carpeta, If(c.UUID, c.Id.ToString) & Extension), Bytes)
                n += 1
            Next
            ' n counts only the files actually written, which may be fewer than the selected rows.
            MessageBox.Show(String.Format("{0} archivo(s) exportados a {1}.", n, Carpeta), "Exportar", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        Public Sub SaveDevexpressLayout(ByVal Ventana As Form, ByVal Vista As DevExpress.XtraGrid.Views.Grid.GridView)
            ' The layout is stored under the form's name plus the view's name. Restore must
            ' therefore be called with the same pair to find it.
            Call New WinForms.Common.Classes.CLS_xtraGridControl().SaveDevexpressLayout(Ventana.Name, Vista.Name, Vista)
        End Sub

        Public Sub RestoreDevexpressLayout(ByVal Ventana As Form, ByVal Vista As DevExpress.XtraGrid.Views.Grid.GridView)
            Call New WinForms.Common.Classes.CLS_xtraGridControl().RestoreDevexpressLayout(Ventana.Name, Vista.Name, Vista)
        End Sub
    End Class

    ''' <summary>Pide un texto: título, etiqueta y el valor (de entrada y de salida).</summary>
    Public NotInheritable Class CLS_Prompt
        ''' <summary>
        ''' Valor supplies the initial text. It is changed only when the user accepts, and Cancel
        ''' leaves it as it was.
        ''' </summary>
        Public Shared Function Show(ByVal Titulo As String, ByVal Etiqueta As String, ByRef Valor As String) As DialogResult
            ' Using disposes the form and its controls once the result has been read.
            Using Ventana As New Form With {.Name = "CLS_Prompt", .Text = Titulo, .Size = New Drawing.Size(400, 140), .StartPosition = FormStartPosition.CenterParent, .FormBorderStyle = FormBorderStyle.FixedDialog}
                Dim Texto As New TextBox With {.Name = "Valor", .Text = Valor, .Location = New Drawing.Point(10, 30), .Width = 360}
                Dim Aceptar As New Button With {.Name = "Aceptar", .Text = "Aceptar", .DialogResult = DialogResult.OK, .Location = New Drawing.Point(210, 65)}
                Dim Cancelar As New Button With {.Name = "Cancelar", .Text = "Cancelar", .DialogResult = DialogResult.Cancel, .Location = New Drawing.Point(295, 65)}
                Ventana.Controls.AddRange({New Label With {.Text = Etiqueta, .Location = New Drawing.Point(10, 8), .AutoSize = True}, Texto, Aceptar, Cancelar})
                ' Enter triggers Aceptar and Esc triggers Cancelar. Each closes the dialog with
                ' its DialogResult.
                Ventana.AcceptButton = Aceptar
                Ventana.CancelButton = Cancelar
                Dim Resultado As DialogResult = Ventana.ShowDialog()
                If Resultado = DialogResult.OK Then Valor = Texto.Text
                Return Resultado
            End Using
        End Function
    End Class

    Partial Public Class CLS_FacturaPreview
        ''' <summary>Vista previa del acuse (PDF anexo PDFFile_ACUSE) del comprobante.</summary>
        Public Shared Sub ShowPreviewPDF2(ByVal Comprobante As CLS_ComprobanteInfo, ByVal Imprimir As Boolean)
            ' Looks up the file name attached to field PDFFile_ACUSE of the operation's header
            ' section. Mostrar receives that name as shown and as part of the caption.
            Dim Pdf As String = New CoreFoundation.eBook.BusinessLayer.CLS_FileFieldAttachmentBAL().GetFileName(Comprobante.OperationBookId, "E", Comprobante.OperationId, "PDFFile_ACUSE")
            Mostrar(Comprobante, Pdf, 0, String.Format("Acuse: {0}", Pdf), Imprimir)
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.Forms
    ''' <summary>
    ''' Motivo de la cancelación (01 a 04 del SAT) y, para el 01 (con relación), el UUID que sustituye al cancelado.
    ''' Con OnlyBySustitution sólo se ofrece el 01.
    ''' </summary>
    Public Class xFEC830010
        Inherits Form
        ''' <summary>
        ''' Read in OnLoad, so it must be set before the form is shown.
        ''' </summary>
        Public Property OnlyBySustitution As Boolean
        ''' <summary>
        ''' Two-character SAT code such as "01", filled only when Aceptar passes validation.
        ''' </summary>
        Public Property MotivoCancelacion As String
        ''' <summary>
        ''' Trimmed text of the substitute UUID box. It may be empty for reasons other than 01.
        ''' </summary>
        Public Property UUID As String
        Private ReadOnly Motivo As New ComboBox With {.Name = "Motivo", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Drawing.Point(10, 10), .Width = 360}
        Private ReadOnly Sustituto As New TextBox With {.Name = "UUID", .Location = New Drawing.Point(10, 40), .Width = 360}

        ''' <summary>
        ''' Aceptar has no DialogResult of its own, so its click runs through Aceptar_Click, which
        ''' can keep the form open. Cancelar closes it with Cancel.
        ''' </summary>
        Public Sub New()
            Name = "xFEC830010"
            Text = "Motivo de cancelación"
            Size = New Drawing.Size(400, 150)
            StartPosition = FormStartPosition.CenterParent
            Dim Aceptar As New Button With {.Name = "Aceptar", .Text = "Aceptar", .Location = New Drawing.Point(210, 75)}
            Dim Cancelar As New Button With {.Name = "Cancelar", .Text = "Cancelar", .DialogResult = DialogResult.Cancel, .Location = New Drawing.Point(295, 75)}
            AddHandler Aceptar.Click, AddressOf Aceptar_Click
            Controls.AddRange({Motivo, Sustituto, Aceptar, Cancelar})
            CancelButton = Cancelar
        End Sub

        ''' <summary>
        ''' Items are added at load time, so OnlyBySustitution decides the list. "01" is always
        ''' present, always first, and preselected.
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            Motivo.Items.Add("01 Comprobante emitido con errores con relación")
            If Not OnlyBySustitution Then Motivo.Items.AddRange({"02 Comprobante emitido con errores sin relación", "03 No se llevó a cabo la operación", "04 Operación nominativa relacionada en una factura global"})
            Motivo.SelectedIndex = 0
            MyBase.OnLoad(e)
        End Sub

        Private Sub Aceptar_Click(ByVal sender As Object, ByVal e As EventArgs)
            ' Takes the leading code of the chosen item. Example: "03 No se llevó a cabo la
            ' operación" gives "03".
            MotivoCancelacion = CStr(Motivo.SelectedItem).Substring(0, 2)
            UUID = Sustituto.Text.Trim
            ' Returning without setting DialogResult keeps the dialog open for the missing UUID.
            If MotivoCancelacion = "01" AndAlso UUID = String.Empty Then
                MessageBox.Show("El motivo 01 requiere el UUID del comprobante que sustituye al cancelado.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            ' Setting DialogResult on the modal form closes it with OK.
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_CancelacionCFDI
        ''' <summary>Lo que el SAT contestó en EsCancelable, como enumeración.</summary>
        Public Shared Function GetEnumEsCancelable(ByVal EsCancelable As String) As CLS_ComprobanteInfo.eEsCancelable
            ' Nothing becomes an empty string, then the text is trimmed and lowercased. Example: "
            ' Cancelable con aceptación " maps to CancelableConAceptacion. Any unrecognised text,
            ' including empty text, maps to NoCancelable.
            Select Case If(EsCancelable, String.Empty).Trim.ToLower
                Case "cancelable sin aceptación" : Return CLS_ComprobanteInfo.eEsCancelable.CancelableSinAceptacion
                Case "cancelable con aceptación" : Return CLS_ComprobanteInfo.eEsCancelable.CancelableConAceptacion
                Case "cancelable por sustitución" : Return CLS_ComprobanteInfo.eEsCancelable.CancelablePorSustitucion
                Case Else : Return CLS_ComprobanteInfo.eEsCancelable.NoCancelable
            End Select
        End Function
    End Class
End Namespace

Namespace LORVAVEX.EVRERA.DataAccess
    ''' <summary>SqlHelper de PROCNASA con el nombre de EVRERA (los miembros que se llaman por él).</summary>
    Public NotInheritable Class SqlHelper
        Public Shared Function BuildSQLConnectionString(ByVal Server As String, ByVal User As String, ByVal Password As String, ByVal Database As String) As String
            ' Returns the PROCNASA result unchanged.
            Return PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(Server, User, Password, Database)
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms
    Partial Public Class eBookGeneralRibbonForm
        ''' <summary>True hasta que la ventana hace su preparación de la primera activación.</summary>
        Public Property bStart As Boolean = True
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.ConsultaCFDI
    ''' <summary>Respuesta del servicio de consulta de CFDI del SAT.</summary>
    Public Class Acuse
        ''' <summary>
        ''' Each field is copied from the status returned by GetCfdiStatus.
        ''' </summary>
        Public Property CodigoEstatus As String
        Public Property Estado As String
        Public Property EsCancelable As String
        Public Property EstatusCancelacion As String
    End Class

    ''' <summary>Cliente del servicio de consulta de CFDI del SAT (dirección ServicioSAT de Config99.xml).</summary>
    Public Class ConsultaCFDIServiceClient
        Implements IDisposable
        ''' <summary>Consulta la expresión "?re=emisor&amp;rr=receptor&amp;tt=total&amp;id=uuid".</summary>
        Public Function Consulta(ByVal Expresion As String) As Acuse
            ' The leading "?" is dropped. "&amp;" is turned into %26 so that an escaped ampersand
            ' stays inside its value and is restored to "&" by UnescapeDataString. Pairs are split
            ' on the first "=", and a key without "=" gets an empty value. A repeated key makes
            ' ToDictionary throw.
            Dim v As Dictionary(Of String, String) = Expresion.TrimStart("?"c).Replace("&amp;", "%26").Split("&"c).Select(Function(p) p.Split({"="c}, 2)).
                ToDictionary(Function(p) p(0), Function(p) Uri.UnescapeDataString(If(p.Length > 1, p(1), String.Empty)))
            ' A missing re, rr, tt or id key throws. Example: "?re=A&rr=B&tt=1160.00&id=U" queries
            ' emitter A, receiver B, total 1160 and UUID U.
            Dim s = BusinessLayer.CLS_ComprobanteBAL.GetCfdiStatus(v("re"), v("rr"), Val(v("tt")), v("id"))
            Return New Acuse With {.CodigoEstatus = s.CodigoEstatus, .Estado = s.Estado, .EsCancelable = s.EsCancelable, .EstatusCancelacion = s.EstatusCancelacion}
        End Function
        ''' <summary>
        ''' Holds no resources, so Dispose has nothing to release.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
