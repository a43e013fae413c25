' Estructura del libro "GeneralConfig" que instalan los CHK: Id, CFDIEnProduccion TINYINT(1), IdGuardataProject INT, PSECFDIconsultas INT, CFDVersion INT,
' y lo que ValidaNET configura: las carpetas de la importación y su validación (ver CLS_GeneralConfigInfo).
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.PROCNASA

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak
    Partial Public Class CLS_GeneralConfigBAL

        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, BookName, "Configuración general", "CFDIEnProduccion:CHECK", "IdGuardataProject:ENTERO", "PSECFDIconsultas:ENTERO", "CFDVersion:ENTERO",
                                            "ImportedDirectory:CAMPO:500", "ImportInputDirectory:CAMPO:500", "ValidateXMLforWebService:CHECK", "ValidarSoloEnSAT:CHECK", "IsPDFRequired:CHECK",
                                            "IsDigitalizadorValidaNET:CHECK", "ImportProcessSortBy:ENTERO", "ValInterna:CAMPO:128", "FormatOutputName:CAMPO:255", "ValListas:CAMPO:255",
                                            "OldDaysAllowedForImport:ENTERO", "AllowImportUnauthorized:CHECK", "ImportCFDIdentity:CHECK", "IsAutomaticSending2Guardata:CHECK", "IdSINFProject:ENTERO")
        End Function

        ''' <summary>
        ''' Deja la configuración general inicial cuando no hay ninguna: CFDI en pruebas y sin proyecto de
        ''' Guardata donde guardarlos (IdGuardataProject 0).
        ''' </summary>
        Public Sub VerifyGuardataSetup()
            Try
                CLS_BookStructure.InsertarFilaPredeterminada(BookName, Nothing, [GLOBAL].CONFIG.SystemConnectionString, "CFDIEnProduccion", False, "IdGuardataProject", 0)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_GeneralConfigBAL.VerifyGuardataSetup: {0}", ex.Message))
            End Try
        End Sub
    End Class
End Namespace
