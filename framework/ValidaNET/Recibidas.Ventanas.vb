' Lo que las ventanas de facturas recibidas de ValidaNET (InvoiceValidationForm, ReceivedInvoicesForm,
' ReceivedInvoicesForm2, ReceivedCbbImportForm) piden al framework: la lista de recibidas con sus pagos, el
' estado ante el SAT, la cancelación, el estatus de pago con su historial, las ediciones por renglón, los anexos
' y el envío al archivo de Guardata. Todo sobre el libro eFact_ReceivedCFD de la base del sistema.
Imports System.IO
Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace ImportCore.Import
    ''' <summary>Aviso de avance del importador (título del paso).</summary>
    Public Class ImportMessagesDto
        Public Property Title As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak
    Partial Public Class CLS_ComprobanteInfo
        ''' <summary>Cómo se puede cancelar un CFDI, según la respuesta EsCancelable del SAT.</summary>
        Public Enum eEsCancelable
            NoCancelable = 0
            CancelableSinAceptacion = 1
            CancelableConAceptacion = 2
            CancelablePorSustitucion = 3
        End Enum

#Region "Propiedades de las recibidas"
        Public Property IsCancelled As Boolean
        Public Property IsCancelledSAT As Boolean
        Public Property CancelledOn As Date
        Public Property CancelledOnSAT As Date
        Public Property IsCancelledInGuardata As Boolean
        Public Property IsInGuardata As Boolean
        Public Property IsPaid As Boolean
        Public Property IsProgramado As Boolean
        Public Property PaidOn As Date
        ''' <summary>0 sin estatus, 1 programado, 2 pagado, u otro estatus del libro EstatusPagado.</summary>
        Public Property EstadoPagado As Integer
        Public Property EstatusSAT As String
        Public Property FechaActualizacionSAT As Date
        Public Property PDFFile As String
        Public Property Iva As Double
        Public Property IvaRetenido As Double
        Public Property IsrRetenido As Double
        Public Property TasaIVA As Double
        Public Property NumeroControl As String
        Public Property NumeroOrden As String
        Public Property NumeroRemision As String
        ''' <summary>Archivo del documento CBB (su representación impresa).</summary>
        Public Property SatReport As String
        Public Property SerieId As Integer
#End Region
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_ComprobanteBAL
        ''' <summary>True cuando la última llamada a CancelaComprobante canceló el comprobante ante el SAT.</summary>
        Public Property CanceloDocumento As Boolean

        ''' <summary>Columnas del libro con otro nombre en CLS_ComprobanteInfo.</summary>
        Private Shared ReadOnly OtrosNombres As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"EmisorRazonSocial", "EmisorNombre"}, {"ReceptorRazonSocial", "ReceptorNombre"}, {"TotalAmount", "Total"}, {"Currency", "Moneda"}, {"FolioNumber", Nothing}}

