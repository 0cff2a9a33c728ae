' Placeholder until its issue writes it (README, "Not done yet").
Public Class HelpTutorial
    Inherits DevExpress.XtraEditors.XtraForm
End Class
