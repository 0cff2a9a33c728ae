' Placeholder until its issue writes it (README, "Not done yet").
Public Class Login
    Inherits DevExpress.XtraEditors.XtraForm
End Class