#Region "Lectura y escritura"
        ''' <summary>Libro (nombre) con el Id de MAESTRA; el de las recibidas cuando es 0.</summary>
        Private Function NombreLibro(ByVal BookId As Integer) As String
            If BookId <= 0 Then Return CLS_ReceivedComprobanteBAL.ReceivedBookName
            Dim Libro As Object = SqlHelper.ExecuteScalar("SELECT Nombre FROM MAESTRA WHERE Id = @p0", ConnectionString, BookId)
            If Libro Is Nothing Then Throw New Exception(String.Format("El libro {0} no está registrado.", BookId))
            Return CStr(Libro)
        End Function

        Private Shared Function Propiedad(ByVal Columna As String) As Reflection.PropertyInfo
            Dim Nombre As String = Columna
            If OtrosNombres.ContainsKey(Columna) Then Nombre = OtrosNombres(Columna)
            If Nombre Is Nothing Then Return Nothing
            Dim p As Reflection.PropertyInfo = GetType(CLS_ComprobanteInfo).GetProperty(Nombre, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
            Return If(p IsNot Nothing AndAlso p.CanWrite AndAlso (p.PropertyType.IsPrimitive OrElse p.PropertyType Is GetType(String) OrElse p.PropertyType Is GetType(Date)), p, Nothing)
        End Function

        ''' <summary>Comprobante del renglón Campo = Valor del libro; Nothing cuando no está.</summary>
        Private Function Leer(ByVal Libro As String, ByVal Campo As String, ByVal Valor As Object) As CLS_ComprobanteInfo
            Dim dt As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM {0} WHERE {1} = @p0 ORDER BY Id", CLS_BookStructure.GetTableName(Libro, ConnectionString), Campo), ConnectionString, Valor)
            If dt.Rows.Count = 0 Then Return Nothing
            Dim c As New CLS_ComprobanteInfo
            For Each Columna As DataColumn In dt.Columns
                Dim p As Reflection.PropertyInfo = Propiedad(Columna.ColumnName)
                If p IsNot Nothing AndAlso Not IsDBNull(dt.Rows(0)(Columna)) Then p.SetValue(c, Convert.ChangeType(dt.Rows(0)(Columna), p.PropertyType))
            Next
            c.ComprobanteBookId = New CLS_Book With {.ConnectionString = ConnectionString}.GetBookId(Libro)
            c.OperationBookId = c.ComprobanteBookId
            c.OperationId = c.Id
            Return c
        End Function

        ''' <summary>Escribe en el renglón del comprobante las columnas dadas (sin Columnas: las que tienen propiedad y cambiaron respecto del renglón).</summary>
        Private Function Escribir(ByVal Libro As String, ByVal Info As CLS_ComprobanteInfo, ParamArray Columnas() As String) As Integer
            Dim Tabla As String = CLS_BookStructure.GetTableName(Libro, ConnectionString)
            If Columnas.Length = 0 Then
                Dim Guardado As CLS_ComprobanteInfo = Leer(Libro, "Id", Info.Id)
                Columnas = SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM {0} WHERE 1 = 0", Tabla), ConnectionString).Columns.Cast(Of DataColumn).
                    Select(Function(c) c.ColumnName).Where(Function(n) Not n.Equals("Id", StringComparison.OrdinalIgnoreCase) AndAlso Propiedad(n) IsNot Nothing AndAlso Not Equals(Propiedad(n).GetValue(Info), Propiedad(n).GetValue(Guardado))).ToArray
                If Columnas.Length = 0 Then Return 0
            End If
            Dim Valores As Object() = Columnas.Select(Function(n) As Object
                                                          Dim v As Object = Propiedad(n).GetValue(Info)
                                                          Return If(TypeOf v Is Date AndAlso CDate(v) = Date.MinValue, Nothing, v)
                                                      End Function).Concat({Info.Id}).ToArray
            Return SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET {1} WHERE Id = @p{2}", Tabla, String.Join(", ", Columnas.Select(Function(n, i) String.Format("{0} = @p{1}", n, i))), Columnas.Length),
                                             ConnectionString, Valores)
        End Function

        ''' <summary>El comprobante Id del libro ComprobanteBookId (el de recibidas si es 0).</summary>
        Public Function GetComprobante(ByVal Info As CLS_ComprobanteInfo) As CLS_ComprobanteInfo
            Try
                Return Leer(NombreLibro(Info.ComprobanteBookId), "Id", Info.Id)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ComprobanteBAL.GetComprobante: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>El comprobante con el UUID en el libro dado.</summary>
        Public Function GetComprobante(ByVal UUID As String, ByVal Libro As String) As CLS_ComprobanteInfo
            Try
                Return Leer(Libro, "UUID", UUID)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ComprobanteBAL.GetComprobante: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>Guarda en el libro las columnas del comprobante que cambiaron; las demás quedan como estaban.</summary>
        Public Function Save(ByVal Info As CLS_ComprobanteInfo, ByVal Libro As String) As Integer
            Try
                Return Escribir(Libro, Info)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ComprobanteBAL.Save: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>Guarda el estatus de pago (programado, pagado, fecha y estatus del catálogo).</summary>
        Public Function PagaComprobante(ByVal Info As CLS_ComprobanteInfo) As Integer
            Try
                If Info.IsPaid AndAlso Info.PaidOn = Date.MinValue Then Info.PaidOn = Date.Now
                Return Escribir(NombreLibro(Info.ComprobanteBookId), Info, "IsPaid", "IsProgramado", "PaidOn", "EstadoPagado")
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ComprobanteBAL.PagaComprobante: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>Guarda el estado de cancelación que dio el SAT y la fecha de la consulta.</summary>
        Public Function SetComprobanteVigente(ByVal Info As CLS_ComprobanteInfo) As Integer
            Try
                Info.FechaActualizacionSAT = Date.Now
                Info.EstatusSAT = If(Info.IsCancelledSAT, "CANCELADO", "VIGENTE")
                Return Escribir(NombreLibro(Info.ComprobanteBookId), Info, "IsCancelled", "IsCancelledSAT", "CancelledOn", "CancelledOnSAT", "EstatusSAT", "FechaActualizacionSAT")
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ComprobanteBAL.SetComprobanteVigente: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>Guarda si el comprobante está en Guardata y si allá quedó cancelado.</summary>
        Public Function SetEstatusDeComprobanteRespectoAGuardata(ByVal Info As CLS_ComprobanteInfo) As Integer
            Try
                Return Escribir(NombreLibro(Info.ComprobanteBookId), Info, "IsInGuardata", "IsCancelledInGuardata")
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ComprobanteBAL.SetEstatusDeComprobanteRespectoAGuardata: {0}", ex.Message))
            End Try
        End Function
