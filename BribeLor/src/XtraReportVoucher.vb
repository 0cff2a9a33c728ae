' Voucher report: the voucher's header (Main) and its lines (Accounts) of a DSVoucher, titled by
' VoucherType (e.g. "Journal Voucher").
Public Class XtraReportVoucher

    Public VoucherType As String = ""

    Private Sub XtraReportVoucher_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles Me.BeforePrint
        lblBusinessTitle.Text = GlobalOptions.BusinessTitle
        lblVoucherType.Text = VoucherType
    End Sub

End Class
