''' <summary>
''' The list of Categories with add and delete: the MonthlyExpenseTypes dialog on its own table.
''' </summary>
Public Class Categories
    Inherits MonthlyExpenseTypes

    Public Sub New()
        ListQuery = "Select Category From Categories Order By Category"
        InsertCommand = AddressOf GetCommand_Categories_Insert
        DeleteCommand = AddressOf GetCommand_Categories_Delete
        Text = "Categories"
        txtCategory.Text = "<Type here new category>"
    End Sub
End Class
