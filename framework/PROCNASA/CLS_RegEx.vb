Imports System.Text.RegularExpressions

Namespace LORVAVEX.PROCNASA.BusinessLayer
    ''' <summary>
    ''' Validaciones de formato con expresiones regulares.
    ''' </summary>
    Public NotInheritable Class CLS_RegEx
        ''' <summary>RFC: 3 letras (persona moral) o 4 (persona física), fecha AAMMDD y homoclave de 3.</summary>
        Private Const PatronRFC As String = "^[A-ZÑ&]{3,4}[0-9]{2}(0[1-9]|1[0-2])(0[1-9]|[12][0-9]|3[01])[A-Z0-9]{3}$"

        ''' <summary>
        ''' Indica si el texto es un RFC con formato válido (en mayúsculas, sin espacios).
        ''' </summary>
        Public Shared Function IsRFCValid(ByVal RFC As String) As Boolean
            If String.IsNullOrEmpty(RFC) Then Return False
            Return Regex.IsMatch(RFC, PatronRFC)
        End Function
    End Class
End Namespace
