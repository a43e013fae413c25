' Filas iniciales que los CHK dejan para la cancelación: las series CR y CP en el libro "Series" y las plantillas
' de correo de CLS_Cancelacion_BAL en el libro "EmailTemplate" (CLS_EmailTemplate), cuya estructura está aquí.
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.PROCNASA

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_CancelacionCFDI

        ''' <summary>
        ''' Estructura del libro de plantillas de correo (CLS_EmailTemplate).
        ''' </summary>
        Public Shared Function GetEmailTemplateBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, CLS_EmailTemplate.BookName, "Plantillas de correo", "Name:CAMPO:100", "Subject:CAMPO:255", "Body:MEMO",
                                            "EmailSender:CAMPO:255", "DisplayName:CAMPO:255")
        End Function

        ''' <summary>
        ''' Agrega las series de folios de las cancelaciones que faltan: CR (de CFDI recibidos) y CP (de CFDI propios).
        ''' </summary>
        Public Shared Sub VerifySeriesCancelacionRecibidas()
            Try
                For Each Serie As String() In {({"CR", "Cancelaciones de CFDI recibidos"}), ({"CP", "Cancelaciones de CFDI propios"})}
                    CLS_BookStructure.InsertarFilaPredeterminada(CLS_SerieBAL.BookName, "Serie", [GLOBAL].CONFIG.SystemConnectionString, "Serie", Serie(0), "Descripcion", Serie(1),
                                                                 "FolioInicial", 1, "FolioActual", 0, "Activa", True)
                Next
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_CancelacionCFDI.VerifySeriesCancelacionRecibidas: {0}", ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Instala el libro de plantillas de correo y agrega las plantillas de las notificaciones de cancelación
        ''' que falten, con las marcas [[...]] que llena CLS_Cancelacion_BAL.
        ''' </summary>
        Public Shared Sub VerifyMailTemplate()
            Try
                Dim cs As String = [GLOBAL].CONFIG.SystemConnectionString
                GetEmailTemplateBookStructure("Facturak").Install(cs)
                Dim Respuesta As String = "<p>[[RFCReceptor]] {0} la cancelación del CFDI [[UUID]] que emitió [[RFCEmisor]] el [[FechaEmision]] por [[Total]].</p><p>Fecha: [[FechaCancelacion]]</p><p>[[Comentarios]]</p>"
                Dim Proveedor As String = "<p>[[RazonSocial]]: [[Titulo]]</p>[[ListaResultadosTabla]]<p>[[MotivoRechazo]]</p><p>[[DiaEnvio]] [[HoraEvento]]</p>"
                For Each Plantilla As String() In {({"PlantillaDeConsultaDeCancelaciones", "Resumen de cancelaciones", "<p>[[DiaConsulta]]</p>[[ListaResultadosTabla]]<p>[[DiaEnvio]] [[HoraEvento]]</p>"}),
                                                   ({"PlantillaDeAceptacionDeCancelaciones", "Cancelación aceptada por [[RFCReceptor]]", String.Format(Respuesta, "aceptó")}),
                                                   ({"PlantillaDeRechazoDeCancelaciones", "Cancelación rechazada por [[RFCReceptor]]", String.Format(Respuesta, "rechazó")}),
                                                   ({"AceptarCancelacionDeProveedor", "Respuesta a sus solicitudes de cancelación: aceptadas", Proveedor}),
                                                   ({"RechazarCancelacionDeProveedor", "Respuesta a sus solicitudes de cancelación: rechazadas", Proveedor})}
                    CLS_BookStructure.InsertarFilaPredeterminada(CLS_EmailTemplate.BookName, "Name", cs, "Name", Plantilla(0), "Subject", Plantilla(1), "Body", Plantilla(2),
                                                                 "EmailSender", String.Empty, "DisplayName", "CancelaNET")
                Next
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_CancelacionCFDI.VerifyMailTemplate: {0}", ex.Message))
            End Try
        End Sub
    End Class
End Namespace
