''' <summary>
''' The list of EmployeeExpenseTypes with add and delete: the MonthlyExpenseTypes dialog on its own table.
''' </summary>
Public Class EmployeeExpenseTypes
    Inherits MonthlyExpenseTypes

    Public Sub New()
        ListQuery = "Select Category From EmployeeExpenseTypes Order By Category"
        InsertCommand = AddressOf GetCommand_EmployeeExpenseTypes_Insert
        DeleteCommand = AddressOf GetCommand_EmployeeExpenseTypes_Delete
        Text = "Employee Expense Types"
        txtCategory.Text = "<Type here new expense type>"
    End Sub
End Class
