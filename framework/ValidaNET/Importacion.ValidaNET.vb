' Importación de CFDI recibidos (RECEIVECFD de ValidaNET): lee los XML de una carpeta, los valida (estructura,
' timbre, receptor, duplicados y estado ante el SAT), guarda los válidos con su XML en el libro
' eFact_ReceivedCFD, mueve los importados a la carpeta de importados y avisa el resultado por correo.
Imports System.IO
Imports System.Xml.Linq
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.Satelites.Facturak
    Partial Public Class CLS_ComprobanteInfo
        ''' <summary>Sentido del comprobante: emitido o recibido.</summary>
        Public Enum eCFDDirection
            eOut = 0
            eIn = 1
        End Enum
    End Class

    ''' <summary>Estado de la importación de un CFD.</summary>
    Public Enum eImportStatusCFD
        NotImported = 0
        Imported = 1
    End Enum

    Namespace FacturakService
        ''' <summary>El mismo estado, con el nombre que le da el servicio de validación.</summary>
        Public Enum eImportStatusCFD
            NotImported = 0
            Imported = 1
        End Enum
    End Namespace

    ''' <summary>Configuración de la interfase de recepción en uso.</summary>
    Public Module MOD_Recepcion
        Public gInterfaseBetaConfig As BusinessLayer.Interfaces.CLS_InterfaseBetaConfigInfo
    End Module
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
    Partial Public Class CLS_InterfaseBetaConfigInfo
        Public Property Id As Integer
        Public Property SendResultsToSuppliers As Boolean
        Public Property SendResultEmail As Boolean
        Public Property EmailForResults As String
    End Class

    Partial Public Class CLS_InterfaseBetaConfigBAL
        ''' <summary>Configuración de la interfase de recepción; Nothing cuando no se ha capturado.</summary>
        Public Function LoadConfiguration() As CLS_InterfaseBetaConfigInfo
            Return CLS_LibroEntidades.Leer(Of CLS_InterfaseBetaConfigInfo)(BookName, Nothing, Nothing, [GLOBAL].CONFIG.SystemConnectionString)
        End Function
    End Class

    ''' <summary>
    ''' Importación de una sesión de CFDI recibidos: la tabla ImportCFDXMLTable tiene un renglón por archivo, con
    ''' lo leído del XML, el resultado de cada validación (CFDStruct, Folios, BasicContent, ...), IsValid,
    ''' ResultMessage e Imported.
    ''' </summary>
    Public Class CLS_ImportCFDBAL
        Private Shared ReadOnly Cfdi As XNamespace = "http://www.sat.gob.mx/cfd/4"
        ''' <summary>
        ''' Used with Descendants, so the stamp is found at any depth under the root, normally
        ''' inside Complemento, and only in this stamp namespace.
        ''' </summary>
        Private Shared ReadOnly Tfd As XNamespace = "http://www.sat.gob.mx/TimbreFiscalDigital"
        ''' <summary>
        ''' When empty or Nothing, ImportCFDs leaves imported files in their original folder.
        ''' </summary>
        Private ReadOnly ImportedDirectory As String
        Private ReadOnly Direction As CLS_ComprobanteInfo.eCFDDirection
        Public Property ActivarFTP As Boolean
        Public Property ValidarSoloEnSAT As Boolean
        ''' <summary>
        ''' The constructor fixes the columns. LoadFiles adds the rows, ValidateSATRequirements sets
        ''' the check columns, and ImportCFDs and the mail and log methods read them, so these must
        ''' run in that order on one instance.
        ''' </summary>
        Public ReadOnly Property ImportCFDXMLTable As New DataTable("ImportCFDXML")

        Public Sub New(ByVal Direction As CLS_ComprobanteInfo.eCFDDirection, ByVal ImportedDirectory As String, ByVal Status As eImportStatusCFD)
            Me.ImportedDirectory = ImportedDirectory : Me.Direction = Direction
            ' Text columns hold values read from the XML as strings. The Boolean check columns
            ' below start False in LoadFiles and only turn True when the matching check passes.
            For Each c As String In {"CFDFileName", "FileName", "ResultMessage", "Version", "EmisorRFC", "EmisorRazonSocial", "EmisorEmail", "ReceptorRFC", "ReceptorRazonSocial",
                                     "Serie", "Folio", "UUID", "Currency", "CFDXMLString", "Complemento", "MetodoPago", "FormaPago", "TipoDeComprobante"}
                ImportCFDXMLTable.Columns.Add(c, GetType(String))
            Next
            For Each c As String In {"CFDStruct", "OriginalString", "Certificate", "Folios", "DigitalSeal", "BasicContent", "IsValid", "Imported", "IsResultSent", "IsActive"}
                ImportCFDXMLTable.Columns.Add(c, GetType(Boolean))
            Next
            ' Receives the id that InsertinBook returns in ImportCFDs; it stays DBNull for rows
            ' that are not imported.
            ImportCFDXMLTable.Columns.Add("num_doc", GetType(Integer))
            ImportCFDXMLTable.Columns.Add("CFDDirection", GetType(Integer))
            ImportCFDXMLTable.Columns.Add("CreationDate", GetType(Date))
            ImportCFDXMLTable.Columns.Add("InvoiceDate", GetType(Date))
            ImportCFDXMLTable.Columns.Add("TotalAmount", GetType(Double))
            ImportCFDXMLTable.Columns.Add("SubTotal", GetType(Double))
        End Sub

        ''' <summary>Agrega un renglón por cada XML de la carpeta, con lo que se pudo leer de él.</summary>
        Public Sub LoadFilesFromDirectory(ByVal Directorio As String)
            ' On a case-insensitive file system both patterns can return the same path, so
            ' Distinct keeps one row per file. Ordering by full path gives a stable row order.
            ' Subfolders are not searched.
            LoadFiles(Directory.GetFiles(Directorio, "*.xml").Concat(Directory.GetFiles(Directorio, "*.XML")).Distinct.OrderBy(Function(a) a))
        End Sub

        ''' <summary>Agrega un renglón por cada archivo, con lo que se pudo leer de él.</summary>
        Public Sub LoadFiles(ByVal Rutas As IEnumerable(Of String))
            ' Each path becomes exactly one row, even when it cannot be parsed, so the result
            ' mails and the session log list every file.
            For Each Archivo As String In Rutas
                Dim r As DataRow = ImportCFDXMLTable.NewRow
                ' CreationDate is the load time; the invoice date comes from the Fecha attribute
                ' further down.
                r("CFDFileName") = Archivo : r("FileName") = Path.GetFileName(Archivo) : r("CreationDate") = Now : r("CFDDirection") = Direction
                r("IsActive") = True : r("Imported") = False : r("IsResultSent") = False
                For Each c As String In {"CFDStruct", "OriginalString", "Certificate", "Folios", "DigitalSeal", "BasicContent", "IsValid"}
                    r(c) = False
                Next
                ' The file is read outside the Try, so an unreadable file stops the whole load
                ' with the earlier rows already added. The raw text is kept so ImportCFDs can
                ' store it.
                r("CFDXMLString") = File.ReadAllText(Archivo)
                Try
                    ' Any exception from here to the end of the block, including a bad Fecha or a
                    ' failing supplier lookup, lands in the Catch. The row then keeps whatever
                    ' values were set before the failure.
                    Dim x As XElement = XElement.Parse(CStr(r("CFDXMLString")))
                    ' Emisor, Receptor and Complemento are looked up in the root element's own
                    ' namespace rather than a fixed one.
                    Dim ns As XNamespace = x.Name.Namespace
                    ' Only the local name is checked here; the version is checked later in
                    ' ValidateSATRequirements.
                    r("CFDStruct") = x.Name.LocalName = "Comprobante"
                    r("Version") = CStr(x.@Version) : r("Serie") = CStr(x.@Serie) : r("Folio") = CStr(x.@Folio) : r("Currency") = CStr(x.@Moneda)
                    r("MetodoPago") = CStr(x.@MetodoPago) : r("FormaPago") = CStr(x.@FormaPago) : r("TipoDeComprobante") = CStr(x.@TipoDeComprobante)
                    ' Val reads the leading number and gives 0 for a missing attribute, so these
                    ' columns are never DBNull after this line; for example "1160.00" gives 1160.
                    r("TotalAmount") = Val(CStr(x.@Total)) : r("SubTotal") = Val(CStr(x.@SubTotal))
                    ' Parsed with the invariant culture, so the value reads the same under any
                    ' regional setting; without Fecha the column stays DBNull.
                    If x.@Fecha IsNot Nothing Then r("InvoiceDate") = Date.Parse(x.@Fecha, Globalization.CultureInfo.InvariantCulture)
                    Dim Emisor As XElement = x.Element(ns + "Emisor"), Receptor As XElement = x.Element(ns + "Receptor")
                    If Emisor IsNot Nothing Then r("EmisorRFC") = CStr(Emisor.@Rfc) : r("EmisorRazonSocial") = CStr(Emisor.@Nombre)
                    If Receptor IsNot Nothing Then r("ReceptorRFC") = CStr(Receptor.@Rfc) : r("ReceptorRazonSocial") = CStr(Receptor.@Nombre)
                    Dim Timbre As XElement = x.Descendants(Tfd + "TimbreFiscalDigital").FirstOrDefault
                    ' Upper-cased so stored UUIDs and the duplicate checks do not differ by letter
                    ' case.
                    If Timbre IsNot Nothing Then r("UUID") = CStr(Timbre.@UUID).ToUpper
                    ' A stamp alone marks seal and certificate as present; ValidateSATRequirements
                    ' does not test these two flags.
                    r("DigitalSeal") = Not String.IsNullOrEmpty(CStr(x.@Sello)) OrElse Timbre IsNot Nothing
                    r("Certificate") = Not String.IsNullOrEmpty(CStr(x.@NoCertificado)) OrElse Timbre IsNot Nothing
                    r("OriginalString") = CBool(r("CFDStruct"))
                    Dim Complemento As XElement = x.Element(ns + "Complemento")
                    ' Only direct children are listed; for example a Complemento holding
                    ' TimbreFiscalDigital and Pagos gives "TimbreFiscalDigital,Pagos".
                    If Complemento IsNot Nothing Then r("Complemento") = String.Join(",", Complemento.Elements.Select(Function(e) e.Name.LocalName))
                    ' The email comes from the supplier book, not from the XML. When no supplier
                    ' matches the RFC it stays DBNull and SendResultsToSuppliers skips the row.
                    Dim Proveedor = New CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_SupplierBAL().GetEntityObjectByRfc(Convert.ToString(r("EmisorRFC")))
                    If Proveedor IsNot Nothing Then r("EmisorEmail") = Proveedor.Email
                    ' An empty message marks a successful read; ValidateSATRequirements writes its
                    ' generic message only while this is still empty.
                    r("ResultMessage") = String.Empty
                Catch ex As Exception
                    r("ResultMessage") = String.Format("El archivo no es un XML válido: {0}", ex.Message)
                End Try
                ImportCFDXMLTable.Rows.Add(r)
            Next
        End Sub

        ''' <summary>Quita del XML los caracteres de control que el servicio de validación no acepta.</summary>
        Public Function EliminaCaracteresEspeciales(ByVal Texto As String) As String
            ' Keeps CR, LF and tab and drops every other control character; for example "A" &
            ' Chr(1) & "B" becomes "AB", and Nothing becomes an empty string.
            Return New String(If(Texto, String.Empty).Where(Function(c) Not Char.IsControl(c) OrElse c = vbCr OrElse c = vbLf OrElse c = vbTab).ToArray)
        End Function

        ''' <summary>
        ''' Valida cada renglón: estructura CFDI 4.0 timbrada, receptor (emisor, en los emitidos) igual a la empresa, UUID no
        ''' importado antes ni repetido en la sesión, y estado "Vigente" ante el SAT. Con ValidarSoloEnSAT sólo pregunta al SAT.
        ''' </summary>
        Public Sub ValidateSATRequirements()
            ' Read once per run; when it is Nothing the RFC check passes for every row.
            Dim Empresa = New CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_CompaniaBAL().GetCompaniaInfo()
            ' The session set ignores case, so two files whose UUIDs differ only in case count as
            ' duplicates.
            Dim Vistos As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase), Emitidos As Boolean = Direction = CLS_ComprobanteInfo.eCFDDirection.eOut
            ' For emitted invoices the company must be the emisor; for received ones it must be
            ' the receptor.
            Dim Parte As String = If(Emitidos, "EmisorRFC", "ReceptorRFC")
            For Each r As DataRow In ImportCFDXMLTable.Rows
                ' Reset first so a repeated run reflects only the current checks; every early
                ' Continue For leaves the row invalid.
                r("IsValid") = False
                If Not CBool(r("CFDStruct")) Then
                    ' Keeps the parse error from LoadFiles when there is one.
                    If String.IsNullOrEmpty(CStr(r("ResultMessage"))) Then r("ResultMessage") = "El archivo no es un CFDI."
                    Continue For
                End If
                Dim Uuid As String = Convert.ToString(r("UUID"))
                ' With ValidarSoloEnSAT the version, stamp and RFC checks are skipped. A row
                ' without UUID then reaches the duplicate check with an empty key, so a second
                ' such row is reported as already imported.
                If Not ValidarSoloEnSAT Then
                    ' Exact text comparison, so "4" or " 4.0" are rejected.
                    If Convert.ToString(r("Version")) <> "4.0" Then r("ResultMessage") = String.Format("La versión {0} del CFDI no es 4.0.", r("Version")) : Continue For
                    r("Folios") = Not String.IsNullOrEmpty(Uuid)
                    If Not CBool(r("Folios")) Then r("ResultMessage") = "El CFDI no está timbrado (no trae TimbreFiscalDigital)." : Continue For
                    r("BasicContent") = Empresa Is Nothing OrElse String.Equals(Convert.ToString(r(Parte)), Empresa.Rfc, StringComparison.OrdinalIgnoreCase)
                    ' Empresa is never Nothing here, because BasicContent is True whenever it is.
                    If Not CBool(r("BasicContent")) Then r("ResultMessage") = String.Format("El {0} {1} no es la empresa {2}.", If(Emitidos, "emisor", "receptor"), r(Parte), Empresa.Rfc) : Continue For
                End If
                ' Vistos.Add runs first, so a UUID repeated within the session is rejected without
                ' a database query. Otherwise the emitted path looks for an existing Comprobante
                ' and the received path calls ExisteRecibido.
                If Not Vistos.Add(Uuid) OrElse If(Emitidos, New CLS_ComprobanteBAL().GetComprobanteByUUID(Uuid) IsNot Nothing, New CLS_ReceivedComprobanteBAL().ExisteRecibido(Uuid)) Then r("ResultMessage") = String.Format("El UUID {0} ya fue importado.", Uuid) : Continue For
                Try
                    ' Each row makes its own status call. A failure affects only that row, which
                    ' stays invalid with the exception text as its message.
                    Dim Estado = CLS_ComprobanteBAL.GetCfdiStatus(Convert.ToString(r("EmisorRFC")), Convert.ToString(r("ReceptorRFC")), CDbl(r("TotalAmount")), Uuid)
                    r("IsValid") = String.Equals(Estado.Estado, "Vigente", StringComparison.OrdinalIgnoreCase)
                    ' Any other state is shown as "SAT: " followed by state and code; Trim drops
                    ' the trailing space when the code is empty.
                    r("ResultMessage") = If(CBool(r("IsValid")), "Válido: vigente ante el SAT.", String.Format("SAT: {0} {1}", Estado.Estado, Estado.CodigoEstatus).Trim)
                Catch ex As Exception
                    r("ResultMessage") = ex.Message
                End Try
            Next
        End Sub

        ''' <summary>
        ''' Guarda cada renglón válido en eFact_ReceivedCFD (los emitidos, en Comprobantes) con su XML y pasa su archivo a la carpeta de importados.
        ''' </summary>
        Public Sub ImportCFDs()
            ' The received book is installed before the loop so its table exists for the inserts;
            ' this happens for both directions.
            Dim Libro As CLS_BookStructure = CLS_ReceivedComprobanteBAL.GetReceivedBookStructure("ValidaNet")
            Libro.Install([GLOBAL].CONFIG.SystemConnectionString)
            Dim Emitidos As Boolean = Direction = CLS_ComprobanteInfo.eCFDDirection.eOut
            For Each r As DataRow In ImportCFDXMLTable.Rows
                ' Only rows that ValidateSATRequirements marked valid are saved or moved; every
                ' other file stays where it was.
                If Not CBool(r("IsValid")) Then Continue For
                Dim Campos As New List(Of CLS_FieldValues)
                ' Each pair is (book field, table column). The first list feeds the Comprobantes
                ' book; the second feeds the received book, which also keeps file name, validity
                ' and message.
                For Each Par As String() In If(Emitidos, {({"UUID", "UUID"}), ({"Version", "Version"}), ({"Serie", "Serie"}), ({"Folio", "Folio"}), ({"Fecha", "InvoiceDate"}), ({"EmisorRFC", "EmisorRFC"}),
                                             ({"EmisorNombre", "EmisorRazonSocial"}), ({"ReceptorRfc", "ReceptorRFC"}), ({"ReceptorNombre", "ReceptorRazonSocial"}), ({"Moneda", "Currency"}),
                                             ({"Total", "TotalAmount"}), ({"Xml", "CFDXMLString"})}, {({"UUID", "UUID"}), ({"VERSION", "Version"}), ({"Serie", "Serie"}), ({"Folio", "Folio"}), ({"InvoiceDate", "InvoiceDate"}),
                                             ({"EmisorRFC", "EmisorRFC"}), ({"EmisorRazonSocial", "EmisorRazonSocial"}), ({"ReceptorRFC", "ReceptorRFC"}),
                                             ({"ReceptorRazonSocial", "ReceptorRazonSocial"}), ({"SubTotal", "SubTotal"}), ({"TotalAmount", "TotalAmount"}), ({"Currency", "Currency"}),
                                             ({"MetodoDePago", "MetodoPago"}), ({"FormaPago", "FormaPago"}), ({"TipoDeComprobante", "TipoDeComprobante"}),
                                             ({"CFDXML", "CFDXMLString"}), ({"FileName", "FileName"}), ({"IsValid", "IsValid"}), ({"MENSAJE", "ResultMessage"})})
                    ' DBNull becomes Nothing, and every value is sent with the string field type
                    ' whatever the column's type.
                    Campos.Add(New CLS_FieldValues(Par(0), If(IsDBNull(r(Par(1))), Nothing, r(Par(1))), CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.StringField))
                Next
                If Emitidos Then
                    ' OperationType is the Id of the row in the comprobante-type book whose Clave
                    ' equals TipoDeComprobante.
                    Campos.Add(New CLS_FieldValues("OperationType", SqlHelper.ExecuteScalar(String.Format("SELECT Id FROM {0} WHERE Clave = @p0", CLS_BookStructure.GetTableName(CLS_TipoComprobanteBAL.BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                                                                  [GLOBAL].CONFIG.SystemConnectionString, r("TipoDeComprobante")), CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.StringField))
                    r("num_doc") = Functions.InsertinBook(CLS_ComprobanteBAL.BookName, Campos, Nothing, [GLOBAL].CONFIG.SystemConnectionString)
                Else
                    ' Received records also get the load time and the logged-in user, or an empty
                    ' user when there is no session user.
                    Campos.Add(New CLS_FieldValues("FHA_ALTA", Now, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.DateField))
                    Campos.Add(New CLS_FieldValues("USUARIO", If([GLOBAL].gUsuario Is Nothing, String.Empty, [GLOBAL].gUsuario.Login), CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.StringField))
                    r("num_doc") = Functions.InsertinBook(CLS_ReceivedComprobanteBAL.ReceivedBookName, Campos, Nothing, [GLOBAL].CONFIG.SystemConnectionString)
                End If
                ' Set before the move, so a failing move leaves the row marked imported with its
                ' record saved, and stops the remaining rows.
                r("Imported") = True
                If Not String.IsNullOrEmpty(ImportedDirectory) Then
                    ' CreateDirectory does nothing when the folder already exists.
                    Directory.CreateDirectory(ImportedDirectory)
                    Dim Destino As String = Path.Combine(ImportedDirectory, CStr(r("FileName")))
                    ' A file with the same name already in the imported folder is replaced, since
                    ' File.Move fails when its destination exists.
                    If File.Exists(Destino) Then File.Delete(Destino)
                    File.Move(CStr(r("CFDFileName")), Destino)
                End If
            Next
        End Sub

        ''' <summary>Tabla HTML con el resultado de los renglones dados.</summary>
        Friend Shared Function TablaResultados(ByVal Renglones As IEnumerable(Of DataRow)) As String
            ' File name and message are HTML-encoded; the two flags appear as SI or NO.
            Return "<table><tr><th>Archivo</th><th>UUID</th><th>Válido</th><th>Importado</th><th>Mensaje</th></tr>" &
                String.Concat(Renglones.Select(Function(r) String.Format("<tr><td>{0}</td><td>{1}</td><td>{2}</td><td>{3}</td><td>{4}</td></tr>", Net.WebUtility.HtmlEncode(Convert.ToString(r("FileName"))),
                    r("UUID"), If(CBool(r("IsValid")), "SI", "NO"), If(CBool(r("Imported")), "SI", "NO"), Net.WebUtility.HtmlEncode(Convert.ToString(r("ResultMessage")))))) & "</table>"
        End Function

        ''' <summary>Envía con la plantilla Plantilla el resultado de los renglones a los destinatarios, por el SMTP de Estuder.</summary>
        Friend Shared Sub EnviarResultado(ByVal Plantilla As String, ByVal Destinatarios As IEnumerable(Of String), ByVal Renglones As IEnumerable(Of DataRow))
            ' The SMTP settings and the template are read on every call.
            Dim Smtp = New CoreFoundation.Estuder.DataLayer.CLS_CONFIG99().GetConfig()
            Dim Correo = New CoreFoundation.eBook.BusinessLayer.InternalBooks.CLS_EmailTemplate().GetEmailTemplate(Plantilla)
            ' Throws before anything is sent; in SendResultsToSuppliers this also stops the later
            ' groups.
            If Smtp Is Nothing Then Throw New Exception("No hay configuración de correo (dbCONFIG99).")
            Dim Asunto As String = If(Correo?.Subject, "Resultado de la importación de facturas recibidas")
            ' Without a template the subject is fixed and the body is only the table. With one,
            ' each {@ResultTable} in its body is replaced by the table.
            Dim Cuerpo As String = If(Correo?.Body, "{@ResultTable}").Replace("{@ResultTable}", TablaResultados(Renglones))
            PROCNASA.BusinessLayer.CLS_Email.SendEmailMessage(Smtp.SmtpServer, Smtp.SmtpPort, Smtp.SmtpLogin, Smtp.SmtpPass, Correo?.EmailSender, If(Correo?.DisplayName, "ValidaNET"),
                                                     Destinatarios.ToList, Asunto, Cuerpo, False, True, Nothing, Smtp.SmtpSSL)
        End Sub

        ''' <summary>Envía al administrador (Destinatarios, separados por ";") el resultado de toda la sesión.</summary>
        Public Sub SendResultsToAdmin(ByVal Destinatarios As String, ByVal SoloErrores As Boolean)
            ' With SoloErrores only invalid rows are reported.
            Dim Renglones = ImportCFDXMLTable.Rows.Cast(Of DataRow).Where(Function(r) Not SoloErrores OrElse Not CBool(r("IsValid"))).ToList
            ' No mail when there are no rows to report or no recipients.
            If Renglones.Count = 0 OrElse String.IsNullOrWhiteSpace(Destinatarios) Then Return
            ' Entries are not trimmed, only blank ones dropped; for example three entries
            ' separated by ";" with the middle one empty give two recipients.
            EnviarResultado("ResultAdminEmail", Destinatarios.Split(";"c).Where(Function(d) d.Trim <> ""), Renglones)
        End Sub

        ''' <summary>Anota la sesión en la bitácora de importaciones (libro ImportCFD): un renglón por archivo.</summary>
        Public Sub SaveAndFinishSesion()
            ' Installed on every call so the log table exists before the inserts.
            Dim Libro As CLS_BookStructure = CLS_BookStructure.Create("ValidaNet", "ImportCFD", "Importaciones de CFD", "Sesion:FECHA", "FileName:CAMPO:255", "UUID:CAMPO:36",
                                                                     "EmisorRFC:CAMPO:13", "IsValid:CHECK", "Imported:CHECK", "ResultMessage:MEMO")
            Libro.Install([GLOBAL].CONFIG.SystemConnectionString)
            ' One timestamp for the whole session, so all its rows share the same Sesion value and
            ' can be grouped by it.
            Dim Sesion As Date = Now
            ' Every row is logged, valid or not, imported or not.
            For Each r As DataRow In ImportCFDXMLTable.Rows
                Dim Campos As New List(Of CLS_FieldValues)
                For Each c As String In {"FileName", "UUID", "EmisorRFC", "IsValid", "Imported", "ResultMessage"}
                    Campos.Add(New CLS_FieldValues(c, If(IsDBNull(r(c)), Nothing, r(c)), CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.StringField))
                Next
                Campos.Add(New CLS_FieldValues("Sesion", Sesion, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.DateField))
                Functions.InsertinBook("ImportCFD", Campos, Nothing, [GLOBAL].CONFIG.SystemConnectionString)
            Next
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_ReceivedComprobanteBAL
        ''' <summary>Indica si el UUID ya está entre las facturas recibidas.</summary>
        Public Function ExisteRecibido(ByVal UUID As String) As Boolean
            Dim Tabla As String = New CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = ConnectionString}.GetHeaderTableName(ReceivedBookName)
            ' When the received book has no table yet, the UUID counts as new and no query runs.
            Return Not String.IsNullOrEmpty(Tabla) AndAlso CInt(SqlHelper.ExecuteScalar(String.Format("SELECT COUNT(*) FROM {0} WHERE UUID = @p0", Tabla), ConnectionString, UUID)) > 0
        End Function
    End Class

    ''' <summary>
    ''' Cliente del servicio de validación de Facturak. Aquí no hay tal servicio: el servicio activo es el del
    ''' SAT (Config99 ServicioSAT) y cada tabla se valida con las reglas de CLS_ImportCFDBAL.
    ''' </summary>
    Public Class CLS_FacturakServiceProxy
        Public Property ActiveService As String

        Public Function FacturakServiceActive() As String
            Return [GLOBAL].CONFIG.UrlServicioSAT
        End Function

        ''' <summary>
        ''' The caller's rows are copied into a fresh importer with received direction and no
        ''' imported folder. The caller's table is left unchanged, and a new table with the results
        ''' is returned.
        ''' </summary>
        Private Function Validar(ByVal Tabla As DataTable, ByVal SoloSAT As Boolean) As DataTable
            Dim Bal As New Interfaces.CLS_ImportCFDBAL(CLS_ComprobanteInfo.eCFDDirection.eIn, Nothing, eImportStatusCFD.NotImported) With {.ValidarSoloEnSAT = SoloSAT}
            For Each r As DataRow In Tabla.Rows
                ' ImportRow copies values by column name into the fixed columns built by the
                ' constructor.
                Bal.ImportCFDXMLTable.ImportRow(r)
            Next
            Bal.ValidateSATRequirements()
            Return Bal.ImportCFDXMLTable
        End Function

        Public Function ValidateSATRequirementsWebService(ByVal Direction As CLS_ComprobanteInfo.eCFDDirection, ByVal ImportedDirectory As String, ByVal Status As FacturakService.eImportStatusCFD, ByVal Tabla As DataTable) As DataTable
            ' Checks only the status with the SAT.
            Return Validar(Tabla, True)
        End Function

        Public Function ValidateSATRequirementsDetallado(ByVal Direction As CLS_ComprobanteInfo.eCFDDirection, ByVal ImportedDirectory As String, ByVal Status As FacturakService.eImportStatusCFD, ByVal Tabla As DataTable) As DataTable
            ' Runs the full checks: version, stamp, receptor RFC, duplicates and SAT status.
            Return Validar(Tabla, False)
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
    ''' <summary>Avisos de la importación de CFD.</summary>
    Public Class CLS_ImportCFD
        ''' <summary>Envía a cada proveedor (EmisorEmail) el resultado de sus facturas, con la plantilla ResultSupplierEmail.</summary>
        Public Sub SendResultsToSuppliers(ByVal Tabla As DataTable)
            ' Rows are grouped by the exact EmisorEmail text, so each distinct value gets one mail
            ' with all of its rows; rows without an email are skipped.
            For Each Grupo In Tabla.Rows.Cast(Of DataRow).Where(Function(r) Not String.IsNullOrWhiteSpace(Convert.ToString(r("EmisorEmail")))).GroupBy(Function(r) CStr(r("EmisorEmail")))
                ' One value may hold several addresses separated by ";", each becoming a
                ' recipient.
                BusinessLayer.Interfaces.CLS_ImportCFDBAL.EnviarResultado("ResultSupplierEmail", Grupo.Key.Split(";"c).Where(Function(d) d.Trim <> ""), Grupo)
                ' Marked only after the mail went out, so a failure leaves that group and all
                ' later ones unmarked.
                For Each r As DataRow In Grupo
                    r("IsResultSent") = True
                Next
            Next
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA.BusinessLayer
    Public Class CLS_BitacoraInfo
        Public Enum eType
            Informacion = 0
            Proceso = 1
            [Error] = 2
        End Enum
    End Class

    ''' <summary>Bitácora de los procesos (libro Bitacora): módulo, tipo, mensaje, usuario y fecha.</summary>
    Public Class CLS_Bitacora
        Public Sub PushBitacora(ByVal Modulo As Integer, ByVal Tipo As CLS_BitacoraInfo.eType, ByVal Mensaje As String)
            ' The book is installed on every call before the insert, so logging also works on a
            ' fresh database.
            CLS_BookStructure.Create("MINETRA", "Bitacora", "Bitácora", "Modulo:ENTERO", "Tipo:ENTERO", "Mensaje:MEMO", "Usuario:CAMPO:50", "Fecha:FECHA").Install([GLOBAL].CONFIG.SystemConnectionString)
            ' Tipo is stored as its numeric value, for example Error as 2.
            Functions.InsertinBook("Bitacora", New List(Of CLS_FieldValues) From {
                New CLS_FieldValues("Modulo", Modulo, MINETRA.CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.StringField),
                New CLS_FieldValues("Tipo", CInt(Tipo), MINETRA.CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.StringField),
                New CLS_FieldValues("Mensaje", Mensaje, MINETRA.CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.StringField),
                New CLS_FieldValues("Usuario", If([GLOBAL].gUsuario Is Nothing, String.Empty, [GLOBAL].gUsuario.Login), MINETRA.CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.StringField),
                New CLS_FieldValues("Fecha", Now, MINETRA.CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.DateField)}, Nothing, [GLOBAL].CONFIG.SystemConnectionString)
        End Sub
    End Class
End Namespace
