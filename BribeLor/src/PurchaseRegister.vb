''' <summary>
''' SalesRegister's mirror for purchases: one period's purchase bills, purchase returns and
''' purchase orders, overall or for one supplier, or one number, with totals. A double-click opens
''' the bill, return or order in view mode.
''' </summary>
Public Class PurchaseRegister

    ''' <summary>
    ''' Holds the Bills, Returns and Orders tables. PopulatePurchaseRegister clears and refills
    ''' them, and ShowTotals reads them again when the tab changes.
    ''' </summary>
    Private dsPurchaseRegister As New DataSet

    ''' <summary>
    ''' Defaults to the month up to today. Suppliers are loaded before the first query. If All is
    ''' unchecked and no supplier is picked, the first query only shows the toast.
    ''' </summary>
    Private Sub PurchaseRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddColumns(lvBills, "Date", "Bill No.", "Supplier", "Total Amount", "Due Amount")
        AddColumns(lvReturns, "Date", "Return No.", "Supplier", "Total Amount")
        AddColumns(lvOrders, "Date", "Order No.", "Supplier", "Total Amount", "Converted")
        dtpFromDate.Value = Today.AddMonths(-1)
        dtpToDate.Value = Today()
        PopulateSuppliers()
        LookupEdit_AddNewAndRefreshButtons(lkpSuppliers)
        PopulatePurchaseRegister()
    End Sub

    ' The lists' columns follow the queries' columns.
    Private Sub AddColumns(ByVal List As ListView, ByVal ParamArray Names As String())
        For Each Name As String In Names
            ' Date and Supplier columns are 150 wide and all others 100.
            List.Columns.Add(Name, If(Name = "Date" Or Name = "Supplier", 150, 100))
        Next
    End Sub

    Public Sub PopulateSuppliers()
        ' Only active suppliers are listed. The left joins keep suppliers with no terms or payable
        ' account; for them the joined columns come back null.
        Dim dt As DataTable = ExecuteDataTable("Select Suppliers.Code, Suppliers.Name, COA.AccountCode + ' --- ' + COA.Name as [Payment Account], Terms.[Description] as [Payment Terms] " & _
                    "From Suppliers Left Join Terms on Suppliers.TermsCode=Terms.Code " & _
                    "Left Join ChartOfAccounts COA on Suppliers.PayableAccountCode=COA.AccountCode " & _
                    "Where Suppliers.IsActive=1 Order By Name", Nothing)
        XtraSuiteFunctions.SearchLookupEdit(lkpSuppliers, dt, 8, 490, "Code", "Name", "Code,Name,Payment Account,Payment Terms", "100,130,130,130", "Code,Name,Payment Account,Payment Terms", "Name", "")
    End Sub

    Private Sub lkpSuppliers_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles lkpSuppliers.ButtonClick
        ' These captions are the buttons added at load. After Add, the list is reloaded so a
        ' supplier created in the modal SuppliersManager can be picked at once.
        If e.Button.Caption = "Refresh" Then
            PopulateSuppliers()
        ElseIf e.Button.Caption = "Add" Then
            Dim objSuppliersManager As New SuppliersManager
            objSuppliersManager.ShowDialog()
            PopulateSuppliers()
        End If
    End Sub

    ''' <summary>
    ''' A number overrides the dates and the supplier. Otherwise the range runs to the end of the
    ''' To date, for all suppliers or the chosen one.
    ''' </summary>
    Private Function Filter(ByVal DateColumn As String, ByVal IDColumn As String) As String
        ' With a number, the dates, the supplier and the ordering are all skipped. The same @No is
        ' matched against each table's own ID, so number 12 can show bill 12, return 12 and order
        ' 12 together.
        If txtNo.Text <> String.Empty Then Return " Where A." & IDColumn & "=@No"
        ' The range is half-open, because @To is the day after the To date. A To date's 23:59
        ' entry is kept, but the next midnight is excluded.
        Dim Where As String = " Where A." & DateColumn & " >= @From And A." & DateColumn & " < @To"
        If Not chkAll.Checked Then Where &= " And A.SupplierCode=@Supplier"
        Return Where & " Order By A." & DateColumn & ", A." & IDColumn
    End Function

    Private Function Head(ByVal DateColumn As String, ByVal IDColumn As String) As String
        ' The date is rendered as style 106 with spaces turned into dashes, followed by the style
        ' 108 time. The column order is date, number, supplier, total, which the list columns and
        ' the double-click handlers rely on.
        Return "Select Replace(convert(nvarchar(20), A." & DateColumn & ", 106), ' ', '-')+' '+convert(nvarchar, cast(A." & DateColumn & " as datetime), 108) As [Date], " _
            & "A." & IDColumn & ", B.Name As Supplier, A.TotalAmount As TotalAmount"
    End Function

    Public Sub PopulatePurchaseRegister()
        ' This returns before anything is cleared, so the lists keep their previous contents.
        If chkAll.Checked = False And lkpSuppliers.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select some supplier", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If
        Dim DBConn As New DBConn
        Try
            DBConn.Open()
            ' Clear empties every table's rows but keeps the tables, so each FillDataSet below
            ' refills the same table.
            dsPurchaseRegister.Clear()
            ' Each parameter is added only when Filter emits it, and all three queries share this
            ' one parameter set. A non-numeric number throws here and ends in the Catch.
            If txtNo.Text <> String.Empty Then DBConn.AddParameter("@No", CLng(txtNo.Text))
            DBConn.AddParameter("@From", dtpFromDate.Value.Date)
            DBConn.AddParameter("@To", dtpToDate.Value.Date.AddDays(1))
            If Not chkAll.Checked Then DBConn.AddParameter("@Supplier", CLng(lkpSuppliers.EditValue))

            ' Due is total less applied; for example, 1,000 with 400 applied shows 600.
            DBConn.FillDataSet(dsPurchaseRegister, "Bills", Head("PurchaseDate", "POID") & ", A.TotalAmount-A.AppliedAmount As DueAmount From PurchaseBill A LEFT JOIN Suppliers B ON A.SupplierCode=B.Code" & Filter("PurchaseDate", "POID"))
            DBConn.FillDataSet(dsPurchaseRegister, "Returns", Head("ReturnDate", "PRID") & " From PurchaseReturn A LEFT JOIN Suppliers B ON A.SupplierCode=B.Code" & Filter("ReturnDate", "PRID"))
            ' The Converted flag is shown as Yes or No.
            DBConn.FillDataSet(dsPurchaseRegister, "Orders", Head("PurchaseDate", "POID") & ", Case When A.Converted=1 Then 'Yes' Else 'No' End As Converted From PurchasesOrder A LEFT JOIN Suppliers B ON A.SupplierCode=B.Code" & Filter("PurchaseDate", "POID"))

            FillListView(lvBills, New DataView(dsPurchaseRegister.Tables("Bills")), Color.LightYellow, 2, 150, -1, False)
            FillListView(lvReturns, New DataView(dsPurchaseRegister.Tables("Returns")), Color.LightYellow, 2, 150, -1, False)
            FillListView(lvOrders, New DataView(dsPurchaseRegister.Tables("Orders")), Color.LightYellow, 2, 150, -1, False)
            ' Totals are computed only after all three tables are filled.
            ShowTotals()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, g_ApplicationTitle)
        Finally
            DBConn.Close()
        End Try
    End Sub

    ''' <summary>The totals of the list on the open tab; only bills have a due amount.</summary>
    Private Sub ShowTotals()
        ' Tab index 0, 1 and 2 picks Bills, Returns or Orders, so the tab order must match this
        ' array. A table that has never been filled comes back Nothing.
        Dim Table As DataTable = dsPurchaseRegister.Tables({"Bills", "Returns", "Orders"}(TabControl1.SelectedIndex))
        If Table Is Nothing Then Exit Sub
        ' Sum over no rows yields DBNull, which is shown as 0.00. Rows of 1,250.5 and 300 show
        ' 1,550.50.
        Dim Total As Object = Table.Compute("Sum(TotalAmount)", "")
        txtTotalAmount.Text = CDbl(If(IsDBNull(Total), 0, Total)).ToString("N2")
        ' The due box is cleared so returns and orders never show the bills' due amount.
        txtDueAmount.Text = ""
        If Table.Columns.Contains("DueAmount") Then
            Dim Due As Object = Table.Compute("Sum(DueAmount)", "")
            txtDueAmount.Text = CDbl(If(IsDBNull(Due), 0, Due)).ToString("N2")
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' This recomputes from the stored tables without querying again.
        ShowTotals()
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        PopulatePurchaseRegister()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub ShowChild(ByVal frm As Form)
        ' Opens the form as a child of MDIMain and brings it to the front.
        frm.MdiParent = MDIMain
        frm.Show()
        frm.Activate()
    End Sub

    ' SubItems follow the query's columns: 0 date, 1 number, 2 supplier, 3 total.
    Private Sub lvBills_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvBills.DoubleClick
        If lvBills.SelectedItems.Count > 0 Then
            ' SubItems(1) is the bill's POID, which is parsed to a Long and opened read-only.
            ShowChild(New PurchaseBill With {.bViewMode = True, .PurchaseOrderID = CLng(lvBills.SelectedItems(0).SubItems(1).Text)})
        End If
    End Sub

    Private Sub lvReturns_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvReturns.DoubleClick
        If lvReturns.SelectedItems.Count > 0 Then
            ' The return is opened by its PRID.
            ShowChild(New PurchaseReturn With {.bViewMode = True, .PRID = CLng(lvReturns.SelectedItems(0).SubItems(1).Text)})
        End If
    End Sub

    Private Sub lvOrders_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvOrders.DoubleClick
        If lvOrders.SelectedItems.Count > 0 Then
            ' Orders are also keyed by POID, passed as PurchaseOrderID.
            ShowChild(New PurchaseOrder With {.bViewMode = True, .PurchaseOrderID = CLng(lvOrders.SelectedItems(0).SubItems(1).Text)})
        End If
    End Sub
End Class
