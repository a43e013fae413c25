Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.eDocumentsBook
    ''' <summary>Nombre de un libro, un campo o una rutina de la base.</summary>
    Public NotInheritable Class CLS_StringValue
        Public ReadOnly Property Value As String
        Public Sub New(ByVal Value As String)
            Me.Value = Value
        End Sub
    End Class

    ''' <summary>Libro de documentos digitales y sus campos.</summary>
    Public NotInheritable Class DigitalDocumentsEnum
        Public Shared ReadOnly Book As New CLS_StringValue("Digital_Documentos")
        Public NotInheritable Class Fields
            Public Shared ReadOnly Id As New CLS_StringValue("Id")
            Public Shared ReadOnly ClavePropietario As New CLS_StringValue("ClavePropietario")
            Public Shared ReadOnly NoControl As New CLS_StringValue("NoControl")
            Public Shared ReadOnly NoOrden As New CLS_StringValue("NoOrden")
            Public Shared ReadOnly NoRemision As New CLS_StringValue("NoRemision")
            Public Shared ReadOnly ClavePadre As New CLS_StringValue("ClavePadre")
            Public Shared ReadOnly ClaveDocto As New CLS_StringValue("ClaveDocto")
            Public Shared ReadOnly FileFullName As New CLS_StringValue("FileFullName")
            Public Shared ReadOnly FileData As New CLS_StringValue("FileData")
            Public Shared ReadOnly Observaciones As New CLS_StringValue("Observaciones")
        End Class
    End Class

    ''' <summary>Catálogo de documentos (ProBanSec, DocSec, DesDocto) que nombra los tipos de documento digital.</summary>
    Public NotInheritable Class DocumentsMenu
        Public Shared ReadOnly Book As New CLS_StringValue("DocumentsMenu")
        Public NotInheritable Class Fields
            Public Shared ReadOnly DocSec As New CLS_StringValue("DocSec")
        End Class
    End Class

    ''' <summary>Eventos del SAT de cada documento digital (IdDD).</summary>
    Public NotInheritable Class DigitalSatEnum
        Public Shared ReadOnly Book As New CLS_StringValue("DigitalSat")
    End Class

    ''' <summary>
    ''' Función fGetNumericValueString (los dígitos de un texto): Value es su nombre en el script; fvValue, el
    ''' nombre de la función ya instalada (la misma: el script la reemplaza).
    ''' </summary>
    Public NotInheritable Class fNumericValueString
        Public Const Value As String = "fGetNumericValueString"
        Public Const fvValue As String = "fGetNumericValueString"
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Shared
    ''' <summary>Libros principales de los módulos.</summary>
    Public NotInheritable Class ModuleName
        ''' <summary>Libro de documentos del Digitalizador.</summary>
        Public Const Digitalizador As String = "Digital_Documentos"
    End Class

    ''' <summary>Campos que el Digitalizador agrega a su libro de documentos.</summary>
    Public NotInheritable Class FieldDocumentos
        Public Const IsImageDigital As String = "IsImageDigital"
        Public Const Digital_Folio As String = "Digital_Folio"
        Public Const Digital_PDF_Path As String = "Digital_PDF_Path"
    End Class
End Namespace
