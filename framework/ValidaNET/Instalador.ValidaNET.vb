' Lo que el instalador de ValidaNET (CLS_ChkValidaNet) pide al framework: la estructura de cada libro que
' ValidaNET usa y los pasos que completan la base (columnas, filas predeterminadas, reportes, permisos).
' Cada libro queda en MAESTRA con una tabla del mismo nombre; cada paso se puede repetir sin duplicar nada.
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
    Partial Public MustInherit Class CLS_AssemblyStructure
        ''' <summary>
        ''' Verifica que cada libro del ensamble quede registrado en MAESTRA con su tabla; falla con el primero
        ''' que falte.
        ''' </summary>
        Public Sub VerifyDataBase()
            ' Books are checked in the order GetDefaultBookStruct returns them. The returned table
            ' name is discarded; the call is made only for its check.
            For Each Libro As CLS_BookStructure In GetDefaultBookStruct()
                CLS_BookStructure.GetTableName(Libro.BookName, [GLOBAL].CONFIG.SystemConnectionString)
            Next
        End Sub
    End Class

    Partial Public Class CLS_Book
        ''' <summary>
        ''' Datos del libro con ese Id en MAESTRA (nombre, descripción, tabla), sin leer su tabla; Nothing cuando no
        ''' está. Así no retiene la tabla dentro de la transacción de una instalación que luego la cambia.
        ''' </summary>
        Public Function GetBook(ByVal Id As Integer) As EntityObjects.CLS_BookInfo
            ' Reads only the MAESTRA row with that Id.
            Dim dt As DataTable = SqlHelper.ExecuteDatatable("SELECT Id, Nombre, Descripcion, TablaEncabezado FROM MAESTRA WHERE Id = @p0", ConnectionString, Id)
            ' An unknown Id gives Nothing rather than an exception.
            If dt.Rows.Count = 0 Then Return Nothing
            ' Nombre and TablaEncabezado are read with CStr, which needs non-NULL values; a NULL
            ' Descripcion becomes an empty string through Convert.ToString.
            Return New EntityObjects.CLS_BookInfo With {.Id = Id, .Name = CStr(dt.Rows(0)("Nombre")), .Description = Convert.ToString(dt.Rows(0)("Descripcion")),
                                                        .HeaderTableName = CStr(dt.Rows(0)("TablaEncabezado"))}
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
    Public Class Country
        ''' <summary>
        ''' Shared by GetBookStructure and VerifyCountryData, so the default row goes into the same
        ''' book the structure installs.
        ''' </summary>
        Public Const BookName As String = "Country"
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            ' Fields are given as name:type with an optional length, for example Clave:CAMPO:3 for
            ' a three-character text field.
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Países", "Clave:CAMPO:3", "Nombre:CAMPO:100", "Estados:MEMO")
        End Function
        ''' <summary>Agrega México con sus estados cuando el libro no tiene países.</summary>
        Public Shared Sub VerifyCountryData()
            ' The second argument names the column checked before inserting, so the country is
            ' added once. Its states go in as one comma-separated text of 32 three-letter codes in
            ' the Estados MEMO field, not as rows of the State book.
            CLS_BookStructure.InsertarFilaPredeterminada(BookName, "Clave", [GLOBAL].CONFIG.SystemConnectionString, "Clave", "MEX", "Nombre", "México",
                "Estados", "AGU,BCN,BCS,CAM,CHP,CHH,CMX,COA,COL,DUR,GUA,GRO,HID,JAL,MEX,MIC,MOR,NAY,NLE,OAX,PUE,QUE,ROO,SLP,SIN,SON,TAB,TAM,TLA,VER,YUC,ZAC")
        End Sub
    End Class

    Public Class State
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "State", "Estados", "Clave:CAMPO:3", "Nombre:CAMPO:100", "Pais:CAMPO:3")
        End Function
    End Class

    Public Class CLS_Currency
        ''' <summary>
        ''' Shared by the structure and VerifyData so both refer to the same book.
        ''' </summary>
        Public Const BookName As String = "Currency"
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            ' Decimales holds the number of decimal places used for the currency.
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Monedas", "Clave:CAMPO:3", "Descripcion:CAMPO:100", "Decimales:ENTERO")
        End Function
        ''' <summary>Agrega pesos y dólares cuando faltan.</summary>
        Public Shared Sub VerifyData()
            ' Each call is keyed by Clave, so running VerifyData again adds neither row a second
            ' time; both currencies get 2 decimals.
            CLS_BookStructure.InsertarFilaPredeterminada(BookName, "Clave", [GLOBAL].CONFIG.SystemConnectionString, "Clave", "MXN", "Descripcion", "Peso Mexicano", "Decimales", 2)
            CLS_BookStructure.InsertarFilaPredeterminada(BookName, "Clave", [GLOBAL].CONFIG.SystemConnectionString, "Clave", "USD", "Descripcion", "Dólar americano", "Decimales", 2)
        End Sub
    End Class

    Public Class Client
        ''' <summary>
        ''' The same name that VerifyDefaultClients passes as the literal "Client".
        ''' </summary>
        Public Const BookName As String = "Client"
        Public Function GetClientsBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Clientes", "Rfc:CAMPO:13", "RazonSocial:CAMPO:255", "Email:CAMPO:500")
        End Function
    End Class

    Public Class CLS_ProductBAL
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "eProduct", "Productos", "Clave:CAMPO:100", "Descripcion:CAMPO:255", "ClaveProdServ:CAMPO:8", "Unidad:CAMPO:5", "Precio:NUMERICO")
        End Function
    End Class

    Partial Public Class CLS_SupplierBAL
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            ' Email is the value LoadFiles copies into EmisorEmail, and SendResultsToSuppliers
            ' splits it on ";", so one supplier can get results at several addresses.
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Proveedores", "Rfc:CAMPO:13", "Email:CAMPO:500", "RazonSocial:CAMPO:255")
        End Function
        Public Function GetBookStructureSupplierUsers(ByVal AssemblyName As String) As CLS_BookStructure
            ' Each user row carries the supplier's Rfc next to its own login data.
            Return CLS_BookStructure.Create(AssemblyName, "SupplierUsers", "Usuarios de proveedores", "Rfc:CAMPO:13", "Usuario:CAMPO:50", "Password:CAMPO:50", "Email:CAMPO:255")
        End Function
        ''' <summary>Integrador predeterminado (el que guarda los certificados del timbrado parcial); lo crea cuando falta.</summary>
        Public Function GetOrCreateDefaultIntegrador() As EntityObjects.InternalBooks.CLS_IntegradorConfigInfo
            Dim Bal As New InternalBooks.CLS_IntegradorConfigBAL
            ' Order matters: the book is installed, then the default row inserted, and only then
            ' its Id read, so the lookup never runs against a missing table or row.
            InternalBooks.CLS_IntegradorConfigBAL.GetBookStructure("ValidaNet").Install([GLOBAL].CONFIG.SystemConnectionString)
            ' Keyed by Clave, so repeated calls reuse the same row and return the same Id.
            CLS_BookStructure.InsertarFilaPredeterminada(InternalBooks.CLS_IntegradorConfigBAL.BookName, "Clave", [GLOBAL].CONFIG.SystemConnectionString, "Clave", "eIntegradorProveedores", "Descripcion", "Proveedores", "Activo", 1)
            ' The returned object carries only Id and Nombre.
            Return New EntityObjects.InternalBooks.CLS_IntegradorConfigInfo With {.Id = Bal.GetId("eIntegradorProveedores"), .Nombre = "eIntegradorProveedores"}
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
    Public Class CLS_IntegradorConfigInfo
        Public Property Id As Integer
        Public Property Nombre As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak
    ''' <summary>Cuentas de pago (bancos) de los comprobantes.</summary>
    Public Class CLS_CuentaPagoBAL
        ''' <summary>
        ''' Shared by the structure and GetDefaultData so both target the same book.
        ''' </summary>
        Public Const BookName As String = "CuentaPago"
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Cuentas de pago", "Banco:CAMPO:100", "Cuenta:CAMPO:50", "RfcBanco:CAMPO:13")
        End Function
        ''' <summary>Agrega la cuenta "No identificada" cuando el libro está vacío.</summary>
        Public Sub GetDefaultData()
            ' No key column is passed, so the check is whether the book has any row; once any
            ' account exists this adds nothing.
            CLS_BookStructure.InsertarFilaPredeterminada(BookName, Nothing, [GLOBAL].CONFIG.SystemConnectionString, "Banco", "No identificado", "Cuenta", "0000000000")
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
    ''' <summary>Configuración del cliente en Estuder: clave y valor (la imagen de fondo de la ventana principal, ...).</summary>
    Public Class CLS_ClientConfiguration
        ''' <summary>Guarda el archivo de la imagen de fondo cuando no hay una ya configurada.</summary>
        Public Sub InstallBackgroundImage(ByVal FileName As String)
            ' A single statement both checks and inserts, with @p0 used twice. An existing
            ' BackgroundImage entry is never overwritten, so an image chosen later stays.
            SqlHelper.ExecuteNonQuery("INSERT INTO ClientConfiguration (Clave, Valor) SELECT @p0, @p1 FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM ClientConfiguration WHERE Clave = @p0)",
                                      [GLOBAL].CONFIG.EstuderConnectionString, "BackgroundImage", FileName)
        End Sub
    End Class

    Partial Public Class CLS_MENU
        ''' <summary>Opción que ejecuta AssemblyPath con Parameters; Tooltip no se guarda.</summary>
        Public Function CreateMenuOption(ByVal ParentId As Integer, ByVal Caption As String, ByVal Description As String, ByVal OptionType As String, ByVal AssemblyPath As String,
                                         ByVal Parameters As String, ByVal Icon As Byte(), ByVal UrlDocumentation As String, ByVal ProgramCode As String, ByVal Tooltip As String) As Integer
            ' Forwards every argument except Tooltip to the nine-argument overload and returns its
            ' result.
            Return CreateMenuOption(ParentId, Caption, Description, OptionType, AssemblyPath, Parameters, Icon, UrlDocumentation, ProgramCode)
        End Function
        ''' <summary>Opción que abre el objeto OptionId (reporte, integrador); Tooltip no se guarda.</summary>
        Public Function CreateMenuOption(ByVal ParentId As Integer, ByVal Caption As String, ByVal Description As String, ByVal OptionType As String, ByVal OptionId As Integer,
                                         ByVal Icon As Byte(), ByVal UrlDocumentation As String, ByVal ProgramCode As String, ByVal Tooltip As String) As Integer
            ' Same forwarding for the form that opens an object by OptionId.
            Return CreateMenuOption(ParentId, Caption, Description, OptionType, OptionId, Icon, UrlDocumentation, ProgramCode)
        End Function
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA.BusinessLayer
    Public NotInheritable Class CLS_Image
        ''' <summary>Bytes de la imagen en el formato dado; Nothing sin imagen.</summary>
        Public Shared Function ConvertImageToByteArray(ByVal Imagen As System.Drawing.Image, ByVal Formato As System.Drawing.Imaging.ImageFormat) As Byte()
            If Imagen Is Nothing Then Return Nothing
            ' Using disposes the stream after ToArray has copied its content, so the returned
            ' bytes stay valid.
            Using ms As New IO.MemoryStream
                Imagen.Save(ms, Formato)
                Return ms.ToArray
            End Using
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak
    Partial Public Class CLS_OperacionBAL
        ''' <summary>Amplía la clave de producto de las prefacturas (detalle de la operación) a 100 caracteres.</summary>
        Public Sub AlterFieldClaveProductoToPrefacturas()
            ' Installing first makes sure the table exists and is registered, so GetTableName
            ' below resolves it.
            CoreFoundation.eBook.BusinessLayer.CLS_BookStructure.Create("Facturak", "Prefacturas", "Prefacturas", "Serie:CAMPO:25", "Folio:CAMPO:40", "ClaveProducto:CAMPO:100").Install([GLOBAL].CONFIG.SystemConnectionString)
            ' Modifying to the same type can be repeated; existing values keep their text and the
            ' column accepts NULL.
            SqlHelper.ExecuteNonQuery(String.Format("ALTER TABLE {0} MODIFY ClaveProducto VARCHAR(100) NULL", CoreFoundation.eBook.BusinessLayer.CLS_BookStructure.GetTableName("Prefacturas", [GLOBAL].CONFIG.SystemConnectionString)),
                                      [GLOBAL].CONFIG.SystemConnectionString)
        End Sub
    End Class

    Public Class CLS_SerieInfo
        Public Property Id As Integer
        Public Property Serie As String
        ''' <summary>Libro donde se guardan los comprobantes de la serie.</summary>
        Public Property BookId As Integer
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_SerieBAL
        ''' <summary>Series con el libro de cada una.</summary>
        Public Function GetSeries() As List(Of CLS_SerieInfo)
            ' Series come back ordered by Id.
            Dim dt As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT Id, Serie, BookId FROM {0} ORDER BY Id", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                                             [GLOBAL].CONFIG.SystemConnectionString)
            ' Columns are read by position in the SELECT; a NULL BookId becomes 0 and a NULL Serie
            ' becomes an empty string.
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) New CLS_SerieInfo With {.Id = CInt(r(0)), .Serie = Convert.ToString(r(1)), .BookId = If(IsDBNull(r(2)), 0, CInt(r(2)))}).ToList
        End Function
    End Class

    Public Class CLS_SucursalBAL
        Public Function GetSucursalesBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "Sucursales", "Sucursales", "Clave:CAMPO:10", "Nombre:CAMPO:100", "CodigoPostal:CAMPO:5")
        End Function
    End Class

    ''' <summary>Plantillas de correo de Facturak (libro EmailTemplate).</summary>
    Public Class CLS_MailTemplateBAL
        Public Function GetEmailBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            ' EnviarResultado reads Subject, Body, EmailSender and DisplayName from this book;
            ' Body may hold the {@ResultTable} placeholder.
            Return CLS_BookStructure.Create(AssemblyName, "EmailTemplate", "Plantillas de correo", "Name:CAMPO:100", "Subject:CAMPO:255", "Body:MEMO", "EmailSender:CAMPO:255", "DisplayName:CAMPO:255")
        End Function
        ''' <summary>Agrega la plantilla del resultado de la importación para proveedores cuando falta.</summary>
        Public Shared Sub VerifyDefaultTemplatesCfg()
            ' Only the supplier template is seeded, keyed by Name. For ResultAdminEmail,
            ' EnviarResultado falls back to its fixed subject and bare table when GetEmailTemplate
            ' returns Nothing.
            CLS_BookStructure.InsertarFilaPredeterminada("EmailTemplate", "Name", [GLOBAL].CONFIG.SystemConnectionString, "Name", "ResultSupplierEmail",
                "Subject", "Resultado de la validación de sus facturas", "Body", "<p>Resultado de la validación de las facturas recibidas:</p>{@ResultTable}", "DisplayName", "ValidaNET")
        End Sub
    End Class

    Public Class CLS_ProductoBAL
        Public Function GetProductsBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            ' Delegates to the DefaultBooks product structure, so both classes describe the same
            ' eProduct book.
            Return New CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_ProductBAL().GetBookStructure(AssemblyName)
        End Function
    End Class

    ''' <summary>Catálogos del SAT: formas y métodos de pago.</summary>
    Public Class CLS_CatalogosBAL
        Public Function GetFormaPagoBookStructure() As CLS_BookStructure
            ' These catalog books always use the Facturak assembly name instead of one given by
            ' the caller.
            Return CLS_BookStructure.Create("Facturak", "CFDIFormaPago", "Formas de pago", "Clave:CAMPO:3", "Descripcion:CAMPO:255")
        End Function
        Public Function GetMetodoPagoBookStructure() As CLS_BookStructure
            Return CLS_BookStructure.Create("Facturak", "CFDIMetodoPago", "Métodos de pago", "Clave:CAMPO:3", "Descripcion:CAMPO:255")
        End Function
    End Class

    ''' <summary>Formatos de impresión.</summary>
    Public Class CLS_PrintTemplateBAL
        Public Function GetPrintTemplatesBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "PrintTemplate", "Formatos de impresión", "Nombre:CAMPO:100", "Descripcion:CAMPO:255", "Template:MEMO")
        End Function
        ''' <summary>Pasa a MEMO el formato que una versión anterior guardó con largo fijo.</summary>
        Public Sub AlterTableFieldTemplate()
            ' Builds the Facturak structure so AmpliarCampoAMemo knows the book that holds the
            ' Template column.
            GetPrintTemplatesBookStructure("Facturak").AmpliarCampoAMemo("Template", [GLOBAL].CONFIG.SystemConnectionString)
        End Sub
    End Class

    ''' <summary>Reglas de impresión: qué formato usa cada tipo de comprobante, en orden.</summary>
    Public Class CLS_PrintRuleBAL
        Public Function GetPrintRulesBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "PrintRule", "Reglas de impresión", "Orden:ENTERO", "TipoComprobante:CAMPO:5", "Formato:CAMPO:100", "Condicion:CAMPO:500")
        End Function
    End Class

    Public Class CLS_ConfiguracionBAL
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "Configuracion", "Configuración", "Clave:CAMPO:100", "Valor:CAMPO:500")
        End Function
    End Class

    ''' <summary>Código QR de los comprobantes.</summary>
    Public Class CLS_QRCodeBAL
        ''' <summary>
        ''' Shared by the structure and AlterTableFieldQRCode through GetBookStructure.
        ''' </summary>
        Public Const BookName As String = "QRCode"
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Códigos QR", "UUID:CAMPO:36", "QRCode:MEMO")
        End Function
        Public Shared Sub AlterTableFieldQRCode()
            Dim Libro As New CLS_QRCodeBAL
            ' Same pattern as AlterTableFieldTemplate, applied to the QRCode column.
            Libro.GetBookStructure("Facturak").AmpliarCampoAMemo("QRCode", [GLOBAL].CONFIG.SystemConnectionString)
        End Sub
        ''' <summary>Instala la función que arma el texto del código QR de un CFDI.</summary>
        Public Sub VerifyQRCodeProcedure()
            ' IF NOT EXISTS makes the step repeatable, but an existing function keeps its old
            ' body. The result is the SAT verification address with the id, re, rr and tt
            ' parameters appended, and pTt, a DOUBLE, is turned into text by the database's own
            ' conversion.
            SqlHelper.ExecuteNonQuery("CREATE FUNCTION IF NOT EXISTS fQRCodeText(pUUID VARCHAR(36), pRe VARCHAR(13), pRr VARCHAR(13), pTt DOUBLE) RETURNS VARCHAR(500) DETERMINISTIC " &
                                      "RETURN CONCAT('https://verificacfdi.facturaelectronica.sat.gob.mx/default.aspx?id=', pUUID, '&re=', pRe, '&rr=', pRr, '&tt=', pTt)", [GLOBAL].CONFIG.SystemConnectionString)
        End Sub
    End Class

    Public Class CLS_ClienteBAL
        ''' <summary>Agrega el cliente "Público en general" cuando falta.</summary>
        Public Shared Sub VerifyDefaultClients()
            ' Keyed by Rfc, so the general-public client is added only once.
            CLS_BookStructure.InsertarFilaPredeterminada("Client", "Rfc", [GLOBAL].CONFIG.SystemConnectionString, "Rfc", "XAXX010101000", "RazonSocial", "PUBLICO EN GENERAL")
        End Sub
    End Class

    ''' <summary>Procedimientos de los reportes básicos.</summary>
    Public Class CLS_BasicReportsBAL
        ''' <summary>Procedimiento que da los comprobantes emitidos de un periodo.</summary>
        Public Sub VerifyGetCFDIProcedure()
            ' The range is half-open: rows whose Fecha equals pFin are excluded. To cover one
            ' whole day, pass that day's midnight and the next day's midnight.
            SqlHelper.ExecuteNonQuery("CREATE PROCEDURE IF NOT EXISTS GetCFDI(pIni DATETIME, pFin DATETIME) SELECT * FROM Comprobantes WHERE Fecha >= pIni AND Fecha < pFin", [GLOBAL].CONFIG.SystemConnectionString)
        End Sub
        ''' <summary>Procedimiento que da los comprobantes recibidos de un periodo.</summary>
        Public Sub VerifyGetCFDIRecibidoProcedure()
            ' Filters on InvoiceDate, the column ImportCFDs fills from the CFDI Fecha. The book
            ' name is used directly as the table name.
            SqlHelper.ExecuteNonQuery(String.Format("CREATE PROCEDURE IF NOT EXISTS GetCFDIRecibido(pIni DATETIME, pFin DATETIME) SELECT * FROM {0} WHERE InvoiceDate >= pIni AND InvoiceDate < pFin",
                                                    CLS_ReceivedComprobanteBAL.ReceivedBookName), [GLOBAL].CONFIG.SystemConnectionString)
        End Sub
    End Class

    ''' <summary>Permisos de las ventanas de ValidaNET (libro Permisos: Componente, Tipo, Estatus).</summary>
    Partial Public Class CLS_PermissionBAL
        Public Sub VerifyValidaNETPermissions()
            ' The Permisos book is installed before the rows that go into it.
            CLS_BookStructure.Create("ValidaNet", "Permisos", "Permisos", "Componente:CAMPO:50", "Tipo:CAMPO:1", "Estatus:CHECK").Install([GLOBAL].CONFIG.SystemConnectionString)
            ' Each window code gets one row keyed by Componente, with Tipo M and Estatus 1. A row
            ' already present is left as it is, including an Estatus changed since.
            For Each Ventana As String In {"XFEC630011", "XFEC630013", "XFEC630016"}
                CLS_BookStructure.InsertarFilaPredeterminada("Permisos", "Componente", [GLOBAL].CONFIG.SystemConnectionString, "Componente", Ventana, "Tipo", "M", "Estatus", 1)
            Next
        End Sub
    End Class

    ''' <summary>Estatus de pago de los comprobantes recibidos (semáforo).</summary>
    Public Class ClS_EstatusPagadoBAL
        ''' <summary>
        ''' Shared by the structure and InstallDefaultValues.
        ''' </summary>
        Public Const BookName As String = "EstatusPagado"
        Public Function GetEstatusPagadoBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Estatus de pago", "Nombre:CAMPO:100", "Color:CAMPO:20")
        End Function
        Public Sub InstallDefaultValues()
            ' Three rows keyed by Nombre, each inserted only when missing; Color is left empty.
            For Each Estatus As String In {"Estatus Programado", "Estatus Pagado", "Remover Estatus"}
                CLS_BookStructure.InsertarFilaPredeterminada(BookName, "Nombre", [GLOBAL].CONFIG.SystemConnectionString, "Nombre", Estatus)
            Next
        End Sub
    End Class

    Public Class CLS_HistorialEstatusPagadoBAL
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "HistorialEstatusPagado", "Historial de estatus de pago", "UUID:CAMPO:36", "Estatus:CAMPO:100", "Usuario:CAMPO:50", "Fecha:FECHA")
        End Function
    End Class

    ''' <summary>Configuración de las ventanas: el método de búsqueda y los componentes de cada una.</summary>
    Public Class CLS_Configurar_Formulario_BAL
        ''' <summary>
        ''' Shared by the structure, InstallDefaultValues and the count query.
        ''' </summary>
        Public Const BookName As String = "ConfFormulario"
        Public Function GetConf_FormularioBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Configuración de ventanas", "Formulario:CAMPO:50", "Componente:CAMPO:100", "Valor:CAMPO:100", "Estatus:CHECK")
        End Function
        Public Sub InstallDefaultValues()
            ' The existence check uses only Formulario, so any row already present for that
            ' window, whatever its Componente, prevents the insert.
            CLS_BookStructure.InsertarFilaPredeterminada(BookName, "Formulario", [GLOBAL].CONFIG.SystemConnectionString, "Formulario", "XFEC630016", "Componente", "MetodoBusqueda", "Valor", "AnioxMes", "Estatus", 1)
        End Sub
        ''' <summary>Cuántas ventanas de recibidos tienen dado de alta su método de búsqueda.</summary>
        Public Function ValidarTipoBusquedaDefaultRecibidos() As Integer
            ' Counts MetodoBusqueda rows over every window, so the result is 0 when none is
            ' configured and can exceed 1.
            Return CInt(SqlHelper.ExecuteScalar(String.Format("SELECT COUNT(*) FROM {0} WHERE Componente = 'MetodoBusqueda'", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                                [GLOBAL].CONFIG.SystemConnectionString))
        End Function
    End Class

    Public Class CLS_RequestTemplateBAL
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "RequestTemplate", "Plantillas de solicitud", "Nombre:CAMPO:100", "Plantilla:MEMO")
        End Function
    End Class

    Public Class CLS_UsuarioAgrupacion_BAL
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "UsuarioAgrupacion", "Agrupación de usuarios", "Usuario:CAMPO:50", "Agrupacion:CAMPO:100")
        End Function
    End Class

    Public Class CLS_ListanegraBAL
        Public ReadOnly Property ConnectionString As String
            Get
                ' Always the system connection, read again on each access.
                Return [GLOBAL].CONFIG.SystemConnectionString
            End Get
        End Property
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
    Partial Public Class CLS_InterfaseBetaConfigBAL
        ''' <summary>
        ''' The book LoadConfiguration reads into CLS_InterfaseBetaConfigInfo.
        ''' </summary>
        Public Const BookName As String = "InterfaseBetaConfig"
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            ' Holds the two notification switches and the result address list that the import
            ' reads, plus the import and processed folder paths of up to 500 characters.
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Interfase de recepción", "SendResultsToSuppliers:CHECK", "SendResultEmail:CHECK", "EmailForResults:CAMPO:500",
                                            "ImportPath:CAMPO:500", "ProcessedPath:CAMPO:500", "OrdenarProcesadosPor:ENTERO", "AutoStart:CHECK", "CloseWhenFinish:CHECK")
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Clientes.ValroNor
    Public Class CLS_Bitacora_CFDI_BAL
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "BitacoraCFDI", "Bitácora de CFDI", "UUID:CAMPO:36", "Evento:CAMPO:100", "Usuario:CAMPO:50", "Fecha:FECHA", "Mensaje:MEMO")
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Complementos
    ''' <summary>Complemento de recepción de pagos de las facturas recibidas: sus libros, reportes y subconjunto.</summary>
    Public Class CLS_RecepcionPagosBAL
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            ' These RecPagos books share a 36-character UUID column, the length of a CFDI UUID.
            Return CLS_BookStructure.Create(AssemblyName, "RecPagos", "Pagos recibidos", "UUID:CAMPO:36", "FechaPago:FECHA", "FormaPago:CAMPO:3", "Moneda:CAMPO:3", "Monto:NUMERICO")
        End Function
        Public Function GetBookStructure2(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "RecPagosDoctos", "Documentos pagados", "UUID:CAMPO:36", "PUUID:CAMPO:36", "Serie:CAMPO:25", "Folio:CAMPO:40", "ImpPagado:NUMERICO", "ImpSaldoInsoluto:NUMERICO")
        End Function
        Public Function GetBookStructure3(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "RecPagosImpuestos", "Impuestos de pagos", "UUID:CAMPO:36", "Impuesto:CAMPO:3", "Importe:NUMERICO")
        End Function
        Public Function GetBookStructure4(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "RecPagosBitacora", "Bitácora de pagos", "UUID:CAMPO:36", "Evento:CAMPO:100", "Fecha:FECHA")
        End Function
        Public Function GetBookStructure5(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "RecPagosSubset", "Subconjuntos de pagos", "Nombre:CAMPO:100")
        End Function
        Public Function GetBookStructure6(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "RecPagosSubsetBotones", "Botones de subconjuntos", "SubsetId:ENTERO", "Boton:CAMPO:100")
        End Function

        ''' <summary>
        ''' Each report is inserted once, keyed by Nombre, with its description equal to its name.
        ''' </summary>
        Private Shared Sub Reporte(ByVal Nombre As String, ByVal Procedimiento As String)
            CLS_BookStructure.InsertarFilaPredeterminada(CLS_ReportBAL.BookName, "Nombre", [GLOBAL].CONFIG.SystemConnectionString, "Nombre", Nombre, "Descripcion", Nombre, "Procedimiento", Procedimiento)
        End Sub
        ''' <summary>
        ''' All three reports name the GetCFDIRecibido procedure that VerifyGetCFDIRecibidoProcedure
        ''' creates, so that procedure must exist before these reports run.
        ''' </summary>
        Public Sub GetReportePAGRec()
            Reporte("PagosRecibidos", "GetCFDIRecibido")
        End Sub
        Public Sub RepSubPagosRecibidos()
            Reporte("SubPagosRecibidos", "GetCFDIRecibido")
        End Sub
        Public Sub RepSubFacPagosRecibidos()
            Reporte("SubFacPagosRecibidos", "GetCFDIRecibido")
        End Sub
        Public Function GetOrCreateSubsetPagosRecibidos() As CoreFoundation.eBook.EntityObjects.InternalBooks.CLS_SubsetInfo
            ' The row is inserted first so the query below finds it.
            CLS_BookStructure.InsertarFilaPredeterminada("RecPagosSubset", "Nombre", [GLOBAL].CONFIG.SystemConnectionString, "Nombre", "PagosRecibidos")
            Dim Id As Object = SqlHelper.ExecuteScalar(String.Format("SELECT Id FROM {0} WHERE Nombre = 'PagosRecibidos'", CLS_BookStructure.GetTableName("RecPagosSubset", [GLOBAL].CONFIG.SystemConnectionString)),
                                                       [GLOBAL].CONFIG.SystemConnectionString)
            ' The Id is converted with CInt from the scalar result; Nombre is always
            ' "PagosRecibidos".
            Return New CoreFoundation.eBook.EntityObjects.InternalBooks.CLS_SubsetInfo With {.Id = CInt(Id), .Nombre = "PagosRecibidos"}
        End Function
        Public Sub AddBotonesVisualesToSubsetPagosRecibidos(ByVal SubsetId As Integer)
            ' The existence check uses only Boton, so a button already present under another
            ' subset is not added again for this one.
            For Each Boton As String In {"VXMLRECPAG", "VRECPAG", "EXPXMLRECPAG", "EXPPDFRECPAG", "IMP2GDTRECPAG", "EXPORTLINEALRECPAG"}
                CLS_BookStructure.InsertarFilaPredeterminada("RecPagosSubsetBotones", "Boton", [GLOBAL].CONFIG.SystemConnectionString, "SubsetId", SubsetId, "Boton", Boton)
            Next
        End Sub
    End Class

    Public Class CLS_RetencionesLocalesBAL
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            ' The local retention, tax and transfer books share the same two fields, Impuesto and
            ' Tasa.
            Return CLS_BookStructure.Create(AssemblyName, "RetencionesLocales", "Retenciones locales", "Impuesto:CAMPO:50", "Tasa:NUMERICO")
        End Function
    End Class
    Public Class CLS_ImpuestosLocalesBAL
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "ImpuestosLocales", "Impuestos locales", "Impuesto:CAMPO:50", "Tasa:NUMERICO")
        End Function
    End Class
    Public Class CLS_TrasladosLocalesBAL
        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, "TrasladosLocales", "Traslados locales", "Impuesto:CAMPO:50", "Tasa:NUMERICO")
        End Function
    End Class
End Namespace
