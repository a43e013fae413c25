' Estructura del libro "Compania" que instalan los CHK: Id, Rfc VARCHAR(13), RazonSocial VARCHAR(255).
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.DefaultBooks
    Partial Public Class CLS_CompaniaBAL

        Public Function GetCompanyInfoBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Datos de la compañía", "Rfc:CAMPO:13", "RazonSocial:CAMPO:255")
        End Function
    End Class
End Namespace
