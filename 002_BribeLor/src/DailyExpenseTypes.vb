' Placeholder until its issue writes it (README, "Not done yet").
Public Class DailyExpenseTypes
    Inherits DevExpress.XtraEditors.XtraForm
End Class
