''' <summary>
''' The list of Countries with add and delete: the MonthlyExpenseTypes dialog on its own table.
''' </summary>
Public Class Countries
    Inherits MonthlyExpenseTypes

    Public Sub New()
        ListQuery = "Select Country From Countries Order By Country"
        InsertCommand = AddressOf GetCommand_Country_Insert
        DeleteCommand = AddressOf GetCommand_Country_Delete
        Text = "Countries"
        txtCategory.Text = "<Type here new country>"
    End Sub
End Class
