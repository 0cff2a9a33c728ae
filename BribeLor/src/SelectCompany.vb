''' <summary>
''' Fills a combo box on the main form and the company lookup from queries when the form loads, then
''' stores the chosen company's code and name in shared globals whenever the lookup value changes.
''' </summary>
Public Class SelectCompany

    Private Sub SelectCompany_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lSQL As String = ""
        Dim dt As DataTable = ExecuteDataTable(lSQL, Nothing)
        For Each dr As DataRow In dt.Rows
            MDIMain.RepositoryItemComboBox1.Items.Add(dr("Company"))
        Next
        LookupEdit_AddNewAndRefreshButtons(lkpCompanies)
        LookupEdit_Load(lkpCompanies, ExecuteDataTable("Select Distinct Code, Name as Company From CompaniesManager Order By Code", Nothing), "Code", "Name", "Code,Company", "Code,Company", "50,230", 280, 10, "Code", "")
    End Sub

    Private Sub lkpCompanies_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkpCompanies.EditValueChanged
        Dim selected As String = CStr(lkpCompanies.EditValue)
        ' Text before the first " - " becomes the code and text after it the name, so "A12 - Acme"
        ' yields "A12" and "Acme".
        If selected.Contains(" - ") Then
            g_SelectedCompanyCode = selected.Substring(0, selected.IndexOf(" - ", StringComparison.Ordinal)).Trim
            g_SelectedCompany = selected.Substring(selected.IndexOf(" - ", StringComparison.Ordinal) + 3).Trim
        Else
            ' Without the separator, code "-1" and an empty name are stored in place of a company.
            g_SelectedCompanyCode = CStr(-1)
            g_SelectedCompany = ""
        End If
    End Sub
End Class
