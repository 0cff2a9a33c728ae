' Manages the selected company's customers on a form that lists the names of active customers and
' shows one customer's details at a time. Load fills the country combo, the account and terms
' lookups and the name list, then proposes a new code. Picking a name loads that row. The Add and
' Update buttons write through command builders and patch the list in place instead of reloading
' it. The delete button marks the customer inactive. Queries are scoped by g_SelectedCompanyCode,
' and g_bAutomaticPartyLedgers decides whether Add also creates a ledger account. Each database
' action opens its own DBConn and closes it in Finally.
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls

Public Class CustomersManager

    ''' <summary>
    ''' Rebuilds the country combo from the Countries table. It runs at load and again after the
    ''' Countries dialog closes. If the query fails, the message is shown and the combo keeps any
    ''' rows added before the failure.
    ''' </summary>
    Private Sub Populatecountries()
        cmbCountry.Items.Clear()
        cmbCountry.Sorted = True
        Dim dbCon As DBConn = New DBConn
        Try
            dbCon.Open()
            Dim dt As DataTable = dbCon.ExecuteDataTable( _
                "Select Country From Countries Order By Country")
            For Each dr As DataRow In dt.Rows
                cmbCountry.Items.Add(dr("Country"))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon.Close()
        End Try
    End Sub

    Private Sub CustomersManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With automatic party ledgers on, btnAdd creates and assigns the receivable account
        ' itself, so the user is not allowed to pick one.
        If g_bAutomaticPartyLedgers = True Then
            lkpReceivablesAccount.Enabled = False
        End If

        ' Lets queued window messages, such as painting, run before the blocking database work
        ' below.
        Application.DoEvents()

        Populatecountries()

        ' The ButtonClick handlers below match these buttons by their captions "Add" and
        ' "Refresh".
        LookupEdit_AddNewAndRefreshButtons(lkpReceivablesAccount)
        LookupEdit_AddRefreshButton(lkpPaymentTerms)

        PopulateAccountsCombo()
        PopulateTermsCombo()

        Dim dbCon As DBConn = New DBConn
        Try
            dbCon.Open()
            ' Only active customers of the current company are listed, and only by name.
            ' Selection, update and deactivation all identify a customer by this name text.
            Dim dt As DataTable = dbCon.ExecuteDataTable( _
                "Select Name From Customers Where IsActive=1 And CompanyCode=" & g_SelectedCompanyCode & " Order By Name")
            For Each dr As DataRow In dt.Rows
                ListCustomers.Items.Add(dr("Name"))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon.Close()
        End Try

        ' The proposed code is only a suggestion. The user can overwrite it before adding.
        txtCode.Text = GetNewCustomerID.ToString
    End Sub

    Sub PopulateAccountsCombo()
        ' Offers leaf asset accounts. The comma-separated field, caption and width strings line up
        ' by position, so the first width belongs to the first field.
        LookupEdit_Load(lkpReceivablesAccount, GetLeafNodeAccountsList(g_SelectedCompanyCode, AccountHeaders.Assets), "AccountCode", "AccountCodeName" _
                                       , "AccountCode,AccountName,AccountType" _
                                       , "Account Code,Account Name,Account Type" _
                                       , "100,130,100" _
                                       , 330, 10, "AccountCode", "AccountCode <> ''")
    End Sub

    Sub PopulateTermsCombo()
        ' Follows the same positional layout as the accounts lookup, using payment terms with
        ' their due-in-days column.
        LookupEdit_Load(lkpPaymentTerms, GetPaymentTermsList(), "Code", "Description" _
                                       , "Code,Description,DueInDays" _
                                       , "Code,Description,Due In Days" _
                                       , "100,130,100" _
                                       , 330, 10, "Code", "Code <> -1")

    End Sub

    Private Sub lkpReceivablesAccount_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles lkpReceivablesAccount.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulateAccountsCombo()
        ElseIf e.Button.Caption = "Add" Then
            ' After the chart of accounts dialog closes, the lookup is reloaded so that a newly
            ' created account becomes selectable.
            Dim frm As New ChartOfAccounts()
            frm.ShowDialog()
            PopulateAccountsCombo()
        End If
    End Sub

    Private Sub lkpPaymentTerms_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles lkpPaymentTerms.ButtonClick
        If e.Button.Caption = "Refresh" Then
            PopulateTermsCombo()
        End If
    End Sub

    ''' <summary>
    ''' Checks the code before the name. The first empty field gets focus and stops validation. Only
    ''' a truly empty string fails, so a value of spaces passes.
    ''' </summary>
    Function ValidateControls() As Boolean
        If txtCode.Text = "" Then
            ShowMessageToast(Me, "Please enter customer code", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtCode.Focus()
            Return False
        ElseIf txtName.Text = "" Then
            ShowMessageToast(Me, "Please enter customer name", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtName.Focus()
            Return False
        End If
        Return True
    End Function


    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If Not ValidateControls() Then
            Return
        End If

        Dim dbCon As DBConn = New DBConn
        Try
            dbCon.Open()

            ' IIf turns an empty terms lookup (DBNull) into Nothing before the value reaches the
            ' insert command builder.
            dbCon.ExecuteNonQuery(GetCommand_Customers_Insert(txtCode.Text, txtName.Text, txtVehicleNo.Text, txtContactPerson.Text, txtTel.Text, txtFax.Text, txtMobile.Text, _
                                    txtAddress.Text, txtCity.Text, cmbCountry.SelectedItem, txtWebsite.Text, txtEmail.Text, txtRemarks.Text, 0, 1, Now(), g_SelectedCompanyCode, lkpReceivablesAccount.EditValue _
                                    , IIf((lkpPaymentTerms.EditValue Is DBNull.Value), Nothing, lkpPaymentTerms.EditValue)), _
                                    True)

            ' Creates the ledger account only after the customer row is inserted. It then stores
            ' that account's code on the row found by Code, with single quotes doubled inside the
            ' literals.
            If g_bAutomaticPartyLedgers = True Then
                'Add customer's ledger account in chart-of-accounts
                Dim strAcCode As String = AddCustomerLedgerAccount(txtName.Text)

                ExecuteNonQuery("Update Customers Set ReceivableAccountCode='" & Replace(strAcCode, "'", "''") & "' Where Code='" & Replace(txtCode.Text, "'", "''") & "'", dbCon)

                ' Reloads the accounts lookup so the generated account appears when this customer
                ' is selected later.
                PopulateAccountsCombo()
            End If


            ' Adds the name to the list without requerying, then ResetControls clears the form and
            ' proposes the next code.
            ListCustomers.Items.Add(txtName.Text)
            ShowMessageToast(Me, "Customer Added", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)

            ResetControls()
        Catch ex As Exception
            ' Duplicates are recognised by the start of the SQL Server error text. Any other error
            ' is shown raw.
            If ex.Message.StartsWith("Violation of PRIMARY KEY") Or ex.Message.StartsWith("Violation of UNIQUE KEY") Then
                ShowMessageToast(Me, "Either code or name already exists. Please choose some other.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Else
                MsgBox(ex.Message)
            End If
        Finally
            dbCon.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Creates a customer ledger account under the customers header account and returns its new
    ''' code. The account is marked "Debitor" in the "Assets" group. Its level is one below the
    ''' header: for example, a header at level 3 gives an account at level 4.
    ''' </summary>
    Function AddCustomerLedgerAccount(ByVal Name As String) As String
        Dim strDebitorOrCreditor As String = "Debitor"
        Dim strCustomersHeaderAccount As String = GetCustomersHeaderAccount()
        Dim strAccountNewCode As String = GetNewAccountCode(strCustomersHeaderAccount)

        Add_ChartOfAccounts(strAccountNewCode _
                            , 0 _
                            , 0 _
                            , strCustomersHeaderAccount _
                            , "" _
                            , Name _
                            , "System Generated Customer Account" _
                            , 0 _
                            , 0 _
                            , strDebitorOrCreditor _
                            , "Assets" _
                            , False _
                            , False _
                            , GetAccountLevel(strCustomersHeaderAccount) + 1 _
                            , False _
                            , g_SelectedCompanyCode _
                            )

        Return strAccountNewCode
    End Function

    ''' <summary>
    ''' Updates the customer selected in the list. The selected name is passed as the first argument
    ''' alongside the edited fields, so the row can be located even when the name itself is being
    ''' changed.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Not ValidateControls() Then
            Return
        End If

        If ListCustomers.SelectedIndex < 0 Then
            ShowMessageToast(Me, "Please select the customer to be updated.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Return
        End If
        Dim dbCon As DBConn = New DBConn

        Try
            dbCon.Open()

            dbCon.ExecuteNonQuery(GetCommand_Customers_Update(ListCustomers.SelectedItem, txtCode.Text, txtName.Text, txtVehicleNo.Text, txtContactPerson.Text, txtTel.Text, txtFax.Text, txtMobile.Text, txtAddress.Text, txtCity.Text, cmbCountry.SelectedItem, _
                                    txtWebsite.Text, txtEmail.Text, txtRemarks.Text, Now(), g_SelectedCompanyCode, lkpReceivablesAccount.EditValue _
                                     , IIf((lkpPaymentTerms.EditValue Is DBNull.Value), Nothing, lkpPaymentTerms.EditValue)), _
                                    True)

            ' On a rename, the old entry is replaced at the same index, which keeps the list
            ' position of the customer.
            If txtName.Text <> ListCustomers.SelectedItem Then
                Dim index As Integer = ListCustomers.SelectedIndex
                ListCustomers.Items.RemoveAt(index)
                ListCustomers.Items.Insert(index, txtName.Text)
            End If
            ShowMessageToast(Me, "Customer Updated", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        Catch ex As Exception
            If ex.Message.StartsWith("Violation of PRIMARY KEY") Or ex.Message.StartsWith("Violation of UNIQUE KEY") Then
                ShowMessageToast(Me, "Either code or name already exists. Please choose some other.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Else
                MsgBox(ex.Message)
            End If
        Finally
            dbCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills every detail field from the row matching the selected name.
    ''' </summary>
    Private Sub ListCustomers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListCustomers.SelectedIndexChanged
        Dim dbCon As DBConn = New DBConn
        Try
            dbCon.Open()
            ' Rows are matched by name within the current company, and each row overwrites
            ' the fields, so if several rows share the name the last one's values are shown.
            Dim dt As DataTable = dbCon.ExecuteDataTable("Select * from Customers Where Name='" & Replace(CStr(ListCustomers.SelectedItem), "'", "''") & "' And CompanyCode=" & g_SelectedCompanyCode)
            For Each dr As DataRow In dt.Rows
                txtCode.Text = dr("Code")
                txtName.Text = dr("Name")
                txtAddress.Text = dr("Address")
                txtCity.Text = dr("City")
                txtContactPerson.Text = dr("ContactPerson")
                txtVehicleNo.Text = dr("VehicleNo")
                txtEmail.Text = dr("Email")
                txtFax.Text = dr("Fax")
                txtMobile.Text = dr("Mobile")
                txtRemarks.Text = dr("Remarks")
                txtTel.Text = dr("Telephone")
                txtWebsite.Text = dr("Website")
                ' A null or empty country clears the combo. Otherwise the stored country is
                ' selected by value.
                If dr("Country") Is DBNull.Value OrElse dr("Country") = String.Empty Then
                    cmbCountry.SelectedIndex = -1
                Else
                    cmbCountry.SelectedItem = dr("Country")
                End If

                ' Balance is shown with two decimals and group separators. For example, 1234.5
                ' appears as "1,234.50" under an English culture.
                txtBalance.Text = CDbl(dr("Balance")).ToString("N2")
                lkpReceivablesAccount.EditValue = dr("ReceivableAccountCode")
                lkpPaymentTerms.EditValue = dr("TermsCode")
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to "new customer" mode. It clears the list selection first, then blanks
    ''' every field and lookup, proposes a fresh code and focuses the name. It is used after Add,
    ''' after deactivation and by the Reset button.
    ''' </summary>
    Sub ResetControls()
        ListCustomers.SelectedIndex = -1

        txtCode.Text = ""
        txtName.Text = ""
        txtAddress.Text = ""
        txtCity.Text = ""
        txtContactPerson.Text = ""
        txtVehicleNo.Text = ""
        txtEmail.Text = ""
        txtFax.Text = ""
        txtMobile.Text = ""
        txtRemarks.Text = ""
        txtTel.Text = ""
        txtWebsite.Text = ""
        cmbCountry.SelectedIndex = -1

        txtBalance.Text = ""
        lkpPaymentTerms.EditValue = Nothing
        lkpReceivablesAccount.EditValue = Nothing

        txtCode.Text = GetNewCustomerID.ToString
        txtName.Focus()
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ResetControls()
    End Sub

    ''' <summary>
    ''' Reports whether any Sales or SaleReturn row in the current company uses this customer code.
    ''' Top 1 stops at the first match, and any non-Nothing scalar counts as a reference. If the
    ''' query fails, the error is shown and False is returned.
    ''' </summary>
    Private Function HasReferences(ByVal Code As String) As Boolean

        Dim retValue As Boolean = False

        Dim dbCon As DBConn = New DBConn
        Try
            dbCon.Open()
            Dim result As Object = dbCon.ExecuteScalar("Select Top 1 CustomerCode From (Select CustomerCode, CompanyCode From Sales Union All Select CustomerCode, CompanyCode From SaleReturn) T Where CustomerCode='" & Replace(Code, "'", "''") & "' And CompanyCode=" & g_SelectedCompanyCode)

            If result IsNot Nothing Then retValue = True

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon.Close()
        End Try
        Return retValue
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The reference check uses the code in txtCode, but deactivation targets the selected list
        ' name. Both refer to the same customer only while the fields still show the selected row.
        If ListCustomers.SelectedIndex <= -1 Then Return

        If HasReferences(txtCode.Text) Then
            ShowMessageToast(Me, "This Customer cannot be deleted as it has active references.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Return
        End If

        Dim dbCon As DBConn = New DBConn
        Try
            dbCon.Open()

            ' The confirmation is asked after the connection is opened. Answering No changes
            ' nothing, and Finally still closes the connection.
            If MsgBox("Selected customer would be deleted. Proceed?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' Sets the activation flag to 0 rather than deleting the row, so the IsActive=1
                ' filter at load leaves the customer out of the list from then on.
                dbCon.ExecuteNonQuery(GetCommand_Customers_SetActivation(ListCustomers.SelectedItem, 0, g_SelectedCompanyCode), True)
                ListCustomers.Items.RemoveAt(ListCustomers.SelectedIndex)

                ResetControls()
                ShowMessageToast(Me, "Customer Deleted", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            dbCon.Close()
        End Try
    End Sub

    Private Sub txtSelectCustomer_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelectCustomer.GotFocus
        ' Clears the placeholder prompt when the box gets focus, so typing starts from empty.
        If txtSelectCustomer.Text = "<Select Customer by Typing the Name>" Then
            txtSelectCustomer.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Incremental search. FindString selects the first item whose text starts with the typed text,
    ''' which loads that customer. For example, with items "Baker" and "Brown", typing "Br" selects
    ''' index 1. When nothing matches, -1 clears the selection.
    ''' </summary>
    Private Sub txtSelectCustomer_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSelectCustomer.KeyUp
        Try
            If txtSelectCustomer.Text <> "<Select Customer by Typing the Name>" Then
                ListCustomers.SelectedIndex = ListCustomers.FindString(txtSelectCustomer.Text)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Opens the Countries dialog modally, then reloads the combo so that added or changed
        ' countries are offered.
        Countries.ShowDialog()
        Populatecountries()
    End Sub
End Class
