Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.DataLayer

Namespace BusinessLayer
Public Class CLS_DigitalConfigBAL

#Region "Constants"

    Public Const BookName As String = "Digital_Config"

#End Region

#Region "Entity"

    ''' <summary>
    ''' Obtiene la configuracion de digitales
    ''' </summary>
    Public Function GetEntityObject() As CLS_DigitalConfigInfo
        Return CLS_DigitalConfigDAL.GetEntityObject()
    End Function

#End Region

End Class
End Namespace
