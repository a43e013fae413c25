Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.DataLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects

''' <summary>
''' Documentos digitales (008) sobre los libros Digital_* de db/70_validanet.sql.
''' </summary>
Public Class DigitalDocumentsTests
    ''' <summary>
    ''' Cargar sets up the global configuration, the test user and the installed structure before
    ''' any test in this class runs.
    ''' </summary>
    Public Sub New()
        Configuracion.Cargar()
    End Sub

    <Fact>
    Public Sub Documento_SeGuardaCambiaComentaAnexaYSeBorra()
        Dim Archivo As String = Path.GetTempFileName()
        ' 300 bytes with values 0 to 255 and then 0 to 43, so the stored file is compared byte for
        ' byte over every byte value.
        Dim Contenido As Byte() = Enumerable.Range(0, 300).Select(Function(i) CByte(i Mod 256)).ToArray
        File.WriteAllBytes(Archivo, Contenido)
        ' A random 12-character control number keeps this document apart, because the list count
        ' and the FindBy after Delete both filter on it.
        Dim Control As String = Guid.NewGuid.ToString("N").Substring(0, 12)
        Dim Dal As New CLS_DigitalDocumentsDAL
        Dim Doc As New CLS_DigitalDocumentsInfo With {.ClavePropietario = "PRO010101AB1", .NoControl = Control, .ClavePadre = "FactRecibidas", .ClaveDocto = "PDF", .FileFullName = Archivo}
        ' Insert stores the file named by FileFullName; the returned Id is reused for reading,
        ' attaching and the attachment lookup.
        Dim Id As Integer = Dal.Insert(Doc)
        Assert.True(Id > 0)
        Assert.Equal(Contenido, Dal.GetDocumentFileFromDb(Doc))

        Doc.NoOrden = "OC-7"
        Dal.Update(Doc)
        Doc.Observaciones = "Revisado"
        Dal.AddComment(Doc)
        Dim Leido As CLS_DigitalDocumentsInfo = Dal.GetEntityObject(Id)
        Assert.Equal("OC-7", Leido.NoOrden)
        Assert.Equal("Revisado", Leido.Observaciones)
        ' A single row for this owner, control number and parent shows that Update and AddComment
        ' changed the one record rather than adding rows.
        Assert.Single(Dal.GetDigitalDocumentsList("PRO010101AB1", Control, "FactRecibidas").Rows.Cast(Of DataRow))

        Assert.Equal(Id, Dal.AttachFile(Doc))
        ' The attachment is looked up by ProgramSec "20201106" and IdSec equal to the document Id;
        ' Single below requires exactly one match.
        Dim Anexo = New LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.CLS_FileAttach().SimpleHelpFindBy(New LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.CLS_FileAttachInfo With {.ProgramSec = "20201106", .IdSec = Id})
        Assert.Equal(Contenido, New LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.CLS_FileAttach().GetFileData(Anexo.Single.Id))

        Dal.Delete(Doc)
        ' After Delete, FindBy on the control number alone is expected to return Nothing.
        Assert.Null(Dal.FindBy(New CLS_DigitalDocumentsInfo With {.NoControl = Control}))
        File.Delete(Archivo)
    End Sub

    <Fact>
    Public Sub Notas_SeAgreganYSeListanPorDocumento()
        ' A random Id from 100000 to 899999 keeps notes from earlier runs off this document, so
        ' Single below sees only the note added here.
        Dim Doc As New CLS_DigitalDocumentsInfo With {.Id = New Random().Next(100000, 900000), .ClavePropietario = "PRO010101AB1", .NoControl = "N1", .Observaciones = "Falta firma"}
        Dim Dal As New CLS_DigitalNotesDAL
        Assert.True(Dal.AddNote(Doc) > 0)
        Dim Notas As DataTable = Dal.GetDocumentNotesTable(Doc)
        Assert.Equal("Falta firma", CStr(Notas.Rows.Cast(Of DataRow).Single()("Observaciones")))
    End Sub

    <Fact>
    Public Sub ConfiguracionYTipos_SeLeenDeSusLibros()
        Assert.False(String.IsNullOrEmpty(New CLS_DigitalConfigBAL().GetEntityObject().DirectorioEntrada))
        Dim Tipos As New CLS_DigitalDoctosTiposBAL
        Dim Pdf As CLS_DigitalDoctosTiposInfo = Tipos.FindBy(New CLS_DigitalDoctosTiposInfo With {.ClavePadre = "FactRecibidas", .ClaveDocto = "PDF"}).Single
        Assert.Equal("FR-PDF", Pdf.CveEquivalencia_ERP)
        Assert.Equal("PDF", Tipos.GetEntityObject(Pdf.Id).ClaveDocto)
        ' The type table must contain at least the PDF type found above plus one more.
        Assert.True(Tipos.GetDocumentTiposTable().Rows.Count >= 2)
    End Sub
End Class
