' Placeholder until its issue writes it (README, "Not done yet").
Public Class XtraReportSalesInvoice_3Inch
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class
