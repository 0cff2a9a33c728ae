' Placeholder until its issue writes it (README, "Not done yet").
Public Class PurchaseOrder
    Inherits DevExpress.XtraEditors.XtraForm
End Class
