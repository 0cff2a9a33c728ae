''' <summary>
''' Lets the user pick a leaf account of the current company from the chart of accounts, optionally
''' limited to one TopParentOfSameType group, and reports the choice through DialogResult. On load,
''' LookFor checks one of two radio buttons, and that button's CheckedChanged handler runs the
''' query, fills the list view and a parallel combo from the same DataView, then reselects the row
''' matching the search text. Typing in the search box finds a combo index and selects the list row
''' with that index, which only lines up because both controls hold the same rows in the same order.
''' Select or double-click closes with OK only when a list row is selected.
''' </summary>
Public Class SelectAccount
    Inherits DevExpress.XtraEditors.XtraForm

    Private dbCon As New DBConn
    Private dsRecord As New DataSet
    Private DVRecords As DataView
    Public Caller As String = ""
    Friend LookFor As LookForEnums = LookForEnums.Name
    Friend FilterBy As String = ""
    Dim query As String
    Dim selected As Boolean = False

    Private Shared m_vb6FormDefInstance As SelectAccount
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Builds a new form when none exists or the previous one was disposed, so callers share one
    ''' instance until it is closed.
    ''' </summary>
    Public Shared Property DefInstance() As SelectAccount
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New SelectAccount()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal value As SelectAccount)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub SelectAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LookFor = LookForEnums.Code Then
            rbCode.Checked = True
        ElseIf LookFor = LookForEnums.Name Then
            rbName.Checked = True
        End If
    End Sub

    Private Sub PopulateDatasSet()
        Try
            dbCon.Open()

            ' The NOT IN subquery drops every code that is some account's parent, so only leaf
            ' accounts are listed. The pieces appended after this start without a leading space
            ' and rely on the text before them ending in one.
            query = "Select AccountCode, Name, CONVERT(NVARCHAR,ClosingBalance,0), DebitorOrCreditor, TopParentOfSameType From ChartOfAccounts Where CompanyCode=" & g_SelectedCompanyCode & " And accountcode not in (select distinct parentaccountcode from chartofaccounts) " & GetSystemSubHeadersAccountsQuery()
            If FilterBy <> "" Then
                ' Doubling quotes keeps an apostrophe inside the literal, e.g. Dealer's becomes
                ' 'Dealer''s'.
                query &= "And TopParentOfSameType = '" & FilterBy.Replace("'", "''") & "' "
            End If

            ' With neither button checked, no ORDER BY is added and rows come in whatever order
            ' the database returns.
            If rbCode.Checked Then
                query &= "Order By AccountCode"
            ElseIf rbName.Checked Then
                query &= "Order by Name"
            End If

            ' Clearing first stops rows from the previous sort piling up in the same table.
            dsRecord.Clear()
            dbCon.FillDataSet(dsRecord, "Record", query)
            DVRecords = New DataView(dsRecord.Tables("Record"))

        Catch ex As Exception
            ' On failure DVRecords keeps its previous view, or stays Nothing on first load, which
            ' PopulateList treats as nothing to show.
            MsgBox(ex.Message, MsgBoxStyle.Information, g_ApplicationTitle)

        Finally
            dbCon.Close()

        End Try
    End Sub

    Private Sub PopulateList()
        If DVRecords Is Nothing Then
            Exit Sub
        End If
        FillListView(lvRecords, DVRecords, Color.White, 1, 10, -1, True)

        cmbRecords.Items.Clear()
        ' Column 0 is AccountCode and 1 is Name, matching the sort, so the combo's prefix search
        ' works on the column the rows are ordered by.
        Dim MemberIndex As Integer = 0
        If rbName.Checked Then
            MemberIndex = 1
        End If
        For i As Integer = 0 To DVRecords.Count - 1
            cmbRecords.Items.Add(DVRecords.Item(i).Item(MemberIndex))
        Next
    End Sub

    Private Sub txtSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyUp
        Try
            If e.KeyCode = Keys.Down Then
                lvRecords.Focus()

            ElseIf e.KeyCode = Keys.Up Then
                lvRecords.Focus()

            ElseIf e.KeyCode = Keys.Enter Then
                lvRecords.Text = CStr(cmbRecords.SelectedItem)
                lvRecords.Focus()

            Else


                ' FindString is a case-insensitive prefix match returning -1 when nothing matches.
                ' Sorted by name, typing "ca" might give index 4, so list row 4 is selected and
                ' scrolled into view.
                cmbRecords.SelectedIndex = cmbRecords.FindString(txtSearch.Text.Trim() & "")
                If cmbRecords.SelectedIndex >= 0 Then
                    lvRecords.Items.Item(cmbRecords.SelectedIndex).Selected = True
                    lvRecords.Items.Item(cmbRecords.SelectedIndex).Focused = True
                    lvRecords.Items.Item(cmbRecords.SelectedIndex).EnsureVisible()
                End If

                txtSearch.Focus()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub rbCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCode.CheckedChanged
        If rbCode.Checked Then
            PopulateDatasSet()
            PopulateList()
            ' Repeats the search so the match survives a re-sort. Switching buttons raises both
            ' handlers, but only the newly checked one reloads.
            cmbRecords.SelectedIndex = cmbRecords.FindString(txtSearch.Text.Trim() & "")
            If cmbRecords.SelectedIndex >= 0 Then
                lvRecords.Items.Item(cmbRecords.SelectedIndex).Selected = True
                lvRecords.Items.Item(cmbRecords.SelectedIndex).Focused = True
                lvRecords.Items.Item(cmbRecords.SelectedIndex).EnsureVisible()
            End If
        End If
    End Sub

    Private Sub rbName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbName.CheckedChanged
        If rbName.Checked Then
            PopulateDatasSet()
            PopulateList()
            cmbRecords.SelectedIndex = cmbRecords.FindString(txtSearch.Text.Trim() & "")
            If cmbRecords.SelectedIndex >= 0 Then
                lvRecords.Items.Item(cmbRecords.SelectedIndex).Selected = True
                lvRecords.Items.Item(cmbRecords.SelectedIndex).Focused = True
                lvRecords.Items.Item(cmbRecords.SelectedIndex).EnsureVisible()
            End If
        End If
    End Sub

    Private Sub VerifySelection()
        Try
            Dim accountCode As String
            ' SelectedItems(0) throws when no row is selected, and the catch turns that into
            ' selected = False.
            accountCode = lvRecords.SelectedItems(0).SubItems(0).Text
            selected = True
        Catch ex As Exception
            selected = False
        End Try
    End Sub

    Private Sub lvRecords_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvRecords.DoubleClick
        VerifySelection()
        If selected Then
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        VerifySelection()
        If selected Then
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SelectAccount_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Each activation returns focus to the search box so typing starts a search straight away.
        txtSearch.Focus()
    End Sub


End Class
