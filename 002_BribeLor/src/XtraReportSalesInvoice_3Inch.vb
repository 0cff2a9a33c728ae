' Thermal sale invoice, 3 inches wide: the shop's options, the products and the totals of a DSSalesInvoice.
Public Class XtraReportSalesInvoice_3Inch

End Class