#End Region

#Region "Estado ante el SAT y cancelación"
        ''' <summary>Estado del CFDI ante el SAT en mayúsculas: VIGENTE, CANCELADO o NO ENCONTRADO.</summary>
        Public Function EstatusAnteSAT(ByVal RfcEmisor As String, ByVal RfcReceptor As String, ByVal Total As Double, ByVal UUID As String) As String
            Return GetCfdiStatus(RfcEmisor, RfcReceptor, Total, UUID).Estado.ToUpper
        End Function

        ''' <summary>
        ''' Pide al SAT cancelar el comprobante con el motivo; si el SAT lo acepta lo marca cancelado con su acuse.
        ''' Regresa los renglones que cambió (0 si el SAT no lo canceló).
        ''' </summary>
        Public Function CancelaComprobante(ByVal Info As CLS_ComprobanteInfo, ByVal Motivo As String, ByVal UUIDSustitucion As String, ByVal Sustituir As Boolean) As Integer
            Try
                CanceloDocumento = False
                Info.AcuseCancelacion = New CLS_CancelacionCFDI().CancelarCFDI(Info.UUID, Info.EmisorRFC, Info.ReceptorRfc, Info.Total, Motivo)
                Info.IsCancelled = True
                Info.CancelledOn = Date.Now
                Dim n As Integer = Escribir(NombreLibro(Info.ComprobanteBookId), Info, "IsCancelled", "CancelledOn", "AcuseCancelacion")
                CanceloDocumento = n > 0
                Return n
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ComprobanteBAL.CancelaComprobante: {0}", ex.Message))
            End Try
        End Function
#End Region

#Region "Ediciones por renglón"
        Private Function Actualizar(ByVal Libro As String, ByVal Asignacion As String, ByVal Id As Integer, ParamArray Valores() As Object) As Integer
            Return SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET {1} WHERE Id = @p{2}", CLS_BookStructure.GetTableName(Libro, ConnectionString), Asignacion, Valores.Length),
                                             ConnectionString, Valores.Concat({CObj(Id)}).ToArray)
        End Function

        ''' <summary>Invierte la marca de validación interna del renglón.</summary>
        Public Function UpdateValInterna(ByVal Libro As String, ByVal Id As Integer) As Integer
            Return Actualizar(Libro, "ValInterna = 1 - ValInterna", Id)
        End Function

        Public Function UpdateComentario(ByVal Libro As String, ByVal Id As Integer, ByVal Comentario As String) As Integer
            Return Actualizar(Libro, "Comentario = @p0", Id, Comentario)
        End Function

        Public Function UpdateReferencia(ByVal Libro As String, ByVal Id As Integer, ByVal Referencia As String) As Integer
            Return Actualizar(Libro, "Referencia = @p0", Id, Referencia)
        End Function

        ''' <summary>Asigna la referencia a las recibidas de la lista de UUIDs ('A','B',...).</summary>
        Public Function UpdateReferencia(ByVal UUIDs As String, ByVal Referencia As String) As Integer
            Dim Lista As String() = UUIDs.Split(","c).Select(Function(u) u.Trim.Trim("'"c)).ToArray
            Return SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET Referencia = @p0 WHERE UUID IN ({1})", CLS_BookStructure.GetTableName(CLS_ReceivedComprobanteBAL.ReceivedBookName, ConnectionString),
                                                           String.Join(", ", Lista.Select(Function(u, i) "@p" & (i + 1)))), ConnectionString, {CObj(Referencia)}.Concat(Lista).ToArray)
        End Function

        ''' <summary>Liga la recibida con UUID a su documento de SAP (documento, moneda e importe).</summary>
        Public Function UpdateSAP(ByVal Libro As String, ByVal UUID As String, ByVal DocSAP As String, ByVal MonSAP As String, ByVal ImporteSAP As String) As Integer
            Return SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET DocSAP = @p0, MonSAP = @p1, ImporteSAP = @p2 WHERE UUID = @p3", CLS_BookStructure.GetTableName(Libro, ConnectionString)),
                                             ConnectionString, DocSAP, MonSAP, Val(ImporteSAP), UUID)
        End Function
