' Stand-in for SpreadsheetGear (a commercial spreadsheet library): opens a workbook and gives its sheets as a DataSet,
' handing the reading on to NPOI through PROCNASA's CLS_Excel (one table a sheet, first row as column names).
Namespace SpreadsheetGear
    Namespace Data
        Public Enum GetDataFlags
            None = 0
            FormattedText = 1
        End Enum
    End Namespace

    Public Interface IWorkbook
        Function GetDataSet(ByVal Flags As Data.GetDataFlags) As DataSet
    End Interface

    Public NotInheritable Class Factory
        Private Class Workbook
            Implements IWorkbook
            Public Archivo As String
            Public Function GetDataSet(ByVal Flags As Data.GetDataFlags) As DataSet Implements IWorkbook.GetDataSet
                Return LORVAVEX.PROCNASA.BusinessLayer.CLS_Excel.GetExcelDataSet(Archivo)
            End Function
        End Class

        Public Shared Function GetWorkbook(ByVal Archivo As String) As IWorkbook
            Return New Workbook With {.Archivo = Archivo}
        End Function
    End Class
End Namespace
