' Carries one digital document: owner and control keys, order and remission numbers, file name,
' size and bytes, notes and a checked flag. CLS_DigitalNotesDAL reads ClavePropietario, NoControl,
' Id and Observaciones from it. FieldName gives a column name for every property except
' EquivalenciaErp.
Namespace EntityObjects

    Public Class CLS_DigitalDocumentsInfo

#Region "Properties"

        Public Property Id As Integer
        Public Property ClavePropietario As String = String.Empty
        Public Property NoControl As String = String.Empty
        Public Property NoOrden As String = String.Empty
        Public Property NoRemision As String = String.Empty
        Public Property ClavePadre As String = String.Empty
        Public Property ClaveDocto As String = String.Empty
        ''' <summary>
        ''' Unlike the other string properties this one has no default, so it stays Nothing until
        ''' set.
        ''' </summary>
        Public Property EquivalenciaErp As String
        Public Property FileFullName As String = String.Empty
        Public Property FileSize As Integer = 0
        ''' <summary>
        ''' Nothing until assigned; FileSize is set separately and is not computed from this array.
        ''' </summary>
        Public Property FileData As Byte()
        Public Property Observaciones As String = String.Empty
        Public Property IsChecked As Boolean

#End Region

#Region "Field Names"

        Public Class FieldName
            Public Const Id As String = "NUM_DOC"
            Public Const ClavePropietario As String = "ClavePropietario"
            Public Const NoControl As String = "NoControl"
            Public Const NoOrden As String = "NoOrden"
            Public Const NoRemision As String = "NoRemision"
            Public Const ClavePadre As String = "ClavePadre"
            Public Const ClaveDocto As String = "ClaveDocto"
            Public Const FileFullName As String = "FileFullName"
            Public Const FileSize As String = "FileSize"
            Public Const FileData As String = "FileData"
            Public Const Observaciones As String = "Observaciones"
            Public Const IsChecked As String = "IsChecked"
        End Class

#End Region

    End Class

End Namespace
