Imports System.IO
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.DataLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.WinForms.eBook
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace My
    ''' <summary>
    ''' Lo que hace cada clave de la línea de órdenes (CheckAndPerformAppParams): los catálogos abren su libro en el
    ''' editor de libros, las facturas recibidas su ventana, y los procesos (importación, validación ante el SAT,
    ''' reportes, pagos recibidos) trabajan sobre el libro eFact_ReceivedCFD.
    ''' </summary>
    Partial Class MyApplication

#Region "Inicio"
        ''' <summary>Parámetros iniciales: la configuración general de Facturak y la de la interfase de recepción.</summary>
        Private Sub SetInitialParamters()
            Try
                gGeneralConfig = New CoreFoundation.eBook.BusinessLayer.Facturak.CLS_GeneralConfigBAL().LoadGeneralConfiguracion()
                gInterfaseBetaConfig = New Facturak.BusinessLayer.Interfaces.CLS_InterfaseBetaConfigBAL().LoadConfiguration()
            Catch ex As Exception
                Console.WriteLine("SetInitialParamters: {0}", ex.Message)
            End Try
        End Sub

        ''' <summary>Cambia las conexiones al proyecto indicado (la misma operación que usa CancelaNET).</summary>
        Private Function ChangeConfig99Connection(ByVal ProjectId As Integer) As Boolean
            If Not New CancelaNET.BusinessLayer.CLS_Cancelacion_BAL().ChangeConfig99Connection(ProjectId) Then Throw New Exception(String.Format("No existe el proyecto {0}.", ProjectId))
            Return True
        End Function

        ''' <summary>DCV: instala o actualiza la estructura de ValidaNET con la ventana de avance.</summary>
        Private Sub ExecuteValidaNETChk()
            Dim Chk As New BusinessLayer.AssemblyStructures.CLS_ChkValidaNet
            Using Avance As New LORVAVEX.MINETRA.WinForms.xFrmProgress(Chk.ProgressTable)
                Try
                    Avance.Show()
                    Chk.ExecuteAssemblyBookStructure()
                    MessageBox.Show("La estructura de ValidaNET quedó instalada.", "ValidaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "ValidaNET", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            End Using
        End Sub
#End Region

#Region "Catálogos"
        ''' <summary>Abre el libro en el editor de libros.</summary>
        Private Sub AbrirLibro(ByVal Libro As String)
            Dim Info As CoreFoundation.eBook.EntityObjects.CLS_BookInfo = New CoreFoundation.eBook.BusinessLayer.CLS_Book().GetBook(Libro)
            If Info Is Nothing Then
                MessageBox.Show(String.Format("El libro {0} no está instalado (opción DCV).", Libro), "ValidaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            Using frm As New xEBC110014 With {.BookId = Info.Id, .Text = Info.Description}
                frm.ShowDialog()
            End Using
        End Sub

        Private Sub PerformMenuCompaniaClick(ByVal e As ApplicationServices.StartupEventArgs)
            AbrirLibro("Compania")
        End Sub
        Private Sub PerformMenuCorreoTemplateClick(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs)
            AbrirLibro("EmailTemplate")
        End Sub
        Private Sub PerformMenuFormatoImpresionClick(ByVal sender As Object)
            AbrirLibro("PrintTemplate")
        End Sub
        Private Sub PerformFormatosDeImpresion(ByVal sender As Object)
            AbrirLibro("PrintTemplate")
        End Sub
        Private Sub PerformReglasDeImpresionClick(ByVal sender As Object)
            AbrirLibro("PrintRule")
        End Sub
        ''' <summary>Las reglas de impresión para cambiar su orden (columna Orden).</summary>
        Private Sub PerformReordenarReglasDeImpresionClick(ByVal sender As Object)
            AbrirLibro("PrintRule")
        End Sub
        Private Sub PerformMenuProveedoresClick()
            AbrirLibro("Supplier")
        End Sub
        Private Sub perfromMailTemplateRulers()
            AbrirLibro("EmailTemplate")
        End Sub
        Private Sub PerformConfigReceivedInvoices(ByVal sender As Object)
            AbrirLibro("ConfFormulario")
        End Sub
        Private Sub PerformParamValidaNET(ByVal Codigo As String)
            AbrirLibro("Configuracion")
        End Sub
        Private Sub PerformBitacoraCFDI()
            AbrirLibro("BitacoraCFDI")
        End Sub

        ''' <summary>Asistente de configuración: la empresa, la interfase de recepción y la configuración general.</summary>
        Private Sub performAsistenteValidanet(ByVal sender As Object)
            AbrirLibro("Compania")
            AbrirLibro("InterfaseBetaConfig")
            PerformMenuGeneralvALIDANETConfigClick(sender)
        End Sub

        Private Sub PerformMenuGeneralvALIDANETConfigClick(ByVal sender As Object)
            Using frm As New xVNC100010
                frm.ShowDialog()
            End Using
        End Sub
#End Region

#Region "Facturas recibidas"
        ''' <summary>
        ''' Abre la ventana de facturas recibidas de la versión cuyo nombre (xFEC6300 + Codigo) lleva el código: 11
        ''' ReceivedInvoicesForm, 13 ReceivedInvoicesForm2, 16 InvoiceValidationForm; un código sin versión aquí abre la
        ''' más completa, InvoiceValidationForm.
        ''' </summary>
        Private Sub PerformReceivedInvoices(ByVal sender As Object, ByVal Codigo As String)
            Dim frm As Form
            Select Case Codigo
                Case "11" : frm = New ReceivedInvoicesForm
                Case "13" : frm = New ReceivedInvoicesForm2
                Case Else : frm = New InvoiceValidationForm
            End Select
            Using frm
                frm.ShowDialog()
            End Using
        End Sub

        ''' <summary>CEA2: la primera versión de la ventana (xFEC630011).</summary>
        Private Sub PerformReceivedInvoices2(ByVal sender As Object)
            PerformReceivedInvoices(sender, "11")
        End Sub

        Private Sub PerformReceivedInvoicesBancoBase()
            PerformReceivedInvoices(Nothing, "15")
        End Sub

        ''' <summary>Importación de CFD (ventana de Facturak) para el sentido dado.</summary>
        Private Sub PerformImportCfd(ByVal sender As Object, Optional ByVal Direction As CLS_ComprobanteInfo.eCFDDirection = CLS_ComprobanteInfo.eCFDDirection.eIn, Optional ByVal Fijo As Boolean = False)
            Using frm As New xFEC610014 With {.CFDDirection = Direction}
                frm.ImportDirectionComboBoxEdit.Properties.ReadOnly = Fijo
                frm.ShowDialog()
            End Using
        End Sub

        ''' <summary>Importación de CFD con el sentido fijo y, con Automatico, de la carpeta de entrada del proyecto dado.</summary>
        Private Sub PerformImportCfd2(ByVal sender As Object, ByVal Direction As CLS_ComprobanteInfo.eCFDDirection, ByVal Automatico As Boolean, ByVal ProjectId As Integer)
            If ProjectId > 0 Then ChangeConfig99Connection(ProjectId)
            Using frm As New xFEC610014 With {.CFDDirection = Direction}
                frm.ImportDirectionComboBoxEdit.Properties.ReadOnly = True
                If Automatico Then frm.CargarCarpeta(gGeneralConfig.ImportInputDirectory)
                frm.ShowDialog()
            End Using
        End Sub

        ''' <summary>Importación de los CFD recibidos de la carpeta dada.</summary>
        Private Sub PerformImportCfdII(ByVal sender As Object, ByVal Carpeta As String)
            Using frm As New xFEC610014 With {.CFDDirection = CLS_ComprobanteInfo.eCFDDirection.eIn}
                frm.ImportDirectionComboBoxEdit.Properties.ReadOnly = True
                frm.CargarCarpeta(Carpeta)
                frm.ShowDialog()
            End Using
        End Sub

        ''' <summary>RECEIVECFD: importa y valida los XML de la carpeta (o la de entrada configurada), informando al Servidor Cero.</summary>
        Private Sub PerformReceiveCFDsClick(ByVal sender As Object, ByVal ActivarFTP As Boolean, ByVal Carpeta As String)
            Dim Proceso As New CLS_ImportAndValidateCFDXMLBAL With {.ExecutionPath = Environment.CurrentDirectory}
            Try
                Proceso.ServerZeroConnect(Nothing)
                Proceso.PerformReceiveCFDS(New List(Of String) From {ActivarFTP.ToString, Carpeta})
            Finally
                Proceso.ServerZeroDisconnect()
            End Try
        End Sub

        ''' <summary>Lee del libro de recibidas el comprobante con el UUID; Nothing cuando no está.</summary>
        Private Shared Function Recibido(ByVal UUID As String) As CLS_ComprobanteInfo
            Dim c As CLS_ComprobanteInfo = CLS_LibroEntidades.Leer(Of CLS_ComprobanteInfo)(CLS_ReceivedComprobanteBAL.ReceivedBookName, "UUID", UUID, [GLOBAL].CONFIG.SystemConnectionString)
            If c Is Nothing Then Return Nothing
            Dim Fila As DataRow = Recibidas("UUID = @p0", UUID).Rows(0)
            c.Total = CDbl(Fila("TotalAmount")) : c.EmisorNombre = Convert.ToString(Fila("EmisorRazonSocial")) : c.ReceptorNombre = Convert.ToString(Fila("ReceptorRazonSocial"))
            c.FolioSeries = c.Serie : c.FolioNumber = c.Folio : c.Fecha = c.InvoiceDate : c.Moneda = Convert.ToString(Fila("Currency"))
            Return c
        End Function

        ''' <summary>Facturas recibidas que cumplen la condición.</summary>
        Private Shared Function Recibidas(ByVal Condicion As String, ByVal ParamArray Valores() As Object) As DataTable
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM {0} WHERE {1} ORDER BY Id", SqlHelper.GetHeaderTableName(CLS_ReceivedComprobanteBAL.ReceivedBookName), Condicion),
                                              [GLOBAL].CONFIG.SystemConnectionString, Valores)
        End Function

        Private Shared Function RecibidoOAviso(ByVal UUID As String) As CLS_ComprobanteInfo
            Dim c As CLS_ComprobanteInfo = Recibido(UUID)
            If c Is Nothing Then MessageBox.Show(String.Format("No existe la factura recibida {0}.", UUID), "ValidaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return c
        End Function

        ''' <summary>MFR: vista previa de la factura recibida.</summary>
        Private Sub PerformPreviewDataFactRecibidas(ByVal UUID As String)
            Dim c As CLS_ComprobanteInfo = RecibidoOAviso(UUID)
            If c IsNot Nothing Then CLS_FacturaPreview.ShowPreviewSelector(c, 0)
        End Sub

        ''' <summary>VFR: el XML de la factura recibida.</summary>
        Private Sub VerXMLFact(ByVal UUID As String)
            Dim c As CLS_ComprobanteInfo = RecibidoOAviso(UUID)
            If c Is Nothing Then Return
            Using frm As New xFEC750010(c)
                frm.ShowDialog()
            End Using
        End Sub

        ''' <summary>DA: envía por correo el XML de una factura recibida a la dirección que se captura.</summary>
        Private Sub PerformSendCFD2Customer(ByVal sender As Object)
            Dim UUID As String = InputBox("UUID de la factura recibida:", "Enviar CFD").Trim
            If UUID = String.Empty Then Return
            Dim c As CLS_ComprobanteInfo = RecibidoOAviso(UUID)
            If c Is Nothing Then Return
            Dim Correo As String = InputBox("Enviar a (correos separados por ;):", "Enviar CFD").Trim
            If Correo = String.Empty Then Return
            Dim Archivo As String = Path.Combine(Path.GetTempPath(), UUID & ".xml")
            File.WriteAllText(Archivo, c.CFDXML)
            Enviar(Correo, String.Format("CFD {0}", UUID), String.Format("<p>Se anexa el CFD {0}-{1} de {2}.</p>", c.Serie, c.Folio, c.EmisorNombre), New List(Of String) From {Archivo})
            MessageBox.Show(String.Format("El CFD se envió a {0}.", Correo), "ValidaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        ''' <summary>Envía un correo por el SMTP de Estuder.</summary>
        Private Shared Sub Enviar(ByVal Destinatarios As String, ByVal Asunto As String, ByVal Cuerpo As String, ByVal Anexos As List(Of String))
            Dim Smtp = New CoreFoundation.Estuder.DataLayer.CLS_CONFIG99().GetConfig()
            If Smtp Is Nothing Then Throw New Exception("No hay configuración de correo (dbCONFIG99).")
            PROCNASA.BusinessLayer.CLS_Email.SendEmailMessage(Smtp.SmtpServer, Smtp.SmtpPort, Smtp.SmtpLogin, Smtp.SmtpPass, Smtp.SmtpLogin, "ValidaNET",
                                                              Destinatarios.Split(";"c).Where(Function(d) d.Trim <> "").ToList, Asunto, Cuerpo, False, True, Anexos, Smtp.SmtpSSL)
        End Sub

        ''' <summary>Tabla HTML de facturas recibidas.</summary>
        Private Shared Function Tabla(ByVal Filas As DataTable) As String
            Return "<table><tr><th>UUID</th><th>Emisor</th><th>Serie-Folio</th><th>Fecha</th><th>Total</th><th>Mensaje</th></tr>" &
                String.Concat(Filas.Rows.Cast(Of DataRow).Select(Function(r) String.Format("<tr><td>{0}</td><td>{1}</td><td>{2}-{3}</td><td>{4:d}</td><td>{5:N2}</td><td>{6}</td></tr>",
                    r("UUID"), r("EmisorRFC"), r("Serie"), r("Folio"), r("InvoiceDate"), r("TotalAmount"), Net.WebUtility.HtmlEncode(Convert.ToString(r("MENSAJE")))))) & "</table>"
        End Function

        ''' <summary>RECIBIDASVALIDASAT: consulta al SAT cada factura recibida no cancelada y marca las canceladas.</summary>
        Private Sub PerformValidaContraSATClick(ByVal e As ApplicationServices.StartupEventArgs)
            Dim Vigentes As Integer, Canceladas As Integer, Otras As Integer
            Dim Tabla As String = SqlHelper.GetHeaderTableName(CLS_ReceivedComprobanteBAL.ReceivedBookName)
            For Each r As DataRow In Recibidas("IsCancelled = 0 AND UUID IS NOT NULL").Rows
                Dim Estado = CLS_ComprobanteBAL.GetCfdiStatus(CStr(r("EmisorRFC")), CStr(r("ReceptorRFC")), CDbl(r("TotalAmount")), CStr(r("UUID")))
                Select Case Estado.Estado
                    Case "Vigente" : Vigentes += 1
                    Case "Cancelado" : Canceladas += 1
                    Case Else : Otras += 1
                End Select
                SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET IsCancelled = @p0, MENSAJE = @p1 WHERE Id = @p2", Tabla), [GLOBAL].CONFIG.SystemConnectionString,
                                          Estado.Estado = "Cancelado", String.Format("SAT {0:g}: {1}", Now, Estado.Estado), r("Id"))
            Next
            Console.WriteLine("RECIBIDASVALIDASAT: {0} vigentes, {1} canceladas, {2} sin respuesta del SAT", Vigentes, Canceladas, Otras)
        End Sub

        ''' <summary>DH: guarda en .\Certificados el certificado (.cer) que trae cada factura recibida, con su número.</summary>
        Private Sub PerformDownloadCertificates()
            Dim Carpeta As String = Path.Combine(Environment.CurrentDirectory, "Certificados")
            Directory.CreateDirectory(Carpeta)
            Dim n As Integer
            For Each r As DataRow In Recibidas("1 = 1").Rows
                Try
                    Dim x As XElement = XElement.Parse(Convert.ToString(r("CFDXML")))
                    If String.IsNullOrEmpty(x.@Certificado) OrElse String.IsNullOrEmpty(x.@NoCertificado) Then Continue For
                    File.WriteAllBytes(Path.Combine(Carpeta, x.@NoCertificado & ".cer"), Convert.FromBase64String(x.@Certificado))
                    n += 1
                Catch ex As Exception
                    Console.WriteLine("DH {0}: {1}", r("UUID"), ex.Message)
                End Try
            Next
            MessageBox.Show(String.Format("{0} certificado(s) en {1}.", n, Carpeta), "ValidaNET", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub
#End Region

#Region "Procesos programados"
        ''' <summary>SPI archivo: da de alta o actualiza los proveedores del archivo (RFC,Correo por línea).</summary>
        Private Sub PerformSuppliersImport(ByVal Parametros As Specialized.StringCollection)
            If Parametros Is Nothing OrElse Parametros.Count = 0 Then Throw New Exception("Falta parámetro: archivo de proveedores (RFC,Correo por línea).")
            Dim Bal As New CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_SupplierBAL
            Dim n As Integer
            For Each Linea As String In File.ReadAllLines(Parametros(0)).Where(Function(l) l.Contains(","))
                Dim p() As String = Linea.Split(","c)
                Dim Proveedor = If(Bal.GetEntityObjectByRfc(p(0).Trim), New CoreFoundation.eBook.EntityObjects.DefaultBooks.CLS_SupplierInfo With {.Rfc = p(0).Trim})
                Proveedor.Email = p(1).Trim
                Bal.Save(Proveedor)
                n += 1
            Next
            Console.WriteLine("SPI: {0} proveedor(es)", n)
        End Sub

        ''' <summary>SPJ: envía al administrador (dbCONFIG99) las facturas recibidas válidas que aún no tienen estatus de pago.</summary>
        Private Sub PerformNotifyPendingCFD()
            Dim Pendientes As DataTable = Recibidas("IsValid = 1 AND IsCancelled = 0 AND IFNULL(EstadoPagado, 0) = 0")
            If Pendientes.Rows.Count = 0 Then Return
            Enviar(New CoreFoundation.Estuder.DataLayer.CLS_CONFIG99().GetConfig().AdministratorEmail, "Facturas recibidas pendientes de pago", Tabla(Pendientes), Nothing)
        End Sub

        ''' <summary>
        ''' SPM / SPN correos [días]: envía el reporte de las facturas recibidas de los últimos días (30 si no se dan):
        ''' ICR01 todas, ICR02 las no válidas o canceladas.
        ''' </summary>
        Private Sub PerformSendReceivedReports(ByVal Parametros As Specialized.StringCollection, ByVal Tipo As CLS_ReceivedComprobanteDAO.TipoReporteRecibidos)
            If Parametros Is Nothing OrElse Parametros.Count = 0 Then Throw New Exception("Falta parámetro: correos que reciben el reporte.")
            Dim Desde As Date = Today.AddDays(-If(Parametros.Count > 1, CInt(Parametros(1)), 30))
            Dim Filas As DataTable = If(Tipo = CLS_ReceivedComprobanteDAO.TipoReporteRecibidos.ICR01, Recibidas("FHA_ALTA >= @p0", Desde), Recibidas("FHA_ALTA >= @p0 AND (IsValid = 0 OR IsCancelled = 1)", Desde))
            Enviar(Parametros(0), String.Format("Facturas recibidas desde {0:d} ({1})", Desde, Tipo), Tabla(Filas), Nothing)
        End Sub
#End Region

#Region "Pagos recibidos (RECPAG)"
        ''' <summary>Pagos recibidos (CFDI tipo P) con los UUID de la lista separada por comas; "*" todos.</summary>
        Private Shared Function Pagos(ByVal UUIDs As String) As DataTable
            If String.IsNullOrWhiteSpace(UUIDs) OrElse UUIDs.Trim = "*" Then Return Recibidas("TipoDeComprobante = 'P'")
            Dim Lista() As String = UUIDs.Split(","c).Select(Function(u) u.Trim).ToArray
            Return Recibidas(String.Format("TipoDeComprobante = 'P' AND UUID IN ({0})", String.Join(", ", Lista.Select(Function(u, i) "@p" & i))), Lista)
        End Function

        Private Sub VisualizarXMLPagosREC(ByVal UUIDs As String)
            For Each r As DataRow In Pagos(UUIDs).Rows
                VerXMLFact(CStr(r("UUID")))
            Next
        End Sub

        Private Sub VisualizarRECPAG(ByVal UUIDs As String)
            For Each r As DataRow In Pagos(UUIDs).Rows
                PerformPreviewDataFactRecibidas(CStr(r("UUID")))
            Next
        End Sub

        ''' <summary>EXPXMLRECPAG carpeta: escribe el XML de cada pago recibido en la carpeta (UUID.xml).</summary>
        Private Sub ExportarXMLRECPAG(ByVal Carpeta As String)
            Directory.CreateDirectory(Carpeta)
            For Each r As DataRow In Pagos("*").Rows
                File.WriteAllText(Path.Combine(Carpeta, CStr(r("UUID")) & ".xml"), CStr(r("CFDXML")))
            Next
        End Sub

        ''' <summary>EXPPDFRECPAG carpeta: escribe la representación impresa de cada pago recibido en la carpeta (UUID.txt; el sustituto del generador de PDF da texto).</summary>
        Private Sub ExportarPDFRECPAG(ByVal Carpeta As String)
            Directory.CreateDirectory(Carpeta)
            For Each r As DataRow In Pagos("*").Rows
                File.WriteAllText(Path.Combine(Carpeta, CStr(r("UUID")) & ".txt"), CLS_FacturaPreview.Representacion(Recibido(CStr(r("UUID")))))
            Next
        End Sub

        ''' <summary>EXPORTLINEALRECPAG carpeta: un archivo PagosRecibidos_aaaaMMdd.txt con un renglón por pago (UUID|RFC emisor|fecha|total).</summary>
        Private Sub ExportLinealRECPAG(ByVal Carpeta As String)
            Directory.CreateDirectory(Carpeta)
            File.WriteAllLines(Path.Combine(Carpeta, String.Format("PagosRecibidos_{0:yyyyMMdd}.txt", Today)),
                               Pagos("*").Rows.Cast(Of DataRow).Select(Function(r) String.Format(Globalization.CultureInfo.InvariantCulture, "{0}|{1}|{2:yyyy-MM-dd}|{3:0.00}", r("UUID"), r("EmisorRFC"), r("InvoiceDate"), r("TotalAmount"))))
        End Sub

        ''' <summary>IMP2GDTRECPAG UUIDs: guarda los pagos recibidos en Guardata (libro gMaestra) cuando aún no están.</summary>
        Private Sub Import2GuartadaRECPAG(ByVal UUIDs As String)
            Dim Proyecto = New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().GetProjectFromSys(2)
            If Proyecto Is Nothing Then Throw New Exception("No existe el proyecto de Guardata.")
            Dim Guardata As String = SqlHelper.BuildSQLConnectionString(Proyecto.EbookServer, Proyecto.EbookUser, Proyecto.EbookPassword, Proyecto.EbookDatabase)
            For Each r As DataRow In Pagos(UUIDs).Rows
                CoreFoundation.eBook.BusinessLayer.CLS_BookStructure.InsertarFilaPredeterminada("gMaestra", "UUID", Guardata, "UUID", r("UUID"), "XML", r("CFDXML"), "Origen", "ValidaNET",
                    "TipoComprobante", "P", "FechaFacturacion", r("InvoiceDate"), "RFCEmisor", r("EmisorRFC"), "RFCReceptor", r("ReceptorRFC"), "Serie", r("Serie"), "Folio", r("Folio"), "Total", r("TotalAmount"))
            Next
        End Sub
#End Region

    End Class
End Namespace
