' Shared set-up of the tests: a fresh database in a temporary folder, made as the program's first
' start makes it, and a way to drive screens whose paths end in a message box or a modal dialog.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestDatabase

    ''' <summary>
    ''' Points the program at a new database file and creates it as the first start does: schema,
    ''' seed rows, company 1 selected, options loaded.
    ''' </summary>
    Public Sub UseFreshDatabase()
        UseNewDatabasePath()
        CreateCompactDatabaseFolder()
        Assert.True(SynchronizeDatabase())
        LoadSeedData()
        g_SelectedCompanyCode = "1"
        g_SelectedCompany = "1 - Default Company"
        FillLinkedAccountsDataSet()
        BribeLor.Utility.GlobalOptions.LoadOptions()
    End Sub

    ' Points the program at a database file, not made yet, in a new temporary folder.
    Public Sub UseNewDatabasePath()
        CompactDatabasePath = Path.Combine(Path.GetTempPath(), "BribeLorTests", Guid.NewGuid().ToString("N"), "BribeLor.sdf")
        ConnectionString_Compact = "Data Source=" + CompactDatabasePath
    End Sub

    Public Function Scalar(ByVal query As String) As Object
        Dim db As New DBConn
        db.Open()
        Try
            Return db.ExecuteScalar(query)
        Finally
            db.Close()
        End Try
    End Function

    Public Function Table(ByVal query As String) As DataTable
        Dim db As New DBConn
        db.Open()
        Try
            Return db.ExecuteDataTable(query)
        Finally
            db.Close()
        End Try
    End Function

    ''' <summary>
    ''' Runs action; every modal window it opens (message boxes, dialogs) is closed with answer as
    ''' soon as it shows, after onDialog (if given) has seen it. Returns the texts of the closed
    ''' windows: caption, then the text of their labels.
    ''' </summary>
    Public Function CloseDialogs(ByVal action As Action, Optional ByVal answer As DialogResult = DialogResult.OK, Optional ByVal onDialog As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If f.Modal AndAlso Not before.Contains(f) Then
                        before.Add(f)
                        seen.Add(f.Text & " " & String.Join(" ", AllTexts(f)))
                        If onDialog IsNot Nothing Then onDialog(f)
                        If f.Visible Then
                            f.DialogResult = answer
                            f.Close()
                        End If
                    End If
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return seen
    End Function

    Private Function AllTexts(ByVal c As Control) As IEnumerable(Of String)
        Dim texts As New List(Of String)
        ' Mono's message box draws its text itself and keeps it in a private field.
        Dim field = c.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If field IsNot Nothing Then texts.Add(CStr(field.GetValue(c)))
        For Each child As Control In c.Controls
            If TypeOf child Is Label Then texts.Add(child.Text)
            texts.AddRange(AllTexts(child))
        Next
        Return texts
    End Function

    ''' <summary>
    ''' Shows the main window as the start does (Load runs); every modal window it opens goes to onDialog (if given),
    ''' then closes, and shown gets their texts.
    ''' </summary>
    Public Function StartMain(Optional ByRef shown As List(Of String) = Nothing, Optional ByVal onDialog As Action(Of Form) = Nothing) As MDIMain
        Dim main = Global.BribeLor.My.MyProject.Forms.MDIMain
        shown = CloseDialogs(Sub() main.Show(), DialogResult.OK, onDialog)
        Application.DoEvents()
        Return main
    End Function

    Public Sub CloseMain()
        For Each f In Application.OpenForms.OfType(Of MDIMain)().ToList()
            f.Close()
        Next
    End Sub

    Public Function FindControl(Of T As Control)(ByVal parent As Control, ByVal text As String) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso c.Text = text Then Return DirectCast(c, T)
            Dim inner = FindControl(Of T)(c, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>Clicks a ribbon button as a user does: its page's tab first, then the button.</summary>
    Public Sub ClickRibbon(ByVal main As MDIMain, ByVal page As String, ByVal caption As String)
        Dim tab = FindControl(Of TabPage)(main, page)
        DirectCast(tab.Parent, TabControl).SelectedTab = tab
        FindControl(Of Button)(tab, caption).PerformClick()
    End Sub

    ''' <summary>Starts the main window, clicks a ribbon button and returns the tab's form it opened.</summary>
    Public Function OpenFromRibbon(Of T As Form)(ByVal page As String, ByVal caption As String) As T
        Dim main = StartMain()
        ClickRibbon(main, page, caption)
        Return main.MdiChildren.OfType(Of T)().Single()
    End Function

    ''' <summary>Clicks each "page/caption" ribbon button of the main window: each opens one tab and no message.</summary>
    Public Sub AssertEachOpensATab(ByVal ParamArray items As String())
        Dim main = StartMain()
        For Each item In items
            Dim parts = item.Split("/"c)
            Dim before = main.TabbedView1.Documents.Count
            Dim seen = CloseDialogs(Sub() ClickRibbon(main, parts(0), parts(1)))
            Assert.True(seen.Count = 0, item & ": " & String.Join(" | ", seen))
            Assert.Equal(before + 1, main.TabbedView1.Documents.Count)
        Next
    End Sub

    ' Runs a user's step; a message box or dialog it opens fails the test with its text.
    Public Sub Act(ByVal action As Action)
        Assert.Empty(CloseDialogs(action))
    End Sub

    Public Function Shown(Of T As Form)(ByVal frm As T) As T
        Act(AddressOf frm.Show)
        Return frm
    End Function

    Public Sub Click(ByVal button As Button)
        Act(AddressOf button.PerformClick)
    End Sub

    Public Sub Pick(ByVal lookup As DevExpress.XtraEditors.BaseEdit, ByVal value As Object)
        Act(Sub() lookup.EditValue = value)
    End Sub

    ' Raises a key, focus or mouse event on a control as the user's input does (OnKeyUp, OnLostFocus, OnDoubleClick).
    Public Sub Raise(ByVal target As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, New Object() {e})
    End Sub

    ' A grid cell edited as a user edits it: a click on the cell (the grid's new row too), then the value
    ' typed into its editor, or picked in its lookup list.
    Public Sub EnterCell(ByVal view As DevExpress.XtraGrid.Views.Grid.GridView, ByVal row As Integer, ByVal field As String, ByVal value As String)
        Dim sheet = view.GridControl.Controls.OfType(Of DataGridView)().Single()
        Dim cell = sheet.GetCellDisplayRectangle(sheet.Columns(field).Index, row, False)
        Dim click As New MouseEventArgs(MouseButtons.Left, 1, cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2, 0)
        Raise(sheet, "OnMouseDown", click)
        Raise(sheet, "OnMouseUp", click)
        Dim list = sheet.Controls.OfType(Of ComboBox)().Single()
        If list.Visible Then
            ' The list opens on the cell's own value, on nothing while the cell is empty.
            Assert.Equal(Convert.ToString(view.GetRowCellValue(row, field)), Convert.ToString(list.SelectedValue))
            list.SelectedValue = value
            GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, New Object() {EventArgs.Empty})
        Else
            sheet.EditingControl.Text = value
            Assert.True(sheet.EndEdit())
        End If
    End Sub

    ' Clicks a button that asks where to save: the save dialog takes file as a user types it, then Save.
    Public Sub SaveAs(ByVal button As Button, ByVal file As String)
        CloseDialogs(Sub() button.PerformClick(), DialogResult.Cancel,
                     Sub(dialog)
                         Dim fileNameBox = FindControl(Of ComboBox)(dialog, "")
                         If fileNameBox Is Nothing Then Return
                         fileNameBox.Text = file
                         FindControl(Of Button)(dialog, "Save").PerformClick()
                     End Sub)
    End Sub

    ' The row of a record editor's vertical grid that shows column.
    Public Function EditorRow(ByVal form As JellyEntityFormSimple, ByVal column As String) As DevExpress.XtraVerticalGrid.Rows.EditorRow
        For Each category As DevExpress.XtraVerticalGrid.Rows.CategoryRow In form.VGridControl1.Rows
            For Each row As DevExpress.XtraVerticalGrid.Rows.EditorRow In category.ChildRows
                If row.Name = column Then Return row
            Next
        Next
        Return Nothing
    End Function

    Public Sub Enter(ByVal form As JellyEntityFormSimple, ByVal column As String, ByVal value As Object)
        EditorRow(form, column).Properties.Value = value
    End Sub

    ' A source's journal lines, "account debit credit" in entry order.
    Friend Function JournalLines(ByVal source As Sources) As String
        Return String.Join(", ", Table("Select AccountCode, DebitAmount, CreditAmount From Journal Where Source='" & GetSourceName(source) & "' Order By EntryID").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & CDbl(r(1)) & " " & CDbl(r(2))))
    End Function

    ' Runs each command (SQL text or a cmd builder's SqlCommand) on one connection.
    Public Sub Execute(ByVal ParamArray commands As Object())
        Dim db As New DBConn
        db.Open()
        For Each c In commands
            If TypeOf c Is String Then db.ExecuteNonQuery(CStr(c)) Else db.ExecuteNonQuery(c, True)
        Next
        db.Close()
    End Sub
End Module
