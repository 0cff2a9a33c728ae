' Shows a sales register for a date range or a single invoice number, with five lists: open bills,
' overpaid bills, all bills, sale returns and sale orders, each with its totals. The form also
' records customer payments and refunds against the selected bill. LoadForm resets the date range,
' reloads the customer lookup and calls PopulateSalesRegister, which runs five queries into the
' shared dsSalesRegister data set and fills the list views from it. The receipt and refund
' handlers update the sale, the customer balance, a transaction row and the chosen account inside
' one database transaction, then call LoadForm again so the lists and totals reflect the new
' amounts. Double-clicking a row opens the matching sale, sale return or sale order form in view
' mode inside the main MDI window.
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors.Repository
Imports BribeLor.mdlGeneral
Imports System.Data.SqlServerCe
Public Class SalesRegister

    ''' <summary>
    ''' Holds the tables SRs, OpenBills, BillsWithDebits, ClosedBills and SaleOrder. LoadForm
    ''' replaces it with a new instance and PopulateSalesRegister clears and refills it, so it must
    ''' exist before any fill runs.
    ''' </summary>
    Private dsSalesRegister As DataSet
    ''' <summary>
    ''' Shared SQL buffer that PopulateSalesRegister rebuilds and overwrites for each of its five
    ''' queries in turn.
    ''' </summary>
    Private Query As String
    ''' <summary>
    ''' Set by the caller before the form loads. When True, LoadForm shows an instruction toast, and
    ''' the flag is passed on to any sale order form opened from this register.
    ''' </summary>
    Public bReturnsRegister As Boolean = False
    Private Sub SaleRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadForm()
    End Sub

    ''' <summary>
    ''' Also called after each receipt or refund, so it resets the range to the last month and the
    ''' receipt account to the first entry, discarding whatever range the user had chosen.
    ''' </summary>
    Public Sub LoadForm()
        dsSalesRegister = New DataSet
        ' The returns and open-bills tab pages are taken out of the tab control, so their lists
        ' are still filled but not shown.
        Me.TabControl1.TabPages.Remove(tpReturns)
        Me.TabControl1.TabPages.Remove(tpOpenBills)
        dtpFromDate.Value = Today.AddMonths(-1)
        dtpToDate.Value = Today()
        PopulateCustomers()
        XtraSuiteFunctions.LookupEdit_AddNewAndRefreshButtons(lkpCustomers)
        PopulateSalesRegister()
        ' Selects the first receipt account; the refund account combo is not preset here.
        cmbAccounts.SelectedIndex = 0
        If bReturnsRegister Then
            ShowMessageToast(Me, "Please double click some invoice and enter the quantities returned, delete the product rows which are not returned.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        End If
    End Sub

    Public Sub PopulateCustomers()
        ' Only active customers are listed. The left joins keep customers without terms or a
        ' receivable account, leaving those columns null, and the payment account column joins
        ' account code and name with ' --- '.
        Dim Query As String = "Select Customers.Code, Customers.Name, COA.AccountCode + ' --- ' + COA.Name as [Payment Account], Terms.[Description] as [Payment Terms], VehicleNo From Customers Left Join Terms on Customers.TermsCode=Terms.Code Left Join ChartOfAccounts COA on Customers.ReceivableAccountCode=COA.AccountCode Where Customers.IsActive=1 Order By Name"
        Dim DT As DataTable = ExecuteDataTable(Query, Nothing)

        ' Code is the stored value and Name the displayed text, which PopulateSalesRegister reads
        ' back through EditValue and Text.
        XtraSuiteFunctions.SearchLookupEdit(lkpCustomers, DT, 8, 490, "Code", "Name", "Code,Name,Payment Account,Payment Terms", "100,130,130,130", "Code,Name,Payment Account,Payment Terms", "Name", "")
    End Sub
    Private Sub lkpCustomers_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpCustomers.ButtonClick
        ' Buttons are told apart by caption, so these captions must match the ones added by
        ' LookupEdit_AddNewAndRefreshButtons.
        If e.Button.Caption = "Refresh" Then
            PopulateCustomers()
        ElseIf e.Button.Caption = "Add" Then
            Dim objCustomersManager As New CustomersManager
            ' ShowDialog blocks until the customer manager closes, so the reload below picks up
            ' any customer added there.
            objCustomersManager.ShowDialog()
            PopulateCustomers()
        End If
    End Sub
    Public Sub PopulateSalesRegister()
        ' Without All checked a customer must be chosen, because every date-range query below
        ' filters on lkpCustomers.EditValue.
        If chkAll.Checked = False And lkpCustomers.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select some customer", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        Dim Customer As String = String.Empty
        If chkAll.Checked = False Then
            Try
                Customer = lkpCustomers.Text
            Catch ex As Exception
            End Try
        End If
        Dim DBConn As DBConn = New DBConn

        Try
            DBConn.Open()

            ' Empties every table's rows before refilling, so a repeated Show does not keep rows
            ' from the previous range.
            dsSalesRegister.Clear()

            ' SaleDate is formatted on the server as day, month and year joined by dashes (style
            ' 106 with spaces replaced), followed by the 24-hour time (style 108). The lists
            ' therefore hold text, and row order comes from the ORDER BY.
            Query = "Select Replace(convert(nvarchar(20), A.SaleDate, 106), ' ', '-')+' '+convert(nvarchar, cast(A.SaleDate as datetime), 108) As SaleDate, A.SaleID, B.Name As Customer, A.TotalAmount As TotalAmount, A.TotalAmount-A.PaidAmount As DueAmount From SaleReturn A LEFT JOIN Customers B ON A.CustomerCode=B.Code"
            ' A non-empty invoice number overrides both the date range and the customer filter.
            ' CLng throws on non-numeric text, which the outer Catch reports in a message box,
            ' ending the fill.
            If txtNo.Text <> String.Empty Then
                Query = Query + " Where A.SaleID=" + CLng(txtNo.Text).ToString()
            Else
                ' The upper bound is the day after the To date with a strict less-than, so the
                ' whole To day is included: a To date of the 10th becomes SaleDate before midnight
                ' starting the 11th.
                Query = Query + " Where A.SaleDate >= '" + CStandardDate(dtpFromDate.Value) + "' And A.SaleDate < '" + CStandardDate(dtpToDate.Value.AddDays(1)) + "' "
                If chkAll.Checked = False Then
                    ' Single quotes in the customer code are doubled so the code stays inside the
                    ' SQL string literal.
                    Query = Query + " And A.CustomerCode='" + lkpCustomers.EditValue.ToString().Replace("'", "''") + "'"
                End If
                Query = Query + " ORDER BY A.SaleDate, A.SaleID"
            End If


            DBConn.FillDataSet(dsSalesRegister, "SRs", Query)

            Dim SRAmount As Double = 0.0
            Dim SRDueAmount As Double = 0.0
            Try
                ' Compute returns DBNull when the table has no rows. Assigning that to a Double
                ' throws, which the empty Catch swallows, so the total stays 0.0.
                SRAmount = dsSalesRegister.Tables("SRs").Compute("Sum(TotalAmount)", "")
                SRDueAmount = dsSalesRegister.Tables("SRs").Compute("Sum(DueAmount)", "")
            Catch ex As Exception
            End Try
            ' The sale-return totals go to TextBox1 and TextBox2. N2 adds thousands separators and
            ' two decimals in the current culture.
            TextBox1.Text = SRAmount.ToString("N2")
            TextBox2.Text = SRDueAmount.ToString("N2")

            Query = "Select Replace(convert(nvarchar(20), A.SaleDate, 106), ' ', '-')+' '+convert(nvarchar, cast(A.SaleDate as datetime), 108) As SaleDate, A.SaleID, B.Name As Customer, A.TotalAmount As TotalAmount, A.TotalAmount-A.PaidAmount As DueAmount From [Sales] A LEFT JOIN Customers B ON A.CustomerCode=B.Code"
            If txtNo.Text <> String.Empty Then
                ' Open bills are those with more than 0.5 still due. A sale of 100 with 99.60 paid
                ' (0.40 due) is left out, while 99.40 paid (0.60 due) is listed.
                Query = Query + " Where (A.TotalAmount - A.PaidAmount) > 0.5 And A.SaleID=" + CLng(txtNo.Text).ToString()
            Else
                Query = Query + " Where (A.TotalAmount - A.PaidAmount) > 0.5 And A.SaleDate >= '" + CStandardDate(dtpFromDate.Value) + "' And A.SaleDate < '" + CStandardDate(dtpToDate.Value.AddDays(1)) + "' "
                If chkAll.Checked = False Then
                    Query = Query + " And A.CustomerCode='" + lkpCustomers.EditValue.ToString().Replace("'", "''") + "'"
                End If
                Query = Query + " ORDER BY A.SaleDate, A.SaleID"
            End If

            ' The OpenBills column order SaleDate, SaleID, Customer, TotalAmount, DueAmount is
            ' what btnReceivePayment_Click relies on when it reads SubItems(1), (2) and (4).
            DBConn.FillDataSet(dsSalesRegister, "OpenBills", Query)

            Dim OpenBillsAmount As Double = 0.0
            Dim OpenBillsDueAmount As Double = 0.0
            Try
                OpenBillsAmount = dsSalesRegister.Tables("OpenBills").Compute("Sum(TotalAmount)", "")
                OpenBillsDueAmount = dsSalesRegister.Tables("OpenBills").Compute("Sum(DueAmount)", "")
            Catch ex As Exception
            End Try
            ' The open-bill totals are shown in txtSRAmount and txtSRDueAmount.
            txtSRAmount.Text = OpenBillsAmount.ToString("N2")
            txtSRDueAmount.Text = OpenBillsDueAmount.ToString("N2")

            ' CreditAmount keeps the TotalAmount minus PaidAmount sign, so for these overpaid
            ' bills it is negative: a total of 100 with 130 paid gives -30.
            Query = "Select Replace(convert(nvarchar(20), A.SaleDate, 106), ' ', '-')+' '+convert(nvarchar, cast(A.SaleDate as datetime), 108) As SaleDate, A.SaleID, B.Name As Customer, A.TotalAmount As TotalAmount, A.TotalAmount-A.PaidAmount As CreditAmount From [Sales] A LEFT JOIN Customers B ON A.CustomerCode=B.Code"
            If txtNo.Text <> String.Empty Then
                ' Only bills paid more than 0.5 beyond their total are listed here.
                Query = Query + " Where (A.PaidAmount - A.TotalAmount) > 0.5 And A.SaleID=" + CLng(txtNo.Text).ToString()
            Else
                Query = Query + " Where (A.PaidAmount - A.TotalAmount) > 0.5 And A.SaleDate >= '" + CStandardDate(dtpFromDate.Value) + "' And A.SaleDate < '" + CStandardDate(dtpToDate.Value.AddDays(1)) + "' "
                If chkAll.Checked = False Then
                    Query = Query + " And A.CustomerCode='" + lkpCustomers.EditValue.ToString().Replace("'", "''") + "'"
                End If
                Query = Query + " ORDER BY A.SaleDate, A.SaleID"
            End If

            DBConn.FillDataSet(dsSalesRegister, "BillsWithDebits", Query)

            Dim BillsWithDebitsAmount As Double = 0.0
            Dim BillsWithDebitsCreditAmount As Double = 0.0
            Try
                BillsWithDebitsAmount = dsSalesRegister.Tables("BillsWithDebits").Compute("Sum(TotalAmount)", "")
                BillsWithDebitsCreditAmount = dsSalesRegister.Tables("BillsWithDebits").Compute("Sum(CreditAmount)", "")
            Catch ex As Exception
            End Try
            txtBillAmount.Text = BillsWithDebitsAmount.ToString("N2")
            txtBillDebitAmount.Text = BillsWithDebitsCreditAmount.ToString("N2")

            ' No paid-amount condition is applied, so this list holds every sale in the range,
            ' settled or not.
            Query = "Select Replace(convert(nvarchar(20), A.SaleDate, 106), ' ', '-')+' '+convert(nvarchar, cast(A.SaleDate as datetime), 108) As SaleDate, A.SaleID, B.Name As Customer, A.TotalAmount As TotalAmount From [Sales] A LEFT JOIN Customers B ON A.CustomerCode=B.Code"
            If txtNo.Text <> String.Empty Then
                Query = Query + " Where A.SaleID=" + CLng(txtNo.Text).ToString()
            Else
                Query = Query + " Where A.SaleDate >= '" + CStandardDate(dtpFromDate.Value) + "' And A.SaleDate < '" + CStandardDate(dtpToDate.Value.AddDays(1)) + "' "
                If chkAll.Checked = False Then
                    Query = Query + " And A.CustomerCode='" + lkpCustomers.EditValue.ToString().Replace("'", "''") + "'"
                End If
                Query = Query + " ORDER BY A.SaleDate, A.SaleID"
            End If

            DBConn.FillDataSet(dsSalesRegister, "ClosedBills", Query)

            Dim ClosedBillsAmount As Double = 0.0
            Try
                ClosedBillsAmount = dsSalesRegister.Tables("ClosedBills").Compute("Sum(TotalAmount)", "")
            Catch ex As Exception
            End Try
            ' Unlike the N2 totals above, the 0.00 format has no thousands separator.
            txtClosedBillAmount.Text = ClosedBillsAmount.ToString("0.00")

            ' Sale orders are read from SalesOrder with the same filters; their SaleID feeds the
            ' sale order form on double-click.
            Query = "Select Replace(convert(nvarchar(20), A.SaleDate, 106), ' ', '-')+' '+convert(nvarchar, cast(A.SaleDate as datetime), 108) As SaleDate, A.SaleID, B.Name As Customer, A.TotalAmount As TotalAmount From [SalesOrder] A LEFT JOIN Customers B ON A.CustomerCode=B.Code"
            If txtNo.Text <> String.Empty Then
                Query = Query + " Where A.SaleID=" + CLng(txtNo.Text).ToString()
            Else
                Query = Query + " Where A.SaleDate >= '" + CStandardDate(dtpFromDate.Value) + "' And A.SaleDate < '" + CStandardDate(dtpToDate.Value.AddDays(1)) + "' "
                If chkAll.Checked = False Then
                    Query = Query + " And A.CustomerCode='" + lkpCustomers.EditValue.ToString().Replace("'", "''") + "'"
                End If
                Query = Query + " ORDER BY A.SaleDate, A.SaleID"
            End If

            DBConn.FillDataSet(dsSalesRegister, "SaleOrder", Query)

            Dim SaleOrderAmount As Double = 0.0
            Try
                SaleOrderAmount = dsSalesRegister.Tables("SaleOrder").Compute("Sum(TotalAmount)", "")
            Catch ex As Exception
            End Try
            txtSaleOrderAmount.Text = SaleOrderAmount.ToString("0.00")

            ' Lists are filled only after all five queries succeed. If any query fails, the lists
            ' keep their previous items even though the data set rows were already cleared.
            FillListView(lvOpenBill, New DataView(dsSalesRegister.Tables("OpenBills")), Color.LightYellow, 3, 160, 0, False)
            FillListView(lvReturns, New DataView(dsSalesRegister.Tables("BillsWithDebits")), Color.LightYellow, 3, 200, 0, False)
            FillListView(lvClosedBills, New DataView(dsSalesRegister.Tables("ClosedBills")), Color.LightYellow, 3, 200, 0, False)
            FillListView(lvSaleReturns, New DataView(dsSalesRegister.Tables("SRs")), Color.LightYellow, 3, 160, 0, False)
            FillListView(lvSaleOrder, New DataView(dsSalesRegister.Tables("SaleOrder")), Color.LightYellow, 3, 160, 0, False)

            ' Widths are set by column index after filling, so they follow the column order of
            ' each query.
            lvOpenBill.Columns(0).Width = 175
            lvOpenBill.Columns(1).Width = 96
            lvOpenBill.Columns(2).Width = 251
            lvOpenBill.Columns(3).Width = 87
            lvOpenBill.Columns(4).Width = 87

            lvSaleReturns.Columns(0).Width = 175
            lvSaleReturns.Columns(1).Width = 96
            lvSaleReturns.Columns(2).Width = 251
            lvSaleReturns.Columns(3).Width = 87

            lvReturns.Columns(0).Width = 175
            lvReturns.Columns(1).Width = 96
            lvReturns.Columns(2).Width = 236
            lvReturns.Columns(3).Width = 94

            lvClosedBills.Columns(0).Width = 175
            lvClosedBills.Columns(1).Width = 96
            lvClosedBills.Columns(2).Width = 326
            lvClosedBills.Columns(3).Width = 100

            lvSaleOrder.Columns(0).Width = 175
            lvSaleOrder.Columns(1).Width = 96
            lvSaleOrder.Columns(2).Width = 326
            lvSaleOrder.Columns(3).Width = 100
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, g_ApplicationTitle)
        Finally
            DBConn.Close()
        End Try
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        PopulateSalesRegister()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub lvOpenBill_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvOpenBill.DoubleClick
        If lvOpenBill.SelectedItems.Count > 0 Then
            ' SubItems(1) is the SaleID column in every register query; it becomes the invoice the
            ' sale form loads in view mode.
            Dim SaleID As String = lvOpenBill.SelectedItems(0).SubItems(1).Text
            Dim frmNewSale As New NewSalePharma
            frmNewSale.bViewMode = True
            frmNewSale.InvoiceID = SaleID
            frmNewSale.MdiParent = MDIMain
            frmNewSale.Show()
            frmNewSale.Activate()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub lvReturns_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvReturns.DoubleClick
        If lvReturns.SelectedItems.Count > 0 Then
            ' Overpaid bills open in the same sale form, keyed by their SaleID column.
            Dim SaleID As String = lvReturns.SelectedItems(0).SubItems(1).Text
            Dim frmNewSale As New NewSalePharma
            frmNewSale.bViewMode = True
            frmNewSale.InvoiceID = SaleID
            frmNewSale.MdiParent = MDIMain
            frmNewSale.Show()
            frmNewSale.Activate()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub lvClosedBills_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvClosedBills.DoubleClick
        If lvClosedBills.SelectedItems.Count > 0 Then
            ' Closed bills open the same way, with column 1 holding the SaleID.
            Dim SaleID As String = lvClosedBills.SelectedItems(0).SubItems(1).Text
            Dim frmNewSale As New NewSalePharma
            frmNewSale.bViewMode = True
            frmNewSale.InvoiceID = SaleID
            frmNewSale.MdiParent = MDIMain
            frmNewSale.Show()
            frmNewSale.Activate()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnReceivePayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceivePayment.Click
        ' The checks run in order: a selected open bill, a receipt account, a nonzero numeric
        ' amount, then an amount no greater than the bill's due.
        If lvOpenBill.SelectedItems.Count = 0 Then
            ShowMessageToast(Me, "Please select some invoice", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If


        If cmbAccounts.SelectedIndex = -1 Then
            ShowMessageToast(Me, "Please select some account", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            cmbAccounts.Focus()
            Exit Sub
        End If

        ' An empty box, non-numeric text or zero is rejected here.
        If txtReceivePayment.Text = "" OrElse Not IsNumeric(txtReceivePayment.Text) OrElse CDbl(txtReceivePayment.Text) = 0 Then
            ShowMessageToast(Me, "Please enter received amount", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtReceivePayment.Focus()
            Exit Sub
        End If

        ' SubItems(4) is the DueAmount column, so a bill due 250 accepts 250 but rejects 250.01.
        If CDbl(txtReceivePayment.Text) > CDbl(lvOpenBill.SelectedItems(0).SubItems(4).Text) Then
            ShowMessageToast(Me, "Received amount should be less than or equal to due amount", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtReceivePayment.Focus()
            Exit Sub
        End If

        Dim DueAmount As Double = CDbl(lvOpenBill.SelectedItems(0).SubItems(4).Text)
        Dim ReceivedAmount As Double = CDbl(txtReceivePayment.Text)
        Dim SaleID As Long = CLng(lvOpenBill.SelectedItems(0).SubItems(1).Text)
        Dim Customer As String = lvOpenBill.SelectedItems(0).SubItems(2).Text

        ' The check above already rejects amounts over the due, so this yields ReceivedAmount. IIf
        ' evaluates both branches and returns Object, hence the CDbl conversions below.
        Dim AmtToPay As Object = IIf(ReceivedAmount <= DueAmount, ReceivedAmount, DueAmount)

        Dim DBConn As New DBConn
        Try
            DBConn.Open()
            ' All four writes below run in this one transaction, so a failure in any of them rolls
            ' back the sale, customer, transaction and account changes together.
            DBConn.BeginTransaction(IsolationLevel.ReadCommitted)

            ' The new transaction ID is taken through the same connection and transaction as the
            ' insert that uses it.
            Dim newTransactionID As Long = GetNewTransactionID(DBConn)

            ' Amounts are formatted with the invariant culture so SQL always receives a dot
            ' decimal separator, whatever the user's culture. For a bill of 250 with 100 received,
            ' PaidAmount rises by 100 and the due drops to 150, so the bill stays in the open
            ' list.
            DBConn.ExecuteNonQuery("Update [Sales] Set PaidAmount=PaidAmount+" & CDbl(AmtToPay).ToString(System.Globalization.CultureInfo.InvariantCulture) & " Where SaleID=" & SaleID)

            ' The customer is matched by the invoice's customer code, so only that customer row
            ' gets the balance change.
            DBConn.ExecuteNonQuery("Update Customers Set Balance = Balance - " & ReceivedAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & " Where Code=(Select CustomerCode From [Sales] Where SaleID=" & SaleID & ")")

            ' The receipt row passes 0 and the paid amount as its last two arguments, the reverse
            ' of the refund row, and uses the invoice number as its reference.
            DBConn.ExecuteNonQuery(cmd.GetCommand_Transactions_Insert(newTransactionID, Now, cmbAccounts.SelectedItem, GetSourceName(Sources.Invoice_Receipt), SaleID.ToString(), GetSourceName(Sources.Invoice_Receipt), 0, AmtToPay), True)
            ' The chosen account's value rises by the received amount; the account is matched by
            ' the name shown in the combo.
            DBConn.ExecuteNonQuery("Update Accounts Set AccountValue=AccountValue+" & ReceivedAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & " Where AccountName='" + cmbAccounts.SelectedItem + "'")

            DBConn.CommitTransaction()

            ShowMessageToast(Me, "Amount Received.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            ' LoadForm rebuilds the data set and reruns every query, so the paid bill's due drops
            ' or the bill leaves the open list.
            LoadForm()
        Catch ex As Exception
            DBConn.RollbackTransaction()
            ' A primary key violation is recognised only by the start of the server's message
            ' text; other errors are shown as they are.
            If ex.Message.StartsWith("Violation of PRIMARY KEY") Then
                ShowMessageToast(Me, "This Invoice already exists. Please press the Reset button to enter a new Invoice.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Else
                MsgBox(ex.Message)
            End If
        Finally
            DBConn.Close()
        End Try
    End Sub

    Private Sub btnPayRefund_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayRefund.Click
        If lvReturns.SelectedItems.Count = 0 Then
            ShowMessageToast(Me, "Please select some invoice", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        If cmbAccountsDebit.SelectedIndex = -1 Then
            ShowMessageToast(Me, "Please select some account", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            cmbAccountsDebit.Focus()
            Exit Sub
        End If

        If txtPayRefund.Text = "" OrElse Not IsNumeric(txtPayRefund.Text) OrElse CDbl(txtPayRefund.Text) = 0 Then
            ShowMessageToast(Me, "Please enter refund amount", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtPayRefund.Focus()
            Exit Sub
        End If

        ' SubItems(4) here is the negative CreditAmount, so the refund must equal its absolute
        ' value exactly: a credit of -30 requires a refund of 30, and 29.99 is rejected.
        If CDbl(txtPayRefund.Text) <> -1 * CDbl(lvReturns.SelectedItems(0).SubItems(4).Text) Then
            ShowMessageToast(Me, "Refund amount should be equal to credit amount", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            txtPayRefund.Focus()
            Exit Sub
        End If

        Dim CreditAmount As Double = CDbl(lvReturns.SelectedItems(0).SubItems(4).Text)
        Dim RefundAmount As Double = CDbl(txtPayRefund.Text)
        Dim SaleID As Long = CLng(lvReturns.SelectedItems(0).SubItems(1).Text)
        Dim Customer As String = lvReturns.SelectedItems(0).SubItems(2).Text

        Dim DBConn As New DBConn
        Try
            DBConn.Open()
            DBConn.BeginTransaction(IsolationLevel.ReadCommitted)

            Dim newTransactionID As Long = GetNewTransactionID(DBConn)

            ' Lowering PaidAmount by the refund brings the bill back to its total: 130 paid on
            ' 100, minus 30, leaves 100, so the bill no longer passes the 0.5 overpaid filter.
            DBConn.ExecuteNonQuery("Update [Sales] Set PaidAmount=PaidAmount-" & RefundAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & " Where SaleID=" & SaleID)

            ' The same refund is added to PaidAmount of the SaleReturn row with this SaleID; if no
            ' such row exists, the update changes nothing.
            DBConn.ExecuteNonQuery("Update [SaleReturn] Set PaidAmount=PaidAmount+" & RefundAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & " Where SaleID=" & SaleID)

            ' The customer balance moves opposite to a receipt: it rises by the refund.
            DBConn.ExecuteNonQuery("Update Customers Set Balance = Balance + " & RefundAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & " Where Code=(Select CustomerCode From [Sales] Where SaleID=" & SaleID & ")")

            ' The refund row puts the amount in the first of the two amount arguments and 0 in the
            ' second.
            DBConn.ExecuteNonQuery(cmd.GetCommand_Transactions_Insert(newTransactionID, Now, cmbAccountsDebit.SelectedItem, GetSourceName(Sources.Invoice_Refund), SaleID.ToString(), GetSourceName(Sources.Invoice_Refund), RefundAmount, 0), True)
            ' Money leaves the refund account, so its value falls by the refund.
            DBConn.ExecuteNonQuery("Update Accounts Set AccountValue=AccountValue-" & RefundAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & " Where AccountName='" + cmbAccountsDebit.SelectedItem + "'")

            DBConn.CommitTransaction()

            ShowMessageToast(Me, "Amount Refunded.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            LoadForm()
        Catch ex As Exception
            DBConn.RollbackTransaction()
            If ex.Message.StartsWith("Violation of PRIMARY KEY") Then
                ShowMessageToast(Me, "This Invoice already exists. Please press the Reset button to enter a new Invoice.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Else
                MsgBox(ex.Message)
            End If
        Finally
            DBConn.Close()
        End Try
    End Sub

    Private Sub lvSaleReturns_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvSaleReturns.DoubleClick
        If lvSaleReturns.SelectedItems.Count > 0 Then
            ' Column 1 of the sale-return list is the return's SaleID, passed to the SaleReturn
            ' form as SRID.
            Dim SRID As String = lvSaleReturns.SelectedItems(0).SubItems(1).Text
            Dim frmSR As New SaleReturn
            frmSR.bViewMode = True
            frmSR.SRID = SRID
            frmSR.MdiParent = MDIMain
            frmSR.Show()
            frmSR.Activate()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim svf As SaveFileDialog = New SaveFileDialog
        svf.Filter = "Excel Files (*.xls)|*.xls|All files (*.*)|*.*"
        svf.AddExtension = True
        svf.RestoreDirectory = True
        svf.Title = "Where do you want to save the Report?"
        svf.ShowHelp = True
        svf.OverwritePrompt = True
        ' The dialog result is not checked; on cancel FileName is empty and the export stops
        ' below.
        svf.ShowDialog()

        Dim FileName As String = svf.FileName

        If FileName Is Nothing Or FileName = "" Then
            Exit Sub
        End If

        Dim DBConn As New DBConn
        Dim Query As String = ""

        Dim ds As New DataSet
        ' Exports every sale with its detail lines and customer name, ignoring the form's date,
        ' customer and number filters. The inner joins drop sales without detail lines and sales
        ' whose customer code matches no customer.
        Query += "select A.*, B.*, C.Name from Sales A inner join Salesdetail B on A.SaleID=B.SaleID Inner Join Customers C on A.CustomerCode=C.Code"

        Try
            DBConn.Open()

            DBConn.FillDataSet(ds, "Data", Query)
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Exit Sub inside Catch still runs the Finally block, so the connection closes and the
            ' cursor resets before returning.
            Exit Sub
        Finally
            DBConn.Close()
            Me.Cursor = Cursors.Default
        End Try

        Try
            ' The export works from the data set already read, after the connection has been
            ' closed.
            Excel.ExcelSummary.ExportToExcel_Fast(ds, FileName)
            ShowMessageToast(Me, "Export Done!", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If lvOpenBill.SelectedItems.Count = 0 Then
            ShowMessageToast(Me, "Please select some invoice", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' This list reacts to MouseDoubleClick rather than DoubleClick, and hands the register's
    ''' returns flag to the sale order form along with the SaleID.
    ''' </summary>
    Private Sub lvSaleOrder_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvSaleOrder.MouseDoubleClick
        If lvSaleOrder.SelectedItems.Count > 0 Then
            Dim SaleID As String = lvSaleOrder.SelectedItems(0).SubItems(1).Text
            Dim frmNewSaleOrder As New NewSaleOrderPharma
            frmNewSaleOrder.bViewMode = True
            frmNewSaleOrder.bReturnsRegister = bReturnsRegister
            frmNewSaleOrder.InvoiceID = SaleID
            frmNewSaleOrder.MdiParent = MDIMain
            frmNewSaleOrder.Show()
            frmNewSaleOrder.Activate()
            Me.Cursor = Cursors.Default
        End If
    End Sub
End Class
