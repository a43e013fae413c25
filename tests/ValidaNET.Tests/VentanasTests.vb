Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
Imports LORVAVEX.MINETRA.Satelites.ValidaNET
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' El programa ValidaNET (007): su ventana principal con el menú que instala CLS_ChkValidaNet y la importación de un CFD
''' elegido (CDA). Las ventanas se abren bajo Xvfb.
''' </summary>
Public Class VentanasTests
    Public Sub New()
        Configuracion.Cargar()
    End Sub

    <Fact>
    Public Sub VentanaPrincipal_MuestraElMenuInstaladoYSusOpcionesLlevanAlUsuario()
        If CLng(Estuder("SELECT COUNT(*) FROM cat_menu WHERE menu_PRCCodigo = 'ValidaNet'")) = 0 Then Call New InstaladorTests().ExecuteAssemblyBookStructure_InstalaYLaSegundaVezActualiza()
        Using Ventana As New xVEM100011
            Ventana.Show()
            Application.DoEvents()
            Dim Paginas As List(Of String) = Ventana.RibbonControl.Pages.Cast(Of DevExpress.XtraBars.Ribbon.RibbonPage).Select(Function(p) p.Text).ToList
            Assert.Contains("Configuración", Paginas)
            Assert.Contains("Procesos", Paginas)
        End Using
        Assert.Equal("ADMIN ADMIN DCV", xVEM100011.Argumentos("&USR &PASS DCV"))
    End Sub

    <Fact>
    Public Sub ImportacionDeCFD_ImportaElXmlElegido()
        Dim Uuid As String = Guid.NewGuid.ToString.ToUpper
        ImportacionTests.Timbrar(Uuid)
        Dim Archivo As String = Path.Combine(Path.GetTempPath(), Uuid & ".xml")
        File.WriteAllText(Archivo, ImportacionTests.Cfdi(Uuid, "77", "LOR010101AB1").Replace("2024-06-01", Date.Today.ToString("yyyy-MM-dd")))
        Using Dialogo As New LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.xFEC610014 With {.CFDDirection = CLS_ComprobanteInfo.eCFDDirection.eIn}
            Dialogo.AgregarArchivos({Archivo})
            Dialogo.Importar()
            Assert.True(CBool(Dialogo.ImportCFDXMLTable.Rows(0)("Imported")), CStr(Dialogo.ImportCFDXMLTable.Rows(0)("ResultMessage")))
        End Using
        Assert.Contains(Uuid, CStr(Sistema("SELECT CFDXML FROM eFact_ReceivedCFD WHERE UUID = @p0", Uuid)))
    End Sub
End Class
