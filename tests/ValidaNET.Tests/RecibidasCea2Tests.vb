Imports System.Collections.Specialized
Imports System.Net
Imports LORVAVEX.MINETRA.Satelites.ValidaNET
Imports LORVAVEX.PROCNASA

''' <summary>
''' La ventana de facturas recibidas de CEA2 (xFEC630011 ReceivedInvoicesForm) manejada por sus botones, sobre las facturas
''' de marzo de 2025 que RecibidasTests importa como RECEIVECFD (una PUE, una PPD y su pago) y con sus mismos ayudantes.
''' </summary>
Public Class RecibidasCea2Tests
    Private ReadOnly R As New RecibidasTests

    Private Function Abrir() As ReceivedInvoicesForm
        Return R.Abrir(Of ReceivedInvoicesForm)()
    End Function

    Private Shared Function Renglones(ByVal frm As ReceivedInvoicesForm) As IEnumerable(Of String)
        Return Enumerable.Range(0, frm.GridView1.RowCount).Select(Function(i) Convert.ToString(frm.GridView1.GetRowCellValue(i, "UUID")))
    End Function

    ''' <summary>(1) El mes con el pago de la PPD como detalle del renglón; el filtro de series deja fuera las otras.</summary>
    <Fact>
    Public Sub Lista_BuscaElMesConSusPagosYSeries()
        Using frm As ReceivedInvoicesForm = Abrir()
            RecibidasTests.Marcar(frm.GridControl1, R.Ppd)
            Assert.Equal(R.Pago, CStr(frm.GridView3.GetRowCellValue(0, "PUUID")))
            Assert.Equal(1, frm.GridView3.RowCount)
            frm.ViewSeries = "'CBB'"
            RecibidasTests.Buscar(frm)
            Assert.DoesNotContain(R.Ppd, Renglones(frm))
        End Using
    End Sub

    ''' <summary>(2) Importa por el diálogo (xFEC610014) un XML recibido y la lista lo muestra al volver.</summary>
    <Fact>
    Public Sub Importar_PorElDialogoYBuscaDeNuevo()
        Dim Nuevo As String = Guid.NewGuid.ToString.ToUpper
        RecibidasTests.Timbrar(Nuevo, "500", "Cancelable sin aceptación")
        R.Archivo = Path.Combine(Path.GetTempPath(), Nuevo & ".xml")
        File.WriteAllText(R.Archivo, RecibidasTests.Cfdi(Nuevo, "9", 500, "PUE", "I", ""))
        Using frm As ReceivedInvoicesForm = Abrir()
            frm.ImportCFDBarButtonItem.PerformClick()
            Assert.Contains(Nuevo, Renglones(frm))
        End Using
    End Sub

    ''' <summary>(3) Valida ante el SAT: la PPD cancelada allá queda cancelada aquí y su pago cancelado allá también; el resumen cuenta ambos.</summary>
    <Fact>
    Public Sub ValidarSat_MarcaLasCanceladasYResume()
        RecibidasTests.Timbrar(R.Ppd, "2320", "Cancelable sin aceptación") : RecibidasTests.Timbrar(R.Pago, "0", "Cancelable sin aceptación")
        Using c As New WebClient
            c.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & "cancelar", New NameValueCollection From {{"uuid", R.Ppd}, {"emisor", "PRO010101AB1"}, {"motivo", "02"}})
            c.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & "cancelar", New NameValueCollection From {{"uuid", R.Pago}, {"emisor", "PRO010101AB1"}, {"motivo", "02"}})
        End Using
        Using frm As ReceivedInvoicesForm = Abrir()
            RecibidasTests.Marcar(frm.GridControl1, R.Pue, R.Ppd)
            frm.btnValidarContraSAT.PerformClick()
        End Using
        Assert.Equal({True, True, False}, {CBool(RecibidasTests.Dato("IsCancelled", R.Ppd)), CBool(RecibidasTests.Dato("IsCancelledSAT", R.Ppd)), CBool(RecibidasTests.Dato("IsCancelled", R.Pue))})
        Assert.Equal("CANCELADO", CStr(RecibidasTests.Dato("EstatusSAT", R.Pago)))
        Assert.Contains(R.Textos, Function(t) t.StartsWith("El proceso de validación ha finalizado, se encontraron: " & vbCrLf & "1 comprobantes cancelados en SAT." & vbCrLf & "0 comprobantes cancelados en el Sistema." & vbCrLf & "0 comprobantes NO") AndAlso t.Contains("1 pagos cancelados en el SAT"))
    End Sub

    ''' <summary>(4) Cancela la marcada con el motivo del diálogo (xFEC830010); con el envío automático, su archivo en Guardata queda cancelado.</summary>
    <Fact>
    Public Sub Cancelar_ConMotivoYArchivoEnGuardata()
        RecibidasTests.Guardata(Sub()
                                    Using frm As ReceivedInvoicesForm = Abrir()
                                        RecibidasTests.Marcar(frm.GridControl1, R.Pue)
                                        frm.CancelBarButtonItem.PerformClick()
                                    End Using
                                End Sub, True)
        Assert.True(CBool(RecibidasTests.Dato("IsCancelled", R.Pue)))
        Assert.Contains("<Motivo>02</Motivo>", CStr(RecibidasTests.Dato("AcuseCancelacion", R.Pue)))
        Assert.True(CBool(RecibidasTests.SqlHelperGuardata("SELECT Cancelado FROM gMaestra WHERE UUID = @p0", R.Pue)))
    End Sub

    ''' <summary>(5) Programar, pagar y quitar el estatus programado (las opciones fijas del menú).</summary>
    <Fact>
    Public Sub Estatus_ProgramaPagaYRemueve()
        Using frm As ReceivedInvoicesForm = Abrir()
            RecibidasTests.Marcar(frm.GridControl1, R.Pue, R.Ppd)
            frm.iProgramado.PerformClick()
            RecibidasTests.Marcar(frm.GridControl1, R.Pue)
            frm.iCancelEstatusPaid.PerformClick()
            RecibidasTests.Marcar(frm.GridControl1, R.Pue)
            frm.iPagado.PerformClick()
        End Using
        Assert.Equal({False, True}, {CBool(RecibidasTests.Dato("IsProgramado", R.Pue)), CBool(RecibidasTests.Dato("IsPaid", R.Pue))})
        Assert.Equal({True, False}, {CBool(RecibidasTests.Dato("IsProgramado", R.Ppd)), CBool(RecibidasTests.Dato("IsPaid", R.Ppd))})
    End Sub

    ''' <summary>(6) Vista previa, visor de XML y vista previa de impresión de la factura.</summary>
    <Fact>
    Public Sub Ver_VistaPreviaXmlEImpresion()
        Using frm As ReceivedInvoicesForm = Abrir()
            RecibidasTests.Marcar(frm.GridControl1, R.Ppd)
            frm.PreviewBarButtonItem.PerformClick()
            frm.ViewXMLBarButtonItem.PerformClick()
            frm.PreviewPrintBarButtonItem.PerformClick()
        End Using
        Assert.Equal(2, R.Vistas.Where(Function(v) v.StartsWith("FacturaPreview") AndAlso v.Contains(R.Ppd)).Count)
        Assert.Contains(R.Vistas, Function(v) v.StartsWith("xFEC750010") AndAlso v.Contains(R.Ppd))
    End Sub

    ''' <summary>(7) Exporta el XML de las marcadas y muestra la vista previa del historial de importación.</summary>
    <Fact>
    Public Sub Exportar_XmlEHistorial()
        R.Archivo = Path.Combine(Path.GetTempPath(), "exportar_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(R.Archivo)
        Using frm As ReceivedInvoicesForm = Abrir()
            RecibidasTests.Marcar(frm.GridControl1, R.Ppd)
            frm.ExportXmlBarButtonItem.PerformClick()
            RecibidasTests.Marcar(frm.GridControl1, R.Ppd)
            frm.HistorialBarButtonItem.PerformClick()
        End Using
        Assert.Contains(R.Ppd, File.ReadAllText(Path.Combine(R.Archivo, R.Ppd & ".xml")))
        Assert.Contains(R.Vistas, Function(v) v.StartsWith("Vista previa") AndAlso v.Contains("ppd.xml"))
    End Sub

    ''' <summary>(8) Anexa un PDF a la factura: la lista lo muestra en su columna de documentos, la vista previa es la del PDF y se exporta.</summary>
    <Fact>
    Public Sub AdjuntarPdf_LoAnexaYLoLista()
        R.Archivo = Path.Combine(Path.GetTempPath(), "factura_" & R.Pue & ".pdf")
        File.WriteAllText(R.Archivo, "%PDF-1.4 factura")
        Using frm As ReceivedInvoicesForm = Abrir()
            RecibidasTests.Marcar(frm.GridControl1, R.Pue)
            frm.AdjuntarPDFBarButtonItem.PerformClick()
            Assert.Contains(R.Textos, Function(t) t.Contains("ha sido adjuntado correctamente"))
            RecibidasTests.Buscar(frm)
            Dim Docs As String = frm.GridView1.Columns.Cast(Of DevExpress.XtraGrid.Columns.GridColumn).Single(Function(c) c.Caption = "Docs.").FieldName
            Assert.True(CBool(frm.GridView1.GetRowCellValue(Renglones(frm).ToList.IndexOf(R.Pue), Docs)))
            RecibidasTests.Marcar(frm.GridControl1, R.Pue)
            frm.PreviewBarButtonItem.PerformClick()
            R.Archivo = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "pdf_" & Guid.NewGuid.ToString("N"))).FullName
            RecibidasTests.Marcar(frm.GridControl1, R.Pue)
            frm.ExportPdfBarButtonItem.PerformClick()
        End Using
        Assert.Equal("%PDF-1.4 factura", File.ReadAllText(Path.Combine(R.Archivo, R.Pue & ".pdf")))
        Assert.Contains(R.Vistas, Function(v) v.StartsWith("FacturaPreview") AndAlso v.Contains("Archivo: factura_" & R.Pue & ".pdf"))
    End Sub

    ''' <summary>(9) Envía al proveedor el acuse con el PDF del reporte GetImportResultCFD; llega al buzón SMTP.</summary>
    <Fact>
    Public Sub EnviarAcuse_LlegaConElPdfDelReporte()
        Dim Buzon As String = Path.Combine(Configuracion.RaizDelRepositorio, ".data", "smtp")
        Dim Antes As New HashSet(Of String)(Directory.GetFiles(Buzon))
        Using frm As ReceivedInvoicesForm = Abrir()
            RecibidasTests.Marcar(frm.GridControl1, R.Pue)
            frm.EnviaAcuseBarButtonItem.PerformClick()
        End Using
        Assert.Contains("1 correos fueron enviados satisfactoriamente.", R.Textos)
        Assert.Contains(Directory.GetFiles(Buzon).Where(Function(f) Not Antes.Contains(f)).Select(Function(f) File.ReadAllText(f)), Function(t) t.Contains("filename=AcuseValidacion_" & R.Pue & ".PDF"))
    End Sub

    ''' <summary>(10) Envía las marcadas al archivo de Guardata (proyecto 2 del seed) y quedan marcadas como enviadas.</summary>
    <Fact>
    Public Sub EnviarAGuardata_LasArchivaYLasMarca()
        RecibidasTests.Guardata(Sub()
                                    Using frm As ReceivedInvoicesForm = Abrir()
                                        RecibidasTests.Marcar(frm.GridControl1, R.Pue, R.Ppd)
                                        frm.Sent2GuardataBarButtonItem.PerformClick()
                                        Assert.True(CBool(frm.GridView1.GetRowCellValue(Renglones(frm).ToList.IndexOf(R.Ppd), "IsInGuardata")))
                                    End Using
                                End Sub, False)
        Assert.Equal(2L, CLng(RecibidasTests.SqlHelperGuardata("SELECT COUNT(*) FROM gMaestra WHERE UUID IN (@p0, @p1) AND Origen = 'Proveedores'", R.Pue, R.Ppd)))
        Assert.Contains("2 documentos enviados correctamente.", R.Textos)
    End Sub

    ''' <summary>(11) El digitalizador InterfaseDigitalizacion arranca con usuario, contraseña, VISOR, RFC, FactRecibidas, folio, libro e Id.</summary>
    <Fact>
    Public Sub Digitalizar_ArrancaElDigitalizadorConSusDatos()
        Dim Bitacora As String = Path.Combine(If(Environment.GetEnvironmentVariable("PROGRAMAS_DIR"), Path.Combine(Configuracion.RaizDelRepositorio, ".data", "programas")), "InterfaseDigitalizacion.log")
        Dim Carpeta As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = Path.Combine(Configuracion.RaizDelRepositorio, "stubs", "programas")
        Dim Antes As Integer = If(File.Exists(Bitacora), File.ReadAllLines(Bitacora).Length, 0)
        Using frm As ReceivedInvoicesForm = Abrir()
            frm.GridView1.FocusedRowHandle = Renglones(frm).ToList.IndexOf(R.Pue)
            frm.DigitalizacionBarButtonItem.PerformClick()
        End Using
        Environment.CurrentDirectory = Carpeta
        R.Esperar(Function() File.Exists(Bitacora) AndAlso File.ReadAllLines(Bitacora).Length > Antes)
        Assert.Equal(String.Join(vbTab, {"InterfaseDigitalizacion", "ADMIN", [GLOBAL].gUsuario.Password, "VISOR", "PRO010101AB1", "FactRecibidas", "1",
                                         CStr(New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.CLS_Book().GetBookId("eFact_ReceivedCFD")), CStr(RecibidasTests.Dato("Id", R.Pue))}), File.ReadAllLines(Bitacora).Last)
    End Sub

    ''' <summary>(13) El botón CBB abre la captura de documentos CBB (ReceivedCbbImportForm).</summary>
    <Fact>
    Public Sub Cbb_AbreLaCapturaDeDocumentosCbb()
        Using frm As ReceivedInvoicesForm = Abrir()
            frm.CbbBarButtonItem.PerformClick()
        End Using
        Assert.Contains(R.Vistas, Function(v) v.StartsWith("ReceivedCbbImportForm"))
    End Sub
End Class
