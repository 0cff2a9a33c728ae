' Placeholder until its issue writes it (README, "Not done yet").
Public Class SalesDashboard
    Inherits DevExpress.XtraEditors.XtraForm
End Class
