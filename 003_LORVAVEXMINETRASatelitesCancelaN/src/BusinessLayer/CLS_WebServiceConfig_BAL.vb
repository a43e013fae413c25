Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.DataLayer
Imports LORVAVEX.MINETRA.Satelites.CancelaNET.EntityObjects

Namespace BusinessLayer
    ''' <summary>
    ''' Direcciones de los servicios web de la cancelación (libro WebServiceConfig), por clave.
    ''' </summary>
    Public Class CLS_WebServiceConfig_BAL
        Private ReadOnly DAL As New CLS_WebServiceConfig_DAL

        Public Function GetBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Return CLS_BookStructure.Create(AssemblyName, CLS_WebServiceConfig_DAL.BookName, "Servicios web", "Clave:CAMPO:50", "URL:CAMPO:500", "XMLNS:CAMPO:500")
        End Function

        ''' <summary>Servicio con el Id; Nothing cuando no existe.</summary>
        Public Function GetEntityObject(ByVal Id As Integer) As CLS_WebServiceConfig_Info
            Return DAL.GetEntityObject(Id)
        End Function

        ''' <summary>Servicio con la clave; Nothing cuando no existe.</summary>
        Public Function GetEntityObject(ByVal Clave As String) As CLS_WebServiceConfig_Info
            Return DAL.GetEntityObject(Clave)
        End Function

        ''' <summary>
        ''' Guarda el servicio: lo da de alta cuando no tiene Id y lo actualiza si ya lo tiene. Regresa su Id.
        ''' </summary>
        Public Function Save(ByVal Info As CLS_WebServiceConfig_Info) As Integer
            Try
                If Info Is Nothing Then Throw New Exception("No hay servicio que guardar.")
                If Info.Id > 0 Then
                    DAL.Update(Info)
                Else
                    Info.Id = DAL.Insert(Info)
                End If
                Return Info.Id
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_WebServiceConfig_BAL.Save: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
