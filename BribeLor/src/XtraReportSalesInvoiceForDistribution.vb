' Distribution sale invoice (A4): the options, the products with bonus, batch and expiry, and
' the totals of a DSInvoiceDistribution.
Public Class XtraReportSalesInvoiceForDistribution

End Class
