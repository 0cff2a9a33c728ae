' Handlers for the main form's ribbon buttons that open master-data editors, grid reports and
' fixed forms as tabs through AddFormToTabbedView. Each editor handler builds a
' JellyEntityFormSimple from a table name, a key column, a list of JellyEntityClass field
' definitions and, where a field is a LookupEdit, a LookupEditDBInfo entry that names the source
' table and its key and display columns. Each report handler gives a DevexGridReport2 a SQL
' string, summary and fixed column lists and a title. Most report queries are filtered by
' g_SelectedCompanyCode, which the company selector's change handler sets. That handler also
' closes open tabs when the company changes.
Imports BribeLor.mdlGeneral
Imports DevExpress.XtraBars
Imports DevExpress.Printing
Imports DevExpress.XtraReports
Imports System.AppDomain
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraVerticalGrid
Imports DevExpress.XtraWizard
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraCharts
Imports ChartDirector
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraTreeList
Partial Public Class MDIMain

    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Opens the companies editor on CompaniesManager, keyed by Code. It is the only handler here
    ''' that passes True as the third argument to AddFormToTabbedView.
    ''' </summary>
    Private Sub BarButtonItem55_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemCompanies.ItemClick

        Dim entityForm As New JellyEntityFormSimple
        Dim listOfJellyEntity As New List(Of JellyEntityClass)
        Dim listOfComboDBInfo As New List(Of ComboDBInfo)
        entityForm.Title = "Comapnies"

        entityForm.DBTableName = "CompaniesManager"
        entityForm.DBKeyColumnName = "Code"
        ' The key field gets the string "MaxID" as its default value instead of a literal. The
        ' same pattern is used for the Code or ID key in every editor in this file.
        listOfJellyEntity.Add(New JellyEntityClass("Company Information", "Code", "Code", JellyEntityClass.JellyValidationRules.IsNumeric, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, "MaxID", False))
        ' Name is the only field on this form with the NotEmpty rule. The other contact fields use
        ' OptionalValue and may be left blank.
        listOfJellyEntity.Add(New JellyEntityClass("Company Information", "Name", "Name", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Company Information", "Telephone", "Telephone", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Company Information", "Mobile", "Mobile", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Company Information", "Fax", "Fax", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Company Information", "City", "City", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Company Information", "Country", "Country", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Company Information", "Address", "Address", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Company Information", "Website", "Website", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Company Information", "Email", "Email", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Company Information", "Remarks", "Remarks", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        ' IsActive sits in its own "Delete" group as a hidden checkbox that defaults to True.
        ' Every editor in this file ends with this same field.
        listOfJellyEntity.Add(New JellyEntityClass("Delete", "IsActive", "Active", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Hide, JellyEntityClass.JellyControlTypes.CheckBox, True, False))

        entityForm.EntityList = listOfJellyEntity
        AddFormToTabbedView(entityForm, entityForm.Title, True, False)

    End Sub

    ''' <summary>
    ''' Opens the locations editor. Each location points at a company through CompanyCode.
    ''' </summary>
    Private Sub BarButtonItem56_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem56.ItemClick

        Dim entityForm As New JellyEntityFormSimple
        Dim listOfJellyEntity As New List(Of JellyEntityClass)
        Dim listOfComboDBInfo As New List(Of ComboDBInfo)
        entityForm.Title = "Locations"

        entityForm.DBTableName = "LocationsManager"
        entityForm.DBKeyColumnName = "Code"
        listOfJellyEntity.Add(New JellyEntityClass("Location Information", "Code", "Code", JellyEntityClass.JellyValidationRules.IsNumeric, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, "MaxID", False))
        listOfJellyEntity.Add(New JellyEntityClass("Location Information", "Name", "Name", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        ' CompanyCode is a LookupEdit field, so it needs a matching LookupEditDBInfo entry added
        ' below under the same field name "CompanyCode".
        listOfJellyEntity.Add(New JellyEntityClass("Location Information", "CompanyCode", "Company", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.LookupEdit, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Delete", "IsActive", "Active", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Hide, JellyEntityClass.JellyControlTypes.CheckBox, True, False))

        entityForm.EntityList = listOfJellyEntity

        Dim LookupEditInfoList As New List(Of LookupEditDBInfo)

        ' Fills the CompanyCode dropdown from CompaniesManager. The Code column is stored in the
        ' field and the Name column is what the user sees.
        LookupEditInfoList.Add(New LookupEditDBInfo("CompanyCode", "CompaniesManager", "Code", "Name"))

        entityForm.LookupEditInfoList = LookupEditInfoList
        AddFormToTabbedView(entityForm, entityForm.Title, False, False)
    End Sub

    ''' <summary>
    ''' Runs when the ribbon's company selector changes and moves the selection into the globals
    ''' g_SelectedCompanyCode and g_SelectedCompany. While bSelecting is True the handler does
    ''' nothing, so code that sets the selector's value itself can raise True first to stop this
    ''' logic from running.
    ''' </summary>
    Private Sub BarEditItem1_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles BarEditItem1.EditValueChanged
        If bSelecting = True Then


        Else
            Dim s As String
            ' The warning appears only when tabs are open and a company was already selected (code
            ' other than -1). A first selection, or one made with no tabs open, goes straight to
            ' parsing.
            If TabbedView1.Documents.Count > 0 Then
                If g_SelectedCompanyCode <> -1 Then
                    Dim bConfirmed As Boolean = MsgBox("Selecting a different company will close all the forms", MsgBoxStyle.OkOnly) = MsgBoxResult.Ok
                    If bConfirmed = True Then
                        ' Walks the documents from the highest index down to 0, so removing a
                        ' document during the loop cannot shift the indexes still to be visited.
                        For i As Integer = TabbedView1.Documents.Count - 1 To 0 Step -1
                            Dim doc As DevExpress.XtraBars.Docking2010.Views.BaseDocument = TabbedView1.Documents.Item(i)
                            doc.Dispose()
                        Next
                    Else
                        bSelecting = True
                        bSelecting = False
                        Exit Sub
                    End If
                End If
            End If
            ' The selector text is expected in the form "code - name". For example, "12 - Acme"
            ' splits on "-" into "12 " and " Acme", which trim to code 12 and name "Acme". A name
            ' that contains another hyphen keeps only the text between the first and second
            ' hyphen.
            s = CStr(DirectCast(sender, BarEditItem).EditValue)
            If s.Contains(" - ") = True Then
                g_SelectedCompanyCode = s.Split("-"c)(0).Trim
                g_SelectedCompany = s.Split("-"c)(1).Trim
            Else
                g_SelectedCompanyCode = -1
                g_SelectedCompany = ""
            End If
            ' Called in both branches, and only after both globals have been assigned.
            FillLinkedAccountsDataSet()
        End If

    End Sub

    Private Sub BarEditItem1_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarEditItem1.ItemClick

    End Sub

    Private Sub BarButtonItem58_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem58.ItemClick
        PopulateGlobalCompanies()
    End Sub

    ''' <summary>
    ''' Opens the payment terms editor on the Terms table. DueInDays is a Spin control that defaults
    ''' to 0 and must not be empty.
    ''' </summary>
    Private Sub BarButtonItem59_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem59.ItemClick
        Dim entityForm As New JellyEntityFormSimple
        Dim listOfJellyEntity As New List(Of JellyEntityClass)
        Dim listOfComboDBInfo As New List(Of ComboDBInfo)
        entityForm.Title = "Payment Terms"

        entityForm.DBTableName = "Terms"
        entityForm.DBKeyColumnName = "Code"
        listOfJellyEntity.Add(New JellyEntityClass("Details", "Code", "Code", JellyEntityClass.JellyValidationRules.IsNumeric, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, "MaxID", False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "Description", "Description", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "DueInDays", "Due in days", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.Spin, 0, False))
        listOfJellyEntity.Add(New JellyEntityClass("Delete", "IsActive", "Active", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Hide, JellyEntityClass.JellyControlTypes.CheckBox, True, False))

        entityForm.EntityList = listOfJellyEntity
        AddFormToTabbedView(entityForm, entityForm.Title, False, False)

    End Sub

    ''' <summary>
    ''' Opens the banks editor. Unlike the company, location and terms editors, this table is keyed
    ''' by ID rather than Code.
    ''' </summary>
    Private Sub BarButtonItem60_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem60.ItemClick

        Dim entityForm As New JellyEntityFormSimple
        Dim listOfJellyEntity As New List(Of JellyEntityClass)
        Dim listOfComboDBInfo As New List(Of ComboDBInfo)
        entityForm.Title = "Banks"

        entityForm.DBTableName = "Banks"
        entityForm.DBKeyColumnName = "ID"
        listOfJellyEntity.Add(New JellyEntityClass("Details", "ID", "ID", JellyEntityClass.JellyValidationRules.IsNumeric, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, "MaxID", False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "BankName", "Bank Name", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "Branch", "Branch", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "ContactPerson", "Contact Person", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "Address", "Address", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "City", "City", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "Country", "Country", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "Phone", "Phone", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "Mobile", "Mobile", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "Fax", "Fax", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "Website", "Website", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "Email", "Email", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "Remarks", "Remarks", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Delete", "IsActive", "Active", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Hide, JellyEntityClass.JellyControlTypes.CheckBox, True, False))

        entityForm.EntityList = listOfJellyEntity
        AddFormToTabbedView(entityForm, entityForm.Title, False, False)

    End Sub

    ''' <summary>
    ''' Opens the bank accounts editor. Each account links to a bank through the BankID lookup and
    ''' to a ledger account through the LedgerAccountCode lookup.
    ''' </summary>
    Private Sub BarButtonItem61_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem61.ItemClick

        Dim entityForm As New JellyEntityFormSimple
        Dim listOfJellyEntity As New List(Of JellyEntityClass)
        Dim listOfComboDBInfo As New List(Of ComboDBInfo)
        entityForm.Title = "Bank Accounts"

        entityForm.DBTableName = "BankAccounts"
        entityForm.DBKeyColumnName = "ID"
        listOfJellyEntity.Add(New JellyEntityClass("Details", "ID", "ID", JellyEntityClass.JellyValidationRules.IsNumeric, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, "MaxID", False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "BankID", "Bank", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.LookupEdit, "", False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "BankAccountNumber", "Bank Account Number", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        listOfJellyEntity.Add(New JellyEntityClass("Details", "BankAccountName", "Bank Account Name", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty, False))
        ' When g_bAutomaticBankLedgers is True, the ledger account may be left empty and the
        ' field's last constructor argument is True. Otherwise the ledger account must be chosen
        ' and that argument is False. The field name, label and lookup stay the same in both
        ' cases.
        If g_bAutomaticBankLedgers = True Then
            listOfJellyEntity.Add(New JellyEntityClass("Details", "LedgerAccountCode", "Ledger Account", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.LookupEdit, "", True))
        Else
            listOfJellyEntity.Add(New JellyEntityClass("Details", "LedgerAccountCode", "Ledger Account", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.LookupEdit, "", False))
        End If

        listOfJellyEntity.Add(New JellyEntityClass("Delete", "IsActive", "Active", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Hide, JellyEntityClass.JellyControlTypes.CheckBox, True, False))

        entityForm.EntityList = listOfJellyEntity
        Dim LookupEditInfoList As New List(Of LookupEditDBInfo)

        ' The two lookup entries match the two LookupEdit fields above by name. BankID shows
        ' BankName from Banks. LedgerAccountCode shows Name from ChartOfAccounts, keyed by
        ' AccountCode.
        LookupEditInfoList.Add(New LookupEditDBInfo("BankID", "Banks", "ID", "BankName"))
        LookupEditInfoList.Add(New LookupEditDBInfo("LedgerAccountCode", "ChartOfAccounts", "AccountCode", "Name"))

        entityForm.LookupEditInfoList = LookupEditInfoList
        AddFormToTabbedView(entityForm, entityForm.Title, False, False)

    End Sub

    ''' <summary>
    ''' Lists inventory ledger rows for products of the selected company, ordered by SystemDate. The
    ''' company is matched through ProductsManager.CompanyCode, not a column on the ledger itself.
    ''' </summary>
    Private Sub BarButtonItem62_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem62.ItemClick

        Dim oReport As New DevexGridReport2
        ' Quantity is the size of the change whatever its direction: opening 50 and closing 42
        ' gives abs(50-42) = 8, and so does 42 to 50. The three Bonus columns are spliced in only
        ' when BusinessType is Distribution. Otherwise the IIf adds nothing and the column list
        ' ends at ClosingValue.
        Dim Query2 As String = "Select TranDate, SystemDate, P.Name as ItemName, Attributes, SourceID, [Source], abs(OpeningQuantity-ClosingQuantity) as Quantity, OpeningQuantity, ClosingQuantity, OpeningValue, ClosingValue " + IIf(BusinessType = BusinessTypes.Distribution, ",abs(OpeningBonus-ClosingBonus) as Bonus,  OpeningBonus, ClosingBonus ", "") + " From InventoryLedger L Inner Join ProductsManager P on L.ProductCode=P.Code Where P.CompanyCode=" & g_SelectedCompanyCode & " Order By SystemDate"
        oReport.Query = Query2
        ' Passes an empty summary list, so none of this report's columns are given a summary.
        oReport.SummaryColumnsCommaList = ""
        oReport.bHasAttributesColumn = True
        oReport.Title = "Inventory Movement Report"
        AddFormToTabbedView(oReport, oReport.Title, False, False)

    End Sub

    Private Sub BarButtonItem63_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemOpeningBalances.ItemClick
        AddFormToTabbedView(SetOpeningBalances, SetOpeningBalances.Text, False, False)
    End Sub

    ''' <summary>
    ''' Lists purchase bill headers for the selected company, with supplier and company names taken
    ''' from their joins.
    ''' </summary>
    Private Sub BarButtonItem55_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem55.ItemClick
        Dim oReport As New DevexGridReport2
        Dim Query2 As String = "select POID, PurchaseDate, S.Name as Supplier, SupplierInvoiceNo, SubTotal, Freight, Discount, TotalAmount, AppliedAmount as PaidAmount, C.Name as Company, UserName from purchasebill P Inner Join Suppliers S on P.SupplierCode=S.Code Inner Join CompaniesManager C on C.Code=P.CompanyCode Where P.CompanyCode=" + g_SelectedCompanyCode
        oReport.Query = Query2
        ' Summary names must match the query's output aliases. That is why "PaidAmount" is listed
        ' here rather than AppliedAmount, the name of the underlying column.
        oReport.SummaryColumnsCommaList = "SubTotal, Freight, Discount, TotalAmount, PaidAmount"
        oReport.Title = "Purchase Master Report"
        AddFormToTabbedView(oReport, oReport.Title, False, False)
    End Sub

    ''' <summary>
    ''' Lists purchase bill lines with product brand, category and attributes for the selected
    ''' company.
    ''' </summary>
    Private Sub BarButtonItem64_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem64.ItemClick
        Dim oReport As New DevexGridReport2
        ' The attribute join is a LEFT JOIN, so lines with no attribute row still appear, with
        ' null Attributes. Only attribute rows whose Source equals
        ' GetSourceName(Sources.Purchase_Bill) are considered. They must match the line on RowID,
        ' ProductCode and SourceID = POID, and each attribute row that matches produces its own
        ' output row.
        Dim Query2 As String = "select P.POID, PurchaseDate,PM.Company Brand,PM.Category, S.Name as Supplier, PM.Name as ItemName, Attributes, Quantity, TradePrice as [Purchase Price], Amount, C.Name as Company, UserName from purchasebill P Inner Join purchasebilldetail PD on P.POID=PD.POID Inner Join Suppliers S on P.SupplierCode=S.Code Inner Join CompaniesManager C on C.Code=P.CompanyCode Inner Join ProductsManager PM on PM.Code=PD.ProductCode Left Join (Select * From ItemAttributesStockDetail Where Source='" + GetSourceName(Sources.Purchase_Bill) + "') Att on Att.RowID=PD.RowID And Att.ProductCode=PD.ProductCode And PD.POID=SourceID Where P.CompanyCode=" & g_SelectedCompanyCode
        oReport.Query = Query2
        oReport.bHasAttributesColumn = True
        oReport.SummaryColumnsCommaList = "Quantity, Amount"
        oReport.Title = "Purchase Detail Report"
        AddFormToTabbedView(oReport, oReport.Title, False, False)
    End Sub

    ''' <summary>
    ''' Opens the UserDefinedFields form object itself rather than a New instance, as the opening
    ''' balances, product group sale and trial balance buttons do with their forms.
    ''' </summary>
    Private Sub BarButtonItem65_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemAttributes.ItemClick
        AddFormToTabbedView(UserDefinedFields, UserDefinedFields.Text, False, False)
    End Sub

    ''' <summary>
    ''' This handler and the next create the same ViewPDCs class, and the only difference between
    ''' them is the Title they set, "PDC Payables" here and "PDC Receivables" below.
    ''' </summary>
    Private Sub BarButtonItem66_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem66.ItemClick
        Dim PDCForm As New ViewPDCs
        PDCForm.Title = "PDC Payables"
        AddFormToTabbedView(PDCForm, PDCForm.Title, False, False)
    End Sub

    Private Sub BarButtonItem67_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem67.ItemClick
        Dim PDCForm As New ViewPDCs
        PDCForm.Title = "PDC Receivables"
        AddFormToTabbedView(PDCForm, PDCForm.Title, False, False)
    End Sub

    ''' <summary>
    ''' Combines payments (Payments) and receipts (Recovery) into one history for active suppliers
    ''' of the selected company, using UNION ALL so that no rows are merged or dropped.
    ''' </summary>
    Private Sub BarButtonItem68_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem68.ItemClick

        Dim oReport As New DevexGridReport2
        ' The payable balance is the stored SupplierBalance with its sign flipped, so a
        ' SupplierBalance of -500 is shown as 500. Every row joins PaymentMethodDetail, which
        ' supplies the method, bank and cheque columns.
        Dim Query2 As String = " Select P.PVID as VoucherID, Replace(convert(nvarchar(20), PaymentDate, 106), ' ', '-')+' '+convert(nvarchar, cast(PaymentDate as datetime), 108) As [Date], Name as Supplier, 'Payment' as [Transaction Type], Round(cast(AppliedAmount as decimal(18,2)), 2) AS [Amount], -1*SupplierBalance as [Payable Balance], P.Remarks as Memo, PaymentMethod, BankName, BankAccountNumber, BankAccountName, ChequeNo, ChequeDate, PDC, P.UserName from Payments P Inner Join PaymentsDetail PD on P.PVID=PD.PVID Inner Join PaymentMethodDetail PMD on PMD.ID=P.PaymentMethodDetailID Inner Join Suppliers S on S.Code=P.SupplierCode Where S.IsActive=1 And S.CompanyCode=" + g_SelectedCompanyCode + " And ContactType='Supplier' "
        Query2 += " union all "
        ' In a UNION the column names come from the first SELECT, so this branch's [Receipt Date]
        ' alias and its unaliased -1*CustomerBalance appear under Date and Payable Balance. The
        ' two branches must keep the same number and order of columns.
        Query2 += " Select R.RVID, Replace(convert(nvarchar(20), RecoveryDate, 106), ' ', '-')+' '+convert(nvarchar, cast(RecoveryDate as datetime), 108) As [Receipt Date], Name as Supplier, 'Receipt' as [Transaction Type], Round(cast(AppliedAmount as decimal(18,2)), 2) AS [Amount], -1*CustomerBalance, R.Remarks as Memo, PaymentMethod, BankName, BankAccountNumber, BankAccountName, ChequeNo, ChequeDate, PDC, R.UserName from Recovery R Inner Join RecoveryDetail RD on R.RVID=RD.RVID Inner Join PaymentMethodDetail PMD on PMD.ID=R.PaymentMethodDetailID Inner Join Suppliers S on S.Code=R.CustomerCode Where S.IsActive=1 And S.CompanyCode=" + g_SelectedCompanyCode + " And ContactType='Supplier'"
        ' Date here is the alias from the first SELECT. Because the column is a formatted nvarchar
        ' string, rows are sorted as text, not as dates.
        Query2 += " Order By Date"
        oReport.Query = Query2
        oReport.SummaryColumnsCommaList = "Amount"
        oReport.Title = "Supplier Payment/Receipt History Report"
        AddFormToTabbedView(oReport, oReport.Title, False, False)

    End Sub

    ''' <summary>
    ''' The customer version of the previous report. It joins Customers instead of Suppliers,
    ''' filters on ContactType 'Customer', and shows the balances without the sign flip.
    ''' </summary>
    Private Sub BarButtonItem69_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem69.ItemClick

        Dim oReport As New DevexGridReport2
        Dim Query2 As String = " Select P.PVID as VoucherID, Replace(convert(nvarchar(20), PaymentDate, 106), ' ', '-')+' '+convert(nvarchar, cast(PaymentDate as datetime), 108) As [Date], Name as Customer, 'Payment' as [Transaction Type], Round(cast(AppliedAmount as decimal(18,2)), 2) AS [Amount], SupplierBalance as [Receivable Balance], P.Remarks as Memo, PaymentMethod, BankName, BankAccountNumber, BankAccountName, ChequeNo, ChequeDate, PDC, P.UserName from Payments P Inner Join PaymentsDetail PD on P.PVID=PD.PVID Inner Join PaymentMethodDetail PMD on PMD.ID=P.PaymentMethodDetailID Inner Join Customers C on C.Code=P.SupplierCode Where C.IsActive=1 And C.CompanyCode=" + g_SelectedCompanyCode + " And ContactType='Customer' "
        Query2 += " union all "
        ' This branch's RecoveryDate column and CustomerBalance take their names, Date and
        ' Receivable Balance, from the first SELECT, as in the supplier report.
        Query2 += " Select R.RVID, Replace(convert(nvarchar(20), RecoveryDate, 106), ' ', '-')+' '+convert(nvarchar, cast(RecoveryDate as datetime), 108) As [Receipt Date], Name as Customer, 'Receipt' as [Transaction Type], Round(cast(AppliedAmount as decimal(18,2)), 2) AS [Amount], CustomerBalance, R.Remarks as Memo, PaymentMethod, BankName, BankAccountNumber, BankAccountName, ChequeNo, ChequeDate, PDC, R.UserName from Recovery R Inner Join RecoveryDetail RD on R.RVID=RD.RVID Inner Join PaymentMethodDetail PMD on PMD.ID=R.PaymentMethodDetailID Inner Join Customers C on C.Code=R.CustomerCode Where C.IsActive=1 And C.CompanyCode=" + g_SelectedCompanyCode + " And ContactType='Customer'"
        Query2 += " Order By Date"
        oReport.Query = Query2
        oReport.SummaryColumnsCommaList = "Amount"
        oReport.Title = "Customer Payment/Receipt History Report"
        AddFormToTabbedView(oReport, oReport.Title, False, False)

    End Sub

    Private Sub BarButtonItem71_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

    End Sub

    Private Sub BarButtonItem70_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemProductGroupSaleReport.ItemClick
        AddFormToTabbedView(CompanyWiseSaleReport, CompanyWiseSaleReport.Text, False, False)
    End Sub

    ''' <summary>
    ''' Lists sale lines with product, customer and area, where Area is taken from the customer's
    ''' Address.
    ''' </summary>
    Private Sub BarButtonItem72_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem72.ItemClick
        Dim oReport As New DevexGridReport2

        ' GetUserDefinedFieldsSQL's result is placed directly between the Product column and ",
        ' C.Name", so it must be either empty or start with a comma for the SELECT to parse. All
        ' three joins are LEFT JOINs, so lines whose product, customer or company is missing still
        ' appear, with nulls. Profit is net of the line discount: a profit of 120 with a discount
        ' of 20 shows 100. This query has no CompanyCode filter, and the Company column shows each
        ' sale's own company.
        Dim Query2 As String = "Select NS.SaleID, SaleDate, Company as Brand, P.Name as Product" + GetUserDefinedFieldsSQL("P.Name") + ", C.Name as Customer, C.Address as Area, NSD.Quantity As Quantity, NSD.RetailPrice as SalePrice, NSD.Amount As Amount, NSD.Investment AS Investment, NSD.Profit-NSD.Discount AS Profit, comp.Name as Company From [Sales] NS Inner Join [SalesDetail] NSD ON NS.SaleID=NSD.SaleID Left Join ProductsManager P on P.Code=NSD.ProductCode Left Join Customers C on NS.CustomerCode=C.Code Left Join CompaniesManager Comp on Comp.Code=NS.CompanyCode  "
        ' The address is converted to nvarchar(300) before it is used as a sort key, so only its
        ' first 300 characters affect the order.
        Query2 += "Order By NS.SaleID, SaleDate, cast(C.Address as nvarchar(300)), P.Name "
        oReport.Query = Query2
        oReport.Title = "Area wise Sales Report"

        oReport.SummaryColumnsCommaList = "Quantity, Amount, Investment, Profit"
        ' Like the summary list, the fixed column names must match the query's aliases (Brand and
        ' Product rather than Company and P.Name).
        oReport.FixedColumnsCommaList = "SaleID, SaleDate, Brand, Product"
        AddFormToTabbedView(oReport, oReport.Title, False, False)
    End Sub

    ''' <summary>
    ''' Opens the TrialBalance form object directly, the same way the other fixed forms in this file
    ''' are opened.
    ''' </summary>
    Private Sub BarButtonItem52_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem52.ItemClick
        AddFormToTabbedView(TrialBalance, TrialBalance.Text, False, False)
    End Sub


End Class
