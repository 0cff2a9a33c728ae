' Placeholder until its issue writes it (README, "Not done yet").
Public Class WaitForm1
    Inherits DevExpress.XtraWaitForm.WaitForm
End Class
