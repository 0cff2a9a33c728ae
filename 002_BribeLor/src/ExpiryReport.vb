' Placeholder until its issue writes it (README, "Not done yet").
Public Class ExpiryReport
    Inherits DevExpress.XtraEditors.XtraForm
End Class
