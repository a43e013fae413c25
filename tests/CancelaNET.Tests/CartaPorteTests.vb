Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfase

Public Class CartaPorteTests
    Public Sub New()
        Configuracion.Cargar()
    End Sub

    <Fact>
    Public Sub CreateCfd_ArmaElComprobanteDeLaOperacionYSuAddenda()
        Dim op As New CLS_OperacionInfo With {.Serie = "CP", .Folio = "7", .ReceptorRfc = "XAXX010101000", .ReceptorNombre = "Público en general"}
        op.Conceptos.Add(New CLS_ConceptoInfo With {.Cantidad = 2, .ValorUnitario = 100, .Descripcion = "Flete", .TasaIVA = 0.16})
        op.Conceptos.Add(New CLS_ConceptoInfo With {.Cantidad = 1, .ValorUnitario = 50.5, .Descuento = 0.5, .Descripcion = "Maniobras", .TasaIVA = 0.16})
        ' Flete is 2 × 100 = 200 and Maniobras is 50.5 with a 0.5 discount. That gives a subtotal
        ' of 250.5, IVA of (250.5 − 0.5) × 0.16 = 40 and a total of 250.5 − 0.5 + 40 = 290.
        ' Importe is kept before the discount.
        Dim c As CLS_ComprobanteInfo = New CLS_InterfaseCartaPorte_BAL().CreateCfdWithLorvavexLibrary(New CLS_OperacionBAL, op, New CLS_AddendaInfo With {.Contenido = "<Pedido Numero=""9""/>"})

        Assert.Equal(250.5, c.SubTotal)
        Assert.Equal(40.0, c.TotalImpuestosTrasladados)
        Assert.Equal(290.0, c.Total)
        Assert.Equal({200.0, 50.5}, c.Conceptos.Select(Function(k) k.Importe))
        Dim x As XElement = XElement.Parse(c.Xml)
        ' In the generated XML, Total is written with two decimals and the addenda content appears
        ' as a parsed Pedido element.
        Assert.Equal("290.00", x.@Total)
        Assert.Equal("9", x.Descendants("Pedido").Single.@Numero)
        Assert.False(String.IsNullOrEmpty(c.EmisorRFC))
    End Sub
End Class
