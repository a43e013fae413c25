Namespace EntityObjects
    ''' <summary>
    ''' Clasificación de usuarios: los usuarios a los que toca una clasificación de cancelaciones.
    ''' </summary>
    Public Class CLS_ClasificacionUsuario_Info
        ''' <summary>
        ''' Usuario de la clasificación (renglón del detalle).
        ''' </summary>
        Public Class DetailsInfo
            Public Property Usuario_ As String
        End Class

        Public Property Id As Integer
        Public Property Clave As String
        Public Property Nombre As String
        Public Property Clasificacion As String
        Public Property Usuarios As New List(Of DetailsInfo)
    End Class
End Namespace
