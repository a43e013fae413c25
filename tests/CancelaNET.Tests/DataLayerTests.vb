Imports LORVAVEX.MINETRA.Satelites.CancelaNET.DataLayer
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects

Public Class DataLayerTests
    Public Sub New()
        Configuracion.Cargar()
    End Sub

    <Fact>
    Public Sub WebServiceConfig_GuardaActualizaYLee()
        Dim dal As New CLS_WebServiceConfig_DAL
        Dim clave As String = "CALTAZA-" & Guid.NewGuid.ToString("N").Substring(0, 8)
        ' Insert returns the new row's Id, and Update returns the number of rows changed, which is
        ' one here.
        Dim id As Integer = dal.Insert(New CLS_WebServiceConfig_Info With {.Clave = clave, .URL = "http://127.0.0.1:1/a", .XMLNS = "urn:a"})
        Assert.True(id > 0)
        Assert.Equal(1, dal.Update(New CLS_WebServiceConfig_Info With {.Id = id, .Clave = clave, .URL = "http://127.0.0.1:1/b", .XMLNS = "urn:b"}))
        ' The record reads back by Clave and by Id with the updated values. An Id that does not
        ' exist gives Nothing.
        Dim leido As CLS_WebServiceConfig_Info = dal.GetEntityObject(clave)
        Assert.Equal(id, leido.Id)
        Assert.Equal("http://127.0.0.1:1/b", leido.URL)
        Assert.Equal("urn:b", dal.GetEntityObject(id).XMLNS)
        Assert.Null(dal.GetEntityObject(-1))
    End Sub

    <Fact>
    Public Sub ComprobantesACancelar_GuardaYConsultaVigentesYAcuses()
        Dim dal As New CLS_ComprobantesACancelar_DAL
        Dim uuid1 As String = Guid.NewGuid.ToString.ToUpper
        Dim uuid2 As String = Guid.NewGuid.ToString.ToUpper
        Dim id1 As Integer = dal.Insert(New CLS_ComprobantesACancelar_Info With {.UUID = uuid1, .Serie = "A", .Folio = "1", .RFCEmisor = "AAA010101AAA", .RFCReceptor = "XAXX010101000", .Total = 116.5, .FechaEmision = New Date(2026, 1, 2)})
        ' The second record fills only a few fields. It is then marked cancelled with an acuse, so
        ' the two queries below can tell the records apart.
        Dim id2 As Integer = dal.Insert(New CLS_ComprobantesACancelar_Info With {.UUID = uuid2, .Serie = "A", .Folio = "2", .Total = 10})
        Dim c2 As CLS_ComprobantesACancelar_Info = dal.GetEntityObject(id2)
        c2.Cancelado = True : c2.Acuse = "<Acuse/>" : c2.Estatus = "Cancelado"
        Assert.Equal(1, dal.Update(c2))

        Dim c1 As CLS_ComprobantesACancelar_Info = dal.GetEntityObject(uuid1)
        Assert.Equal(id1, c1.Id)
        Assert.Equal(116.5, c1.Total)
        Assert.Equal(New Date(2026, 1, 2), c1.FechaEmision)
        ' A date that was never set reads back as Date.MinValue, and GetId gives 0 for an unknown
        ' UUID.
        Assert.Equal(Date.MinValue, c1.FechaTimbrado)
        Assert.True(dal.GetEntityObject(uuid2).Cancelado)
        Assert.Equal(id2, dal.GetId(uuid2))
        Assert.Equal(0, dal.GetId("no-existe"))

        ' GetVigentes leaves out cancelled records, while GetAcuses lists both records.
        Dim vigentes As DataTable = dal.GetVigentes()
        Assert.Contains(vigentes.Rows.Cast(Of DataRow), Function(r) CStr(r("UUID")) = uuid1)
        Assert.DoesNotContain(vigentes.Rows.Cast(Of DataRow), Function(r) CStr(r("UUID")) = uuid2)
        Dim acuses As DataTable = dal.GetAcuses()
        Assert.Contains(acuses.Rows.Cast(Of DataRow), Function(r) CStr(r("UUID")) = uuid1)
        Assert.Contains(acuses.Rows.Cast(Of DataRow), Function(r) CStr(r("UUID")) = uuid2)
    End Sub

    <Fact>
    Public Sub ComprobantesACancelar_UuidConApostrofeNoRompeLaConsulta()
        Dim dal As New CLS_ComprobantesACancelar_DAL
        ' A UUID containing quotes is taken as a plain value, so the lookup finds nothing instead
        ' of failing or matching other rows.
        Assert.Null(dal.GetEntityObject("x' OR '1'='1"))
    End Sub
End Class
