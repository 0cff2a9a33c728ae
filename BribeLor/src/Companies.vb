''' <summary>
''' The list of Companies with add and delete: the MonthlyExpenseTypes dialog on its own table.
''' </summary>
Public Class Companies
    Inherits MonthlyExpenseTypes

    Public Sub New()
        ListQuery = "Select Company From Companies Order By Company"
        InsertCommand = AddressOf GetCommand_Companies_Insert
        DeleteCommand = AddressOf GetCommand_Companies_Delete
        Text = "Companies"
        txtCategory.Text = "<Type here new company>"
    End Sub
End Class
