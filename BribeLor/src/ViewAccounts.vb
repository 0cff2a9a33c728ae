''' <summary>
''' The selected company's accounts with their opening and closing balances, read only.
''' </summary>
Public Class ViewAccounts

    Private Sub ViewAccounts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim db As New DBConn
        Try
            db.Open()
            db.AddParameter("@CompanyCode", g_SelectedCompanyCode)
            ' ClosingBalance in the table holds the movements since the opening balance.
            GridControl1.DataSource = db.ExecuteDataTable("Select AccountCode, Name, AccountType, DebitorOrCreditor, OpeningBalance, OpeningBalance + ClosingBalance As ClosingBalance From ChartOfAccounts Where CompanyCode=@CompanyCode Order By AccountCode")
            GridView1.BestFitColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            db.Close()
        End Try
    End Sub
End Class
