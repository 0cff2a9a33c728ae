' Placeholder until its issue writes it (README, "Not done yet").
Public Class DevexGridReport2
    Inherits DevExpress.XtraEditors.XtraForm
    Public Query As String = ""
    Public SummaryColumnsCommaList As String = ""
    Public FixedColumnsCommaList As String = ""
    Public Title As String = ""
    Public bHasAttributesColumn As Boolean
End Class
