''' <summary>
''' Manages a list of category names. On load it fills a sorted list box from ListQuery; the add
''' button inserts the typed text through InsertCommand and appends it, and the delete button
''' removes the selected entry through DeleteCommand. Each handler opens its own DBConn, shows any
''' error in a message box and closes the connection in Finally.
''' </summary>
Public Class MonthlyExpenseTypes
    ' The other list dialogs (Countries, Units...) derive from this one and set these to their table.
    Protected ListQuery As String = "Select Category From MonthlyExpenseTypes Order By Category"
    Protected InsertCommand As Func(Of String, System.Data.SqlClient.SqlCommand) = AddressOf GetCommand_MonthlyExpenseTypes_Insert
    Protected DeleteCommand As Func(Of String, System.Data.SqlClient.SqlCommand) = AddressOf GetCommand_MonthlyExpenseTypes_Delete

    ''' <summary>
    ''' The placeholder is cleared only while unchanged, so typed text survives later focus. The
    ''' string must start like the initial Text that the designer or a derived dialog sets.
    ''' </summary>
    Private Sub txtCategory_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCategory.GotFocus
        If txtCategory.Text.StartsWith("<Type here new ") Then txtCategory.Text = ""
    End Sub

    Private Sub MonthlyExpenseTypes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.lstCategories.Items.Clear()
        ' With Sorted set, later additions are also placed alphabetically, so the list order does
        ' not depend on the query's Order By.
        Me.lstCategories.Sorted = True

        Dim conn As New DBConn
        Try
            conn.Open()
            Dim dt As DataTable = conn.ExecuteDataTable(ListQuery)
            For Each dr As DataRow In dt.Rows
                ' Only the first column is read, so ListQuery must return the name first.
                Me.lstCategories.Items.Add(dr(0))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.Close()
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim conn As New DBConn
        Try
            If txtCategory.Text <> String.Empty Then
                conn.Open()
                ' The list box is updated only after the command runs without an exception, so a
                ' failed insert leaves the list unchanged; the dialog itself does not check for
                ' duplicates.
                conn.ExecuteNonQuery(InsertCommand(txtCategory.Text), True)
                Me.lstCategories.Items.Add(txtCategory.Text)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.Close()
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' SelectedIndex is -1 when nothing is selected, and then no connection is opened.
        If Me.lstCategories.SelectedIndex > -1 Then
            Dim conn As New DBConn
            Try
                conn.Open()
                conn.ExecuteNonQuery(DeleteCommand(CStr(Me.lstCategories.SelectedItem)), True)
                Me.lstCategories.Items.Remove(Me.lstCategories.SelectedItem)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                conn.Close()
            End Try
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
