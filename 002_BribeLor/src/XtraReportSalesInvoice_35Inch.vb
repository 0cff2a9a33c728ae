' Thermal sale invoice, 3.5 inches wide: the shop's options, the products and the totals of a DSSalesInvoice.
Public Class XtraReportSalesInvoice_35Inch

End Class
