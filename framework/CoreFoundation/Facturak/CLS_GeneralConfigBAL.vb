' Libro "GeneralConfig" (tabla GeneralConfig): Id, CFDIEnProduccion TINYINT(1).
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak
Imports LORVAVEX.PROCNASA

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak
    ''' <summary>
    ''' Configuración general de la facturación.
    ''' </summary>
    Partial Public Class CLS_GeneralConfigInfo
        Public Property Id As Integer
        ''' <summary>True cuando los CFDI se timbran y cancelan ante el SAT; False en pruebas.</summary>
        Public Property CFDIEnProduccion As Boolean
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak
    ''' <summary>
    ''' Libro de la configuración general de la facturación.
    ''' </summary>
    Partial Public Class CLS_GeneralConfigBAL
        Public Const BookName As String = "GeneralConfig"

        ''' <summary>
        ''' Regresa la configuración general, o Nothing cuando no se ha capturado.
        ''' </summary>
        Public Function LoadGeneralConfiguracion() As CLS_GeneralConfigInfo
            Try
                Return CLS_LibroEntidades.Leer(Of CLS_GeneralConfigInfo)(BookName, Nothing, Nothing, [GLOBAL].CONFIG.SystemConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_GeneralConfigBAL.LoadGeneralConfiguracion: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
