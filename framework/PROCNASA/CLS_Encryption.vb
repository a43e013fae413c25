Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace LORVAVEX.PROCNASA.BusinessLayer
    ''' <summary>
    ''' Cifrado simétrico (AES) de los textos que se guardan en archivos de configuración, como las
    ''' contraseñas de correo. La llave es la de la aplicación; cada texto cifrado lleva su propio vector.
    ''' </summary>
    Public NotInheritable Class CLS_Encryption
        Private Const LlaveAplicacion As String = "LORVAVEX.MINETRA.PROCNASA"
        Private Shared ReadOnly Sal As Byte() = Encoding.ASCII.GetBytes("MINETRA-PROCNASA")

#Region "Métodos públicos"
        ''' <summary>
        ''' Cifra el texto y lo regresa en Base64 (vector inicial seguido del texto cifrado). Un texto
        ''' vacío o Nothing se regresa vacío.
        ''' </summary>
        Public Shared Function Encrypt(ByVal Texto As String) As String
            Try
                If String.IsNullOrEmpty(Texto) Then Return String.Empty
                Using Algoritmo As Aes = CrearAlgoritmo()
                    Algoritmo.GenerateIV()
                    Using Salida As New MemoryStream
                        Salida.Write(Algoritmo.IV, 0, Algoritmo.IV.Length)
                        Using Cifrador As New CryptoStream(Salida, Algoritmo.CreateEncryptor(), CryptoStreamMode.Write)
                            Dim Datos As Byte() = Encoding.UTF8.GetBytes(Texto)
                            Cifrador.Write(Datos, 0, Datos.Length)
                        End Using
                        Return Convert.ToBase64String(Salida.ToArray)
                    End Using
                End Using
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Encryption.Encrypt: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Descifra un texto que regresó Encrypt. Un texto vacío o Nothing se regresa vacío.
        ''' </summary>
        Public Shared Function Decrypt(ByVal TextoCifrado As String) As String
            Try
                If String.IsNullOrEmpty(TextoCifrado) Then Return String.Empty
                Dim Datos As Byte() = Convert.FromBase64String(TextoCifrado)
                Using Algoritmo As Aes = CrearAlgoritmo()
                    Dim Vector(Algoritmo.BlockSize \ 8 - 1) As Byte
                    Array.Copy(Datos, Vector, Vector.Length)
                    Algoritmo.IV = Vector
                    Using Descifrador As ICryptoTransform = Algoritmo.CreateDecryptor()
                        Return Encoding.UTF8.GetString(Descifrador.TransformFinalBlock(Datos, Vector.Length, Datos.Length - Vector.Length))
                    End Using
                End Using
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Encryption.Decrypt: {0}", ex.Message))
            End Try
        End Function
#End Region

        Private Shared Function CrearAlgoritmo() As Aes
            Dim Algoritmo As Aes = Aes.Create()
            Using Derivador As New Rfc2898DeriveBytes(LlaveAplicacion, Sal, 1000)
                Algoritmo.Key = Derivador.GetBytes(32)
            End Using
            Return Algoritmo
        End Function
    End Class
End Namespace
