' Placeholder until its issue writes it (README, "Not done yet").
Public Class XtraReportVoucher
    Inherits DevExpress.XtraReports.UI.XtraReport
    Public VoucherType As String
End Class
