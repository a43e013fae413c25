Imports System.Collections.Specialized
Imports System.IO
Imports System.Net
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.EntityObjects
Imports LORVAVEX.PROCNASA

''' <summary>
''' Las opciones de línea de comandos de CancelaNet sobre las solicitudes de cancelación de los proveedores
''' (consultar al SAT, aceptar, rechazar) y la prueba del correo de aviso, con las llamadas que hace cada
''' opción (sus mensajes modales se prueban a mano).
''' </summary>
Public Class CancelacionesOpcionesTests
    Private Const Proveedor As String = "PRV010101AB2"
    Private ReadOnly Compania As String

    Public Sub New()
        Configuracion.Cargar()
        Compania = New CLS_CompaniaBAL().GetCompaniaInfo.Rfc
    End Sub

    ''' <summary>(6) Opción -1043518210: LoadLicense del proyecto y consulta al SAT de las solicitudes de los proveedores.</summary>
    <Fact>
    Public Sub ConsultarRespuestasAProveedores_DaDeAltaLaSolicitudPendiente()
        Dim uuid As String = SolicitudEnElSat(232.5)
        Assert.True(SatelliteLauncher.LoadLicense(1))
        Dim cfdi As New CLS_CancelacionCFDI With {.InvoiceFunctions = New eFacturasWinForms.CLS_Invoices, .Interface2Guardata = New eFacturasWinForms.CLS_Interface2Guardata}
        Dim mensajes As New List(Of String)
        Assert.True(cfdi.ConsultarRespuestasPendientesAProveedores(mensajes, True))

        Dim info As CLS_FacturasCancelacion_Info = New CLS_FacturasCancelacion_BAL().GetCancelacionInfo(uuid)
        Assert.Equal(CLS_FacturasCancelacion_Info.eTipoCancelacion.Recibidas, info.Tipo)
        Assert.Equal(CInt(CLS_ComprobanteInfo.eEstatusCancelacion.SolicitudPendiente), info.EstatusCancelacion)
        Assert.Equal({Proveedor, Compania, "232.5"}, {info.RFCEmisor, info.RFCReceptor, CStr(info.Total)})
        Assert.Contains(uuid, cfdi.LastConsultedUUIDs)
        Assert.Contains(mensajes, Function(m) m.Contains(uuid))
        ' Una segunda consulta no la vuelve a dar de alta.
        Assert.True(cfdi.ConsultarRespuestasPendientesAProveedores(New List(Of String), True))
        Assert.DoesNotContain(uuid, cfdi.LastConsultedUUIDs)
    End Sub

    ''' <summary>Opciones -1043518271 / -1043518252: aceptar una solicitud y rechazar otra, con las revisiones de la opción.</summary>
    <Fact>
    Public Sub AceptarYRechazar_CambianElEstadoEnElSatYEnElLibro()
        Dim aceptar As String = SolicitudEnElSat(100), rechazar As String = SolicitudEnElSat(200)
        Assert.True(SatelliteLauncher.LoadLicense(1))
        Assert.True(New CLS_CancelacionCFDI().ConsultarRespuestasPendientesAProveedores(Nothing, True))
        Dim bal As New CLS_FacturasCancelacion_BAL
        For Each uuid As String In {aceptar, rechazar}
            Dim info As CLS_FacturasCancelacion_Info = bal.GetCancelacionInfo(uuid)
            Assert.False(String.IsNullOrWhiteSpace(info.RFCEmisor))
            Assert.Equal(CInt(CLS_ComprobanteInfo.eEstatusCancelacion.SolicitudPendiente), info.EstatusCancelacion)
        Next
        Call New CLS_CancelacionCFDI().AceptarCancelacion(aceptar, String.Empty)
        Call New CLS_CancelacionCFDI().RechazarCancelacion(rechazar, String.Empty)

        Assert.Equal(CInt(CLS_ComprobanteInfo.eEstatusCancelacion.Aceptada), bal.GetCancelacionInfo(aceptar).EstatusCancelacion)
        Assert.Equal(CInt(CLS_ComprobanteInfo.eEstatusCancelacion.Rechazada), bal.GetCancelacionInfo(rechazar).EstatusCancelacion)
        Assert.Equal("Cancelado con aceptación", New CLS_CancelacionCFDI().ConsultarEstatus(aceptar, Proveedor, Compania, 100).EstatusCancelacion)
        Assert.Equal("Solicitud rechazada", New CLS_CancelacionCFDI().ConsultarEstatus(rechazar, Proveedor, Compania, 200).EstatusCancelacion)
        ' Ya respondida, la revisión de la opción (SolicitudPendiente) la deja fuera.
        Assert.NotEqual(CInt(CLS_ComprobanteInfo.eEstatusCancelacion.SolicitudPendiente), bal.GetCancelacionInfo(aceptar).EstatusCancelacion)
    End Sub

    ''' <summary>(8) Opción -1043518350: el correo de prueba de la respuesta al proveedor llega al buzón.</summary>
    <Fact>
    Public Sub PruebaNotificacion_ElCorreoLlegaAlBuzon()
        Dim correo As String = "prueba" & Guid.NewGuid.ToString("N").Substring(0, 10) & "@pruebas.local"
        Dim info As New CLS_FacturasCancelacion_Info With {.EmailEmisor = correo, .UUID = StringTable.GetString(-1043519918), .RFCEmisor = String.Empty,
            .RFCReceptor = StringTable.GetString(-1043519611), .FechaEmision = Now, .Total = 0}
        info.FechaCancelacion = info.FechaEmision
        Assert.True(New CLS_CancelacionCFDI().NotificarRespuestaAProveedor(info, False, StringTable.GetString(-1043519599)))

        Dim aviso As XElement = Correos(correo).Single(Function(m) m.<Para>.<Direccion>.Any(Function(d) d.Value = correo))
        Assert.Equal("Cancelación aceptada por -1043519611", aviso.<Asunto>.Value)
        Assert.Contains("-1043519918", aviso.<Cuerpo>.Value)
        Assert.Contains("-1043519599", aviso.<Cuerpo>.Value)
    End Sub

    ''' <summary>
    ''' Un CFDI del proveedor a la compañía cuya cancelación el proveedor pide al SAT: queda pendiente de respuesta.
    ''' </summary>
    Private Function SolicitudEnElSat(ByVal Total As Double) As String
        Dim uuid As String = Guid.NewGuid.ToString.ToUpper
        Using w As New WebClient
            w.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & "cfdi", New NameValueCollection From {{"uuid", uuid}, {"emisor", Proveedor}, {"receptor", Compania},
                                                                                                {"total", Total.ToString(Globalization.CultureInfo.InvariantCulture)}})
        End Using
        Call New CLS_CancelacionCFDI().CancelarCFDI(uuid, Proveedor, Compania, Total, "02")
        Return uuid
    End Function
End Class
