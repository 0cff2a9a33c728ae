''' <summary>
''' The list of Units with add and delete: the MonthlyExpenseTypes dialog on its own table.
''' </summary>
Public Class Units
    Inherits MonthlyExpenseTypes

    Public Sub New()
        ListQuery = "Select Unit From Units Order By Unit"
        InsertCommand = AddressOf GetCommand_Units_Insert
        DeleteCommand = AddressOf GetCommand_Units_Delete
        Text = "Units"
        txtCategory.Text = "<Type here new unit>"
    End Sub
End Class
