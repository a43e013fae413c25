Imports System.Net
Imports LORVAVEX.MINETRA.Satelites.ValidaNET
Imports LORVAVEX.PROCNASA

''' <summary>
''' RECEIVECFD: importación y validación de una carpeta de CFDI 4.0 recibidos (006) contra el SAT, el SMTP y el
''' Servidor Cero de los stand-ins.
''' </summary>
Public Class ImportacionTests
    ''' <summary>
    ''' Cargar prepares the configuration, the user and the installed structure that the import
    ''' relies on.
    ''' </summary>
    Public Sub New()
        Configuracion.Cargar()
    End Sub

    ''' <summary>XML de un CFDI 4.0 recibido de PRO010101AB1 por la empresa LOR010101AB1.</summary>
    Public Shared Function Cfdi(ByVal Uuid As String, ByVal Folio As String, ByVal Receptor As String) As String
        ' Builds a minimal CFDI 4.0 with fixed amounts (SubTotal 1000, Total 1160) and emisor
        ' PRO010101AB1; only the UUID, the folio and the receptor RFC vary.
        Return "<?xml version=""1.0"" encoding=""UTF-8""?><cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4"" Version=""4.0"" Serie=""F"" Folio=""" & Folio &
            """ Fecha=""2024-06-01T09:00:00"" SubTotal=""1000.00"" Total=""1160.00"" Moneda=""MXN"" TipoDeComprobante=""I"" MetodoPago=""PUE"" FormaPago=""03"" NoCertificado=""30001000000400002434"" Sello=""abc"">" &
            "<cfdi:Emisor Rfc=""PRO010101AB1"" Nombre=""Proveedor Uno S.A. de C.V.""/><cfdi:Receptor Rfc=""" & Receptor & """ Nombre=""Lorvavex Pruebas S.A. de C.V.""/>" &
            "<cfdi:Conceptos><cfdi:Concepto Cantidad=""1"" Descripcion=""Servicio"" ValorUnitario=""1000.00"" Importe=""1000.00""/></cfdi:Conceptos>" &
            "<cfdi:Complemento><tfd:TimbreFiscalDigital xmlns:tfd=""http://www.sat.gob.mx/TimbreFiscalDigital"" Version=""1.1"" UUID=""" & Uuid & """/></cfdi:Complemento></cfdi:Comprobante>"
    End Function

    ''' <summary>Da de alta el CFDI en el SAT del stand-in (como lo timbró el proveedor).</summary>
    Public Shared Sub Timbrar(ByVal Uuid As String)
        Using c As New WebClient
            ' Registers the UUID at the configured SAT service with total 1160 and receptor
            ' LOR010101AB1, so a later SAT check on it finds a record.
            c.UploadValues([GLOBAL].CONFIG.UrlServicioSAT & "cfdi", New Specialized.NameValueCollection From {{"uuid", Uuid}, {"emisor", "PRO010101AB1"}, {"receptor", "LOR010101AB1"}, {"total", "1160"}})
        End Using
    End Sub

    <Fact>
    Public Sub PerformReceiveCFDS_ImportaLosValidosYReportaLosDemas()
        ' A new folder per run means only the files written below are imported.
        Dim Carpeta As String = Path.Combine(Path.GetTempPath(), "recibidos_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Carpeta)
        Dim Valido As String = Guid.NewGuid.ToString.ToUpper, NoTimbrado As String = Guid.NewGuid.ToString.ToUpper, OtroReceptor As String = Guid.NewGuid.ToString.ToUpper
        ' NoTimbrado is never registered, so its SAT check should report it as not found;
        ' OtroReceptor is registered but its XML names a different receptor.
        Timbrar(Valido) : Timbrar(OtroReceptor)
        File.WriteAllText(Path.Combine(Carpeta, "A_valido.xml"), Cfdi(Valido, "1", "LOR010101AB1"))
        ' B_repetido reuses the valid UUID and is expected to be reported as already imported.
        File.WriteAllText(Path.Combine(Carpeta, "B_repetido.xml"), Cfdi(Valido, "1", "LOR010101AB1"))
        File.WriteAllText(Path.Combine(Carpeta, "C_sat.xml"), Cfdi(NoTimbrado, "2", "LOR010101AB1"))
        File.WriteAllText(Path.Combine(Carpeta, "D_receptor.xml"), Cfdi(OtroReceptor, "3", "XAXX010101000"))
        ' A truncated document, expected to be recorded in ImportCFD as not valid XML.
        File.WriteAllText(Path.Combine(Carpeta, "E_roto.xml"), "<cfdi:Comprobante Version=""4.0""")
        ' Counts the mail files already present so the later check only counts messages added by
        ' this run.
        Dim Correos As Integer = Directory.GetFiles(Path.Combine(Configuracion.RaizDelRepositorio, ".data", "smtp")).Length

        Dim Bal As New CLS_ImportAndValidateCFDXMLBAL With {.ExecutionPath = Carpeta}
        ' The import runs between ServerZeroConnect and ServerZeroDisconnect, and afterwards the
        ' test expects a HELLO line in the server-zero log.
        Bal.ServerZeroConnect(Nothing)
        Bal.PerformReceiveCFDS(New List(Of String) From {"0", Carpeta})
        Bal.ServerZeroDisconnect()

        Assert.Contains(Valido, CStr(Sistema("SELECT CFDXML FROM eFact_ReceivedCFD WHERE UUID = @p0", Valido)))
        ' Neither the unregistered UUID nor the other-receptor UUID may be stored.
        Assert.Equal(0L, CLng(Sistema("SELECT COUNT(*) FROM eFact_ReceivedCFD WHERE UUID IN (@p0, @p1)", NoTimbrado, OtroReceptor)))
        ' Single requires exactly one log file in ValidaNetTemp inside the import folder.
        Dim Bitacora As String = File.ReadAllText(Directory.GetFiles(Path.Combine(Carpeta, "ValidaNetTemp")).Single)
        Assert.Contains("ya fue importado", Bitacora)
        Assert.Contains("SAT: No Encontrado", Bitacora)
        Assert.Contains("no es la empresa", Bitacora)
        Assert.Contains("no es un XML válido", CStr(Sistema("SELECT ResultMessage FROM ImportCFD WHERE FileName = 'E_roto.xml' ORDER BY Id DESC")))
        ' The valid file is expected to be gone from the input folder after import.
        Assert.False(File.Exists(Path.Combine(Carpeta, "A_valido.xml")))
        Assert.True(Directory.GetFiles(Path.Combine(Configuracion.RaizDelRepositorio, ".data", "smtp")).Length >= Correos + 2)
        Dim Avance As String = File.ReadAllText(Path.Combine(Configuracion.RaizDelRepositorio, ".data", "serverzero", "b9f2ea22-3cac-44ec-915d-421b6c28981c.log"))
        Assert.Contains("HELLO|", Avance)
    End Sub
End Class
