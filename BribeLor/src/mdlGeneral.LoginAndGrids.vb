Imports System.Data
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Diagnostics

Imports Microsoft.Office.Interop

Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraVerticalGrid
Imports DevExpress.XtraTreeList

Imports LicensingModule


Partial Module mdlGeneral

    ''' <summary>
    ''' Shared tooltip controller for ShowMessageToast. It is created on the first toast and reused
    ''' by later ones. Its image list holds the exit picture at index 0 and the info picture at
    ''' index 1.
    ''' </summary>
    Private toastController As DevExpress.Utils.ToolTipController

    ''' <summary>
    ''' Counts purchase bills plus sales as one figure. If the scalar comes back as Nothing it
    ''' returns 0. On an exception it shows the message and falls out of the function, which returns
    ''' the Integer default, also 0.
    ''' </summary>
    Public Function GetTransactionsCount() As Integer
        Dim db As New DBConn
        Dim vSQL As String = ""
        Dim obj As Object

        Try
            db.Open()
            ' Union all keeps every row, even when the same ID appears in both tables. For
            ' example, bills 1,2,3 and sales 1,2 count as 5, not 3.
            vSQL = "Select Count(*) From (select POID from PurchaseBill union all Select SaleID From Sales) T "
            obj = db.ExecuteScalar(vSQL)
            If obj Is Nothing Then
                Return 0
            Else
                Return obj
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            db.Close()
        End Try
    End Function

    ''' <summary>
    ''' Builds a cutoff at 23:59:59 on the threshold's date. It then walks the System event log and
    ''' returns True at the first entry written after that cutoff. A threshold at any time of day D
    ''' gives a cutoff of D 23:59:59, so an entry a few seconds into the next day returns True. If
    ''' no entry is later, the whole log is read and the result is False.
    ''' </summary>
    Public Function DetectClockManipulation(ByVal thresholdTime As DateTime) As Boolean

        Const EventSourceName As String = "system"

        ' Despite its name, db here is only the cutoff DateTime; no database is touched.
        Dim db As DateTime = New DateTime(thresholdTime.Year, thresholdTime.Month, thresholdTime.Day, 23, 59, 59)
        Dim log As EventLog = New EventLog(EventSourceName)

        For Each oEntry As EventLogEntry In log.Entries

            If oEntry.TimeWritten > db Then

                Return True

            End If

        Next

        Return False

    End Function

    ''' <summary>
    ''' Fills the shared ConnectionString_SQLServer by replacing its {0} to {3} placeholders, in
    ''' order, with the colon-separated fields of DbConnection.txt in the application folder. The
    ''' split is capped at four parts, so the fourth field may itself contain colons. The file needs
    ''' at least three colons, otherwise index 3 is out of range and the call throws. The shared
    ''' string is changed in place, so once the placeholders are gone a second call leaves it as it
    ''' is.
    ''' </summary>
    Public Sub BuildConnectionString()
        If System.IO.File.Exists(GetApplicationPath() & "\DbConnection.txt") = False Then
            MsgBox("DbConnection.txt doesn't exist so connection to the Database could not be made.")
            ' Application.Exit does not stop this method, so Exit Sub is needed to skip reading
            ' the missing file.
            Application.Exit()
            Exit Sub
        End If
        Dim fText = System.IO.File.ReadAllText(GetApplicationPath() & "\DbConnection.txt")
        Dim eachRecord() As String = fText.Split(New Char() {":"c}, 4, System.StringSplitOptions.None)
        ConnectionString_SQLServer = ConnectionString_SQLServer.Replace("{0}", eachRecord(0)).Replace("{1}", eachRecord(1)).Replace("{2}", eachRecord(2)).Replace("{3}", eachRecord(3))

    End Sub

    ''' <summary>
    ''' Copy of BuildConnectionString but just replaces the DB name at placeholder
    ''' </summary>
    ''' <param name="Database">Database to be substituted</param>
    ''' <returns>Connection String</returns>
    Public Function GetConnectionStringForDatabase(ByVal Database As String)
        ' Returns an empty string when the file is missing, instead of exiting the application.
        If System.IO.File.Exists(GetApplicationPath() & "\DbConnection.txt") = False Then
            MsgBox("DbConnection.txt doesn't exist so connection to the Database could not be made.")
            Return String.Empty
        End If
        Dim fText = System.IO.File.ReadAllText(GetApplicationPath() & "\DbConnection.txt")
        Dim eachRecord() As String = fText.Split(New Char() {":"c}, System.StringSplitOptions.RemoveEmptyEntries)
        ' Builds a new string rather than changing the shared one. {1} gets the given database
        ' name, and fields 0, 2 and 3 come from the file. If BuildConnectionString has already
        ' run, the placeholders are gone and the Replace calls return the string as it was built.
        Return ConnectionString_SQLServer.Replace("{0}", eachRecord(0)).Replace("{1}", Database).Replace("{2}", eachRecord(2)).Replace("{3}", eachRecord(3))
    End Function

    ''' <summary>
    ''' Reformats the text as a number with group separators and two decimals. For example, under
    ''' en-US culture, "1234.5" becomes "1,234.50". Text that CDbl cannot parse is left unchanged
    ''' because the exception is ignored.
    ''' </summary>
    Public Sub RoundTextBox(ByRef tBox As System.Windows.Forms.TextBox)
        Try
            tBox.Text = CDbl(tBox.Text).ToString("N2")
        Catch ex As Exception
        End Try
    End Sub

    Public Sub ShowMessageForm(ByVal Message As String, ByVal Title As String)
        Dim MsgFrm As New MessageForm
        MsgFrm.Message = Message
        MsgFrm.Title = Title

        MsgFrm.ShowDialog()
    End Sub

    ''' <summary>
    ''' ShowDialog blocks the caller until the trial form is closed.
    ''' </summary>
    Public Sub ShowTrialMessageForm(ByVal Message As String, ByVal Title As String, ByVal Key As String)
        Dim MsgFrm As New TrialMessage
        MsgFrm.Message = Message
        MsgFrm.Title = Title
        MsgFrm.Key = Key
        MsgFrm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reads the ExpiryDays option, then counts ExpiryManager rows that still have stock and expire
    ''' before now plus that many days. In SQL Server, getdate()+30 adds 30 days. On an exception it
    ''' shows the message and returns 0, the Long default.
    ''' </summary>
    Public Function CheckForExpiry() As Long
        Dim ds As New DSRevenue
        Dim db As New DBConn
        Dim vSQL As String = ""

        Try
            db.Open()
            Dim days As String = db.ExecuteScalar("Select Value From Options Where Name='ExpiryDays'")
            vSQL = vSQL & "select Count(*) from ExpiryManager Where ExpiryDate < (getdate()+" & days & ") and stock > 0 "
            Return db.ExecuteScalar(vSQL)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            db.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the name of a product with this barcode whose code differs from ProductCode.
    ''' Excluding the product's own code means that editing a product does not report its own
    ''' barcode as taken. Single quotes are doubled so the values stay inside the SQL literals.
    ''' </summary>
    Public Function BarcodeExists(ByVal Barcode As String, ByVal ProductCode As String) As String
        Dim db As New DBConn
        Try
            db.Open()
            Return db.ExecuteScalar("Select Name From ProductsManager Where Barcode='" & Replace(Barcode, "'", "''") & "' And Code <> '" & Replace(ProductCode, "'", "''") & "'")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            db.Close()
        End Try
    End Function

    Public Function GetBarcodeForProduct(ByVal ProductCode As String) As String
        Dim db As New DBConn
        Dim obj As Object
        Try
            db.Open()
            ' Only barcodes exactly 11 characters long are returned. A null barcode fails the len
            ' test too, so both give an empty string.
            obj = db.ExecuteScalar("Select Barcode from ProductsManager Where len(barcode)=11  And Code = '" & Replace(ProductCode, "'", "''") & "'")
            If obj Is Nothing Then
                Return String.Empty
            Else
                Return obj
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            db.Close()
        End Try
    End Function

    ''' <summary>
    ''' Selecting all the text before focusing means the next keystroke replaces the old value.
    ''' </summary>
    Public Sub SetFocusWithTextSelected(ByRef txtBox As System.Windows.Forms.TextBox)
        txtBox.Select(0, txtBox.Text.Length)
        txtBox.Focus()
    End Sub

    ''' <summary>
    ''' Returns True only when an active login has a non-blank stored password equal to the given
    ''' one. A missing login, an inactive login or a mismatch returns False. A second query then
    ''' loads the name and role into LoginedName and LoginedRole. If that query finds no row, True
    ''' is still returned and both values are left unchanged. On an exception the message is shown
    ''' and the result is Nothing.
    ''' </summary>
    Public Function VerifyLogin(ByVal UserName As String, ByVal Password As String)

        Dim ds As New DataSet
        Dim db As New DBConn
        Dim SQL As String = ""

        Try
            db.Open()
            Dim obj As Object
            SQL = "Select Password From EmployeeManager Where Login='" & Replace(UserName, "'", "''") & "' And IsActive=1 "
            obj = db.ExecuteScalar(SQL)
            ' A stored password that is only spaces counts as none, so that account can never log
            ' in.
            Dim hasPassword As Boolean = If(obj Is Nothing OrElse obj.ToString().Trim() = "", False, True)
            If hasPassword Then
                If Password = obj Then
                    SQL = "Select Role, Name From EmployeeManager Where Login='" & Replace(UserName, "'", "''") & "' And IsActive=1 "

                    Dim dt As DataTable = db.ExecuteDataTable(SQL)
                    If dt.Rows.Count > 0 Then
                        LoginedName = dt.Rows(0)("Name")
                        ' Roles are compared in lower case. "admin" maps to Administrator and
                        ' "salesperson" to Sales_Person. Any other role, including an empty one,
                        ' becomes Purchase_Person.
                        If dt.Rows(0)("Role").ToLower = "admin" Then
                            LoginedRole = LoginRoles.Administrator
                        Else
                            If dt.Rows(0)("Role").ToString.ToLower = "salesperson" Then
                                LoginedRole = LoginRoles.Sales_Person
                            Else
                                LoginedRole = LoginRoles.Purchase_Person
                            End If
                        End If
                    End If
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            db.Close()

        End Try
    End Function

    ''' <summary>
    ''' Shows Message as a hint for AutoPopDelay milliseconds. ErrorIcon picks image 0, and every
    ''' other icon type picks image 1. Only the two position values handled below show anything.
    ''' </summary>
    Public Sub ShowMessageToast(ByRef frm As Form, ByVal Message As String, Optional ByVal Postion As JellyEntityFormSimple.ToastPosition = JellyEntityFormSimple.ToastPosition.ScreenCenter, _
             Optional ByVal Type As JellyEntityFormSimple.ToastIcon = JellyEntityFormSimple.ToastIcon.Information)
        If toastController Is Nothing Then
            toastController = New DevExpress.Utils.ToolTipController
            toastController.AutoPopDelay = 5000
            Dim ic As New DevExpress.Utils.ImageCollection

            ic.AddImage(My.Resources.Ribbon_Exit_32x32)
            ic.AddImage(My.Resources.Ribbon_Info_32x32)

            toastController.Appearance.Font = New System.Drawing.Font("Tahoma", 12)
            toastController.ImageList = ic
        End If
        Dim ttc As DevExpress.Utils.ToolTipController = toastController
        If Type = JellyEntityFormSimple.ToastIcon.ErrorIcon Then
            ttc.ImageIndex = 0
        Else
            ttc.ImageIndex = 1
        End If

        If Postion = JellyEntityFormSimple.ToastPosition.CurrentMousePosition Then
            ' The hint appears 50 pixels below the mouse pointer.
            ttc.ShowHint(Message, New Point(Cursor.Position.X, Cursor.Position.Y + 50))

        ElseIf Postion = JellyEntityFormSimple.ToastPosition.ScreenCenter Then
            ' Centres on the form's client area in screen coordinates. For example, an 800x600
            ' client area gives client point (400,300), which is then converted to the screen.
            ttc.ShowHint(Message, frm.PointToScreen(New Point(CInt(frm.ClientSize.Width / 2), CInt(frm.ClientSize.Height / 2))))
        End If
    End Sub

    ''' <summary>
    ''' Loads active rows of one table into the grid. Tokens is joined to Staff twice (doctor and
    ''' updater) and to Patients; Patients uses a fixed column list; any other table returns all
    ''' columns. Each EntityList ColumnName is expected to name a grid column, whose visibility and
    ''' left alignment it then sets.
    ''' </summary>
    Public Sub FillDevexGrid(ByRef Grid As GridControl, ByRef GridView As GridView, ByVal DBTableName As String, ByRef EntityList As List(Of JellyEntityClass))
        Dim ds As New DataSet
        Dim db As New DBConn
        Dim Sql As String = ""

        Try
            db.Open()
            If DBTableName = "Tokens" Then
                Sql = "select VisitID, Patients.MRN, Patients.Name Patient, DoctorID, Staff.Name Doctor, TokenNumber, DoctorFee, TokenTimeStamp, CheckupTimeStamp, VisitType, Status, UpdatedBy, Staff2.Name [Updated By], Tokens.IsActive from tokens Inner Join Staff on tokens.doctorid=staff.staffid Inner Join Staff Staff2 on tokens.updatedby=staff2.staffid inner join Patients on Patients.MRN=tokens.MRN Where Tokens.IsActive=1 Order By VisitID"
            Else
                If DBTableName = "Patients" Then
                    Sql = "Select MRN, Name, CNIC, Phone, Age, AgeUnit, Sex, City, Address, IsActive From  " & DBTableName & "  Where IsActive=1 "
                Else
                    Sql = "Select * From  " & DBTableName & " Where IsActive=1 "
                End If
            End If


            db.FillDataSet(ds, "Data", Sql)
            Grid.DataSource = ds.Tables("Data")
            ' ForceInitialize makes the view create its columns from the new data source, so that
            ' the loops below can find them.
            Grid.ForceInitialize()

            For Each obj As JellyEntityClass In EntityList
                GridView.Columns(obj.ColumnName).Visible = IIf(obj.Visble = JellyEntityClass.JellyFieldVisibility.Show, True, False)
                GridView.Columns(obj.ColumnName).AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
            Next
            For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridView.Columns
                If col.ColumnType = Type.GetType("System.DateTime") Then
                    col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                    col.DisplayFormat.FormatString = "dd-MMM-yyyy  HH:mm:ss"
                End If
            Next
            GridView.BestFitColumns()

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            db.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Adds a Boolean "Select Row" column that defaults to False and moves it to ordinal 0 so it
    ''' shows first. CheckUnCheckRows, ClearCheckSelection and GetCheckedRowIndex all look for this
    ''' exact name.
    ''' </summary>
    Public Sub AddCheckBoxBooleanColumn(ByRef DT As DataTable)

        Dim ck As New DataColumn("Select Row", GetType(System.Boolean))
        ck.DefaultValue = False
        DT.Columns.Add(ck)
        ck.SetOrdinal(0)

    End Sub

    ''' <summary>
    ''' Makes the check a single choice: only the row at index is set True and every other row is
    ''' cleared. An index of -1, or one past the last row, clears them all.
    ''' </summary>
    Public Sub CheckUnCheckRows(ByRef GridView As DevExpress.XtraGrid.Views.Grid.GridView, ByVal index As Integer)

        For i As Integer = 0 To GridView.RowCount - 1

            If i = index Then
                GridView.SetRowCellValue(i, "Select Row", True)
            Else
                GridView.SetRowCellValue(i, "Select Row", False)
            End If

        Next

    End Sub

    Public Sub ClearCheckSelection(ByRef GridView As DevExpress.XtraGrid.Views.Grid.GridView)
        For i As Integer = 0 To GridView.RowCount - 1
            GridView.SetRowCellValue(i, "Select Row", False)
        Next

    End Sub

    ''' <summary>
    ''' Returns the first row whose "Select Row" is True, or -1 when none is checked or the view is
    ''' empty.
    ''' </summary>
    Public Function GetCheckedRowIndex(ByRef GridView As DevExpress.XtraGrid.Views.Grid.GridView) As Integer

        For i As Integer = 0 To GridView.RowCount - 1

            If GridView.GetRowCellValue(i, "Select Row") = True Then Return i

        Next

        Return -1

    End Function

    ''' <summary>
    ''' Expands an "Attributes" cell holding "Name=Value,Name=Value" into real columns named by
    ''' AttributesSequence, then drops "Attributes". The same table is changed in place and
    ''' returned. With an empty sequence, only the column is dropped. If an exception is thrown, the
    ''' table is returned as it stood at that point, possibly with some columns added and
    ''' "Attributes" still present.
    ''' </summary>
    Public Function SplitAttributesInDataTable(ByRef DT As DataTable)
        If Not DT.Columns.Contains("Attributes") Then
            Return DT
        End If


        Try

            Dim attributes As String = Utility.GlobalOptions.AttributesSequence
            If attributes = String.Empty Then
                DT.Columns.Remove("Attributes")
                Return DT
            End If

            Dim list As String() = attributes.Split(","c)

            For Each attr As [String] In list
                DT.Columns.Add(attr.Trim())
                ' Each new column is placed at the index of "Attributes", which pushes that column
                ' one place right. So [A, Attributes, B] with sequence "Color, Size" becomes [A,
                ' Color, Size, Attributes, B], keeping the listed order.
                DT.Columns(attr.Trim()).SetOrdinal(DT.Columns.IndexOf("Attributes"))
            Next

            For Each dr As DataRow In DT.Rows
                If dr("Attributes") IsNot DBNull.Value AndAlso dr("Attributes").ToString().Contains("=") Then
                    Dim attrs As String() = dr("Attributes").ToString().Split(","c)
                    For Each s As String In attrs
                        ' Keys are not trimmed, unlike the column names. A pair therefore needs no
                        ' space after its comma: "Color=Red,Size=L" sets Color to Red and Size to
                        ' L. Text after a second "=" in a pair is dropped.
                        Dim Columnname As String = s.Split("="c)(0)
                        Dim value As String = s.Split("="c)(1)
                        dr(Columnname) = value
                    Next
                End If
            Next
            DT.Columns.Remove("Attributes")

        Catch ex As Exception
            Return DT
        End Try

        Return DT

    End Function

    ''' <summary>
    ''' Runs Query and binds the result with row multi-select, a footer, sum summaries and
    ''' left-fixed columns. It optionally adds the check column and splits attributes first. The
    ''' filled DataSet is handed back through DS.
    ''' </summary>
    Public Sub FillDevexGrid(ByRef Grid As GridControl, ByRef GridView As GridView, ByVal Query As String, ByVal SummaryColumnsCommaList As String, ByVal FixedColumnsCommaList As String, _
                             ByVal AddCheckBoxColumn As Boolean, ByVal bHasAttributesColumn As Boolean, Optional ByRef DS As DataSet = Nothing)
        Dim dsData As New DataSet
        Dim db As New DBConn

        Try
            db.Open()
            db.FillDataSet(dsData, "Data", Query)

            If AddCheckBoxColumn Then AddCheckBoxBooleanColumn(dsData.Tables("Data"))
            If bHasAttributesColumn Then
                SplitAttributesInDataTable(dsData.Tables("Data"))
            End If

            Grid.DataSource = dsData.Tables("Data")
            ' PopulateColumns rebuilds the view's columns from the reshaped table, so the columns
            ' made from attributes appear.
            If bHasAttributesColumn Then GridView.PopulateColumns()
            DS = dsData
            Grid.ForceInitialize()
            GridView.OptionsSelection.MultiSelect = True
            GridView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.RowSelect
            GridView.OptionsSelection.EnableAppearanceFocusedCell = False
            GridView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.CellFocus
            GridView.ClearSelection()
            GridView.OptionsView.ShowFooter = True

            Dim SummaryItems As New List(Of String)

            ' Summary names are trimmed and matched case-sensitively against FieldName. An empty
            ' list yields one empty name, which matches no column.
            For Each s As String In SummaryColumnsCommaList.Split(CChar(","))
                SummaryItems.Add(s.Trim())
            Next

            For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridView.Columns
                If col.ColumnType = Type.GetType("System.DateTime") Then
                    col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                    col.DisplayFormat.FormatString = "dd-MMM-yyyy  HH:mm:ss"
                ElseIf col.ColumnType = Type.GetType("System.String") Then
                    col.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.CheckedList
                End If

                If SummaryItems.Contains(col.FieldName) Then
                    ' The ActiveCount check stops repeated fills of the same view from adding a
                    ' second footer sum and group sum to a column.
                    If col.Summary.ActiveCount = 0 Then
                        col.Summary.Add(DevExpress.Data.SummaryItemType.Sum, col.FieldName, "Sum = {0:n0}")
                        Dim gc As New DevExpress.XtraGrid.GridGroupSummaryItem
                        gc.FieldName = col.FieldName
                        gc.SummaryType = DevExpress.Data.SummaryItemType.Sum
                        gc.DisplayFormat = "  (Sum = {0:n0})"
                        GridView.GroupSummary.Add(gc)
                    End If
                End If
            Next

            ' Fixed names are compared ignoring case but are not trimmed, so "MRN,Name" fixes both
            ' columns while "MRN, Name" misses " Name".
            For Each s As String In FixedColumnsCommaList.Split(CChar(","))
                For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridView.Columns
                    If col.FieldName.ToUpper = s.ToUpper Then
                        col.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
                    End If
                Next
            Next

            ' With auto width off, BestFitColumns sizes each column to its content rather than
            ' squeezing all columns into the view width.
            GridView.OptionsView.ColumnAutoWidth = False
            GridView.BestFitColumns()

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            db.Close()

        End Try
    End Sub

    Public Sub FillDevexGrid(ByRef Grid As GridControl, ByRef GridView As GridView, ByVal Query As String)
        Dim ds As New DataSet
        Dim db As New DBConn

        Try
            db.Open()
            db.FillDataSet(ds, "Data", Query)

            Grid.DataSource = ds.Tables("Data")
            Grid.ForceInitialize()

            For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridView.Columns
                If col.ColumnType = Type.GetType("System.DateTime") Then
                    col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                    col.DisplayFormat.FormatString = "dd-MMM-yyyy  HH:mm:ss"
                End If
            Next
            GridView.BestFitColumns()

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally
            db.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Adds a per-group sum for one column, using the same format as the group sums above.
    ''' </summary>
    Public Sub AddDevexGridGroupSummary(ByRef GridView As GridView, ByVal FieldName As String)
        Dim gc As New DevExpress.XtraGrid.GridGroupSummaryItem

        gc.FieldName = GridView.Columns(FieldName).FieldName
        gc.SummaryType = DevExpress.Data.SummaryItemType.Sum
        gc.DisplayFormat = "  (Sum = {0:n0})"
        GridView.GroupSummary.Add(gc)
    End Sub

    ''' <summary>
    ''' Removes row 0 repeatedly until it reaches the uncommitted new-row placeholder, which cannot
    ''' be removed. The loop bound is read once, so it runs at most as many times as there were rows
    ''' at the start.
    ''' </summary>
    Public Sub ClearGridViewRows(ByRef dgv As DataGridView)

        For i As Integer = 0 To dgv.Rows.Count - 1
            If dgv.Rows(0).IsNewRow Then Exit For
            dgv.Rows.RemoveAt(0)
        Next

    End Sub
    ' Mono raises CellValueChanged for an equal value too; setting only a changed value keeps a
    ' CellValueChanged handler that writes its own row from calling itself without end.
    Public Sub SetCellValue(ByVal cell As DataGridViewCell, ByVal value As Object)
        If Not Object.Equals(cell.Value, value) Then cell.Value = value
    End Sub
    ''' <summary>
    ''' Gives the header column and the value column half the width each. Width/2 is a Double
    ''' rounded to even on assignment, so a width of 301 gives 150.5, which becomes 150 for both.
    ''' </summary>
    Public Sub ResizeVerticalGrid(ByRef Grid As VGridControl)
        Grid.RowHeaderWidth = Grid.Width / 2
        Grid.RecordWidth = Grid.Width / 2
    End Sub

End Module
