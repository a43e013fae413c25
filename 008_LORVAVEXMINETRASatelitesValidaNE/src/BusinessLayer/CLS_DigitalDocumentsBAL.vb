Imports LORVAVEX.MINETRA.Satelites.ValidaNET.DataLayer

Namespace BusinessLayer
    ''' <summary>
    ''' Documentos digitales: lo que el instalador pide a su capa de datos.
    ''' </summary>
    Public Class CLS_DigitalDocumentsBAL
        Private ReadOnly _da As New CLS_DigitalDocumentsDAL

        ''' <summary>Instala la función fGetNumericValueString en la base del sistema.</summary>
        Public Function CreatefGetNumericValueString() As Integer
            Return _da.CreatefGetNumericValueString()
        End Function
    End Class
End Namespace
