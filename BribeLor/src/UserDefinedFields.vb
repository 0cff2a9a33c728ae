''' <summary>
''' Edits up to ten lists of attribute values, each a list box paired by name with a title text box
''' (ListBox3 with TextBox3), where cmbLists holds the list box names so handlers reach each pair
''' through Me.Controls. Load fills the lists from the ItemAttributes table, and Add, Remove and
''' Clear All edit them. A list with no values shows its own name as a placeholder item, which
''' IsListEmpty counts as empty. Generating fills ListBoxCombinations with every mix of one value
''' per list. Saving replaces the whole ItemAttributes table and stores the ordered titles of
''' non-empty lists as the AttributesSequence option.
''' </summary>
Public Class UserDefinedFields
    ''' <summary>
    ''' Comma-separated titles of the non-empty lists in list order, e.g. "Color,Size". Both the
    ''' generate and save handlers rebuild it from empty. If title validation stops partway, it
    ''' keeps the partial value with its leading comma.
    ''' </summary>
    Private AttributesSequence As String = String.Empty

    ''' <summary>
    ''' Clears the "&lt;Attribute Title&gt;" prompt when a title box is entered; any other text,
    ''' including a typed title, is left alone.
    ''' </summary>
    Private Sub TextBoxes_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus, TextBox2.GotFocus, TextBox3.GotFocus, TextBox4.GotFocus, TextBox5.GotFocus, TextBox6.GotFocus, TextBox7.GotFocus, TextBox8.GotFocus, TextBox9.GotFocus, TextBox10.GotFocus
        Dim tb As TextBox = CType(sender, TextBox)
        If tb.Text = "<Attribute Title>" Then
            tb.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Appends the typed text to the list named by the selected cmbLists entry, then drops that
    ''' list's placeholder item (its own name) so the list no longer counts as empty. Adding before
    ''' removing means the list never passes through zero items.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        ' Whitespace-only input is rejected, but accepted text is stored untrimmed.
        If txtText.Text.Trim = String.Empty Then
            ShowMessageToast(Me, "Please add some text", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtText.Focus()
            Exit Sub
        End If

        If cmbLists.SelectedIndex = -1 Then
            ShowMessageToast(Me, "Please select some list", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            cmbLists.Focus()
            Exit Sub
        End If

        ' Me.Controls is looked up by control name, so each cmbLists item must exactly match the
        ' name of a list box placed directly on the form.
        CType(Me.Controls(cmbLists.SelectedItem), ListBox).Items.Add(txtText.Text)

        If CType(Me.Controls(cmbLists.SelectedItem), ListBox).Items.Contains(cmbLists.SelectedItem) Then
            CType(Me.Controls(cmbLists.SelectedItem), ListBox).Items.Remove(cmbLists.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' For each list, adds the rows whose ListBox column names that list, in Value order, and puts
    ''' the row's Name into the paired title box. Every row of a list writes the same box, so the
    ''' last row's Name is what shows. Lists with no rows get their placeholder.
    ''' </summary>
    Private Sub UserDefinedFields_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Gives Add a default target list; this needs cmbLists to hold at least one item.
        cmbLists.SelectedIndex = 0

        ' One query loads every list's rows, which the loop below splits per list in memory.
        Dim dt As DataTable = ExecuteDataTable("Select * from ItemAttributes Order By ListBox, Value", Nothing)
        For Each listName In cmbLists.Items
            CType(Me.Controls(listName), ListBox).Items.Clear()
            For Each attribute As DataRow In dt.Rows
                If listName = attribute("ListBox") Then
                    CType(Me.Controls(attribute("ListBox")), ListBox).Items.Add(attribute("Value"))
                    ' The title box is found by swapping "ListBox" for "TextBox" in the list's
                    ' name, e.g. ListBox4 becomes TextBox4.
                    CType(Me.Controls(attribute("ListBox").ToString.Replace("ListBox", "TextBox")), TextBox).Text = attribute("Name")
                End If
            Next
            AddDefaultItemIfEmpty(CType(Me.Controls(listName), ListBox))
        Next

    End Sub

    ''' <summary>
    ''' Adds the list's own name as a placeholder only when the list has no items, so a list holding
    ''' any item is left unchanged. Every handler that can empty a list calls this, which keeps each
    ''' list at one item or more. The combination loops rely on that, since a list with zero items
    ''' would make the whole product empty.
    ''' </summary>
    Public Sub AddDefaultItemIfEmpty(ByRef ListBoxItems As System.Windows.Forms.ListBox)
        If ListBoxItems.Items.Contains(ListBoxItems.Name) = False And ListBoxItems.Items.Count = 0 Then
            ListBoxItems.Items.Add(ListBoxItems.Name)
        End If
    End Sub

    ''' <summary>
    ''' A list counts as empty when it has no items or holds only its placeholder. A list with the
    ''' placeholder plus real values counts as non-empty.
    ''' </summary>
    Public Function IsListEmpty(ByRef ListBoxItems As System.Windows.Forms.ListBox) As Boolean
        If ListBoxItems.Items.Count = 0 OrElse (ListBoxItems.Items.Count = 1 AndAlso ListBoxItems.Items(0) = ListBoxItems.Name) Then
            Return True
        End If
        Return False
    End Function

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        For Each listName In cmbLists.Items
            ' Walks SelectedItems from the end because each Remove shrinks that collection, and a
            ' forward walk would skip entries. Removal is by value, so it takes the first item
            ' equal to each selected one.
            For i As Integer = CType(Me.Controls(listName), ListBox).SelectedItems.Count - 1 To 0 Step -1
                CType(Me.Controls(listName), ListBox).Items.Remove(CType(Me.Controls(listName), ListBox).SelectedItems(i))
            Next
            ' Puts the placeholder back into any list the removal emptied.
            AddDefaultItemIfEmpty(CType(Me.Controls(listName), ListBox))
        Next
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ' Leaves every list holding only its placeholder; the title boxes keep their text.
        For Each listName In cmbLists.Items
            CType(Me.Controls(listName), ListBox).Items.Clear()
            AddDefaultItemIfEmpty(CType(Me.Controls(listName), ListBox))
        Next
    End Sub
    ''' <summary>
    ''' Validates titles and rebuilds AttributesSequence, then fills ListBoxCombinations with the
    ''' Cartesian product of all ten lists, one value from each, in list order. The row count is the
    ''' product of the list sizes: lists of 2, 3 and 4 values with seven placeholder-only lists give
    ''' 2×3×4 = 24 rows.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerateCombinations.Click
        AttributesSequence = String.Empty
        ' A non-empty list needs a title that is neither blank nor the prompt text. The first
        ' failing list, checked from 1 to 10, gets focus and the handler stops. The same block
        ' repeats for each pair below.
        If Not IsListEmpty(ListBox1) And (TextBox1.Text.Trim = String.Empty Or TextBox1.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox1.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox1) Then
                ' Each title is prefixed with a comma, and the leading comma is cut at the end, so
                ' ",Color,Size" becomes "Color,Size".
                AttributesSequence += "," + TextBox1.Text
            End If
        End If
        If Not IsListEmpty(ListBox2) And (TextBox2.Text.Trim = String.Empty Or TextBox2.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox2.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox2) Then
                AttributesSequence += "," + TextBox2.Text
            End If
        End If
        If Not IsListEmpty(ListBox3) And (TextBox3.Text.Trim = String.Empty Or TextBox3.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox3.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox3) Then
                AttributesSequence += "," + TextBox3.Text
            End If
        End If
        If Not IsListEmpty(ListBox4) And (TextBox4.Text.Trim = String.Empty Or TextBox4.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox4.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox4) Then
                AttributesSequence += "," + TextBox4.Text
            End If
        End If
        If Not IsListEmpty(ListBox5) And (TextBox5.Text.Trim = String.Empty Or TextBox5.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox5.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox5) Then
                AttributesSequence += "," + TextBox5.Text
            End If
        End If
        If Not IsListEmpty(ListBox6) And (TextBox6.Text.Trim = String.Empty Or TextBox6.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox6.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox6) Then
                AttributesSequence += "," + TextBox6.Text
            End If
        End If
        If Not IsListEmpty(ListBox7) And (TextBox7.Text.Trim = String.Empty Or TextBox7.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox7.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox7) Then
                AttributesSequence += "," + TextBox7.Text
            End If
        End If
        If Not IsListEmpty(ListBox8) And (TextBox8.Text.Trim = String.Empty Or TextBox8.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox8.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox8) Then
                AttributesSequence += "," + TextBox8.Text
            End If
        End If
        If Not IsListEmpty(ListBox9) And (TextBox9.Text.Trim = String.Empty Or TextBox9.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox9.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox9) Then
                AttributesSequence += "," + TextBox9.Text
            End If
        End If
        If Not IsListEmpty(ListBox10) And (TextBox10.Text.Trim = String.Empty Or TextBox10.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox10.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox10) Then
                AttributesSequence += "," + TextBox10.Text
            End If
        End If

        ' Placeholder items take part in the product like real values, and AdjustText strips them
        ' afterward. For example, with ListBox1 {Red, Blue}, ListBox2 {S} and the rest
        ' placeholders, the rows are "Red , S" and "Blue , S".
        ListBoxCombinations.Items.Clear()
        For Each lstbox1Item As String In ListBox1.Items
            For Each lstbox2Item As String In ListBox2.Items
                For Each lstbox3Item As String In ListBox3.Items
                    For Each lstbox4Item As String In ListBox4.Items
                        For Each lstbox5Item As String In ListBox5.Items
                            For Each lstbox6Item As String In ListBox6.Items
                                For Each lstbox7Item As String In ListBox7.Items
                                    For Each lstbox8Item As String In ListBox8.Items
                                        For Each lstbox9Item As String In ListBox9.Items
                                            For Each lstbox10Item As String In ListBox10.Items
                                                ' A row made only of placeholders reduces to an
                                                ' empty string and is skipped, so when every list is
                                                ' empty ListBoxCombinations stays empty.
                                                If AdjustText(lstbox1Item & " , " & lstbox2Item & " , " & lstbox3Item & " , " & lstbox4Item & " , " & lstbox5Item & " , " & lstbox6Item & " , " & lstbox7Item & " , " & lstbox8Item & " , " & lstbox9Item & " , " & lstbox10Item).Trim <> String.Empty Then
                                                    ListBoxCombinations.Items.Add(AdjustText(lstbox1Item & " , " & lstbox2Item & " , " & lstbox3Item & " , " & lstbox4Item & " , " & lstbox5Item & " , " & lstbox6Item & " , " & lstbox7Item & " , " & lstbox8Item & " , " & lstbox9Item & " , " & lstbox10Item))
                                                End If
                                            Next
                                        Next
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
            Next
        Next

        ' Cuts the leading comma; an empty sequence stays empty.
        If AttributesSequence.Length > 0 Then
            AttributesSequence = AttributesSequence.Remove(0, 1)
        End If

    End Sub

    ''' <summary>
    ''' Removes placeholder segments from a row joined with " , ". It matches plain text, so it
    ''' depends on each placeholder being exactly its list's name and on the caller using that same
    ''' separator.
    ''' </summary>
    Public Function AdjustText(ByVal text As String) As String
        ' Order matters here. The " , ListBox10" replace must run before "ListBox1", or "ListBox1"
        ' would match inside "ListBox10" and leave a stray "0". "ListBox1" has no leading
        ' separator because the first list's value always starts the string, so it goes with the
        ' separator after it. For example, "Red , ListBox2 , ... , ListBox10" becomes "Red", and
        ' "ListBox1 , Red" becomes "Red".
        Return text.Replace(" , ListBox10", "").Replace(" , ListBox2", "").Replace(" , ListBox3", "").Replace(" , ListBox4", "").Replace(" , ListBox5", "").Replace(" , ListBox6", "").Replace(" , ListBox7", "").Replace(" , ListBox8", "").Replace(" , ListBox9", "").Replace("ListBox1 , ", "").Replace("ListBox1", "")
    End Function

    ''' <summary>
    ''' Saves the lists. It runs the same title checks and sequence build as generating, then,
    ''' inside one ReadCommitted transaction, replaces all ItemAttributes rows and writes the
    ''' AttributesSequence option. A failure at any step therefore undoes the delete as well.
    ''' </summary>
    Private Sub btnAddInventory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddInventory.Click
        AttributesSequence = String.Empty
        If Not IsListEmpty(ListBox1) And (TextBox1.Text.Trim = String.Empty Or TextBox1.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox1.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox1) Then
                AttributesSequence += "," + TextBox1.Text
            End If
        End If
        If Not IsListEmpty(ListBox2) And (TextBox2.Text.Trim = String.Empty Or TextBox2.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox2.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox2) Then
                AttributesSequence += "," + TextBox2.Text
            End If
        End If
        If Not IsListEmpty(ListBox3) And (TextBox3.Text.Trim = String.Empty Or TextBox3.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox3.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox3) Then
                AttributesSequence += "," + TextBox3.Text
            End If
        End If
        If Not IsListEmpty(ListBox4) And (TextBox4.Text.Trim = String.Empty Or TextBox4.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox4.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox4) Then
                AttributesSequence += "," + TextBox4.Text
            End If
        End If
        If Not IsListEmpty(ListBox5) And (TextBox5.Text.Trim = String.Empty Or TextBox5.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox5.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox5) Then
                AttributesSequence += "," + TextBox5.Text
            End If
        End If
        If Not IsListEmpty(ListBox6) And (TextBox6.Text.Trim = String.Empty Or TextBox6.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox6.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox6) Then
                AttributesSequence += "," + TextBox6.Text
            End If
        End If
        If Not IsListEmpty(ListBox7) And (TextBox7.Text.Trim = String.Empty Or TextBox7.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox7.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox7) Then
                AttributesSequence += "," + TextBox7.Text
            End If
        End If
        If Not IsListEmpty(ListBox8) And (TextBox8.Text.Trim = String.Empty Or TextBox8.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox8.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox8) Then
                AttributesSequence += "," + TextBox8.Text
            End If
        End If
        If Not IsListEmpty(ListBox9) And (TextBox9.Text.Trim = String.Empty Or TextBox9.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox9.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox9) Then
                AttributesSequence += "," + TextBox9.Text
            End If
        End If
        If Not IsListEmpty(ListBox10) And (TextBox10.Text.Trim = String.Empty Or TextBox10.Text = "<Attribute Title>") Then
            ShowMessageToast(Me, "Please provide Attribute Title", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            TextBox10.Focus()
            Exit Sub
        Else
            If Not IsListEmpty(ListBox10) Then
                AttributesSequence += "," + TextBox10.Text
            End If
        End If

        If AttributesSequence.Length > 0 Then
            AttributesSequence = AttributesSequence.Remove(0, 1)
        End If

        Dim InTrans As Boolean = False
        Dim DB As New DBConn
        Try
            DB.Open()
            DB.BeginTransaction(IsolationLevel.ReadCommitted)

            ' The table is rewritten as a full snapshot of the form, so values removed on screen
            ' disappear from it.
            DB.ExecuteNonQuery("Delete From ItemAttributes")

            For Each listName In cmbLists.Items

                ' Every row saved for a list carries the current text of its paired title box,
                ' which Load shows again later.
                Dim title As String = CType(Me.Controls(listName.ToString.Replace("ListBox", "TextBox")), TextBox).Text
                For Each lstboxItem As String In CType(Me.Controls(listName), ListBox).Items
                    ' Skips the placeholder. The test is a substring match, so any value
                    ' containing "ListBox" is also not saved.
                    If lstboxItem.ToString.Contains("ListBox") = False Then
                        ' Inserts title, value and list name by position. Doubling single quotes
                        ' keeps them inside the SQL string literals.
                        DB.ExecuteNonQuery("Insert Into ItemAttributes Values('" + title.Replace("'", "''") + "','" + lstboxItem.Replace("'", "''") + "','" + listName + "')")
                    End If
                Next
            Next

            ' ExecuteScalar yields Nothing when no Options row has that name, which picks the
            ' insert branch; otherwise the existing row is updated, so repeated saves do not add
            ' more rows.
            If Not DB.ExecuteScalar("Select Value From Options Where Name='AttributesSequence' ") Is Nothing Then
                DB.ExecuteNonQuery("Update Options set Value='" + AttributesSequence.Replace("'", "''") + "' Where Name='AttributesSequence'")
            Else
                DB.ExecuteNonQuery("Insert Into Options Values('AttributesSequence','" + AttributesSequence.Replace("'", "''") + "')")
            End If

            DB.CommitTransaction()
            ' Called only after a successful commit, so options are reloaded from the saved data.
            Utility.GlobalOptions.LoadOptions()

            ShowMessageToast(Me, "Changes Saved.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)

        Catch ex As Exception
            ' Undoes the delete and any inserts from this save; the on-screen lists are not
            ' touched.
            DB.RollbackTransaction()
            MsgBox(ex.Message)
        Finally
            ' Closes the connection on both the success and the failure path.
            DB.Close()
        End Try
    End Sub

End Class
