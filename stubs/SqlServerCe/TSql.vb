' Stand-in for SQL Server Compact's SQL dialect (System.Data.SqlServerCe): turns the T-SQL the
' program sends into SQLite SQL, and works out the SQL Server type of each select item whose
' column SQLite can't name a declared type for.

Namespace System.Data.SqlServerCe

    Friend Class TSqlToken
        Public Kind As Char   ' W word, Q [name], S 'text', N number, P @param, O operator, G (group)
        Public Text As String
        Public Items As List(Of TSqlToken)

        Public Function IsWord(ByVal ParamArray words() As String) As Boolean
            Return Kind = "W"c AndAlso words.Any(Function(w) String.Equals(w, Text, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function IsOp(ByVal ParamArray ops() As String) As Boolean
            Return Kind = "O"c AndAlso ops.Contains(Text)
        End Function
    End Class

    Friend Class TSqlExpr
        Public Text As String
        Public Type As String
        Public Name As String
        Public IsColumn, IsName, IsStar As Boolean

        Public Sub New(ByVal text As String, ByVal type As String)
            Me.Text = text
            Me.Type = type
        End Sub
    End Class

    ' One item of a select list.
    Friend Class TSqlItem
        Public Exprs As New List(Of TSqlExpr)
        Public Star, HasAs As Boolean
        Public Other As Integer

        Public ReadOnly Property Type As String
            Get
                If Star OrElse Other > 0 Then Return Nothing
                If Exprs.Count = 1 OrElse (Exprs.Count = 2 AndAlso Exprs(1).IsName) Then Return Exprs(0).Type
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Named As Boolean
            Get
                Return HasAs OrElse Exprs.Count > 1 OrElse (Exprs.Count = 1 AndAlso Exprs(0).IsColumn)
            End Get
        End Property
    End Class

    Friend Class TSql
        Private Shared ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "select", "from", "where", "and", "or", "not", "as", "on", "join", "inner", "left", "right", "outer",
            "full", "cross", "group", "by", "order", "having", "union", "all", "distinct", "top", "in", "is", "like",
            "between", "when", "then", "else", "end", "case", "asc", "desc", "set", "values", "into", "insert",
            "update", "delete", "exists", "escape", "create", "alter", "table", "add", "drop", "column",
            "constraint", "primary", "key", "with", "null", "except", "intersect", "collate", "default", "use"}

        Private ReadOnly mColumnType As Func(Of String, String)
        Private ReadOnly mParamTypes As Dictionary(Of String, String)
        Private ReadOnly mTables As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private mAliasTypes, mNewAliasTypes As Dictionary(Of String, SortedList(Of Integer, String))
        Private mLevel As Integer
        Public Items As List(Of TSqlItem)
        Public IsDml As Boolean

        Public Sub New(ByVal columnType As Func(Of String, String), ByVal paramTypes As Dictionary(Of String, String))
            mColumnType = columnType
            mParamTypes = paramTypes
        End Sub

        Public Function Translate(ByVal sql As String) As String
            Dim all = Group(Tokenize(sql))
            FindTables(all)
            ' Each pass learns the alias types of one more level of nesting, until they stay the same.
            Dim statements As New List(Of String), learnt = ""
            mNewAliasTypes = New Dictionary(Of String, SortedList(Of Integer, String))(StringComparer.OrdinalIgnoreCase)
            For pass = 1 To 5
                mAliasTypes = mNewAliasTypes
                mNewAliasTypes = New Dictionary(Of String, SortedList(Of Integer, String))(StringComparer.OrdinalIgnoreCase)
                Dim cur As New List(Of TSqlToken)
                statements.Clear()
                For Each t In all
                    ' Every statement split on ; is sent to SQLite in one command. SQL Server
                    ' Compact runs one statement per command and gives an error for a batch.
                    If t.IsOp(";") Then
                        If cur.Count > 0 Then statements.Add(Statement(cur, statements.Count = 0))
                        cur = New List(Of TSqlToken)
                    Else
                        cur.Add(t)
                    End If
                Next
                If cur.Count > 0 Then statements.Add(Statement(cur, statements.Count = 0))
                Dim known = String.Join(";", mNewAliasTypes.Select(Function(a) a.Key & String.Concat(a.Value.Select(Function(x) "," & x.Key & "=" & x.Value))))
                If known = learnt Then Exit For
                learnt = known
            Next
            Return String.Join("; ", statements)
        End Function

        ' The select item behind result column i of n; a * item stands for the columns between the
        ' items before and after it.
        Public Function ItemAt(ByVal i As Integer, ByVal n As Integer) As TSqlItem
            If Items Is Nothing Then Return Nothing
            Dim first = Items.FindIndex(Function(x) x.Star), last = Items.FindLastIndex(Function(x) x.Star)
            If first < 0 Then Return If(i < Items.Count, Items(i), Nothing)
            If i < first Then Return Items(i)
            Dim tail = Items.Count - 1 - last
            If i >= n - tail Then Return Items(last + 1 + i - (n - tail))
            Return Nothing
        End Function

        ' The tables named after FROM and JOIN, by alias: "From [Sales] NS" types NS.Discount as
        ' Sales.Discount.
        Private Sub FindTables(ByVal tokens As List(Of TSqlToken))
            For k = 0 To tokens.Count - 1
                If tokens(k).Kind = "G"c Then FindTables(tokens(k).Items)
                If k = 0 OrElse Not tokens(k - 1).IsWord("from", "join") OrElse Not IsName(tokens(k)) Then Continue For
                Dim table = Unquote(tokens(k).Text), a = k + 1
                If a < tokens.Count AndAlso tokens(a).IsWord("as") Then a += 1
                For Each name In {table, If(a < tokens.Count AndAlso IsName(tokens(a)), Unquote(tokens(a).Text), table)}
                    mTables(name) = If(mTables.ContainsKey(name) AndAlso mTables(name) <> table, "", table)
                Next
            Next
        End Sub

        Private Shared Function IsName(ByVal t As TSqlToken) As Boolean
            Return t.Kind = "Q"c OrElse (t.Kind = "W"c AndAlso Not Keywords.Contains(t.Text))
        End Function

        Private Shared Function Unquote(ByVal name As String) As String
            Return name.Trim("["c, "]"c, """"c)
        End Function

        ' A select item's alias, at the nesting level of its query. A column of that name used in
        ' an outer query has the item's type, not the catalogue's: Expense in
        ' "Select Expense From (Select Sum(Amount) Expense ...) E".
        Private Sub AliasType(ByVal name As String, ByVal type As String)
            Dim levels As SortedList(Of Integer, String) = Nothing, old As String = Nothing
            If Not mNewAliasTypes.TryGetValue(name, levels) Then
                levels = New SortedList(Of Integer, String)
                mNewAliasTypes(name) = levels
            End If
            If levels.TryGetValue(mLevel, old) AndAlso old <> type Then type = Merge(old, type)
            levels(mLevel) = type
        End Sub

        ' The type of the alias defined at the nearest level inside the current one.
        Private Function AliasTypeOf(ByVal name As String, ByRef type As String) As Boolean
            Dim levels As SortedList(Of Integer, String) = Nothing
            If Not mAliasTypes.TryGetValue(name, levels) Then Return False
            For Each x In levels.Where(Function(l) l.Key > mLevel)
                type = If(x.Value = "?", Nothing, x.Value)
                Return True
            Next
            Return False
        End Function

        ' DDL from SynchronizeDatabase: text columns compare without regard to case; a primary key
        ' becomes a unique index; alter column has no SQLite form and does nothing.
        Private Function Statement(ByVal tokens As List(Of TSqlToken), ByVal first As Boolean) As String
            If first Then IsDml = tokens(0).IsWord("insert", "update", "delete")
            If tokens.Count > 3 AndAlso tokens(0).IsWord("create") AndAlso tokens(1).IsWord("table") Then
                Dim g = tokens.FindIndex(Function(t) t.Kind = "G"c)
                If g > 2 Then
                    Return "CREATE TABLE " & Raw(tokens.GetRange(2, g - 2)) & " (" & String.Join(", ", Split(tokens(g).Items).Select(AddressOf ColumnDef)) & ") " & Raw(tokens.Skip(g + 1))
                End If
            ElseIf tokens.Count > 4 AndAlso tokens(0).IsWord("alter") AndAlso tokens(1).IsWord("table") Then
                Dim table = tokens(2).Text
                If tokens(3).IsWord("alter") Then Return "SELECT 0 WHERE 0"
                If tokens(3).IsWord("add") AndAlso tokens(4).IsWord("constraint") AndAlso tokens.Count > 6 AndAlso tokens(6).IsWord("primary", "unique") Then
                    Dim g = tokens.FindIndex(6, Function(t) t.Kind = "G"c)
                    If g > 0 Then Return "CREATE UNIQUE INDEX " & tokens(5).Text & " ON " & table & " " & Raw(tokens.Skip(g))
                End If
                If tokens(3).IsWord("add") Then Return "ALTER TABLE " & table & " ADD " & ColumnDef(tokens.Skip(If(tokens(4).IsWord("column"), 5, 4)).ToList())
                If tokens(3).IsWord("drop") AndAlso tokens(4).IsWord("constraint") AndAlso tokens.Count > 5 Then Return "DROP INDEX " & tokens(5).Text
            End If
            Return Seq(tokens, True).Text
        End Function

        Private Function ColumnDef(ByVal d As List(Of TSqlToken)) As String
            If d.Count < 2 Then Return Raw(d)
            Dim s = d(0).Text & " " & d(1).Text, i = 2
            If d.Count > 2 AndAlso d(2).Kind = "G"c Then
                If Not Raw(d(2).Items).ToLowerInvariant().Contains("max") Then s &= Raw(d.GetRange(2, 1))
                i = 3
            End If
            ' SQLite's NOCASE folds case only for ASCII letters, so accented letters still compare
            ' by case. SQL Server Compact's default collation ignores case for all letters.
            If Kind(Norm(d(1).Text)) = "s"c Then s &= " COLLATE NOCASE"
            Return s & " " & Raw(d.Skip(i))
        End Function

        ' A run of tokens at one level of parentheses. The result has a type when the run is a
        ' single expression.
        Private Function Seq(ByVal tokens As List(Of TSqlToken), Optional ByVal top As Boolean = False) As TSqlExpr
            Dim query = tokens.Count > 0 AndAlso tokens(0).IsWord("select")
            If query Then mLevel += 1
            Dim out As New List(Of String), last As TSqlExpr = Nothing, limit As String = Nothing
            Dim i = 0, exprs = 0, other = 0, item As TSqlItem = Nothing, assign = False, orderBy = False
            Dim sel As List(Of TSqlItem) = Nothing
            While i < tokens.Count
                Dim t = tokens(i)
                If t.IsWord("select") Then
                    out.Add(t.Text)
                    i += 1
                    If i < tokens.Count AndAlso tokens(i).IsWord("distinct", "all") Then
                        out.Add(tokens(i).Text)
                        i += 1
                    End If
                    If i + 1 < tokens.Count AndAlso tokens(i).IsWord("top") Then
                        limit = Raw(tokens.GetRange(i + 1, 1)).Trim("("c, ")"c, " "c)
                        i += 2
                    End If
                    If sel Is Nothing Then
                        sel = New List(Of TSqlItem)
                        item = New TSqlItem
                        sel.Add(item)
                        If top Then Items = sel
                    End If
                    other += 1
                    Continue While
                End If
                ' A WITH group whose text contains nolock is dropped whole, so the read takes
                ' SQLite's usual locks. SQL Server Compact honours NOLOCK and reads without shared
                ' locks.
                If t.IsWord("with") AndAlso i + 1 < tokens.Count AndAlso tokens(i + 1).Kind = "G"c AndAlso Raw(tokens(i + 1).Items).ToLowerInvariant().Contains("nolock") Then
                    i += 2
                    Continue While
                End If
                If t.IsWord("set") Then assign = True
                If t.IsWord("where", "from") Then assign = False
                If t.IsWord("order") Then orderBy = True
                If item IsNot Nothing Then
                    If t.IsOp(",") Then
                        item = New TSqlItem
                        sel.Add(item)
                    ElseIf t.IsWord("from", "into", "union", "where", "group", "order", "having", "except", "intersect") Then
                        item = Nothing
                    End If
                End If
                If StartsOperand(tokens, i) Then
                    last = Compare(tokens, i, assign)
                    If orderBy AndAlso last.IsName AndAlso sel IsNot Nothing Then last = OrderByName(last, sel)
                    out.Add(last.Text)
                    exprs += 1
                    If item IsNot Nothing Then
                        item.Exprs.Add(last)
                        If last.IsStar Then item.Star = True
                        If item.Exprs.Count = 2 AndAlso last.IsName Then AliasType(last.Name, item.Type)
                    End If
                Else
                    If item IsNot Nothing AndAlso Not t.IsOp(",") Then
                        If t.IsWord("as") Then
                            item.HasAs = True
                        ElseIf t.IsOp("*") Then
                            item.Star = True
                        Else
                            item.Other += 1
                        End If
                    End If
                    out.Add(t.Text)
                    i += 1
                    other += 1
                End If
            End While
            If limit IsNot Nothing Then out.Add("LIMIT " & limit)
            If query Then mLevel -= 1
            Return New TSqlExpr(String.Join(" ", out), If(exprs = 1 AndAlso other = 0, last.Type, Nothing))
        End Function

        ' ORDER BY binds a bare name to the select item of that name first, as SQL Server does,
        ' where SQLite binds only explicit aliases: "Select E.Name ... Order By Name".
        Private Shared Function OrderByName(ByVal e As TSqlExpr, ByVal items As List(Of TSqlItem)) As TSqlExpr
            Dim found = items.Where(Function(x) x.Exprs.Count = 1 AndAlso x.Exprs(0).IsColumn AndAlso Not x.Exprs(0).IsName AndAlso String.Equals(x.Exprs(0).Name, e.Name, StringComparison.OrdinalIgnoreCase)).ToList()
            Return If(found.Count = 1, found(0).Exprs(0), e)
        End Function

        Private Function StartsOperand(ByVal tokens As List(Of TSqlToken), ByVal i As Integer) As Boolean
            If i >= tokens.Count Then Return False
            Dim t = tokens(i)
            Select Case t.Kind
                Case "S"c, "N"c, "P"c, "Q"c, "G"c
                    Return True
                Case "W"c
                    Return Not Keywords.Contains(t.Text) OrElse t.IsWord("null", "case")
                Case Else
                    Return t.IsOp("-", "+", "~") AndAlso StartsOperand(tokens, i + 1)
            End Select
        End Function

        ' A comparison with a datetime on either side compares both sides as datetimes, as SQL
        ' Server converts the other side; in a SET list "=" is an assignment.
        Private Function Compare(ByVal tokens As List(Of TSqlToken), ByRef i As Integer, ByVal assign As Boolean) As TSqlExpr
            Dim l = Additive(tokens, i)
            If assign OrElse i >= tokens.Count OrElse Not tokens(i).IsOp("=", "<>", "!=", "<", ">", "<=", ">=") OrElse Not StartsOperand(tokens, i + 1) Then Return l
            Dim op = tokens(i).Text
            i += 1
            Dim r = Additive(tokens, i)
            If Kind(l.Type) = "d"c OrElse Kind(r.Type) = "d"c Then Return New TSqlExpr("sqlce_dt(" & l.Text & ") " & op & " sqlce_dt(" & r.Text & ")", Nothing)
            Return New TSqlExpr(l.Text & " " & op & " " & r.Text, Nothing)
        End Function

        Private Function Additive(ByVal tokens As List(Of TSqlToken), ByRef i As Integer) As TSqlExpr
            Dim l = Multiplicative(tokens, i)
            While i < tokens.Count AndAlso tokens(i).IsOp("+", "-") AndAlso StartsOperand(tokens, i + 1)
                Dim op = tokens(i).Text
                i += 1
                l = Combine(l, op, Multiplicative(tokens, i))
            End While
            Return l
        End Function

        Private Function Multiplicative(ByVal tokens As List(Of TSqlToken), ByRef i As Integer) As TSqlExpr
            Dim l = Unary(tokens, i)
            While i < tokens.Count AndAlso tokens(i).IsOp("*", "/", "%") AndAlso StartsOperand(tokens, i + 1)
                Dim op = tokens(i).Text
                i += 1
                Dim r = Unary(tokens, i)
                l = New TSqlExpr(l.Text & " " & op & " " & r.Text, Arith(l.Type, r.Type, op))
            End While
            Return l
        End Function

        Private Function Unary(ByVal tokens As List(Of TSqlToken), ByRef i As Integer) As TSqlExpr
            If Not tokens(i).IsOp("-", "+", "~") Then Return Primary(tokens, i)
            Dim op = tokens(i).Text
            i += 1
            Dim e = Unary(tokens, i)
            Return New TSqlExpr(op & " " & e.Text, e.Type)
        End Function

        ' "+" joins text (||), adds days to a datetime, or adds numbers; when the operand types are
        ' not known here, sqlce_add decides on the values.
        Private Shared Function Combine(ByVal l As TSqlExpr, ByVal op As String, ByVal r As TSqlExpr) As TSqlExpr
            Dim kl = Kind(l.Type), kr = Kind(r.Type)
            If op = "-" Then
                If kl = "d"c AndAlso kr = "n"c Then Return New TSqlExpr("sqlce_dateadd(" & l.Text & ", -(" & r.Text & "))", "datetime")
                Return New TSqlExpr(l.Text & " - " & r.Text, Arith(l.Type, r.Type, op))
            End If
            If kl = "s"c AndAlso kr = "s"c Then Return New TSqlExpr("(" & l.Text & ") || (" & r.Text & ")", "nvarchar")
            If kl = "n"c AndAlso kr = "n"c Then Return New TSqlExpr(l.Text & " + " & r.Text, Arith(l.Type, r.Type, op))
            If kl = "d"c AndAlso kr = "n"c Then Return New TSqlExpr("sqlce_dateadd(" & l.Text & ", " & r.Text & ")", "datetime")
            If kl = "n"c AndAlso kr = "d"c Then Return New TSqlExpr("sqlce_dateadd(" & r.Text & ", " & l.Text & ")", "datetime")
            Return New TSqlExpr("sqlce_add(" & l.Text & ", " & r.Text & ")", Nothing)
        End Function

        Private Function Primary(ByVal tokens As List(Of TSqlToken), ByRef i As Integer) As TSqlExpr
            Dim t = tokens(i)
            i += 1
            Select Case t.Kind
                Case "S"c
                    Return New TSqlExpr(t.Text, "nvarchar")
                Case "N"c
                    Return New TSqlExpr(t.Text, NumberType(t.Text))
                Case "P"c
                    Dim pt As String = Nothing
                    mParamTypes.TryGetValue(t.Text, pt)
                    Return New TSqlExpr(t.Text, pt)
                Case "G"c
                    Dim e = Seq(t.Items)
                    Return New TSqlExpr("(" & e.Text & ")", e.Type)
            End Select
            If t.IsWord("null") Then Return New TSqlExpr("NULL", Nothing)
            If t.IsWord("case") Then Return CaseExpr(tokens, i)
            If t.Kind = "W"c AndAlso i < tokens.Count AndAlso tokens(i).Kind = "G"c Then
                i += 1
                Return Func(t.Text.ToLowerInvariant(), tokens(i - 1).Items)
            End If
            Dim parts As New List(Of String) From {t.Text}
            While i + 1 < tokens.Count AndAlso tokens(i).IsOp(".") AndAlso (tokens(i + 1).Kind = "W"c OrElse tokens(i + 1).Kind = "Q"c OrElse tokens(i + 1).IsOp("*"))
                parts.Add(tokens(i + 1).Text)
                i += 2
            End While
            If parts.Count = 2 AndAlso t.IsWord("information_schema") Then
                Dim view = InfoSchema(parts(1))
                Dim aliased = i < tokens.Count AndAlso (tokens(i).Kind = "Q"c OrElse (tokens(i).Kind = "W"c AndAlso Not Keywords.Contains(tokens(i).Text)))
                If view IsNot Nothing Then Return New TSqlExpr(view & If(aliased, "", " AS [" & parts(1) & "]"), Nothing)
            End If
            Dim name = Unquote(parts.Last()), table As String = Nothing
            Dim c As New TSqlExpr(String.Join(".", parts), Nothing) With {.Name = name, .IsStar = name = "*", .IsColumn = name <> "*", .IsName = parts.Count = 1}
            If c.IsColumn AndAlso parts.Count > 1 AndAlso mTables.TryGetValue(Unquote(parts(parts.Count - 2)), table) Then c.Type = mColumnType(table & "." & name)
            If c.IsColumn AndAlso c.Type Is Nothing AndAlso Not AliasTypeOf(name, c.Type) Then c.Type = mColumnType(name)
            Return c
        End Function

        Private Shared Function InfoSchema(ByVal view As String) As String
            Select Case Unquote(view).ToLowerInvariant()
                Case "columns"
                    ' Only these four columns exist, and DATA_TYPE is the declared type as
                    ' written, length included. SQL Server Compact's views have more columns, such
                    ' as IS_NULLABLE and CHARACTER_MAXIMUM_LENGTH. Views other than COLUMNS and
                    ' TABLES are left as written.
                    Return "(SELECT m.name AS TABLE_NAME, p.name AS COLUMN_NAME, p.cid + 1 AS ORDINAL_POSITION, p.type AS DATA_TYPE FROM sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type = 'table' AND m.name NOT LIKE 'sqlite%')"
                Case "tables"
                    Return "(SELECT name AS TABLE_NAME, 'TABLE' AS TABLE_TYPE FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%')"
            End Select
            Return Nothing
        End Function

        ' i is just past CASE; the type is that of the THEN and ELSE results when all are known.
        Private Function CaseExpr(ByVal tokens As List(Of TSqlToken), ByRef i As Integer) As TSqlExpr
            Dim depth = 0, parts As New List(Of List(Of TSqlToken)), words As New List(Of String) From {"CASE"}
            Dim cur As New List(Of TSqlToken)
            While i < tokens.Count
                Dim t = tokens(i)
                i += 1
                If t.IsWord("end") Then
                    If depth = 0 Then Exit While
                    depth -= 1
                ElseIf t.IsWord("case") Then
                    depth += 1
                End If
                If depth = 0 AndAlso t.IsWord("when", "then", "else") Then
                    parts.Add(cur)
                    cur = New List(Of TSqlToken)
                    words.Add(t.Text.ToUpperInvariant())
                Else
                    cur.Add(t)
                End If
            End While
            parts.Add(cur)
            Dim text = "", types As New List(Of String), known = True
            For k = 0 To parts.Count - 1
                Dim e = Seq(parts(k))
                text &= words(k) & " " & e.Text & " "
                If (words(k) = "THEN" OrElse words(k) = "ELSE") AndAlso Not (parts(k).Count = 1 AndAlso parts(k)(0).IsWord("null")) Then
                    types.Add(e.Type)
                    If e.Type Is Nothing Then known = False
                End If
            Next
            Return New TSqlExpr(text & "END", If(known, Prec(types), Nothing))
        End Function

        Private Function Func(ByVal name As String, ByVal items As List(Of TSqlToken)) As TSqlExpr
            Dim a = Split(items)
            Select Case name
                Case "cast"
                    Dim k = items.FindLastIndex(Function(x) x.IsWord("as"))
                    If k > 0 Then Return CastTo(Seq(items.GetRange(0, k)), Norm(Raw(items.Skip(k + 1))), "-1")
                Case "convert"
                    If a.Count >= 2 Then Return CastTo(Seq(a(1)), Norm(Raw(a(0))), If(a.Count > 2, Raw(a(2)), "-1"))
                Case "datename", "datepart"
                    If a.Count = 2 Then Return New TSqlExpr(name & "('" & Raw(a(0)).ToLowerInvariant() & "', " & Seq(a(1)).Text & ")", If(name = "datename", "nvarchar", "int"))
                Case "isnull"
                    name = "coalesce"
            End Select
            Dim args = a.Select(Function(x) Seq(x)).ToList()
            Dim first = If(args.Count > 0, args(0).Type, Nothing), type As String = Nothing
            Select Case name
                Case "count", "len", "charindex"
                    type = "int"
                Case "getdate"
                    type = "datetime"
                Case "substring", "replace", "ltrim", "rtrim", "upper", "lower"
                    type = "nvarchar"
                Case "sum", "avg"
                    If Kind(first) = "n"c Then type = If(IsFloat(first), "float", If(IsDecimal(first), "decimal(38," & Scale(first) & ")", If(first.StartsWith("bigint"), "bigint", "int")))
                Case "max", "min", "abs", "round", "floor", "ceiling"
                    type = first
                Case "coalesce", "nullif"
                    If args.All(Function(x) x.Type IsNot Nothing) Then type = Prec(args.Select(Function(x) x.Type))
            End Select
            Return New TSqlExpr(name & "(" & String.Join(", ", args.Select(Function(x) x.Text)) & ")", type)
        End Function

        ' CAST and CONVERT: to text through sqlce_str (which formats by the source type and
        ' style), to datetime through sqlce_dt, to decimal by rounding.
        Private Shared Function CastTo(ByVal e As TSqlExpr, ByVal t As String, ByVal style As String) As TSqlExpr
            Select Case Kind(t)
                Case "s"c
                    Dim size = If(t.StartsWith("ntext") OrElse t.StartsWith("text") OrElse t.Contains("max"), 0, If(t.Contains("("), Args(t)(0), 30))
                    Return New TSqlExpr("sqlce_str(" & e.Text & ", " & size & ", '" & FormatOf(e.Type) & "', " & style & ")", "nvarchar")
                Case "d"c
                    Return New TSqlExpr("sqlce_dt(" & e.Text & ")", "datetime")
                Case "n"c
                    ' SQLite's round returns a REAL, so a decimal result keeps only double
                    ' precision, not SQL Server's exact decimal digits.
                    If IsDecimal(t) Then Return New TSqlExpr("round(" & e.Text & ", " & Scale(t) & ")", t)
                    ' SQLite's CAST to INTEGER reads the leading number of a text and gives 0 for
                    ' text with none: '1.5' gives 1 and 'abc' gives 0. SQL Server raises a
                    ' conversion error for both.
                    Return New TSqlExpr("CAST(" & e.Text & " AS " & If(IsFloat(t), "REAL", "INTEGER") & ")", t)
            End Select
            Return New TSqlExpr("CAST(" & e.Text & " AS " & t & ")", t)
        End Function

        Private Shared Function FormatOf(ByVal t As String) As String
            Select Case Kind(t)
                Case "d"c
                    Return "t"
                Case "n"c
                    Return If(IsDecimal(t), "d" & Scale(t), If(IsFloat(t), "f", If(t = "bit", "b", "")))
            End Select
            Return ""
        End Function

        ' --- SQL Server types, held as normalized names such as nvarchar(50) or decimal(18,2) ---

        Friend Shared Function Norm(ByVal t As String) As String
            Return If(t, "").ToLowerInvariant().Replace(" ", "").Replace("[", "").Replace("]", "")
        End Function

        ' s text, n number, d datetime, b binary, o other, ? unknown
        Friend Shared Function Kind(ByVal t As String) As Char
            If String.IsNullOrEmpty(t) Then Return "?"c
            If {"nvarchar", "varchar", "nchar", "char", "ntext", "text", "sysname"}.Any(Function(p) t.StartsWith(p)) Then Return "s"c
            If {"datetime", "smalldatetime", "date"}.Any(Function(p) t.StartsWith(p)) Then Return "d"c
            If {"bigint", "int", "smallint", "tinyint", "bit", "float", "real", "decimal", "numeric", "money", "smallmoney"}.Any(Function(p) t.StartsWith(p)) Then Return "n"c
            If {"image", "varbinary", "binary"}.Any(Function(p) t.StartsWith(p)) Then Return "b"c
            Return "o"c
        End Function

        Friend Shared Function ClrType(ByVal t As String) As Type
            Select Case Kind(t)
                Case "s"c : Return GetType(String)
                Case "d"c : Return GetType(DateTime)
                Case "b"c : Return GetType(Byte())
                Case "n"c
                    If IsDecimal(t) Then Return GetType(Decimal)
                    If t.StartsWith("float") Then Return GetType(Double)
                    If t.StartsWith("real") Then Return GetType(Single)
                    If t.StartsWith("bigint") Then Return GetType(Long)
                    If t.StartsWith("smallint") Then Return GetType(Short)
                    If t.StartsWith("tinyint") Then Return GetType(Byte)
                    If t.StartsWith("bit") Then Return GetType(Boolean)
                    Return GetType(Integer)
            End Select
            Return Nothing
        End Function

        Friend Shared Function IsDecimal(ByVal t As String) As Boolean
            Return t IsNot Nothing AndAlso (t.StartsWith("decimal") OrElse t.StartsWith("numeric") OrElse t.Contains("money"))
        End Function

        Private Shared Function IsFloat(ByVal t As String) As Boolean
            Return t IsNot Nothing AndAlso (t.StartsWith("float") OrElse t.StartsWith("real"))
        End Function

        Private Shared Function Args(ByVal t As String) As Integer()
            Dim p = t.IndexOf("("c)
            If p < 0 Then Return {}
            Return t.Substring(p + 1).TrimEnd(")"c).Split(","c).Select(Function(x) CInt(Val(x))).ToArray()
        End Function

        Friend Shared Function Scale(ByVal t As String) As Integer
            If t Is Nothing Then Return 0
            If t.Contains("money") Then Return 4
            Dim a = Args(t)
            Return If(IsDecimal(t) AndAlso a.Length > 1, a(1), 0)
        End Function

        ' Two types given to one name: the one of higher precedence when they are of a kind, else "?".
        Friend Shared Function Merge(ByVal a As String, ByVal b As String) As String
            If a Is Nothing OrElse b Is Nothing Then Return If(a, b)
            Return If(Kind(a) = Kind(b), Prec({a, b}), "?")
        End Function

        ' The type of highest precedence, as SQL Server picks for CASE, COALESCE and mixed operands.
        Friend Shared Function Prec(ByVal types As IEnumerable(Of String)) As String
            Dim order = {"datetime", "smalldatetime", "date", "float", "real", "decimal", "numeric", "money", "smallmoney", "bigint", "int", "smallint", "tinyint", "bit", "ntext", "text", "nvarchar", "nchar", "varchar", "char"}
            Dim best As String = Nothing, bestRank = Integer.MaxValue
            For Each t In types.Where(Function(x) x IsNot Nothing)
                Dim rank = Array.FindIndex(order, Function(p) t.StartsWith(p))
                If rank < 0 Then rank = order.Length
                If rank < bestRank Then
                    best = t
                    bestRank = rank
                End If
            Next
            Return best
        End Function

        Private Shared Function Arith(ByVal a As String, ByVal b As String, ByVal op As String) As String
            If Kind(a) <> "n"c OrElse Kind(b) <> "n"c Then Return Nothing
            If IsFloat(a) OrElse IsFloat(b) Then Return "float"
            If IsDecimal(a) OrElse IsDecimal(b) Then
                Dim sa = Scale(a), sb = Scale(b)
                Return "decimal(38," & If(op = "*", sa + sb, If(op = "/", Math.Max(6, sa), Math.Max(sa, sb))) & ")"
            End If
            Return If(a.StartsWith("bigint") OrElse b.StartsWith("bigint"), "bigint", "int")
        End Function

        Private Shared Function NumberType(ByVal s As String) As String
            If s.IndexOfAny({"e"c, "E"c}) >= 0 Then Return "float"
            Dim dot = s.IndexOf("."c)
            If dot >= 0 Then Return "decimal(38," & (s.Length - dot - 1) & ")"
            Dim v As Long
            ' An integer literal above Integer.MaxValue is typed bigint here, so it reads back as
            ' Long. SQL Server types such a constant as decimal.
            Return If(Long.TryParse(s, v) AndAlso v <= Integer.MaxValue, "int", "bigint")
        End Function

        ' The SQL Server type of a parameter value.
        Friend Shared Function ValueType(ByVal v As Object) As String
            If TypeOf v Is String OrElse TypeOf v Is Char Then Return "nvarchar"
            If TypeOf v Is Integer Then Return "int"
            If TypeOf v Is Long Then Return "bigint"
            If TypeOf v Is Short Then Return "smallint"
            If TypeOf v Is Byte Then Return "tinyint"
            If TypeOf v Is Boolean Then Return "bit"
            If TypeOf v Is Double Then Return "float"
            If TypeOf v Is Single Then Return "real"
            If TypeOf v Is Decimal Then Return "decimal(38," & ((Decimal.GetBits(CDec(v))(3) >> 16) And &HFF) & ")"
            If TypeOf v Is DateTime Then Return "datetime"
            If TypeOf v Is Byte() Then Return "varbinary"
            Return Nothing
        End Function

        ' --- tokens ---

        Private Shared Function Tokenize(ByVal s As String) As List(Of TSqlToken)
            Dim list As New List(Of TSqlToken)
            Dim i = 0
            While i < s.Length
                Dim c = s(i), j = i + 1, kind = "O"c
                Dim nextC = If(j < s.Length, s(j), ControlChars.NullChar)
                If Char.IsWhiteSpace(c) Then
                    i += 1
                    Continue While
                ElseIf c = "-"c AndAlso nextC = "-"c Then
                    j = s.IndexOf(ControlChars.Lf, i)
                    i = If(j < 0, s.Length, j)
                    Continue While
                ElseIf c = "/"c AndAlso nextC = "*"c Then
                    j = s.IndexOf("*/", i + 2, StringComparison.Ordinal)
                    i = If(j < 0, s.Length, j + 2)
                    Continue While
                ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso nextC = "'"c) Then
                    If c <> "'"c Then i += 1
                    j = i + 1
                    Do
                        Dim k = s.IndexOf("'"c, j)
                        If k < 0 Then
                            j = s.Length
                            Exit Do
                        End If
                        j = k + 1
                        If j < s.Length AndAlso s(j) = "'"c Then j += 1 Else Exit Do
                    Loop
                    kind = "S"c
                ElseIf c = "["c OrElse c = """"c Then
                    ' A bracketed name ends at its first ], so SQL Server's ]] escape for a ]
                    ' inside the name is not kept. The same holds for "" inside a quoted name.
                    Dim k = s.IndexOf(If(c = "["c, "]"c, """"c), j)
                    j = If(k < 0, s.Length, k + 1)
                    kind = "Q"c
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso Char.IsDigit(nextC)) Then
                    While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c OrElse ((s(j) = "e"c OrElse s(j) = "E"c) AndAlso j + 1 < s.Length AndAlso (Char.IsDigit(s(j + 1)) OrElse s(j + 1) = "-"c OrElse s(j + 1) = "+"c)))
                        j += If(s(j) = "e"c OrElse s(j) = "E"c, 2, 1)
                    End While
                    kind = "N"c
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c Then
                    While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse "_@#$".IndexOf(s(j)) >= 0)
                        j += 1
                    End While
                    kind = If(c = "@"c, "P"c, "W"c)
                ElseIf {"<=", ">=", "<>", "!=", "||", "!<", "!>"}.Contains(c & nextC) Then
                    j = i + 2
                End If
                list.Add(New TSqlToken With {.Kind = kind, .Text = s.Substring(i, j - i)})
                i = j
            End While
            Return list
        End Function

        ' Nests the tokens between parentheses into G tokens.
        Private Shared Function Group(ByVal tokens As List(Of TSqlToken)) As List(Of TSqlToken)
            Dim stack As New Stack(Of List(Of TSqlToken))
            Dim cur As New List(Of TSqlToken)
            For Each t In tokens
                If t.IsOp("(") Then
                    stack.Push(cur)
                    Dim g As New TSqlToken With {.Kind = "G"c, .Items = New List(Of TSqlToken)}
                    cur.Add(g)
                    cur = g.Items
                ElseIf t.IsOp(")") AndAlso stack.Count > 0 Then
                    cur = stack.Pop()
                Else
                    cur.Add(t)
                End If
            Next
            Return If(stack.Count > 0, stack.Last(), cur)
        End Function

        ' The comma-separated parts of a group.
        Private Shared Function Split(ByVal items As List(Of TSqlToken)) As List(Of List(Of TSqlToken))
            Dim parts As New List(Of List(Of TSqlToken))
            If items.Count = 0 Then Return parts
            Dim cur As New List(Of TSqlToken)
            For Each t In items
                If t.IsOp(",") Then
                    parts.Add(cur)
                    cur = New List(Of TSqlToken)
                Else
                    cur.Add(t)
                End If
            Next
            parts.Add(cur)
            Return parts
        End Function

        Private Shared Function Raw(ByVal tokens As IEnumerable(Of TSqlToken)) As String
            Return String.Join(" ", tokens.Select(Function(t) If(t.Kind = "G"c, "(" & Raw(t.Items) & ")", t.Text)))
        End Function
    End Class

End Namespace
