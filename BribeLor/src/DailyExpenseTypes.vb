''' <summary>
''' The list of DailyExpenseTypes with add and delete: the MonthlyExpenseTypes dialog on its own table.
''' </summary>
Public Class DailyExpenseTypes
    Inherits MonthlyExpenseTypes

    Public Sub New()
        ListQuery = "Select Category From DailyExpenseTypes Order By Category"
        InsertCommand = AddressOf GetCommand_DailyExpenseTypes_Insert
        DeleteCommand = AddressOf GetCommand_DailyExpenseTypes_Delete
        Text = "Daily Expense Types"
        txtCategory.Text = "<Type here new expense type>"
    End Sub
End Class
