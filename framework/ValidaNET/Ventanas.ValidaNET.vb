' Lo que las ventanas de facturas recibidas de ValidaNET leen y escriben: cada factura del libro eFact_ReceivedCFD
' como CLS_ComprobanteInfo, la tabla de la rejilla con sus columnas, los pagos relacionados, los estatus de pago y su
' historial, la configuración de la ventana y los cambios de una factura (validación interna, comentario,
' referencia, SAP, estatus ante el SAT).
Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.Satelites.Facturak
    Partial Public Class CLS_ComprobanteInfo
        ''' <summary>Respuesta del SAT sobre si el CFDI se puede cancelar.</summary>
        Public Enum eEsCancelable
            NoCancelable = 0
            CancelableSinAceptacion = 1
            CancelableConAceptacion = 2
            CancelablePorSustitucion = 3
            OnlyBySustitution = 3
            Substitution = 3
        End Enum
        Public Property IsCancelled As Boolean
        Public Property isCancelledSAT As Boolean
        Public Property IsPaid As Boolean
        Public Property IsProgramado As Boolean
        ''' <summary>0 sin estatus, 1 programado, 2 pagado, o el Id de otro estatus de pago.</summary>
        Public Property EstadoPagado As Integer
        Public Property CancelledOn As Date
        Public Property CancelledOnSAT As Date
        Public Property IsCancelledInGuardata As Boolean
        Public Property PDFFile As String
    End Class

    Partial Public Class ClS_EstatusPagadoBAL
        ''' <summary>Los estatus de pago (Nombre, num_doc).</summary>
        Public Function GetEstadosPagado() As DataTable
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT Nombre, Id AS num_doc FROM {0} ORDER BY Id", CoreFoundation.eBook.BusinessLayer.CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)), [GLOBAL].CONFIG.SystemConnectionString)
        End Function

        ''' <summary>Nombre del estatus de pago número Indice (1 programado, 2 pagado, 3 remover).</summary>
        Public Function GetEstado(ByVal Indice As Integer) As String
            Dim Estados As DataTable = GetEstadosPagado()
            Return If(Indice >= 1 AndAlso Indice <= Estados.Rows.Count, CStr(Estados.Rows(Indice - 1)("Nombre")), String.Empty)
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_ComprobanteBAL
        Private Shared Function Tabla(ByVal Libro As String) As String
            Return CLS_BookStructure.GetTableName(Libro, [GLOBAL].CONFIG.SystemConnectionString)
        End Function

        ''' <summary>La factura del libro con el UUID; Nothing cuando no está.</summary>
        Public Function GetComprobante(ByVal UUID As String, ByVal Libro As String) As CLS_ComprobanteInfo
            Dim dt As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM {0} WHERE UUID = @p0 ORDER BY Id DESC", Tabla(Libro)), [GLOBAL].CONFIG.SystemConnectionString, UUID)
            Return If(dt.Rows.Count = 0, Nothing, Leer(dt.Rows(0), Libro))
        End Function

        ''' <summary>La factura recibida otra vez leída de su libro (por su UUID).</summary>
        Public Function GetComprobante(ByVal Comprobante As CLS_ComprobanteInfo) As CLS_ComprobanteInfo
            Return GetComprobante(Comprobante.UUID, CLS_ReceivedComprobanteBAL.ReceivedBookName)
        End Function

        Private Shared Function Valor(ByVal r As DataRow, ByVal Columna As String) As Object
            Return If(r.Table.Columns.Contains(Columna) AndAlso Not IsDBNull(r(Columna)), r(Columna), Nothing)
        End Function

        Private Shared Function Leer(ByVal r As DataRow, ByVal Libro As String) As CLS_ComprobanteInfo
            Dim c As New CLS_ComprobanteInfo With {.Id = CInt(r("Id")), .UUID = Convert.ToString(Valor(r, "UUID")), .Version = Convert.ToString(Valor(r, "VERSION")),
                .Serie = Convert.ToString(Valor(r, "Serie")), .Folio = Convert.ToString(Valor(r, "Folio")), .EmisorRFC = Convert.ToString(Valor(r, "EmisorRFC")),
                .EmisorNombre = Convert.ToString(Valor(r, "EmisorRazonSocial")), .ReceptorRfc = Convert.ToString(Valor(r, "ReceptorRFC")), .ReceptorNombre = Convert.ToString(Valor(r, "ReceptorRazonSocial")),
                .Total = Convert.ToDouble(If(Valor(r, "TotalAmount"), 0)), .SubTotal = Convert.ToDouble(If(Valor(r, "SubTotal"), 0)), .Moneda = Convert.ToString(Valor(r, "Currency")),
                .CFDXML = Convert.ToString(Valor(r, "CFDXML")), .IsCancelled = Convert.ToBoolean(If(Valor(r, "IsCancelled"), False)), .isCancelledSAT = Convert.ToBoolean(If(Valor(r, "IsCancelledSAT"), False)),
                .EstadoPagado = Convert.ToInt32(If(Valor(r, "EstadoPagado"), 0)), .IsCancelledInGuardata = Convert.ToBoolean(If(Valor(r, "IsCancelledInGuardata"), False)),
                .PDFFile = Convert.ToString(Valor(r, "PDFFile")), .ComprobanteBookId = New CLS_Book().GetBookId(Libro)}
            c.IsProgramado = c.EstadoPagado = 1 : c.IsPaid = c.EstadoPagado = 2
            c.FolioSeries = c.Serie : c.FolioNumber = c.Folio
            If Valor(r, "InvoiceDate") IsNot Nothing Then c.InvoiceDate = CDate(r("InvoiceDate")) : c.Fecha = c.InvoiceDate
            Return c
        End Function

        ''' <summary>
        ''' Facturas del libro para la rejilla, con las columnas que las ventanas muestran: del año y mes dados (0, 0:
        ''' las del mes en curso) ...
        ''' </summary>
        Public Function GetComprobantesTable3(ByVal Libro As String, ByVal Anio As Integer, ByVal Mes As Integer) As DataTable
            If Anio = 0 Then Anio = Today.Year
            If Mes = 0 Then Mes = Today.Month
            Dim Inicio As New Date(Anio, Mes, 1)
            Return Rejilla(Libro, "InvoiceDate >= @p0 AND InvoiceDate < @p1", Inicio, Inicio.AddMonths(1))
        End Function

        ''' <summary>... o del rango de fechas (vacías: el mes en curso) y, si se da, del usuario que las importó.</summary>
        Public Function GetComprobantesTable3(ByVal Libro As String, ByVal Inicio As String, ByVal Fin As String, ByVal Usuario As String) As DataTable
            Dim Desde As Date = If(String.IsNullOrEmpty(Inicio), New Date(Today.Year, Today.Month, 1), CDate(Inicio))
            Dim Hasta As Date = If(String.IsNullOrEmpty(Fin), Desde.AddMonths(1), CDate(Fin))
            Return Rejilla(Libro, "InvoiceDate >= @p0 AND InvoiceDate < @p1 AND (@p2 = '' OR USUARIO = @p2)", Desde, Hasta, If(Usuario, String.Empty))
        End Function

        Private Shared Function Rejilla(ByVal Libro As String, ByVal Condicion As String, ByVal ParamArray Valores() As Object) As DataTable
            Dim Sql As String = "SELECT r.Id AS NUM_DOC, FHA_ALTA, USUARIO, TipoDeComprobante AS TYPEDESCRIPTION, 0 AS ISSENT, @BookId AS BOOKID, DocSAP AS DOCSAP, MonSAP AS MONSAP, " &
                "ImporteSAP AS IMPORTESAP, ValInterna AS VALINTERNA, 1.0 AS PARIDAD, CASE WHEN EstadoPagado = 1 THEN 1 ELSE 0 END AS ISPROGRAMADO, CASE WHEN EstadoPagado = 2 THEN 1 ELSE 0 END AS ISPAID, " &
                "PaidOn AS PAIDON, SubTotal AS SUBTOTAL_MONEXT, TotalAmount - SubTotal AS IVA_MONEXT, TotalAmount AS TOTAL_MONEXT, USUARIO AS ULTIMOUSUARIO, Referencia AS REFERENCIA, " &
                "CASE WHEN IsCancelledSAT = 1 THEN 'Cancelado' ELSE 'Vigente' END AS ESTATUSSAT, CancelledOnSAT AS FECHAACTUALIZACIONSAT, '' AS LISTANEGRA, FormaPago AS FORMADEPAGO, " &
                "MetodoDePago AS METODODEPAGO, Comentario AS OBSERVACIONES, InvoiceDate AS FHAINICIALXML, 'Vigente' AS ESTATUSINISAT, MENSAJE, VERSION, FileName AS NOCONTROL, " &
                "0.0 AS IVARETENIDO, 0.0 AS ISRRETENIDO, e.Nombre AS NOMBRE, 0 AS HASATTACHMENT, UUID, EmisorRFC AS EMISORRFC, EmisorRazonSocial AS EMISORNAME, EmisorRFC AS EMISORCLAVE, " &
                "Serie AS FOLIOSERIES, Folio AS FOLIONUMBER, InvoiceDate AS INVOICEDATE, InvoiceDate AS FECHATIMBRADO, SubTotal AS SUBTOTAL, 0.0 AS DESCUENTO, TotalAmount - SubTotal AS IVA, " &
                "TotalAmount AS TOTAL, Currency AS MONEDA, IsCancelled AS ISCANCELLED, IsCancelledSAT AS ISCANCELLEDSAT, IsInGuardata AS ISINGUARDATA, IsCancelledInGuardata AS ISCANCELLEDINGUARDATA, " &
                "'' AS EMAIL, '' AS DEPARTAMENTO, '' AS SUCURSAL, '' AS COMPLEMENTOS, CASE WHEN EstadoPagado = 2 THEN 1 ELSE 0 END AS IMAGE FROM {0} r LEFT JOIN {1} e ON e.Id = r.EstadoPagado WHERE {2} ORDER BY InvoiceDate"
            Dim BookId As Integer = New CLS_Book().GetBookId(Libro)
            Return SqlHelper.ExecuteDatatable(String.Format(Sql, Tabla(Libro), Tabla(ClS_EstatusPagadoBAL.BookName), Condicion).Replace("@BookId", CStr(BookId)), [GLOBAL].CONFIG.SystemConnectionString, Valores)
        End Function

        ''' <summary>Los UUID de las facturas de la tabla, entre comillas y separados por comas.</summary>
        Public Function GetListaUUIDsFact(ByVal Facturas As DataTable) As String
            Return String.Join(",", Facturas.Rows.Cast(Of DataRow).Select(Function(r) String.Format("'{0}'", Convert.ToString(r("UUID")).Replace("'", "''"))))
        End Function

        ''' <summary>Las facturas sin los complementos de pago (tipo P), que se muestran con la factura que pagan.</summary>
        Public Function RemoverSeriePago(ByVal Facturas As DataTable, ByVal Pagos As DataTable) As DataTable
            For Each r As DataRow In Facturas.Select("TYPEDESCRIPTION = 'P'")
                Facturas.Rows.Remove(r)
            Next
            Return Facturas
        End Function

        ''' <summary>Pagos de las facturas de la tabla: los complementos relacionados más, para las PUE, el propio pago.</summary>
        Public Function GetPagoFacturasPUE(ByVal MetodoBusqueda As Integer, ByVal Facturas As DataTable, ByVal Pagos As DataTable, ByVal Mes() As String, ByVal Dia() As String) As DataTable
            Dim Resultado As DataTable = Pagos.Copy
            For Each f As DataRow In Facturas.Select("METODODEPAGO = 'PUE'")
                Resultado.Rows.Add(f("UUID"), f("UUID"), f("INVOICEDATE"), f("TOTAL"), f("FOLIOSERIES"), f("FOLIONUMBER"), f("ISCANCELLED"), f("BOOKID"), f("NUM_DOC"))
            Next
            Return Resultado
        End Function

        Private Shared Sub Cambiar(ByVal Libro As String, ByVal Id As Integer, ByVal Asignacion As String, ByVal ParamArray Valores() As Object)
            Dim Parametros As New List(Of Object)(Valores) From {Id}
            SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET {1} WHERE Id = @p{2}", Tabla(Libro), Asignacion, Valores.Length), [GLOBAL].CONFIG.SystemConnectionString, Parametros.ToArray)
        End Sub

        ''' <summary>Cambia la marca de validación interna de la factura.</summary>
        Public Sub UpdateValInterna(ByVal Libro As String, ByVal Id As Integer)
            Cambiar(Libro, Id, "ValInterna = 1 - IFNULL(ValInterna, 0)")
        End Sub
        Public Sub UpdateComentario(ByVal Libro As String, ByVal Id As Integer, ByVal Comentario As String)
            Cambiar(Libro, Id, "Comentario = @p0", Comentario)
        End Sub
        Public Sub UpdateReferencia(ByVal Libro As String, ByVal Id As Integer, ByVal Referencia As String)
            Cambiar(Libro, Id, "Referencia = @p0", Referencia)
        End Sub
        ''' <summary>Anota en la factura con el UUID su documento, moneda e importe en SAP.</summary>
        Public Sub UpdateSAP(ByVal Libro As String, ByVal UUID As String, ByVal DocSAP As String, ByVal MonSAP As String, ByVal ImporteSAP As String)
            SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET DocSAP = @p0, MonSAP = @p1, ImporteSAP = @p2 WHERE UUID = @p3", Tabla(Libro)), [GLOBAL].CONFIG.SystemConnectionString, DocSAP, MonSAP, ImporteSAP, UUID)
        End Sub

        ''' <summary>Guarda el estatus de pago de la factura (EstadoPagado; 2 anota la fecha de pago); regresa las filas cambiadas.</summary>
        Public Function PagaComprobante(ByVal Comprobante As CLS_ComprobanteInfo) As Integer
            Return SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET EstadoPagado = @p0, PaidOn = CASE WHEN @p0 = 2 THEN NOW() ELSE PaidOn END WHERE UUID = @p1", Tabla(CLS_ReceivedComprobanteBAL.ReceivedBookName)),
                                             [GLOBAL].CONFIG.SystemConnectionString, Comprobante.EstadoPagado, Comprobante.UUID)
        End Function

        ''' <summary>Estado del CFDI ante el SAT: VIGENTE, CANCELADO o el texto que dé.</summary>
        Public Function EstatusAnteSAT(ByVal RfcEmisor As String, ByVal RfcReceptor As String, ByVal Total As Double, ByVal UUID As String) As String
            Return GetCfdiStatus(RfcEmisor, RfcReceptor, Total, UUID).Estado.ToUpper
        End Function

        ''' <summary>Guarda en la factura su estado ante el SAT (cancelada y fechas); regresa las filas cambiadas.</summary>
        Public Function SetComprobanteVigente(ByVal Comprobante As CLS_ComprobanteInfo) As Integer
            Return SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET IsCancelled = @p0, IsCancelledSAT = @p1, CancelledOn = @p2, CancelledOnSAT = @p3 WHERE UUID = @p4", Tabla(CLS_ReceivedComprobanteBAL.ReceivedBookName)),
                                             [GLOBAL].CONFIG.SystemConnectionString, Comprobante.IsCancelled, Comprobante.isCancelledSAT, If(Comprobante.CancelledOn = Date.MinValue, Nothing, CType(Comprobante.CancelledOn, Object)),
                                             If(Comprobante.CancelledOnSAT = Date.MinValue, Nothing, CType(Comprobante.CancelledOnSAT, Object)), Comprobante.UUID)
        End Function

        ''' <summary>Guarda si la factura está cancelada también en Guardata.</summary>
        Public Sub SetEstatusDeComprobanteRespectoAGuardata(ByVal Comprobante As CLS_ComprobanteInfo)
            SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET IsCancelledInGuardata = @p0 WHERE UUID = @p1", Tabla(CLS_ReceivedComprobanteBAL.ReceivedBookName)), [GLOBAL].CONFIG.SystemConnectionString,
                                      Comprobante.IsCancelledInGuardata, Comprobante.UUID)
        End Sub

        ''' <summary>Guarda el archivo PDF anexo de la factura.</summary>
        Public Sub Save(ByVal Comprobante As CLS_ComprobanteInfo, ByVal Libro As String)
            SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET PDFFile = @p0 WHERE UUID = @p1", Tabla(Libro)), [GLOBAL].CONFIG.SystemConnectionString, Comprobante.PDFFile, Comprobante.UUID)
        End Sub
    End Class

    Partial Public Class CLS_Configurar_Formulario_BAL
        ''' <summary>Búsqueda de la ventana: 0 por año y mes, 1 por usuario y fechas.</summary>
        Public Function MetodoBusquedaActual(ByVal Formulario As String) As Integer
            Dim Valor As Object = SqlHelper.ExecuteScalar(String.Format("SELECT Valor FROM {0} WHERE Formulario = @p0 AND Componente = 'MetodoBusqueda'", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                                          [GLOBAL].CONFIG.SystemConnectionString, Formulario)
            Return If(Convert.ToString(Valor) = "UsuarioxFechas", 1, 0)
        End Function

        ''' <summary>Componentes de la ventana del tipo dado (M: menú) con su estatus.</summary>
        Public Function GetComponente(ByVal Formulario As String, ByVal Tipo As String) As DataTable
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT Componente, Valor, Estatus FROM {0} WHERE Formulario = @p0 AND Componente <> 'MetodoBusqueda'", CLS_BookStructure.GetTableName(BookName, [GLOBAL].CONFIG.SystemConnectionString)),
                                              [GLOBAL].CONFIG.SystemConnectionString, Formulario)
        End Function
    End Class


    Public Class CLS_HistorialEstatusPagadoInfo
        Public Property Id As Integer
        Public Property UUID As String
        Public Property Estatus As String
        Public Property Usuario As String
        Public Property Fecha As Date = Date.Now
        Public Property ComprobanteBookId As Integer
        Public Property ComprobanteId As Integer
    End Class

    Partial Public Class CLS_HistorialEstatusPagadoBAL
        Public Function Insert(ByVal Info As CLS_HistorialEstatusPagadoInfo) As Integer
            If String.IsNullOrEmpty(Info.Usuario) AndAlso [GLOBAL].gUsuario IsNot Nothing Then Info.Usuario = [GLOBAL].gUsuario.Login
            GetBookStructure("ValidaNet").Install([GLOBAL].CONFIG.SystemConnectionString)
            Return CLS_LibroEntidades.Guardar("HistorialEstatusPagado", Info, [GLOBAL].CONFIG.SystemConnectionString)
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Complementos
    Partial Public Class CLS_RecepcionPagosBAL
        ''' <summary>
        ''' Pagos recibidos (libro RecPagosDoctos) de las facturas con los UUID de la lista ('A','B'): UUID de la factura,
        ''' PUUID del pago, su fecha, importe, serie y folio, si está cancelado, y su libro e Id.
        ''' </summary>
        Public Function GetComprobantesByUUIDs(ByVal UUIDs As String) As DataTable
            Dim Lista() As String = UUIDs.Split(","c).Select(Function(u) u.Trim.Trim("'"c)).Where(Function(u) u <> String.Empty).ToArray
            Dim Pagos As String = CLS_BookStructure.GetTableName("RecPagosDoctos", [GLOBAL].CONFIG.SystemConnectionString)
            Dim Recibidas As String = CLS_BookStructure.GetTableName(CLS_ReceivedComprobanteBAL.ReceivedBookName, [GLOBAL].CONFIG.SystemConnectionString)
            Dim Filtro As String = If(Lista.Length = 0, "1 = 0", String.Format("d.UUID IN ({0})", String.Join(", ", Lista.Select(Function(u, i) "@p" & i))))
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT d.UUID, d.PUUID, p.InvoiceDate AS PFECHA, d.ImpPagado AS PIMPORTE, p.Serie AS FOLIOSERIES, p.Folio AS FOLIONUMBER, " &
                                                            "IFNULL(p.IsCancelled, 0) AS ISCANCELLED, {3} AS PBOOKID, p.Id AS PID FROM {0} d LEFT JOIN {1} p ON p.UUID = d.PUUID WHERE {2}",
                                                            Pagos, Recibidas, Filtro, New CLS_Book().GetBookId(CLS_ReceivedComprobanteBAL.ReceivedBookName)), [GLOBAL].CONFIG.SystemConnectionString, Lista)
        End Function
    End Class
End Namespace
