' Holds an Id, an input directory and a file extension, with FieldName giving each property's
' column name; Id maps to num_doc.
Namespace EntityObjects

    Public Class CLS_DigitalConfigInfo

#Region "Properties"

        Public Property Id As Integer
        Public Property DirectorioEntrada As String
        Public Property FileExtension As String

#End Region

#Region "Field Names"

        Public Class FieldName
            Public Const Id As String = "num_doc"
            Public Const DirectorioEntrada As String = "DirectorioEntra"
            Public Const FileExtension As String = "FileExtension"
        End Class

#End Region

    End Class

End Namespace
