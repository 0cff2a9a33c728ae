''' <summary>
''' Shows, for the company in g_SelectedCompanyCode, each row of LinkedAccounts in a grid where only
''' the linked-account column is editable. Its editor is a lookup over the company's leaf accounts
''' with AccountCode, AccountName and AccountType columns. Load calls PopulateData, which queries
''' and binds inside the Try, then sets captions and the editor; ForceInitialize creates the columns
''' before they are addressed by name. Save passes each row's system account name, its linked code
''' and the company to Update_LinkedAccounts; an empty cell becomes "" through the concatenation. It
''' then refills the cached links and closes the form only when it was shown modally.
''' </summary>
Public Class LinkAccounts

    Private Sub LinkAccounts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateData()
    End Sub

    ''' <summary>
    ''' Lists the system accounts of the selected company; the account column offers its leaf
    ''' accounts.
    ''' </summary>
    Public Sub PopulateData()
        Dim ds As New DataSet
        Dim db As New DBConn
        Try
            db.Open()
            db.AddParameter("@CompanyCode", CInt(g_SelectedCompanyCode))
            db.FillDataSet(ds, "LinkedAccounts", "Select ID, NameAccountToLink, CodeLinkedAccount From LinkedAccounts Where CompanyCode=@CompanyCode Order By ID")
            GridControl1.DataSource = ds.Tables("LinkedAccounts")
            GridControl1.ForceInitialize()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            db.Close()
        End Try

        GridView1.Columns("ID").OptionsColumn.ReadOnly = True
        GridView1.Columns("NameAccountToLink").OptionsColumn.ReadOnly = True
        GridView1.Columns("NameAccountToLink").Caption = "System Account"
        GridView1.Columns("CodeLinkedAccount").Caption = "Linked Account"
        GridView1.Columns("CodeLinkedAccount").ColumnEdit = XtraSuiteFunctions.GridView_LookupEdit(GetLeafNodeAccountsList(g_SelectedCompanyCode), 8, 330, "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "100,130,100", "Account Code,Account Name,Account Type")
        GridView1.BestFitColumns()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        For RowHandle As Integer = 0 To GridView1.RowCount - 1
            Update_LinkedAccounts(GridView1.GetRowCellValue(RowHandle, "NameAccountToLink"), GridView1.GetRowCellValue(RowHandle, "CodeLinkedAccount") & "", g_SelectedCompanyCode)
        Next

        ' GetLinkedAccount reads the cache, so it is filled again with the saved links.
        FillLinkedAccountsDataSet()
        ShowMessageToast(Me, "Changes Saved.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        If Me.Modal Then Me.Close()
    End Sub
End Class
