' Stand-in for SQL Server Compact's SqlCeCommand, SqlCeParameter(Collection) and SqlCeDataAdapter
' (System.Data.SqlServerCe). The T-SQL is translated (TSql) and run on SQLite; values come back
' typed as SQL Server Compact types them for the declared column types.
Imports System.Collections.ObjectModel
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public Class SqlCeParameter
        Public Property ParameterName As String
        Public Property Value As Object

        Public Sub New(ByVal parameterName As String, ByVal value As Object)
            Me.ParameterName = parameterName
            Me.Value = value
        End Sub

        Friend ReadOnly Property Name As String
            Get
                Return If(ParameterName.StartsWith("@"), ParameterName, "@" & ParameterName)
            End Get
        End Property
    End Class

    Public Class SqlCeParameterCollection
        Inherits Collection(Of SqlCeParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As SqlCeParameter
            Dim p As New SqlCeParameter(parameterName, value)
            Add(p)
            Return p
        End Function
    End Class

    Public Class SqlCeCommand
        Public Property CommandText As String = ""
        Public Property CommandTimeout As Integer
        Public Property CommandType As CommandType = CommandType.Text
        Public Property Connection As SqlCeConnection
        Public Property Transaction As SqlCeTransaction
        Public ReadOnly Property Parameters As New SqlCeParameterCollection

        ' Rows changed by INSERT, UPDATE or DELETE; -1 for other statements.
        Public Function ExecuteNonQuery() As Integer
            Dim translator As TSql = Nothing
            Using c = Prepare(translator)
                Dim n = c.ExecuteNonQuery()
                Return If(translator.IsDml, n, -1)
            End Using
        End Function

        ' The first column of the first row; Nothing when there is no row.
        Public Function ExecuteScalar() As Object
            Dim t = Read(1)
            If t.Rows.Count = 0 OrElse t.Columns.Count = 0 Then Return Nothing
            Return t.Rows(0)(0)
        End Function

        Private Function Prepare(ByRef translator As TSql) As SqliteCommand
            If Connection Is Nothing OrElse Connection.Db Is Nothing Then Throw New InvalidOperationException("The command needs an open connection.")
            If String.IsNullOrWhiteSpace(CommandText) Then Throw New InvalidOperationException("The command text was not set.")
            Dim types As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each p In Parameters
                types(p.Name) = TSql.ValueType(p.Value)
            Next
            Connection.ForgetColumns()
            translator = New TSql(AddressOf Connection.ColumnType, types)
            Dim sql = translator.Translate(CommandText)
            Dim c As New SqliteCommand(sql, If(translator.IsDml, Connection.WriteDb(), Connection.Db))
            c.CommandTimeout = SqlCeConnection.LockTimeout
            For Each p In Parameters
                c.Parameters.Add(New SqliteParameter(p.Name, TSqlValues.Bind(p.Value)))
            Next
            Return c
        End Function

        ' Reads the result (all rows when maxRows is 0) into a table whose columns carry the
        ' declared type, or the SQL Server type of the select item, or else the type the values share.
        Friend Function Read(ByVal maxRows As Integer) As DataTable
            Dim translator As TSql = Nothing
            Dim t As New DataTable
            Using c = Prepare(translator), r = c.ExecuteReader()
                Dim n = r.FieldCount, decl(n - 1) As String, rows As New List(Of Object())
                For i = 0 To n - 1
                    decl(i) = TSql.Norm(r.GetDataTypeName(i))
                Next
                While (maxRows = 0 OrElse rows.Count < maxRows) AndAlso r.Read()
                    Dim v(n - 1) As Object
                    For i = 0 To n - 1
                        v(i) = RawValue(r, i, decl(i))
                    Next
                    rows.Add(v)
                End While
                Dim unnamed = 0
                For i = 0 To n - 1
                    Dim item = translator.ItemAt(i, n)
                    Dim name = If(item Is Nothing OrElse item.Named, r.GetName(i), "")
                    If name = "" Then
                        unnamed += 1
                        name = "Column" & unnamed
                    End If
                    Dim unique = name, k = 0
                    While t.Columns.Contains(unique)
                        k += 1
                        unique = name & k
                    End While
                    t.Columns.Add(unique, ColumnValues(rows, i, If(decl(i) <> "", decl(i), item?.Type)))
                Next
                t.BeginLoadData()
                For Each v In rows
                    t.LoadDataRow(v, True)
                Next
                t.EndLoadData()
            End Using
            Return t
        End Function

        Private Shared Function RawValue(ByVal r As SqliteDataReader, ByVal i As Integer, ByVal decl As String) As Object
            If r.IsDBNull(i) Then Return DBNull.Value
            If TSql.Kind(decl) = "d"c Then
                Try
                    Return r.GetString(i)
                Catch ex As InvalidCastException
                End Try
            End If
            Return r.GetValue(i)
        End Function

        ' Converts column i of every row to its type and returns that type.
        Private Shared Function ColumnValues(ByVal rows As List(Of Object()), ByVal i As Integer, ByVal sqlType As String) As Type
            Dim clr = TSql.ClrType(sqlType)
            If clr IsNot Nothing Then
                Try
                    For Each v In rows
                        v(i) = TSqlValues.ToClr(v(i), clr, sqlType)
                    Next
                    Return clr
                Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                End Try
            End If
            clr = Nothing
            For Each v In rows
                If v(i) Is DBNull.Value Then Continue For
                Dim vt = v(i).GetType()
                If clr Is Nothing OrElse clr Is vt Then
                    clr = vt
                Else
                    clr = If(IsNumber(clr) AndAlso IsNumber(vt), GetType(Double), GetType(String))
                End If
            Next
            If clr Is Nothing Then clr = GetType(String)
            For Each v In rows
                v(i) = TSqlValues.ToClr(v(i), clr, Nothing)
            Next
            Return clr
        End Function

        Private Shared Function IsNumber(ByVal t As Type) As Boolean
            Return t Is GetType(Long) OrElse t Is GetType(Double) OrElse t Is GetType(Integer) OrElse t Is GetType(Decimal)
        End Function
    End Class

    Public Class SqlCeDataAdapter
        Public Property SelectCommand As SqlCeCommand

        Public Sub New(ByVal selectCommand As SqlCeCommand)
            Me.SelectCommand = selectCommand
        End Sub

        ' Adds the rows to dataSet's table srcTable, making the table and any missing columns; a
        ' closed connection is opened for the call and closed again.
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            ' A missing SelectCommand fails here, and a missing dataSet fails at the table lookup
            ' below, both with NullReferenceException; the real adapter throws
            ' InvalidOperationException and ArgumentNullException for these.
            Dim c = SelectCommand.Connection
            Dim opened = c IsNot Nothing AndAlso c.State = ConnectionState.Closed
            If opened Then c.Open()
            Try
                Dim t = SelectCommand.Read(0)
                Dim target = If(dataSet.Tables.Contains(srcTable), dataSet.Tables(srcTable), Nothing)
                If target Is Nothing Then
                    t.TableName = srcTable
                    dataSet.Tables.Add(t)
                    Return t.Rows.Count
                End If
                For Each col As DataColumn In t.Columns
                    If Not target.Columns.Contains(col.ColumnName) Then target.Columns.Add(col.ColumnName, col.DataType)
                Next
                For Each row As DataRow In t.Rows
                    Dim v(target.Columns.Count - 1) As Object
                    For Each col As DataColumn In t.Columns
                        v(target.Columns(col.ColumnName).Ordinal) = row(col)
                    Next
                    target.LoadDataRow(v, True)
                Next
                Return t.Rows.Count
            Finally
                If opened Then c.Close()
            End Try
        End Function
    End Class

End Namespace
