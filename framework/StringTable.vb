Imports System.Globalization

''' <summary>
''' Stand-in for the string table of the programs' obfuscator, which hides their texts. It decodes
''' nothing: it hands back a token made from the id (the number as text), the same token wherever
''' the id is the same, so a caller and a Case label that both go through it still agree.
''' </summary>
Public Module StringTable
    Public Function GetString(ByVal Id As Integer) As String
        Return Id.ToString(CultureInfo.InvariantCulture)
    End Function

    Public Function ze(ByVal Id As Integer) As String
        Return Id.ToString(CultureInfo.InvariantCulture)
    End Function
End Module
