' Dialog form that adds one account to the chart of accounts under a given parent account. The
' caller must set the public fields before the form loads, because the Load handler reads them.
' Load uses them to preset the debitor/creditor choice, decide whether that choice can be changed,
' and propose a new account code. Saving validates the inputs, writes the record through
' Add_ChartOfAccounts for the selected company, and returns DialogResult OK.
Imports System.Data.SqlClient
Imports DevExpress.XtraTreeList

Public Class AddNewAccount

    Public SelectedNode As DevExpress.XtraTreeList.Nodes.TreeListNode
    Public AccountLevel As String
    Public AccountType As String
    Public ParentAccountCode As String
    Public AccountCode As String
    Public LeafNode As String
    Public DebitorOrCreditor As AccountTypes
    Public Enum AccountTypes
        Debitor = 0
        Creditor = 1
    End Enum

    Private Sub AddNewAccount_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim NewAccountCode As Long

        Me.txtBalance.Text = "0.0"
        'Check the debitor or creditor
        If Me.DebitorOrCreditor = AddNewAccount.AccountTypes.Debitor Then
            Me.rdDebitor.Checked = True
        Else
            Me.rdCreditor.Checked = True
        End If

        ' Only ASSETS or EQUITY accounts, matched case-insensitively, let the user switch the
        ' debit/credit side; other types keep the preset choice.
        If AccountType.ToUpper = "ASSETS" Or AccountType.ToUpper = "EQUITY" Then
            Me.rdCreditor.Enabled = True
            Me.rdDebitor.Enabled = True
        Else
            Me.rdCreditor.Enabled = False
            Me.rdDebitor.Enabled = False
        End If

        Me.txtParentAccount.Text = Me.ParentAccountCode

        ' The suffix is the number from Get_ChartOfAccounts_MaxID, padded to four digits at level
        ' 3 and to three otherwise; for example, parent 1-01 with number 7 gives 1-01-0007 or
        ' 1-01-007.
        If AccountLevel = 3 Then
            NewAccountCode = Get_ChartOfAccounts_MaxID(ParentAccountCode, g_SelectedCompanyCode)
            Me.txtAccountCode.Text = Me.ParentAccountCode & "-" & NewAccountCode.ToString("0000")
        Else
            NewAccountCode = Get_ChartOfAccounts_MaxID(ParentAccountCode, g_SelectedCompanyCode)
            Me.txtAccountCode.Text = Me.ParentAccountCode & "-" & NewAccountCode.ToString("000")
        End If
        Me.txtAccountName.Focus()

    End Sub

    Public Function ValidateControls() As Boolean

        If Me.txtAccountName.Text = "" Then
            MsgBox("Please enter Account Name")
            Me.txtAccountName.Focus()
            Return False
        End If

        ' A non-numeric balance is reset rather than rejected, so the CDbl call when saving gets a
        ' numeric string.
        If IsNumeric(Me.txtBalance.Text) = False Then
            Me.txtBalance.Text = "0.0"
        End If
        Return True


    End Function

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Dim DebitCreditType As String


        If ValidateControls() = False Then
            Exit Sub
        End If
        DebitCreditType = IIf(Me.rdDebitor.Checked = True, "Debitor", "Creditor")
        ' LeafNode must hold text that CBool accepts, such as True or False.
        Add_ChartOfAccounts(Me.txtAccountCode.Text, 0, 0, Me.txtParentAccount.Text, "", Me.txtAccountName.Text, Me.txtDescription.Text, CDbl(Me.txtBalance.Text), 0, DebitCreditType, AccountType, False, CBool(LeafNode), AccountLevel, False, g_SelectedCompanyCode)
        ShowMessageToast(Me, "New Account Added.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without setting DialogResult to OK, so the caller does not treat this as a save.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub GroupControl2_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles GroupControl2.Paint

    End Sub

End Class
