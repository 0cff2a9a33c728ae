' Placeholder until its issue writes it (README, "Not done yet").
Public Class LowStockReport
    Inherits DevExpress.XtraEditors.XtraForm
End Class
