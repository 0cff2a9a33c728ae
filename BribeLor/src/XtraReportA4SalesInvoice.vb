' A4 sale invoice: the shop's options, the customer, the products and the totals of a
' DSSalesInvoice, with the customer's account and, unless hidden, the previous and net balances.
Public Class XtraReportA4SalesInvoice

    Public CustomerAccountCode As String = ""
    Public bHideNetBalances As Boolean = False

    Private Sub XtraReportA4SalesInvoice_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles Me.BeforePrint
        lblAccountCode.Text = If(String.IsNullOrEmpty(CustomerAccountCode), "", "Account: " & CustomerAccountCode)
        lblPrevBalanceCaption.Visible = Not bHideNetBalances
        lblPrevBalance.Visible = Not bHideNetBalances
        lblNetBalanceCaption.Visible = Not bHideNetBalances
        lblNetBalance.Visible = Not bHideNetBalances
    End Sub

End Class
