' Placeholder until its issue writes it (README, "Not done yet").
Public Class TransferCash
    Inherits DevExpress.XtraEditors.XtraForm
End Class
