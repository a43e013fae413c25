' Fills the project lookup on the cancelation configuration form from the deserialized project
' list. LoadProjectLookup copies each project's Id and ConfigurationName into a DataTable and
' binds that table to ProjectIdLookUp, which both stores and shows the Id.
Partial NotInheritable Class CancelationConfigForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    Private Sub LoadProjectLookup()
        Dim lstProjects As List(Of LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo) = New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().DeserializeProjects()
        ' When deserialization returns Nothing or an empty list, the lookup keeps the data source
        ' and settings it already had.
        If Not lstProjects Is Nothing Then
            If lstProjects.Count > 0 Then
                Dim dt As New DataTable
                dt.Columns.Add("Id", GetType(Integer))
                dt.Columns.Add("ConfigurationName", "".GetType)
                For Each project As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo In lstProjects
                    dt.Rows.Add(project.Id, project.ConfigurationName)
                Next
                ProjectIdLookUp.Properties.DataSource = dt
                ProjectIdLookUp.Properties.ValueMember = "Id"
                ProjectIdLookUp.Properties.DisplayMember = "Id"
                ProjectIdLookUp.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
                ' The popup is sized to show every project row at once, so five projects give five
                ' visible rows.
                ProjectIdLookUp.Properties.DropDownRows = lstProjects.Count
                ProjectIdLookUp.Properties.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete
                ProjectIdLookUp.Properties.AutoSearchColumnIndex = 1
            End If
        End If
    End Sub

End Class
