' Columna que agrega la pantalla de configuración general al libro "GeneralConfig": PSECFDIconsultas INT.
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak
Imports LORVAVEX.PROCNASA

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.Facturak
    Partial Public Class CLS_GeneralConfigInfo
        ''' <summary>
        ''' Servicio con el que se consulta el estado de los comprobantes: sólo el SAT los valida; los demás
        ''' son los satélites locales, que guardan comprobantes pero no los validan.
        ''' </summary>
        Public Enum ePSECFDI
            Ninguno = 0
            Guardata = 1
            AuditaNET = 2
            ValidaNET = 3
            Facturak = 4
            CancelaNET = 5
            Pruebas = 6
            SAT = 7
        End Enum

        ''' <summary>Servicio de consulta del estado de los comprobantes.</summary>
        Public Property PSECFDIconsultas As ePSECFDI
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.Facturak
    Partial Public Class CLS_GeneralConfigBAL
        ''' <summary>
        ''' Guarda la configuración general: la da de alta cuando no tiene Id y la actualiza si ya lo tiene.
        ''' Regresa su Id.
        ''' </summary>
        Public Function Save(ByVal Info As CLS_GeneralConfigInfo) As Integer
            Try
                If Info Is Nothing Then Throw New Exception("No hay configuración que guardar.")
                Return CLS_LibroEntidades.Guardar(BookName, Info, [GLOBAL].CONFIG.SystemConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_GeneralConfigBAL.Save: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
