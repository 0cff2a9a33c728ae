''' <summary>
''' Barcode labels for chosen products. Each line prints its copies on the label report that
''' LabelPrinterType chooses, as a purchase bill prints its lines (PurchaseBill.PrintLabel); A4 stickers
''' print every line on one sheet, a BarCodeInfo row of six stickers per copy.
''' </summary>
Public Class PrintBarcodes
    ''' <summary>
    ''' DTProducts caches the pickable products once per load. DTLabels is the print queue bound to
    ''' the grid.
    ''' </summary>
    Dim DTProducts, DTLabels As DataTable

    Private Sub PrintBarcodes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only active, non-service products are listed, priced at their loose last sale price.
        DTProducts = ExecuteDataTable("Select Code, Name, Barcode, LastSalePriceLoose As Price From ProductsManager Where IsActive = 1 And IsService = 0 Order By Name", Nothing)
        LookupEdit_Load(lkpProducts, DTProducts, "Code", "Name", "Code,Name,Barcode,Price", "Code,Name,Barcode,Price", "80,200,120,80")
        DTLabels = New DataTable()
        DTLabels.Columns.Add("Code")
        DTLabels.Columns.Add("Name")
        DTLabels.Columns.Add("Price", GetType(Double))
        DTLabels.Columns.Add("Copies", GetType(Integer))
        ' Because the grid is bound to DTLabels, edits to price or copies in the grid are what
        ' gets printed.
        GridLabels.DataSource = DTLabels
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If lkpProducts.EditValue Is Nothing Then
            ShowMessageToast(Me, "Please select a Product.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
        Else
            Dim oRow As DataRow = DTProducts.Select("Code = " & CLng(lkpProducts.EditValue))(0)
            ' Appending "" turns a NULL price into 0. Non-numeric copies text gives 0 copies, so
            ' that line prints nothing. Adding the same product twice queues two lines.
            DTLabels.Rows.Add(oRow("Code"), oRow("Name"), Val(oRow("Price") & ""), CInt(Val(txtCopies.Text)))
            ' Clears the pick so the next product can be chosen.
            lkpProducts.EditValue = Nothing
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim ds As New DSBarCode
        For Each oRow As DataRow In DTLabels.Rows
            If LabelPrinterType = LabelPrinters.A4Stickers Then
                ' Cut to 13 characters. A product without a barcode adds no rows.
                Dim Barcode As String = Microsoft.VisualBasic.Left(GetBarcodeForProduct(oRow("Code")), 13)
                For I As Integer = 1 To CInt(oRow("Copies"))
                    If Barcode <> String.Empty Then ds.BarCodeInfo.AddBarCodeInfoRow(oRow("Price"), oRow("Name"), Barcode)
                Next
            Else
                ' Other printer types print each line at once, one report per line.
                PurchaseBill.PrintLabel(oRow("Code"), oRow("Name"), oRow("Price"), oRow("Copies"))
            End If
        Next
        ' The A4 sheet prints once, after the loop, and only if some line added rows.
        If ds.BarCodeInfo.Count > 0 Then
            Dim xtraReport As New BarcodeXtraReport_A4_Stickers
            xtraReport.DataSource = ds
            xtraReport.ShowPrintStatusDialog = False
            xtraReport.ShowPrintMarginsWarning = False
            xtraReport.CreateDocument()
            xtraReport.Print()
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Empties the queue, and the grid with it. The product list stays loaded.
        DTLabels.Clear()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
