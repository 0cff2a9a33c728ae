' Placeholder until its issue writes it (README, "Not done yet").
Public Class XtraReportSalesInvoiceForDistribution
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class
