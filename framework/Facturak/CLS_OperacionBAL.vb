Imports System.Xml.Linq
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks

Namespace LORVAVEX.MINETRA.Satelites.Facturak
    ''' <summary>
    ''' Operación de venta que se va a facturar: folio, cliente y conceptos.
    ''' </summary>
    Public Class CLS_OperacionInfo
        Public Property Id As Integer
        Public Property Serie As String
        Public Property Folio As String
        ''' <summary>
        ''' The date defaults to the moment the object is created; it becomes the Fecha of the
        ''' voucher unless it is assigned.
        ''' </summary>
        Public Property Fecha As Date = Date.Now
        Public Property ReceptorRfc As String
        Public Property ReceptorNombre As String
        ''' <summary>
        ''' The currency defaults to MXN and is copied as is to the Moneda attribute.
        ''' </summary>
        Public Property Moneda As String = "MXN"
        ''' <summary>
        ''' The list starts out empty; an operation that still has no concepts is rejected by
        ''' CreateCfdWithLorvavexLibrary2.
        ''' </summary>
        Public Property Conceptos As New List(Of CLS_ConceptoInfo)
    End Class

    ''' <summary>
    ''' Addenda que el cliente pide anexar a sus comprobantes.
    ''' </summary>
    Public Class CLS_AddendaInfo
        Public Property Nombre As String
        ''' <summary>XML de la addenda.</summary>
        Public Property Contenido As String
    End Class

    ''' <summary>
    ''' Facturación de operaciones.
    ''' </summary>
    Partial Public Class CLS_OperacionBAL
        ''' <summary>
        ''' Version 4.0 voucher namespace; ArmarXml uses it for the root and every child element.
        ''' </summary>
        Private Shared ReadOnly cfdi As XNamespace = "http://www.sat.gob.mx/cfd/4"

        ''' <summary>
        ''' Arma el comprobante de la operación: emisor (la compañía), receptor, conceptos con su
        ''' importe, totales con el IVA trasladado, la addenda (si la hay) y el XML sin sello.
        ''' </summary>
        Public Function CreateCfdWithLorvavexLibrary2(ByVal OperacionInfo As CLS_OperacionInfo, ByVal AddendaInfo As CLS_AddendaInfo) As CLS_ComprobanteInfo
            Try
                ' A null operation or one without concepts is rejected before the company is read.
                ' Every failure in this method, including those from ArmarXml, is rethrown with
                ' the method name prefixed to the message.
                If OperacionInfo Is Nothing OrElse OperacionInfo.Conceptos.Count = 0 Then Throw New Exception("La operación no tiene conceptos.")
                Dim Compania As CLS_CompaniaInfo = (New CLS_CompaniaBAL).GetCompaniaInfo
                If Compania Is Nothing Then Throw New Exception("No se ha configurado la información de compañía emisora en el sistema")
                ' Without an AddendaInfo, the null-conditional leaves Addenda as Nothing, and
                ' ArmarXml then emits no Addenda element.
                Dim c As New CLS_ComprobanteInfo With {.Serie = OperacionInfo.Serie, .Folio = OperacionInfo.Folio, .Fecha = OperacionInfo.Fecha,
                    .EmisorRFC = Compania.Rfc, .EmisorNombre = Compania.RazonSocial, .ReceptorRfc = OperacionInfo.ReceptorRfc,
                    .ReceptorNombre = OperacionInfo.ReceptorNombre, .Moneda = OperacionInfo.Moneda, .Addenda = AddendaInfo?.Contenido}
                For Each o As CLS_ConceptoInfo In OperacionInfo.Conceptos
                    ' Each line amount is quantity times unit value, rounded to two decimals. For
                    ' example, 3 × 10.10 gives 30.30.
                    Dim k As New CLS_ConceptoInfo With {.Cantidad = o.Cantidad, .Unidad = o.Unidad, .Descripcion = o.Descripcion, .ValorUnitario = o.ValorUnitario,
                        .Descuento = o.Descuento, .TasaIVA = o.TasaIVA, .Importe = Math.Round(o.Cantidad * o.ValorUnitario, 2)}
                    c.Conceptos.Add(k)
                    ' SubTotal adds the already rounded line amounts, so it is the exact sum of
                    ' the Importe values written in the XML.
                    c.SubTotal += k.Importe
                    c.Descuento += k.Descuento
                    ' VAT is computed per concept on the amount after its discount and rounded
                    ' before it is added. For example, Importe 100, Descuento 10 and TasaIVA 0.16
                    ' add 14.40.
                    c.TotalImpuestosTrasladados += Math.Round((k.Importe - k.Descuento) * k.TasaIVA, 2)
                Next
                ' Continuing that example, the total is 100 − 10 + 14.40 = 104.40, rounded again
                ' to absorb floating-point residue.
                c.Total = Math.Round(c.SubTotal - c.Descuento + c.TotalImpuestosTrasladados, 2)
                ' The XML is built last because it reads the totals and concepts filled in above;
                ' it carries no seal.
                c.Xml = ArmarXml(c).ToString
                Return c
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_OperacionBAL.CreateCfdWithLorvavexLibrary2: {0}", ex.Message))
            End Try
        End Function

        Private Shared Function ArmarXml(ByVal c As CLS_ComprobanteInfo) As XElement
            ' The invariant culture keeps the decimal point as "." with two decimals, whatever the
            ' machine's regional settings are.
            Dim Importe As Func(Of Double, String) = Function(v) v.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
            ' The root declares the cfdi prefix, and all child elements use that namespace. The
            ' date is written without a time zone, and the voucher type is always "I". A blank
            ' Addenda yields Nothing, which XElement ignores. Otherwise its text is parsed, so
            ' malformed addenda XML throws.
            Return New XElement(cfdi + "Comprobante", New XAttribute(XNamespace.Xmlns + "cfdi", cfdi),
                New XAttribute("Version", "4.0"), New XAttribute("Serie", If(c.Serie, "")), New XAttribute("Folio", If(c.Folio, "")),
                New XAttribute("Fecha", c.Fecha.ToString("yyyy-MM-ddTHH:mm:ss")), New XAttribute("SubTotal", Importe(c.SubTotal)),
                New XAttribute("Descuento", Importe(c.Descuento)), New XAttribute("Moneda", c.Moneda), New XAttribute("Total", Importe(c.Total)),
                New XAttribute("TipoDeComprobante", "I"),
                New XElement(cfdi + "Emisor", New XAttribute("Rfc", c.EmisorRFC), New XAttribute("Nombre", If(c.EmisorNombre, ""))),
                New XElement(cfdi + "Receptor", New XAttribute("Rfc", If(c.ReceptorRfc, "")), New XAttribute("Nombre", If(c.ReceptorNombre, ""))),
                New XElement(cfdi + "Conceptos", c.Conceptos.Select(Function(k) New XElement(cfdi + "Concepto",
                    New XAttribute("Cantidad", k.Cantidad), New XAttribute("ClaveUnidad", k.Unidad), New XAttribute("Descripcion", If(k.Descripcion, "")),
                    New XAttribute("ValorUnitario", Importe(k.ValorUnitario)), New XAttribute("Importe", Importe(k.Importe)), New XAttribute("Descuento", Importe(k.Descuento))))),
                New XElement(cfdi + "Impuestos", New XAttribute("TotalImpuestosTrasladados", Importe(c.TotalImpuestosTrasladados))),
                If(String.IsNullOrWhiteSpace(c.Addenda), Nothing, New XElement(cfdi + "Addenda", XElement.Parse(c.Addenda))))
        End Function
    End Class
End Namespace
