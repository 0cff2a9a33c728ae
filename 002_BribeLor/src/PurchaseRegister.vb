' Placeholder until its issue writes it (README, "Not done yet").
Public Class PurchaseRegister
    Inherits DevExpress.XtraEditors.XtraForm
End Class
