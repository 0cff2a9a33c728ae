' Placeholder until its issue writes it (README, "Not done yet").
Public Class XtraReportA4SalesInvoice
    Inherits DevExpress.XtraReports.UI.XtraReport
    Public CustomerAccountCode As String
    Public bHideNetBalances As Boolean
End Class
