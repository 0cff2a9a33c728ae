' Placeholder until its issue writes it (README, "Not done yet").
Public Class SupplierReceipts
    Inherits DevExpress.XtraEditors.XtraForm
End Class
