' Placeholder until its issue writes it (README, "Not done yet").
Public Class FindItem
    Inherits DevExpress.XtraEditors.XtraForm
End Class
