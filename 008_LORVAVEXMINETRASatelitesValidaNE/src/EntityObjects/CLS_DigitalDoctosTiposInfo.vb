' Describes a digital document type by parent key, document key, description and ERP equivalence
' key, with every string property defaulting to empty rather than Nothing.
Namespace EntityObjects

    Public Class CLS_DigitalDoctosTiposInfo

#Region "Properties"

        Public Property Id As Integer
        Public Property ClavePadre As String = String.Empty
        Public Property ClaveDocto As String = String.Empty
        Public Property Descripcion As String = String.Empty
        Public Property CveEquivalencia_ERP As String = String.Empty

#End Region

#Region "Field Names"

        ''' <summary>
        ''' Column names for each property; CveEquivalencia_ERP is stored under ClaveEquivalenc and
        ''' Id under num_doc.
        ''' </summary>
        Public Class FieldName
            Public Const Id As String = "num_doc"
            Public Const ClavePadre As String = "ClavePadre"
            Public Const ClaveDocto As String = "ClaveDocto"
            Public Const Descripcion As String = "Descripcion"
            Public Const CveEquivalencia_ERP As String = "ClaveEquivalenc"
        End Class

#End Region

    End Class

End Namespace
