' Placeholder until its issue writes it (README, "Not done yet").
Public Class Categories
    Inherits DevExpress.XtraEditors.XtraForm
End Class
