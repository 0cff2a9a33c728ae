Imports DevExpress.XtraEditors.Controls

''' <summary>
''' Form for maintaining the selected company's suppliers. ListSuppliers holds only the names of
''' active suppliers, and that name is the key used to reload a record into the edit fields. The
''' add, update and delete buttons write through DBConn and then edit the list in place, so it stays
''' in step without a full reload.
''' </summary>
Public Class SuppliersManager

    ''' <summary>
    ''' ShowDialog blocks until the Countries form closes, so the combo is refilled only afterwards
    ''' and picks up any countries added there.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Countries.ShowDialog()
        Populatecountries()
    End Sub
    ''' <summary>
    ''' Clears and refills cmbCountry from the Countries table; Sorted keeps the items alphabetical
    ''' even beyond the ORDER BY. If the query fails, a message is shown and the combo is left
    ''' empty; Finally always closes the connection.
    ''' </summary>
    Private Sub Populatecountries()
        cmbCountry.Items.Clear()
        cmbCountry.Sorted = True
        Dim conn As New DBConn
        Try
            conn.Open()
            Dim data As DataTable = conn.ExecuteDataTable("Select Country From Countries Order By Country")
            For Each row As DataRow In data.Rows
                cmbCountry.Items.Add(row("Country"))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.Close()
        End Try
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If Not ValidateControls() Then Exit Sub

        Dim conn As New DBConn
        Try
            conn.Open()
            ' The fixed values 0 and 1 and the current time go into the insert alongside the
            ' fields. An empty payment terms lookup (DBNull) is passed as Nothing.
            conn.ExecuteNonQuery(cmd.GetCommand_Suppliers_Insert(txtCode.Text, txtName.Text, txtContactPerson.Text, txtTel.Text, txtFax.Text, txtMobile.Text, txtAddress.Text, txtCity.Text, cmbCountry.SelectedItem, txtWebsite.Text, txtEmail.Text, txtPaymentTerms.Text, txtDeliveryTerms.Text, txtRemarks.Text, 0, 1, Now, g_SelectedCompanyCode, lkpPayablesAccount.EditValue, IIf(lkpPaymentTerms.EditValue Is DBNull.Value, Nothing, lkpPaymentTerms.EditValue)), True)

            'And GenerateLedgerAccount Code
            If g_bAutomaticPartyLedgers Then
                ' With automatic party ledgers on, a new ledger account is created and named after
                ' the supplier. Its code is written onto the row just inserted, matched by
                ' supplier code with quotes doubled. The accounts lookup is then reloaded so the
                ' new account can be picked.
                Dim LedgerAccountCode As String = AddSupplierLedgerAccount(txtName.Text)
                ExecuteNonQuery("Update Suppliers Set PayableAccountCode='" & LedgerAccountCode & "' Where Code='" & Replace(txtCode.Text, "'", "''") & "'", conn)
                PopulateAccountsCombo()
            End If

            ' The name is appended at the end of the list rather than in sorted position; the
            ' order by name returns only when the form loads again.
            ListSuppliers.Items.Add(txtName.Text)
            ShowMessageToast(Me, "Supplier Added", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            ' Clears the form and proposes the next supplier code, ready for another entry.
            ResetControls()
        Catch ex As Exception
            ' Duplicates are recognised only by the server error text starting with these
            ' prefixes; any other error is shown as is.
            If ex.Message.StartsWith("Violation of PRIMARY KEY") Or ex.Message.StartsWith("Violation of UNIQUE KEY") Then
                ShowMessageToast(Me, "Either code or name already exists. Please choose some other.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Else
                MsgBox(ex.Message)
            End If
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adds a Creditor account under Liabilities as a child of the suppliers header account, for
    ''' the selected company. Its code comes from GetNewAccountCode for that parent, and its level
    ''' is one deeper than the parent's: a header at level 2 gives a new account at level 3.
    ''' </summary>
    Function AddSupplierLedgerAccount(Name As String) As String
        'Returns Account Code
        Dim ParentType As String = "Creditor"
        Dim ParentAccount As String = GetSuppliersHeaderAccount()
        Dim NewAccountCode As String = GetNewAccountCode(ParentAccount)
        Add_ChartOfAccounts(NewAccountCode, 0, 0, ParentAccount, "", Name, "System Generated Supplier Account", 0, 0, ParentType, "Liabilities", False, False, GetAccountLevel(ParentAccount) + 1, False, g_SelectedCompanyCode)
        Return NewAccountCode
    End Function
    ''' <summary>
    ''' Checks the code before the name. The first empty field gets the toast and the focus, and
    ''' False is returned. Only an exact empty string fails, so text made only of spaces passes.
    ''' </summary>
    Function ValidateControls() As Boolean
        If txtCode.Text = "" Then
            ShowMessageToast(Me, "Please enter supplier code", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtCode.Focus()
            Return False
        ElseIf txtName.Text = "" Then
            ShowMessageToast(Me, "Please enter supplier name", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtName.Focus()
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Needs valid fields and a selected list entry. The selected list item, the old name, goes
    ''' first to the update command, so the code and name themselves may be changed.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Not ValidateControls() Then Exit Sub
        If ListSuppliers.SelectedIndex < 0 Then
            ShowMessageToast(Me, "Please select the supplier to be updated.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If
        Dim conn As New DBConn
        Try
            conn.Open()
            conn.ExecuteNonQuery(cmd.GetCommand_Suppliers_Update(ListSuppliers.SelectedItem, txtCode.Text, txtName.Text, txtContactPerson.Text, txtTel.Text, txtFax.Text, txtMobile.Text, txtAddress.Text, txtCity.Text, cmbCountry.SelectedItem, txtWebsite.Text, txtEmail.Text, txtPaymentTerms.Text, txtDeliveryTerms.Text, txtRemarks.Text, Now, g_SelectedCompanyCode, lkpPayablesAccount.EditValue, IIf(lkpPaymentTerms.EditValue Is DBNull.Value, Nothing, lkpPaymentTerms.EditValue)), True)
            ' When the name changed, the list entry is removed and re-inserted at the same index,
            ' so its position in the list is kept.
            If txtName.Text <> ListSuppliers.SelectedItem Then
                Dim selind As Integer = ListSuppliers.SelectedIndex
                ListSuppliers.Items.RemoveAt(selind)
                ListSuppliers.Items.Insert(selind, txtName.Text)
            End If
            ShowMessageToast(Me, "Supplier Updated", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        Catch ex As Exception
            If ex.Message.StartsWith("Violation of PRIMARY KEY") Or ex.Message.StartsWith("Violation of UNIQUE KEY") Then
                ShowMessageToast(Me, "Either code or name already exists. Please choose some other.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Else
                MsgBox(ex.Message)
            End If
        Finally
            conn.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Runs only with a list entry selected. The reference check uses txtCode, which the selection
    ''' filled in.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If ListSuppliers.SelectedIndex > -1 Then
            If HasReferences(txtCode.Text) Then
                ShowMessageToast(Me, "This Supplier cannot be deleted as it has active references.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                Exit Sub
            End If
            Dim conn As New DBConn
            Try
                conn.Open()
                ' The confirmation comes after the connection is opened; answering No writes
                ' nothing, and Finally still closes the connection.
                If MsgBox("Selected supplier would be deleted. Proceed?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' The row is not removed: its activation is set to 0, and the load query lists
                    ' only IsActive=1, so the supplier stays out of the list on later loads too.
                    conn.ExecuteNonQuery(cmd.GetCommand_Suppliers_SetActivation(ListSuppliers.SelectedItem, 0, g_SelectedCompanyCode), True)
                    ListSuppliers.Items.RemoveAt(ListSuppliers.SelectedIndex)
                    ResetControls()
                    ShowMessageToast(Me, "Supplier Deleted", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                conn.Close()
            End Try

        End If
    End Sub
    ''' <summary>
    ''' True when at least one PurchaseBill row exists for this supplier code in the selected
    ''' company. On a query error the message is shown and False is returned, so deletion goes on to
    ''' the confirmation.
    ''' </summary>
    Private Function HasReferences(ByVal Code As String) As Boolean
        Dim bFlag As Boolean = False
        Dim conn As New DBConn
        Try
            conn.Open()
            If conn.ExecuteScalar("Select Top 1 SupplierCode From PurchaseBill Where SupplierCode='" & Replace(Code, "'", "''") & "' And CompanyCode=" & g_SelectedCompanyCode) IsNot Nothing Then bFlag = True
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.Close()
        End Try
        Return bFlag
    End Function
    Sub ResetControls()
        ' The selection is cleared before the fields, so anything the selection-changed handler
        ' loads is overwritten by the blanking below.
        ListSuppliers.SelectedIndex = -1
        txtCode.Text = ""
        txtName.Text = ""
        txtAddress.Text = ""
        txtCity.Text = ""
        txtContactPerson.Text = ""
        txtDeliveryTerms.Text = ""
        txtEmail.Text = ""
        txtFax.Text = ""
        txtMobile.Text = ""
        txtPaymentTerms.Text = ""
        txtRemarks.Text = ""
        txtTel.Text = ""
        txtWebsite.Text = ""
        cmbCountry.SelectedIndex = -1
        txtBalance.Text = ""
        lkpPaymentTerms.EditValue = Nothing
        lkpPayablesAccount.EditValue = Nothing
        ' Proposes the next supplier code, so a fresh entry starts already numbered.
        txtCode.Text = GetNewSupplierID().ToString()
        txtName.Focus()
    End Sub

    Private Sub SuppliersManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With automatic ledgers the payable account is created on add, so manual selection is
        ' turned off.
        If g_bAutomaticPartyLedgers Then lkpPayablesAccount.Enabled = False ' As we autocreate these codes

        ' Processes pending window messages, such as painting, before the blocking database loads
        ' below.
        Application.DoEvents()
        Populatecountries()
        LookupEdit_AddNewAndRefreshButtons(lkpPayablesAccount)
        LookupEdit_AddRefreshButton(lkpPaymentTerms)
        PopulateAccountsCombo()
        PopulateTermsCombo()

        Dim conn As New DBConn
        Try
            conn.Open()
            ' Only active suppliers of the selected company are listed, ordered by name.
            Dim data As DataTable = conn.ExecuteDataTable("Select Name From Suppliers Where CompanyCode=" & g_SelectedCompanyCode & " And IsActive=1 Order By Name")
            For Each row As DataRow In data.Rows
                ListSuppliers.Items.Add(row("Name"))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.Close()
        End Try
        txtCode.Text = GetNewSupplierID().ToString()
    End Sub
    ''' <summary>
    ''' Fills the payable account lookup with leaf accounts under Liabilities for the company.
    ''' AccountCode is the stored value, and rows with a blank code are filtered out.
    ''' </summary>
    Sub PopulateAccountsCombo()
        LookupEdit_Load(lkpPayablesAccount, GetLeafNodeAccountsList(g_SelectedCompanyCode, AccountHeaders.Liabilities), "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "Account Code,Account Name,Account Type", "100,130,100", 330, 10, "AccountCode", "AccountCode <> ''")
    End Sub
    Sub PopulateTermsCombo()
        ' Terms are keyed by Code; the filter drops the row whose code is -1.
        LookupEdit_Load(lkpPaymentTerms, GetPaymentTermsList(), "Code", "Description", "Code,Description,DueInDays", "Code,Description,Due In Days", "100,130,100", 330, 10, "Code", "Code <> -1")
    End Sub
    Private Sub lkpPayablesAccount_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpPayablesAccount.ButtonClick
        'RefreshButton
        If e.Button.Caption = "Refresh" Then
            PopulateAccountsCombo()
        ElseIf e.Button.Caption = "Add" Then
            ' The accounts lookup is reloaded after the ChartOfAccounts dialog closes, whether or
            ' not an account was added.
            Dim NewAccountObj As New ChartOfAccounts
            NewAccountObj.ShowDialog()
            PopulateAccountsCombo()
        End If
    End Sub
    Private Sub lkpPaymentTerms_ButtonClick(sender As System.Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpPaymentTerms.ButtonClick
        If e.Button.Caption = "Refresh" Then PopulateTermsCombo()
    End Sub
    Private Sub ListSuppliers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListSuppliers.SelectedIndexChanged
        Dim conn As New DBConn
        Try
            conn.Open()
            ' Loads the record by displayed name and company. If several rows match, the last
            ' one's values remain. If none match, such as with no selection, the fields are left
            ' unchanged.
            Dim data As DataTable = conn.ExecuteDataTable("Select * from Suppliers Where Name='" & Replace(CStr(ListSuppliers.SelectedItem), "'", "''") & "' And CompanyCode=" & g_SelectedCompanyCode)
            For Each row As DataRow In data.Rows
                txtCode.Text = row("Code")
                txtName.Text = row("Name")
                txtAddress.Text = row("Address")
                txtCity.Text = row("City")
                txtContactPerson.Text = row("ContactPerson")
                txtDeliveryTerms.Text = row("DeliveryTerms")
                txtEmail.Text = row("Email")
                txtFax.Text = row("Fax")
                txtMobile.Text = row("Mobile")
                txtPaymentTerms.Text = row("PaymentTerms")
                txtRemarks.Text = row("Remarks")
                txtTel.Text = row("Telephone")
                txtWebsite.Text = row("Website")
                ' A null or empty country clears the combo selection; otherwise the stored country
                ' is selected.
                If row("Country") Is DBNull.Value OrElse row("Country") = String.Empty Then
                    cmbCountry.SelectedIndex = -1
                Else
                    cmbCountry.SelectedItem = row("Country")
                End If
                Dim bal As Double
                ' The stored balance is shown with its sign flipped.
                bal = row("Balance")
                txtBalance.Text = bal.ToString("N2") * -1
                ' Both lookups are set to the stored codes so they show the matching account and
                ' terms.
                lkpPayablesAccount.EditValue = row("PayableAccountCode")
                lkpPaymentTerms.EditValue = row("TermsCode")
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            conn.Close()
        End Try
    End Sub
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ResetControls()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub txtSelectSupplier_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSelectSupplier.GotFocus
        ' Clears the placeholder prompt on focus so typing starts from empty text.
        If txtSelectSupplier.Text = "<Select Supplier by Typing the Name>" Then txtSelectSupplier.Text = ""
    End Sub

    Private Sub txtSelectSupplier_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSelectSupplier.KeyUp
        Try
            If txtSelectSupplier.Text <> "<Select Supplier by Typing the Name>" Then
                ' On each key release, selects the first name that starts with the typed text;
                ' FindString ignores case. With no match it returns -1, which clears the
                ' selection.
                Me.ListSuppliers.SelectedIndex = Me.ListSuppliers.FindString(txtSelectSupplier.Text)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
