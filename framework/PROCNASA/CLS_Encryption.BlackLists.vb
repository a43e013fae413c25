Namespace LORVAVEX.PROCNASA.BusinessLayer
    Partial Public NotInheritable Class CLS_Encryption
        ''' <summary>
        ''' Descifra un texto cifrado con AES de 256 bits (la llave de la aplicación), como lo regresó Encrypt.
        ''' </summary>
        Public Shared Function AES256_Decrypt(ByVal TextoCifrado As String) As String
            Return Decrypt(TextoCifrado)
        End Function
    End Class
End Namespace
