' Thermal sale invoice, 2.5 inches wide: the shop's options, the products and the totals of a DSSalesInvoice.
Public Class XtraReportSalesInvoice

End Class
