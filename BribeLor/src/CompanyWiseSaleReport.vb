' Builds a company-wise sales report for one company and a date range, and shows it in a
' DevExpress grid that can be exported to Excel or printed. Loading the form fills the company
' list from the Companies table. FillGrid reads an embedded SQL script, puts the dates and company
' into it, and runs the same query twice: once into dsReport for the grid and the Excel export,
' and once into the typed dsDist for printing. Export and print use whatever the last FillGrid
' produced, so they should follow a grid refresh. Printing also adds a header row of business
' details to dsDist.
Option Explicit On
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraReports.UI

Public Class CompanyWiseSaleReport

    Dim Query As String = String.Empty
    Dim Title As String = "Company wise Sale Report"
    Dim SummaryColumnsCommaList As String = ""

    ''' <summary>
    ''' Public, so callers can change which columns FillDevexGrid treats as fixed.
    ''' </summary>
    Public FixedColumnsCommaList As String = "ProductCode,Product,PackQuantity,Company,Product_Group"


    Dim dsReport As New DataSet
    Dim dsDist As New DSDistribution1

    Private Sub DevexGridReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateCompanies()

        Me.Text = Title
    End Sub

    Private Sub PopulateCompanies()
        cmbCompany.Items.Clear()
        ' Sorting keeps the list alphabetical even if items come back in another order.
        cmbCompany.Sorted = True


        Dim objDB As New DBConn()

        Try
            objDB.Open()
            Dim dtCompany As DataTable = objDB.ExecuteDataTable("Select Distinct Company From Companies Order By Company")
            For Each drCompany As DataRow In dtCompany.Rows
                cmbCompany.Items.Add(drCompany("Company"))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            objDB.Close()
        End Try
    End Sub

    Sub FillGrid()

        ' A blank or whitespace-only company stops the run before any query or dataset reset, so
        ' the previous results stay in place.
        If cmbCompany.Text.Trim = String.Empty Then
            ShowMessageToast(Me, "Please select some company", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Exit Sub
        End If

        ' New datasets on each run keep export and print from mixing in rows from an earlier
        ' company or period.
        dsReport = New DataSet
        dsDist = New DSDistribution1

        Dim objDB As New DBConn()

        Query = ""
        Dim SQLScript As String
        Using streamReader As New IO.StreamReader(Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("BribeLor.Distribution_Company_wise_sale_query.sql"))
            SQLScript = streamReader.ReadToEnd()
        End Using
        ' Rebuilds Query line by line from the script, putting a line break after each piece.
        For Each strLine As String In SQLScript.Split(vbCrLf)
            Query &= strLine & vbCrLf
        Next

        ' Placeholders are swapped as plain text. The end date is moved forward one day, so an end
        ' date of the 5th is sent as the 6th. Single quotes in the company name are doubled so
        ' that a name like O'Neil stays one SQL literal.
        Query = Query.Replace("@startdate", "'" & CStandardDate(dtpStartDate.Value) & "'").Replace("@enddate", "'" & CStandardDate(dtpEndDate.Value.AddDays(1)) & "'").Replace("@companycondition", IIf(cmbCompany.Text = String.Empty, "1=1", "P.Company='" & cmbCompany.Text.Replace("'", "''") & "'"))
        Try
            FillDevexGrid(GridControl1, GridView, Query, SummaryColumnsCommaList, FixedColumnsCommaList, False, False, dsReport)
            FillDataSet(dsDist, "Detail", Query, Nothing)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            objDB.Close()
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim strFilePath As String
        Dim objSaveFileDialog As New SaveFileDialog()
        objSaveFileDialog.Filter = "Excel Files (*.xls)|*.xls|All files (*.*)|*.*"
        objSaveFileDialog.AddExtension = True
        objSaveFileDialog.RestoreDirectory = True
        objSaveFileDialog.Title = "Where do you want to save the Report?"
        objSaveFileDialog.ShowHelp = True
        objSaveFileDialog.OverwritePrompt = True
        objSaveFileDialog.ShowDialog()
        strFilePath = objSaveFileDialog.FileName

        ' A cancelled dialog leaves FileName empty, so the export is skipped.
        If strFilePath Is Nothing Or strFilePath = "" Then
            Exit Sub
        End If

        Excel.ExcelSummary.ExportToExcel_Fast(dsReport, strFilePath)
        MsgBox("Export Done!")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FillGrid()
    End Sub

    Private Sub GridView_CustomDrawGroupRow(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs) Handles GridView.CustomDrawGroupRow
        Dim View As GridView = TryCast(sender, GridView)
        Dim SummaryItems As ArrayList = XtraSuiteFunctions.ExtractSummaryItems(View)
        ' With no summary items, e.Handled stays False and the grid draws the group row in its
        ' default way.
        If SummaryItems.Count = 0 Then
            Exit Sub
        End If
        XtraSuiteFunctions.DrawBackground(e, View)
        XtraSuiteFunctions.DrawSummaryValues(e, View, SummaryItems)
        e.Handled = True
    End Sub


    Private Sub btnPrintReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintReport.Click
        Dim objDB As New DBConn()

        Try
            objDB.Open()


            Query = "Select Value From Options Where Name='BusinessTitle' "
            Dim BusinessTitle As String = CStr(objDB.ExecuteScalar(Query))
            Query = "Select Value From Options Where Name='AddressLine1' "
            Dim AddressLine1 As String = CStr(objDB.ExecuteScalar(Query))
            Query = "Select Value From Options Where Name='AddressLine2' "
            Dim AddressLine2 As String = CStr(objDB.ExecuteScalar(Query))
            ' The Master row holds the report header next to the Detail rows that FillGrid loaded
            ' into dsDist.
            dsDist.Master.AddMasterRow(BusinessTitle, AddressLine1, AddressLine2, cmbCompany.Text, dtpStartDate.Value, dtpEndDate.Value)

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            objDB.Close()
        End Try

        Dim xr As New XtraReportDistributionCompanyWise()
        ' The report binds to dsDist as it is now, so printing before FillGrid shows only the
        ' header.
        xr.DataSource = dsDist
        xr.ShowRibbonPreviewDialog()
    End Sub
End Class
