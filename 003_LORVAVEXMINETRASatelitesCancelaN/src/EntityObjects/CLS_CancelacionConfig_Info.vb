Imports System.IO
Imports System.Xml.Serialization

Namespace EntityObjects
    ''' <summary>
    ''' Configuración de CancelaNET de un proyecto: consulta automática, proyectos por RFC,
    ''' horarios y correo. Se guarda como XML en un archivo junto al programa.
    ''' </summary>
    Public Class CLS_CancelacionConfig_Info
        Public Property GeneralConfig As New CancelacionConfigGeneralConfig
        ''' <summary>Proyecto (conexión) que atiende a cada RFC receptor.</summary>
        Public Property ProjectsConfig As New List(Of CancelacionConfigProjectsConfig)
        ''' <summary>Horas del día en que corre la consulta automática.</summary>
        Public Property DailyHours As New List(Of CancelacionConfigDailyHours)
        Public Property EmailConfig As New CancelacionConfigEmailConfig

        ''' <summary>
        ''' Lee la configuración del archivo (relativo a la carpeta del programa). Si el archivo no
        ''' existe lo crea con esta configuración y la regresa.
        ''' </summary>
        Public Function LoadOrSaveFromFile(ByVal FileName As String) As CLS_CancelacionConfig_Info
            Try
                Dim Archivo As String = Ruta(FileName)
                If Not File.Exists(Archivo) Then
                    SaveToFile(FileName)
                    Return Me
                End If
                Using Lector As New StreamReader(Archivo)
                    Return CType(New XmlSerializer(GetType(CLS_CancelacionConfig_Info)).Deserialize(Lector), CLS_CancelacionConfig_Info)
                End Using
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_CancelacionConfig_Info.LoadOrSaveFromFile: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Escribe la configuración en el archivo (relativo a la carpeta del programa).
        ''' </summary>
        Public Sub SaveToFile(ByVal FileName As String)
            Try
                Dim Serializador As New XmlSerializer(GetType(CLS_CancelacionConfig_Info))
                Using Escritor As New StreamWriter(Ruta(FileName))
                    Serializador.Serialize(Escritor, Me)
                End Using
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_CancelacionConfig_Info.SaveToFile: {0}", ex.Message))
            End Try
        End Sub

        Private Shared Function Ruta(ByVal FileName As String) As String
            Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, FileName.Replace("\"c, Path.DirectorySeparatorChar)))
        End Function
    End Class

    ''' <summary>
    ''' Opciones generales de la consulta y respuesta de cancelaciones.
    ''' </summary>
    Public Class CancelacionConfigGeneralConfig
        Public Property AutomaticEnabled As Boolean
        ''' <summary>Segundos entre revisiones del monitor.</summary>
        Public Property TimeInterval As Integer = 60
        ''' <summary>Reintentos de una consulta fallida.</summary>
        Public Property Attemps As Integer
        ''' <summary>Minutos entre reintentos.</summary>
        Public Property TimeAttemp As Integer
        Public Property AfterHour As Integer
        Public Property SearchForSupplierCancellation As Boolean
        Public Property SearchForClientCancellation As Boolean
        ''' <summary>Direcciones del administrador separadas por ";".</summary>
        Public Property AdminEmail As String = String.Empty
        Public Property DataSource As String = String.Empty
        ''' <summary>Periodos hacia atrás cuyas solicitudes se rechazan; TypeRejectPrevious dice si son años o meses.</summary>
        Public Property RejectPrevious As Integer
        Public Property TypeRejectPrevious As String = String.Empty
        Public Property RejectAfterHours As Integer
    End Class

    ''' <summary>
    ''' Proyecto que atiende las solicitudes de un RFC.
    ''' </summary>
    Public Class CancelacionConfigProjectsConfig
        Public Property RFC As String
        Public Property ProjectId As Integer
    End Class

    ''' <summary>
    ''' Servidor de correo propio de la configuración; la contraseña va cifrada.
    ''' </summary>
    Public Class CancelacionConfigEmailConfig
        Public Property Server As String
        Public Property Port As Integer
        Public Property EnableSSL As Boolean
        Public Property Login As String
        Public Property Password As String
    End Class
End Namespace
