''' <summary>
''' Lists the products whose name, code or barcode contains the typed text. Select, or a
''' double-click on a row, keeps the chosen product in SelectedFindItemCode and
''' SelectedFindItemName and closes the form.
''' </summary>
Public Class FindItem

    ''' <summary>
    ''' Loading runs the same search as typing, so the grid is filled before the user types
    ''' anything.
    ''' </summary>
    Private Sub FindItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateItems()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid on each call. The trimmed text is wrapped in % for a contains match on
    ''' name, code or barcode, so an empty box gives the pattern %%. A failure shows its message and
    ''' leaves the grid as it was, and the connection closes either way.
    ''' </summary>
    Public Sub PopulateItems()
        Dim DBConn As New DBConn
        Try
            Dim Ds As New DataSet
            DBConn.AddParameter("@Text", "%" & txtSearch.Text.Trim & "%")
            DBConn.FillDataSet(Ds, "Items", "Select Code, Name, Barcode, Company, Category, CurrentStockLoose As Stock, " _
                & "LastSalePriceLoose As [Sale Price] From ProductsManager Where Name Like @Text Or Code Like @Text Or Barcode Like @Text Order By Name")
            dgvItems.DataSource = Ds.Tables("Items")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            DBConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The query runs again on every keystroke, so the list follows the typed text.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        PopulateItems()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' CurrentRow is Nothing when the grid has no rows, for example after a search that matched
        ' nothing.
        If dgvItems.CurrentRow Is Nothing Then
            ShowMessageToast(Me, "Please select some item", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If
        ' The caller reads these values after the form closes. They stay unchanged when the form
        ' closes without a pick.
        SelectedFindItemCode = CStr(dgvItems.CurrentRow.Cells("Code").Value)
        SelectedFindItemName = CStr(dgvItems.CurrentRow.Cells("Name").Value)
        Me.Close()
    End Sub

    Private Sub dgvItems_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvItems.CellDoubleClick
        ' A header double-click has RowIndex -1 and is ignored.
        If e.RowIndex >= 0 Then btnSelect.PerformClick()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
