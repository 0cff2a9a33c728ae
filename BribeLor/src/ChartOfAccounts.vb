''' <summary>
''' The selected company's accounts as a tree of headers and leaves. The picked account is edited on the right;
''' Add opens AddNewAccount for a child of it.
''' </summary>
Public Class ChartOfAccounts

    Private Sub ChartOfAccounts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An empty code matches no node, so nothing is selected after the first load.
        LoadAccounts("")
    End Sub

    ''' <summary>
    ''' The list comes ordered by code, so a parent is always in the tree before its children.
    ''' </summary>
    Private Sub LoadAccounts(ByVal SelectAccountCode As String)
        ' Nodes maps each account code to its tree node, so a child row can find its parent's
        ' node.
        Dim Nodes As New Dictionary(Of String, TreeNode)
        tvAccounts.Nodes.Clear()
        Dim dt As DataTable = Get_ChartOfAccounts_List(g_SelectedCompanyCode)
        If dt Is Nothing Then Exit Sub
        For Each dr As DataRow In dt.Rows
            Dim Node As New TreeNode(dr("AccountCode") & "  " & dr("Name"))
            Node.Tag = dr
            ' Appending "" turns a DBNull parent code into an empty string. A row whose parent is
            ' empty or not yet in Nodes becomes a root node.
            If Nodes.ContainsKey(dr("ParentAccountCode") & "") Then
                Nodes(dr("ParentAccountCode") & "").Nodes.Add(Node)
            Else
                tvAccounts.Nodes.Add(Node)
            End If
            ' Assigning by key means a repeated account code simply points to its later node.
            Nodes(dr("AccountCode")) = Node
        Next
        tvAccounts.ExpandAll()
        ' Reselecting the node after a reload raises AfterSelect, which fills the fields again.
        If Nodes.ContainsKey(SelectAccountCode) Then tvAccounts.SelectedNode = Nodes(SelectAccountCode)
    End Sub

    Private Sub tvAccounts_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvAccounts.AfterSelect
        ' The Tag holds the DataRow that LoadAccounts attached to the node.
        Dim dr As DataRow = e.Node.Tag
        txtAccountCode.Text = dr("AccountCode")
        txtAccountName.Text = dr("Name")
        txtDescription.Text = dr("Description") & ""
        txtAccountType.Text = dr("AccountType")
        txtOpeningBalance.Text = dr("OpeningBalance")
        ' ClosingBalance holds the movements since the opening balance.
        txtBalance.Text = Format(dr("OpeningBalance") + dr("ClosingBalance"), "0.00")
        rdDebitor.Checked = (dr("DebitorOrCreditor") = "Debitor")
        ' The two options are always opposite, so exactly one is checked.
        rdCreditor.Checked = Not rdDebitor.Checked
        ' As in AddNewAccount, only asset and equity accounts let the user change the nature.
        rdDebitor.Enabled = (txtAccountType.Text.ToUpper = "ASSETS" Or txtAccountType.Text.ToUpper = "EQUITY")
        rdCreditor.Enabled = rdDebitor.Enabled
    End Sub

    Private Function SelectedAccount() As DataRow
        If tvAccounts.SelectedNode Is Nothing Then
            ShowMessageToast(Me, "Please select an account first.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            ' Callers exit when they get Nothing, so the toast is the only effect.
            Return Nothing
        End If
        Return tvAccounts.SelectedNode.Tag
    End Function

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim Parent As DataRow = SelectedAccount()
        If Parent Is Nothing Then Exit Sub

        ' The new account is a leaf one level below the picked one, of its type and nature.
        Dim frm As New AddNewAccount
        frm.ParentAccountCode = Parent("AccountCode")
        frm.AccountType = Parent("AccountType")
        ' The child sits one level below its parent; for example, a level 2 parent gives a level 3
        ' account.
        frm.AccountLevel = GetAccountLevel(Parent("AccountCode")) + 1
        frm.LeafNode = "True"
        ' The new account takes its parent's nature.
        frm.DebitorOrCreditor = IIf(Parent("DebitorOrCreditor") = "Debitor", AddNewAccount.AccountTypes.Debitor, AddNewAccount.AccountTypes.Creditor)
        ' The tree is reloaded only on OK, selecting the code entered in the dialog.
        If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then LoadAccounts(frm.txtAccountCode.Text)
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim dr As DataRow = SelectedAccount()
        If dr Is Nothing Then Exit Sub
        If txtAccountName.Text = "" Then
            ShowMessageToast(Me, "Please enter Account Name", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtAccountName.Focus()
            Exit Sub
        End If

        ' Only the name, description, opening balance and nature are written; the code and type
        ' stay as they are. Val turns a non-numeric opening balance into 0.
        Update_ChartOfAccounts(dr("AccountCode"), txtAccountName.Text, txtDescription.Text, Val(txtOpeningBalance.Text), IIf(rdDebitor.Checked, "Debitor", "Creditor"), g_SelectedCompanyCode)
        ShowMessageToast(Me, "Account Updated.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        LoadAccounts(dr("AccountCode"))
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim dr As DataRow = SelectedAccount()
        If dr Is Nothing Then Exit Sub
        Dim AccountCode As String = dr("AccountCode")

        Dim Refusal As String = ""
        ' The checks run in order and only the first refusal is shown. An account that passes all
        ' three still needs the user's confirmation.
        If IsSystemAccount(AccountCode, g_SelectedCompanyCode) Then
            Refusal = "A system account can not be deleted."
        ElseIf GetAccountsChildCount(AccountCode, g_SelectedCompanyCode) > 0 Then
            Refusal = "This account has child accounts and can not be deleted."
        ElseIf AccountExistsInJournal(AccountCode, g_SelectedCompanyCode) Then
            Refusal = "This account is used in the journal and can not be deleted."
        End If
        If Refusal <> "" Then
            ShowMessageToast(Me, Refusal, JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.ErrorIcon)
            Exit Sub
        End If

        If MsgBox("Account " & AccountCode & " would be deleted. Proceed?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Delete_ChartOfAccounts(AccountCode, g_SelectedCompanyCode)
            ' After the delete, the parent is selected. A root account's parent is empty, so then
            ' nothing is selected.
            LoadAccounts(dr("ParentAccountCode") & "")
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
