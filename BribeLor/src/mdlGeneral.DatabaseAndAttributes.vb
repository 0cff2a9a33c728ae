' Keeps the database schema in step with an embedded Schema.xml, fills an empty database from an
' embedded SeedData.xml, and logs each step to a text file under the user's application data
' folder. It also supports DevExpress grids that hold item attribute columns. SynchronizeDatabase
' reads the schema resource and compares it with the server's column catalogue. It then issues
' Create, Alter and Update statements one column at a time and logs each through AppendSyncLog.
' PopulateItemAttributes builds the attribute grid and tags each attribute column with
' "Attribute"; the two validation functions and GetSelectedAttributesFromGrid use that tag to tell
' attribute columns from the rest. The remaining functions each open their own connection, read
' one value from ProductsManager or Options, and close it again.
Imports System.IO

Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Partial Module mdlGeneral

    ''' <summary>
    ''' This function creates tables and columns that needed to created by this version.
    ''' It will read Schema file (Schema.xml) and create tables/columns
    ''' </summary>
    Public Function SynchronizeDatabase() As Boolean

        Dim dtDefault As DataTable
        Dim dtWithoutPK As DataTable
        Dim sql As String
        Dim dsSchema As DataSet
        Dim SchemaDefinition As DataTable
        Dim KeysDefinition As DataTable
        Dim ExistingColumns As DataTable

        Dim dr As DataRow
        Dim dv As DataView

        Dim defaultvalue As String
        Try

            dtDefault = New DataTable

            dtDefault.Columns.Add("tablename")
            dtDefault.Columns.Add("columnname")
            dtDefault.Columns.Add("defaultvalue")

            ' Each row names a column that, when the loop below has just added it, is filled in
            ' every existing row of its table with this literal; for example, a newly added
            ' Recovery.ContactType column ends up as 'Customer' in all rows.
            dtDefault.Rows.Add("Sales", "CustomerPrevBalance", "0")
            dtDefault.Rows.Add("Recovery", "ContactType", "Customer")
            dtDefault.Rows.Add("Payments", "ContactType", "Supplier")
            dtDefault.Rows.Add("SalesOrder", "Converted", "0")
            dtDefault.Rows.Add("PurchasesOrder", "Converted", "0")

            ' Tables created during this run are recorded here, so a second missing column of the
            ' same table goes to Alter Table rather than a second Create Table.
            dtWithoutPK = New DataTable

            dtWithoutPK.Columns.Add("tablename")

            dsSchema = New DataSet
            Try
                ' A read error is only logged here; the table-count check below turns a failed or
                ' empty read into a False return.
                Using srSchema As New StreamReader(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("BribeLor.Schema.xml"))
                    dsSchema.ReadXml(srSchema)
                End Using
            Catch ex As Exception
                AppendSyncLog(ex.Message)
            End Try

            If dsSchema.Tables.Count = 0 Then
                AppendSyncLog("Error reading Schema.xml.")
                Return False
            End If

            'get the server schema from xml file. 
            SchemaDefinition = dsSchema.Tables("ServerSchema")
            'get the primary keys information from xml file.
            KeysDefinition = dsSchema.Tables("Keys")

            dv = SchemaDefinition.DefaultView
            dv.Sort = "TableName, columnorder"

            sql = ""

            ' Both queries return the same two columns, tablename and columnname, so the filters
            ' in the loop work whichever engine is in use; the SQL Server query leaves out columns
            ' whose type is named sysname.
            If DatabaseMode = DatabaseModes.SQLServer Then
                sql = "select t.Name as tablename, c.Name as columnname"
                sql = sql & " from sys.tables t inner join sys.columns c on c.object_id=t.object_id inner join sys.types y on y.system_type_id=c.system_type_id where y.name <> 'sysname'"
            ElseIf DatabaseMode = DatabaseModes.SQLCompact Then
                sql = "select table_name as tablename, column_name as columnname from INFORMATION_SCHEMA.Columns"
            End If


            ' The catalogue is read once, before any changes, so tables and columns created inside
            ' the loop never appear in it; this is why dtWithoutPK is needed.
            ExistingColumns = ExecuteDataTable(sql)

            Dim iAffected As Integer = 0

            'looping for the way the schema definition is in the xml file.
            For Each dr In SchemaDefinition.Rows
                ' Each schema row has its own Try, so one failing statement is logged and the loop
                ' moves on to the next row instead of ending the sync.
                Try
                    ' Only columns missing from the database are acted on; a column that already
                    ' exists is left as it is, even if the schema gives it another datatype.
                    If ExistingColumns.Select("tablename='" + dr.Item("tablename") + "' and columnname='" + dr.Item("columnname") + "'").Length = 0 Then
                        ' A table is created only when the database has no column for it and it
                        ' was not created earlier in this run; it starts with just this one
                        ' column, and later schema rows for the same table add the rest through
                        ' Alter Table.
                        If ExistingColumns.Select("tablename='" + dr.Item("tablename") + "'").Length = 0 And dtWithoutPK.Select("tablename='" + dr.Item("tablename") + "'").Length = 0 Then
                            ' Columns are always added as NULL, so they can be added to tables
                            ' that already hold rows; a key column is changed to NOT NULL in the
                            ' step below.
                            sql = "Create Table [" + dr.Item("tablename") + "] ([" + dr.Item("columnname") + "] " + dr.Item("datatype") + " NULL)"
                            iAffected = ExecuteNonQuery(sql)
                            AppendSyncLog(sql & ", Rows Affected : " & iAffected)
                            dtWithoutPK.Rows.Add(dr.Item("tablename"))
                        Else
                            sql = "Alter Table [" + dr.Item("tablename") + "] add [" + dr.Item("columnname") + "] " + dr.Item("datatype") + " NULL"
                            iAffected = ExecuteNonQuery(sql)
                            AppendSyncLog(sql & ", Rows Affected : " & iAffected)
                        End If
                        ' For a column listed in Keys, the column is first made NOT NULL and then
                        ' given a primary key constraint named after the table and column; for
                        ' example, table T with key column C gets constraint [T_C].
                        If KeysDefinition.Select("tablename='" + dr.Item("tablename") + "' and primarykeycolumn='" + dr.Item("columnname") + "'").Length > 0 Then
                            sql = "Alter Table [" + dr.Item("tablename") + "] alter column [" + dr.Item("columnname") + "] " + dr.Item("datatype") + " NOT NULL"
                            iAffected = ExecuteNonQuery(sql)
                            AppendSyncLog(sql & ", Rows Affected : " & iAffected)

                            sql = "Alter Table [" + dr.Item("tablename") + "] add CONSTRAINT [" + dr.Item("tablename") + "_" + dr.Item("columnname") + "] PRIMARY KEY (" + dr.Item("columnname") + ")"
                            iAffected = ExecuteNonQuery(sql)
                            AppendSyncLog(sql & ", Rows Affected : " & iAffected)
                        End If

                        ' The default is written to every row of the table, and only in the run
                        ' that adds the column, so later syncs do not overwrite values users have
                        ' changed.
                        If dtDefault.Select("tablename='" + dr.Item("tablename") + "' and columnname='" + dr.Item("columnname") + "'").Length > 0 Then
                            defaultvalue = dtDefault.Select("tablename='" + dr.Item("tablename") + "' and columnname='" + dr.Item("columnname") + "'")(0).Item("defaultvalue")
                            sql = "Update [" + dr.Item("tablename") + "] Set [" + dr.Item("columnname") + "]='" + defaultvalue + "'"
                            iAffected = ExecuteNonQuery(sql)
                            AppendSyncLog(sql & ", Rows Affected : " & iAffected)
                        End If
                    End If
                Catch ex As Exception
                    AppendSyncLog(ex.Message)
                End Try
            Next

            ' These drops run on every sync; once a constraint is gone its drop throws and the
            ' empty Catch absorbs it. Because both drops share one Try, a failure in the first
            ' drop also skips the second.
            Try
                sql = "Alter Table [SalesOrderDetail] drop CONSTRAINT [SalesOrderDetail_SaleID]"
                iAffected = ExecuteNonQuery(sql)
                sql = "Alter Table [PurchasesOrderDetail] drop CONSTRAINT [PurchasesOrderDetail_POID]"
                iAffected = ExecuteNonQuery(sql)
            Catch ex As Exception

            End Try

            Try
                sql = "Alter Table [SalesOrderDetail] drop CONSTRAINT [PK_SalesOrderDetail_1]"
                iAffected = ExecuteNonQuery(sql)
                sql = "Alter Table [PurchasesOrderDetail] drop CONSTRAINT [PK_PurchasesOrderDetail_1]"
                iAffected = ExecuteNonQuery(sql)
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Only errors outside the per-column and constraint blocks reach here, for example a
            ' failure while reading the existing columns.
            AppendSyncLog(ex.Message)
            Return False
        End Try
        ' True means the sync reached the end, not that every statement succeeded; failures of
        ' single statements appear only in the log.
        Return True
    End Function

    ''' <summary>
    ''' Makes the folder of the compact database, so that the first start can create the file.
    ''' </summary>
    Public Sub CreateCompactDatabaseFolder()
        ' CreateDirectory does nothing when the folder already exists, so repeated calls leave an
        ' existing folder as it is.
        Directory.CreateDirectory(Path.GetDirectoryName(CompactDatabasePath))
    End Sub

    ''' <summary>
    ''' Fills an empty database (no company yet) with the rows of the embedded resource
    ''' BribeLor.SeedData.xml, one table per element name, in one transaction.
    ''' </summary>
    Public Sub LoadSeedData()
        Dim db As New DBConn
        Try
            db.Open()
            ' Any row in CompaniesManager counts as an already seeded database, so seeding happens
            ' only while that table is empty; the Finally block still closes the connection on
            ' this early exit.
            If db.ExecuteScalar("Select Count(*) From CompaniesManager") > 0 Then Exit Sub

            Dim dsSeed As New DataSet
            ' Each distinct element name in the XML becomes a DataTable of that name, and its
            ' DataColumns come from the child elements, so these names must match real table and
            ' column names.
            dsSeed.ReadXml(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("BribeLor.SeedData.xml"))

            db.BeginTransaction()
            For Each dt As DataTable In dsSeed.Tables
                ' The column list and the parameter names @p0 to @pN are built once per table; for
                ' example, columns Code and Name give "Insert Into [T] ([Code],[Name]) Values
                ' (@p0,@p1)".
                Dim columns As New List(Of String), values As New List(Of String)
                For i As Integer = 0 To dt.Columns.Count - 1
                    columns.Add("[" & dt.Columns(i).ColumnName & "]")
                    values.Add("@p" & i)
                Next
                Dim sql As String = "Insert Into [" & dt.TableName & "] (" & String.Join(",", columns) & ") Values (" & String.Join(",", values) & ")"
                For Each dr As DataRow In dt.Rows
                    ' Parameters are cleared for each row, so the previous row's values are not
                    ' sent along with the new ones.
                    db.ClearParameters()
                    For i As Integer = 0 To dt.Columns.Count - 1
                        db.AddParameter("@p" & i, dr(i))
                    Next
                    db.ExecuteNonQuery(sql)
                Next
            Next
            ' The commit runs only after every table's rows are inserted; an error in any insert
            ' rolls back the whole seed, and CompaniesManager stays empty, so a later call tries
            ' again.
            db.CommitTransaction()
        Catch ex As Exception
            db.RollbackTransaction()
            AppendSyncLog(ex.Message)
        Finally
            db.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Appends one line per call to %AppData%\BribeLor\dbsync.txt, creating the folder when needed.
    ''' Each line ends with " @ " and the time. An IO error here is not caught and reaches the
    ''' caller.
    ''' </summary>
    Public Sub AppendSyncLog(ByVal contents As String)

        If Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\BribeLor\") = False Then
            Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\BribeLor\")
        End If

        File.AppendAllText(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\BribeLor\dbsync.txt", contents & " @ " & CStandardDateTime(Now) & vbNewLine)

    End Sub

    ''' <summary>
    ''' Builds "Name=Value" pairs, joined by commas, from the attribute-tagged columns of one row
    ''' and skips empty cells; for example, Color=Red and Size=L give "Color=Red,Size=L". It returns
    ''' an empty string when the item attributes option is off or no attribute cell is filled.
    ''' </summary>
    Public Function GetSelectedAttributesFromGrid(ByRef GridViewAttributes As GridView, Optional ByVal RowHandle As Integer = 0) As String
        GetSelectedAttributesFromGrid = String.Empty

        If Utility.GlobalOptions.bItemAttributes = True Then
            Dim Column As GridColumn
            Dim vCellValue As Object

            For Index As Integer = 0 To GridViewAttributes.Columns.Count - 1
                Column = GridViewAttributes.Columns(Index)
                vCellValue = GridViewAttributes.GetRowCellValue(RowHandle, Column.FieldName)

                If Column.Tag = "Attribute" AndAlso vCellValue IsNot DBNull.Value AndAlso vCellValue IsNot Nothing AndAlso vCellValue.ToString <> String.Empty Then
                    GetSelectedAttributesFromGrid += "," & Column.FieldName & "=" & vCellValue.ToString
                End If
            Next

            ' Each pair was added with a leading comma, so removing the first character leaves the
            ' pairs separated by single commas.
            If GetSelectedAttributesFromGrid.Length > 0 Then GetSelectedAttributesFromGrid = GetSelectedAttributesFromGrid.Remove(0, 1)
        End If
    End Function

    ''' <summary>
    ''' Returns False when a checked row has only some of its attribute columns filled; a row with
    ''' none or all of them filled passes. For example, with three attribute columns, a row with two
    ''' filled fails.
    ''' </summary>
    Public Function ValidateGridForAttributes(ByRef GridView As GridView) As Boolean
        Dim ColumnCount As Integer = 0
        For Index As Integer = 0 To GridView.Columns.Count - 1
            If GridView.Columns(Index).Tag = "Attribute" Then
                ColumnCount += 1
            End If
        Next

        Dim vCellValue As Object
        Dim gcColumn As GridColumn
        Dim iCellCount As Integer

        For iRowIndex = 0 To GridView.RowCount - 1
            ' Row 0 is always checked; other rows are checked only when their Item cell does not
            ' read as Nothing, which lets unused trailing rows through.
            If iRowIndex = 0 OrElse (iRowIndex <> 0 AndAlso GridView.GetRowCellValue(iRowIndex, "Item") IsNot Nothing) Then
                iCellCount = 0
                For Index As Integer = 0 To GridView.Columns.Count - 1
                    gcColumn = GridView.Columns(Index)
                    vCellValue = GridView.GetRowCellValue(iRowIndex, gcColumn.FieldName)
                    If gcColumn.Tag = "Attribute" AndAlso vCellValue IsNot DBNull.Value AndAlso vCellValue IsNot Nothing AndAlso vCellValue.ToString <> String.Empty Then
                        iCellCount += 1
                    End If
                Next
                If iCellCount > 0 And iCellCount < ColumnCount Then
                    Return False
                End If
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Every column that is neither tagged Attribute nor named Unit (in any letter case) must hold
    ''' a non-empty value in each checked row; the first empty one returns False. Rows are chosen
    ''' the same way as in ValidateGridForAttributes.
    ''' </summary>
    Public Function ValidateGridForNonItemAttributes(ByRef GridView As GridView) As Boolean
        Dim vCellValue As Object
        Dim gcColumn As GridColumn
        Dim iCellCount As Integer

        For iRowIndex = 0 To GridView.RowCount - 1
            If iRowIndex = 0 OrElse (iRowIndex <> 0 AndAlso GridView.GetRowCellValue(iRowIndex, "Item") IsNot Nothing) Then
                iCellCount = 0
                For Index As Integer = 0 To GridView.Columns.Count - 1
                    If GridView.Columns(Index).Tag <> "Attribute" And GridView.Columns(Index).FieldName.ToUpper <> "UNIT" Then
                        gcColumn = GridView.Columns(Index)
                        vCellValue = GridView.GetRowCellValue(iRowIndex, gcColumn.FieldName)
                        If vCellValue Is DBNull.Value OrElse vCellValue Is Nothing OrElse vCellValue.ToString = String.Empty Then
                            Return False
                        End If
                    End If
                Next
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Binds the grid to a one-row table with one column per attribute name, followed by
    ''' InventoryAccount and, only when AccountsCount is 3, IncomeAccount and COGSAccount. Each
    ''' attribute column gets a lookup of that attribute's values and the "Attribute" tag that the
    ''' other grid functions look for. Each account column gets a lookup of leaf accounts under its
    ''' matching header.
    ''' </summary>
    Public Sub PopulateItemAttributes(ByRef GridAttributes As GridControl, ByRef GridViewAttributes As GridView, ByVal AccountsCount As Integer)

        If Utility.GlobalOptions.bItemAttributes = True Then
            Dim ColumnName As String

            ' Distinct applies to Name and ListBox together, so each name must come with only one
            ' ListBox value; DataTable column names must be unique, and adding the same name twice
            ' throws.
            Dim dtAttributesName As DataTable = ExecuteDataTable("Select distinct Name, ListBox from ItemAttributes Order By ListBox")

            Dim dt As New DataTable

            For Each dr As DataRow In dtAttributesName.Rows
                dt.Columns.Add(dr.Item("Name"))
            Next

            dt.Columns.Add("InventoryAccount")
            If AccountsCount = 3 Then
                dt.Columns.Add("IncomeAccount")
                dt.Columns.Add("COGSAccount")
            End If

            ' The single empty row gives the user one line to fill in, and
            ' GetSelectedAttributesFromGrid reads row handle 0 by default.
            dt.Rows.Add(dt.NewRow)

            GridAttributes.DataSource = dt
            ' PopulateColumns runs after DataSource is set, so the grid columns exist before they
            ' are looked up by name and configured below.
            GridAttributes.MainView.PopulateColumns()

            Dim dtAttributes As DataTable


            For Each dr As DataRow In dtAttributesName.Rows
                ColumnName = dr.Item("Name")
                GridView_Column_Setup(GridViewAttributes, ColumnName, -1, True, True, True, True, dt.Columns.IndexOf(ColumnName))

                ' Single quotes in the attribute name are doubled so that the name can sit inside
                ' the SQL string literal.
                dtAttributes = ExecuteDataTable("Select Value as Value from ItemAttributes Where Name='" & Replace(dr.Item("Name").ToString, "'", "''") & "' Order By Value")

                GridViewAttributes.Columns.Item(dr.Item("Name")).ColumnEdit = GridView_LookupEdit(dtAttributes, 8, 100, "Value", "Value", "Value", "100", "Value")
                GridViewAttributes.Columns.Item(dr.Item("Name")).Tag = "Attribute"
            Next

            ColumnName = "InventoryAccount"

            GridView_Column_Setup(GridViewAttributes, ColumnName, -1, True, True, True, True, dt.Columns.IndexOf(ColumnName))
            ' Inventory lists leaf accounts under Assets for the selected company; below, income
            ' uses the Income header and COGS uses the Expenses header.
            GridViewAttributes.Columns.Item(ColumnName).ColumnEdit = GridView_LookupEdit(GetLeafNodeAccountsList(g_SelectedCompanyCode, AccountHeaders.Assets), 8, 100, "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "150,150,150", "AccountCode,AccountName,AccountType")

            If AccountsCount = 3 Then
                ColumnName = "IncomeAccount"

                GridView_Column_Setup(GridViewAttributes, ColumnName, -1, True, True, True, True, dt.Columns.IndexOf(ColumnName))
                GridViewAttributes.Columns.Item(ColumnName).ColumnEdit = GridView_LookupEdit(GetLeafNodeAccountsList(g_SelectedCompanyCode, AccountHeaders.Income), 8, 100, "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "150,150,150", "AccountCode,AccountName,AccountType")

                ColumnName = "COGSAccount"

                GridView_Column_Setup(GridViewAttributes, ColumnName, -1, True, True, True, True, dt.Columns.IndexOf(ColumnName))
                GridViewAttributes.Columns.Item(ColumnName).ColumnEdit = GridView_LookupEdit(GetLeafNodeAccountsList(g_SelectedCompanyCode, AccountHeaders.Expenses), 8, 100, "AccountCode", "AccountCodeName", "AccountCode,AccountName,AccountType", "150,150,150", "AccountCode,AccountName,AccountType")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the Company of the product with the given code as a single scalar; if an error occurs,
    ''' its message is shown and the function returns Nothing, the default of its return variable.
    ''' </summary>
    Public Function GetCompanyForProduct(ByVal ProductCode As String) As String

        Dim MyConn As New DBConn

        Try
            MyConn.Open()

            GetCompanyForProduct = MyConn.ExecuteScalar("Select Company from ProductsManager Where Code='" & Replace(ProductCode, "'", "''") & "'")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            MyConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' A missing LoginScreen row or a value of "0" means the login screen is off, and any other
    ''' value turns it on; after an error the message is shown and the function returns False by
    ''' default.
    ''' </summary>
    Public Function IsLoginScreenEnabled() As Boolean
        Dim MyConn As New DBConn
        Dim sql As String = ""

        Try
            MyConn.Open()
            sql = "Select Value From Options Where Name='LoginScreen' "

            Dim obj As Object = MyConn.ExecuteScalar(sql)

            If obj Is Nothing OrElse obj.ToString = "0" Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            MyConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' This has the opposite default from the login check: a missing TutorialShow row or a value of
    ''' "1" returns True, and any other value returns False. After an error the message is shown and
    ''' False is returned.
    ''' </summary>
    Public Function IsTutorialShow() As Boolean
        Dim MyConn As New DBConn
        Dim sql As String = ""

        Try
            MyConn.Open()
            sql = "Select Value From Options Where Name='TutorialShow' "

            Dim obj As Object = MyConn.ExecuteScalar(sql)

            If obj Is Nothing OrElse obj.ToString = "1" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            MyConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Uses the same rule as IsTutorialShow, applied to the AlertsShow option.
    ''' </summary>
    Public Function IsAlertsShow() As Boolean
        Dim MyConn As New DBConn
        Dim sql As String = ""

        Try
            MyConn.Open()
            sql = "Select Value From Options Where Name='AlertsShow' "

            Dim obj As Object = MyConn.ExecuteScalar(sql)

            If obj Is Nothing OrElse obj.ToString = "1" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            MyConn.Close()
        End Try
    End Function
End Module