#End Region

#Region "Anexos"
        Public Function GetUploadPDFFileName(ByVal BookId As Integer, ByVal Id As Integer, ByVal Campo As String, ByVal ConnectionString As String) As String
            Return New CoreFoundation.eBook.BusinessLayer.CLS_FileFieldAttachmentBAL With {.ConnectionString = ConnectionString}.GetFileName(BookId, "pdf", Id, Campo)
        End Function

        Public Sub UploadPDFFILe(ByVal BookId As Integer, ByVal Id As Integer, ByVal Campo As String, ByVal Archivo As String, ByVal ConnectionString As String)
            Call New CoreFoundation.eBook.BusinessLayer.CLS_FileFieldAttachmentBAL With {.ConnectionString = ConnectionString}.UploadFile(BookId, "E", Id, Campo, [GLOBAL].gUsuario?.Iniciales, Archivo)
        End Sub
#End Region
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_ComprobanteBAL
#Region "Lista de recibidas"
        ''' <summary>
        ''' Renglones del libro de recibidas que cumplen Condicion (con los valores @p0, @p1, ...), con las columnas que
        ''' muestran las ventanas: los datos del CFDI, su estado ante el SAT y en Guardata, su estatus de pago (IMAGE,
        ''' como lo marca InvoiceValidationForm: True programado, False pagado, nulo sin estatus), el correo y la clave
        ''' del proveedor, si tiene anexos y si trae complementos.
        ''' </summary>
        Private Function Recibidas(ByVal Libro As String, ByVal Condicion As String, ParamArray Valores() As Object) As DataTable
            CLS_ReceivedComprobanteBAL.GetReceivedBookStructure("ValidaNet").Install(ConnectionString)
            SqlHelper.ExecuteNonQuery(String.Format("CREATE VIEW IF NOT EXISTS eFact_SRecibidas09 AS SELECT * FROM {0}", CLS_BookStructure.GetTableName(Libro, ConnectionString)), ConnectionString)
            Dim BookId As Integer = New CLS_Book With {.ConnectionString = ConnectionString}.GetBookId(Libro)
            Dim Sql As String = String.Format("SELECT r.Id AS NUM_DOC, r.FHA_ALTA, r.USUARIO, CASE r.TipoDeComprobante WHEN 'I' THEN 'Ingreso' WHEN 'E' THEN 'Egreso' WHEN 'P' THEN 'Pago' " &
                "WHEN 'T' THEN 'Traslado' WHEN 'N' THEN 'Nómina' ELSE r.TipoDeComprobante END AS TYPEDESCRIPTION, s.Email AS EMAIL, r.Serie AS FOLIOSERIES, r.Folio AS FOLIONUMBER, " &
                "r.InvoiceDate AS INVOICEDATE, r.InvoiceDate AS FECHATIMBRADO, s.Id AS EMISORCLAVE, r.EmisorRFC AS EMISORRFC, r.EmisorRazonSocial AS EMISORNAME, r.SubTotal AS SUBTOTAL, " &
                "0.0 AS DESCUENTO, COALESCE(r.Iva, r.TotalAmount - r.SubTotal) AS IVA, " &
                "COALESCE(r.IvaRetenido, 0) AS IVARETENIDO, COALESCE(r.IsrRetenido, 0) AS ISRRETENIDO, r.TotalAmount AS TOTAL, r.IsInGuardata AS ISSENT, r.IsCancelled AS ISCANCELLED, " &
                "r.IsCancelledSAT AS ISCANCELLEDSAT, @p{0} AS BOOKID, r.Currency AS MONEDA, r.DocSAP AS DOCSAP, r.MonSAP AS MONSAP, r.ImporteSAP AS IMPORTESAP, r.ValInterna AS VALINTERNA, " &
                "1 AS PARIDAD, '' AS DEPARTAMENTO, r.IsInGuardata AS ISINGUARDATA, CASE WHEN r.IsPaid = 1 THEN 0 WHEN r.IsProgramado = 1 THEN 1 END AS IMAGE, r.IsProgramado AS ISPROGRAMADO, r.IsPaid AS ISPAID, r.PaidOn AS PAIDON, " &
                "r.IsCancelledInGuardata AS ISCANCELLEDINGUARDATA, e.Nombre AS NOMBRE, '' AS SUCURSAL, CASE WHEN r.Currency = 'MXN' THEN 0 ELSE r.SubTotal END AS SUBTOTAL_MONEXT, " &
                "CASE WHEN r.Currency = 'MXN' THEN 0 ELSE COALESCE(r.Iva, 0) END AS IVA_MONEXT, CASE WHEN r.Currency = 'MXN' THEN 0 ELSE r.TotalAmount END AS TOTAL_MONEXT, " &
                "r.USUARIO AS ULTIMOUSUARIO, r.Referencia AS REFERENCIA, r.EstatusSAT AS ESTATUSSAT, r.FechaActualizacionSAT AS FECHAACTUALIZACIONSAT, 0 AS LISTANEGRA, " &
                "r.FormaPago AS FORMADEPAGO, r.MetodoDePago AS METODODEPAGO, r.MetodoDePago AS METODOPAGO, r.Comentario AS OBSERVACIONES, r.FHA_ALTA AS FHAINICIALXML, " &
                "CASE WHEN r.IsValid = 1 THEN 'VIGENTE' ELSE '' END AS ESTATUSINISAT, r.MENSAJE, r.VERSION, r.NumeroControl AS NOCONTROL, " &
                "EXISTS (SELECT 1 FROM {1} a WHERE a.BookId = @p{0} AND a.RecordId = r.Id) AS HASATTACHMENT, " &
                "CASE WHEN r.CFDXML LIKE '%Complemento>%<%:Pagos%' OR r.CFDXML LIKE '%ImpuestosLocales%' THEN 1 ELSE 0 END AS COMPLEMENTOS, r.UUID " &
                "FROM {2} r LEFT JOIN {3} s ON s.Rfc = r.EmisorRFC LEFT JOIN {4} e ON e.Id = r.EstadoPagado WHERE {5} ORDER BY r.InvoiceDate, r.Id", Valores.Length,
                CLS_BookStructure.GetTableName(CoreFoundation.eBook.BusinessLayer.CLS_FileFieldAttachmentBAL.BookName, ConnectionString), CLS_BookStructure.GetTableName(Libro, ConnectionString),
                CLS_BookStructure.GetTableName("Supplier", ConnectionString), CLS_BookStructure.GetTableName(ClS_EstatusPagadoBAL.BookName, ConnectionString), Condicion)
            Dim dt As DataTable = SqlHelper.ExecuteDatatable(Sql, ConnectionString, Valores.Concat({CObj(BookId)}).ToArray)
            For Each c As String In {"HASATTACHMENT", "COMPLEMENTOS", "LISTANEGRA", "ISSENT", "IMAGE"}
                Dim Marca As DataColumn = dt.Columns.Add(c & "_", GetType(Boolean))
                For Each r As DataRow In dt.Rows
                    r(Marca) = If(IsDBNull(r(c)), DBNull.Value, CObj(Convert.ToInt64(r(c)) <> 0))
                Next
                dt.Columns.Remove(c)
                Marca.ColumnName = c
            Next
            Return dt
        End Function

        ''' <summary>Recibidas del mes y año de su fecha de factura (año 0: ninguna).</summary>
        Public Function GetComprobantesTable(ByVal Libro As String, ByVal Anio As Integer, ByVal Mes As Integer) As DataTable
            Try
                Return Recibidas(Libro, "YEAR(r.InvoiceDate) = @p0 AND MONTH(r.InvoiceDate) = @p1", Anio, Mes)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ComprobanteBAL.GetComprobantesTable: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Recibidas con fecha de factura desde FechaInicial y antes de FechaFinal (fechas cortas de la cultura en
        ''' uso; vacías: todas), importadas por Usuario (vacío: cualquiera).
        ''' </summary>
        Public Function GetComprobantesTable2(ByVal Libro As String, ByVal FechaInicial As String, ByVal FechaFinal As String, ByVal Usuario As Object) As DataTable
            Try
                Dim Ini As Date = If(String.IsNullOrEmpty(FechaInicial), Date.MinValue, Date.Parse(FechaInicial))
                Dim Fin As Date = If(String.IsNullOrEmpty(FechaFinal), Date.MaxValue, Date.Parse(FechaFinal))
                Return Recibidas(Libro, "r.InvoiceDate >= @p0 AND r.InvoiceDate < @p1 AND (@p2 IN ('', 'Todos') OR r.USUARIO = @p2)", Ini, Fin, Convert.ToString(Usuario))
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ComprobanteBAL.GetComprobantesTable2: {0}", ex.Message))
            End Try
        End Function

        Public Function GetComprobantesTable3(ByVal Libro As String, ByVal Anio As Integer, ByVal Mes As Integer) As DataTable
            Return GetComprobantesTable(Libro, Anio, Mes)
        End Function

        Public Function GetComprobantesTable3(ByVal Libro As String, ByVal FechaInicial As String, ByVal FechaFinal As String, ByVal Usuario As Object) As DataTable
            If String.IsNullOrEmpty(FechaInicial) AndAlso String.IsNullOrEmpty(FechaFinal) Then Return GetComprobantesTable(Libro, 0, 0)
            Return GetComprobantesTable2(Libro, FechaInicial, FechaFinal, Usuario)
        End Function

        ''' <summary>Columnas Campos de la tabla (o vista) Tabla que cumplen Condicion.</summary>
        Public Function GetDBTable(ByVal Tabla As String, ByVal Campos As String, ByVal Condicion As String) As DataTable
            Try
                Return SqlHelper.ExecuteDatatable(String.Format("SELECT {0} FROM {1} WHERE {2}", Campos, Tabla, Condicion), ConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_ComprobanteBAL.GetDBTable: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>UUIDs de la tabla como lista SQL: 'A','B' (o '' sin renglones).</summary>
        Public Function GetListaUUIDsFact(ByVal Tabla As DataTable) As String
            Dim Lista = Tabla.Rows.Cast(Of DataRow).Where(Function(r) Not IsDBNull(r("UUID"))).Select(Function(r) String.Format("'{0}'", r("UUID")))
            Return If(Lista.Any, String.Join(",", Lista), "''")
        End Function

        ''' <summary>Quita de las facturas los comprobantes de pago (los que aparecen como pago en Pagos o son de tipo Pago).</summary>
        Public Function RemoverSeriePago(ByVal Facturas As DataTable, ByVal Pagos As DataTable) As DataTable
            Dim DePago As New HashSet(Of String)(Pagos.Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r("PUUID"))), StringComparer.OrdinalIgnoreCase)
            For Each r As DataRow In Facturas.Rows.Cast(Of DataRow).Where(Function(f) DePago.Contains(Convert.ToString(f("UUID"))) OrElse Convert.ToString(f("TYPEDESCRIPTION")) = "Pago").ToList
                Facturas.Rows.Remove(r)
            Next
            Return Facturas
        End Function

        ''' <summary>
        ''' Pagos de las facturas: los complementos de pago del periodo de la búsqueda (Metodo 0: año y mes de Mes; 1:
        ''' fechas de Dia) y, por cada factura PUE (pagada en una exhibición), un pago por su total en su fecha.
        ''' </summary>
        Public Function GetPagoFacturasPUE(ByVal Metodo As Integer, ByVal Facturas As DataTable, ByVal Pagos As DataTable, ByVal Mes() As String, ByVal Dia() As String) As DataTable
            Dim Tabla As DataTable = Pagos.Clone
            For Each p As DataRow In Pagos.Rows
                Dim f As Date = CDate(p("PFECHA"))
                If Metodo = 0 AndAlso Mes(0) <> "" AndAlso (f.Year <> CInt(Mes(0)) OrElse f.Month <> CInt(Mes(1))) Then Continue For
                If Metodo = 1 AndAlso Dia(0) <> "" AndAlso (f < Date.Parse(Dia(0)) OrElse f >= Date.Parse(Dia(1))) Then Continue For
                Tabla.ImportRow(p)
            Next
            For Each r As DataRow In Facturas.Rows.Cast(Of DataRow).Where(Function(x) Convert.ToString(x("METODODEPAGO")) = "PUE")
                Tabla.Rows.Add(r("UUID"), r("UUID"), r("INVOICEDATE"), r("TOTAL"), r("FOLIOSERIES"), r("FOLIONUMBER"), r("ISCANCELLED"), r("BOOKID"), r("NUM_DOC"))
            Next
            Return Tabla
        End Function
#End Region
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Complementos
    Partial Public Class CLS_RecepcionPagosBAL
        ''' <summary>
        ''' Pagos recibidos (CFDI de tipo P del libro de recibidas) que liquidan alguna de las facturas de la lista
        ''' ('A','B',...): un renglón por documento relacionado, con la factura (UUID), el pago (PUUID), su fecha e
        ''' importe pagado, serie y folio del pago, si está cancelado, y su libro e Id.
        ''' </summary>
        Public Function GetComprobantesByUUIDs(ByVal UUIDs As String, Optional ByVal Direction As CLS_ComprobanteInfo.eCFDDirection = CLS_ComprobanteInfo.eCFDDirection.eIn) As DataTable
            Try
                Dim Tabla As New DataTable
                For Each c As String() In {({"UUID", "String"}), ({"PUUID", "String"}), ({"PFECHA", "DateTime"}), ({"PIMPORTE", "Double"}), ({"FOLIOSERIES", "String"}),
                                           ({"FOLIONUMBER", "String"}), ({"ISCANCELLED", "Boolean"}), ({"PBOOKID", "Int32"}), ({"PID", "Int32"})}
                    Tabla.Columns.Add(c(0), Type.GetType("System." & c(1)))
                Next
                Dim Facturas As New HashSet(Of String)(UUIDs.Split(","c).Select(Function(u) u.Trim.Trim("'"c)).Where(Function(u) u <> ""), StringComparer.OrdinalIgnoreCase)
                If Facturas.Count = 0 Then Return Tabla
                Dim cs As String = [GLOBAL].CONFIG.SystemConnectionString
                Dim Libro As String = CLS_ReceivedComprobanteBAL.ReceivedBookName
                Dim BookId As Integer = New CLS_Book With {.ConnectionString = cs}.GetBookId(Libro)
                Dim dt As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT Id, UUID, Serie, Folio, InvoiceDate, IsCancelled, CFDXML FROM {0} WHERE TipoDeComprobante = 'P'",
                                                                               CLS_BookStructure.GetTableName(Libro, cs)), cs)
                For Each p As DataRow In dt.Rows
                    Dim x As XElement = XElement.Parse(Convert.ToString(p("CFDXML")))
                    For Each Pago As XElement In x.Descendants.Where(Function(e) e.Name.LocalName = "Pago")
                        Dim Fecha As Date = If(Pago.@FechaPago Is Nothing, CDate(p("InvoiceDate")), Date.Parse(Pago.@FechaPago, Globalization.CultureInfo.InvariantCulture))
                        For Each d As XElement In Pago.Elements.Where(Function(e) e.Name.LocalName = "DoctoRelacionado" AndAlso Facturas.Contains(CStr(e.@IdDocumento)))
                            Tabla.Rows.Add(CStr(d.@IdDocumento).ToUpper, p("UUID"), Fecha, Val(CStr(d.@ImpPagado)), p("Serie"), p("Folio"), p("IsCancelled"), BookId, p("Id"))
                        Next
                    Next
                Next
                Return Tabla
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_RecepcionPagosBAL.GetComprobantesByUUIDs: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
