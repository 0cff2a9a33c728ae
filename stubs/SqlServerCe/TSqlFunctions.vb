' Stand-in for SQL Server Compact's built-in functions and conversions (System.Data.SqlServerCe):
' the T-SQL functions SQLite lacks, registered as SQLite functions, and the value conversions
' between SQLite's storage and SQL Server's types.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Friend Module TSqlValues
        Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Private ReadOnly DateFormats() As String = {"yyyy-M-d H:m:s", "yyyy-M-d H:m:s.FFFFFFF", "yyyy-M-d", "yyyy-M-dTH:m:s.FFFFFFF"}
        Private ReadOnly BaseDate As New DateTime(1900, 1, 1)

        ' A datetime is stored as text yyyy-MM-dd HH:mm:ss, so text comparisons order it.
        Friend Function DateText(ByVal d As DateTime) As String
            Return d.ToString(If(d.Millisecond = 0, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.fff"), Inv)
        End Function

        ' Nothing when v is not a date; a number counts days from 1900-01-01, as SQL Server does.
        Friend Function ToDate(ByVal v As Object) As DateTime?
            If TypeOf v Is DateTime Then Return CDate(v)
            If TypeOf v Is String Then
                Dim s = CStr(v).Trim(), d As DateTime
                If s = "" Then Return BaseDate
                If DateTime.TryParseExact(s, DateFormats, Inv, DateTimeStyles.None, d) OrElse DateTime.TryParse(s, Inv, DateTimeStyles.None, d) OrElse DateTime.TryParse(s, d) Then Return d
                Return Nothing
            End If
            If TypeOf v Is Long OrElse TypeOf v Is Double OrElse TypeOf v Is Integer OrElse TypeOf v Is Decimal Then Return BaseDate.AddDays(Convert.ToDouble(v))
            Return Nothing
        End Function

        Friend Function Text(ByVal v As Object) As String
            If TypeOf v Is DateTime Then Return DateText(CDate(v))
            If TypeOf v Is Byte() Then Return Global.System.Text.Encoding.UTF8.GetString(DirectCast(v, Byte()))
            Return Convert.ToString(v, Inv)
        End Function

        ' A parameter value as SQLite stores it.
        Friend Function Bind(ByVal v As Object) As Object
            If v Is Nothing OrElse v Is DBNull.Value Then Return DBNull.Value
            If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
            If TypeOf v Is DateTime Then Return DateText(CDate(v))
            If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return Convert.ToDouble(v)
            If TypeOf v Is Char OrElse TypeOf v Is Guid Then Return v.ToString()
            If TypeOf v Is [Enum] Then Return Convert.ToInt64(v)
            Return v
        End Function

        ' A value read from SQLite as the CLR type of its SQL Server type; integers truncate and
        ' decimals keep their scale, as SQL Server converts them.
        Friend Function ToClr(ByVal v As Object, ByVal clr As Type, ByVal sqlType As String) As Object
            If v Is Nothing OrElse v Is DBNull.Value OrElse v.GetType() Is clr AndAlso clr IsNot GetType(Decimal) Then Return If(v, DBNull.Value)
            ' A number where the select item's type says text or integer means that type was wrong.
            If clr Is GetType(String) Then Return If(sqlType IsNot Nothing AndAlso IsNumber(v), Mismatch(v), Text(v))
            If clr Is GetType(Byte()) Then Return DirectCast(v, Byte())
            If clr Is GetType(DateTime) Then
                Dim d = ToDate(v)
                If d.HasValue Then Return d.Value
                Throw New FormatException("'" & Text(v) & "' is not a datetime.")
            End If
            If clr Is GetType(Boolean) AndAlso TypeOf v Is String Then Return If(CStr(v).Trim() = "1" OrElse CStr(v).Trim() = "0", CStr(v).Trim() = "1", Boolean.Parse(CStr(v)))
            If clr Is GetType(Boolean) Then Return Convert.ToDouble(v, Inv) <> 0
            If clr Is GetType(Double) OrElse clr Is GetType(Single) Then Return Convert.ChangeType(Convert.ToDouble(v, Inv), clr, Inv)
            Dim x = Convert.ToDecimal(v, Inv)
            If clr Is GetType(Decimal) Then
                Dim s = TSql.Scale(sqlType)
                Return Decimal.Round(x, s, MidpointRounding.AwayFromZero) + New Decimal(0, 0, 0, False, CByte(s))
            End If
            If TypeOf v Is Double AndAlso x <> Decimal.Truncate(x) Then Mismatch(v)
            Return Convert.ChangeType(Decimal.Truncate(x), clr, Inv)
        End Function

        Private Function Mismatch(ByVal v As Object) As Object
            Throw New InvalidCastException("The value " & Text(v) & " does not fit the column's type.")
        End Function

        Private Function IsNumber(ByVal v As Object) As Boolean
            Return TypeOf v Is Long OrElse TypeOf v Is Double
        End Function

        ' + when the operand types are known only from the values: text joins text, otherwise
        ' the text is read as a number (NULL when it isn't one).
        Friend Function Add(ByVal a As Object, ByVal b As Object) As Object
            If TypeOf a Is String AndAlso TypeOf b Is String Then Return CStr(a) & CStr(b)
            Dim x, y As Double
            If Not Double.TryParse(Text(a), NumberStyles.Float, Inv, x) OrElse Not Double.TryParse(Text(b), NumberStyles.Float, Inv, y) Then Return Nothing
            If TypeOf a Is Long AndAlso TypeOf b Is Long Then Return CLng(a) + CLng(b)
            Return x + y
        End Function

        ' CAST / CONVERT to text. kind is the source type: t datetime, dN decimal of scale N,
        ' f float, b bit; style is CONVERT's (106, 108, 120, else style 0), -1 for CAST.
        Friend Function ToText(ByVal v As Object, ByVal size As Long, ByVal kind As String, ByVal style As Long) As Object
            Dim s As String
            If kind = "t" Then
                Dim d = ToDate(v)
                If Not d.HasValue Then Return Nothing
                Select Case style
                    Case 106 : s = d.Value.ToString("dd MMM yyyy", Inv)
                    Case 108 : s = d.Value.ToString("HH:mm:ss", Inv)
                    Case 120 : s = d.Value.ToString("yyyy-MM-dd HH:mm:ss", Inv)
                    Case Else : s = String.Format(Inv, "{0:MMM} {1,2} {0:yyyy} {2,2}:{0:mm}{0:tt}", d.Value, d.Value.Day, (d.Value.Hour + 11) Mod 12 + 1)
                End Select
            ElseIf kind.StartsWith("d") AndAlso IsNumber(v) Then
                s = Convert.ToDecimal(v, Inv).ToString("F" & kind.Substring(1), Inv)
            ElseIf kind = "f" AndAlso IsNumber(v) Then
                s = Regex.Replace(Convert.ToDouble(v).ToString("G6", Inv), "E([+-])(\d+)", Function(m) "e" & m.Groups(1).Value & m.Groups(2).Value.PadLeft(3, "0"c))
            ElseIf kind = "b" AndAlso IsNumber(v) Then
                s = If(Convert.ToDouble(v) <> 0, "1", "0")
            Else
                s = Text(v)
            End If
            Return If(size > 0 AndAlso s.Length > size, s.Substring(0, CInt(size)), s)
        End Function

        Friend Function DatePart(ByVal part As String, ByVal v As Object, ByVal name As Boolean) As Object
            Dim d = ToDate(v)
            If Not d.HasValue Then Return Nothing
            Dim x = d.Value, n As Integer
            Select Case part
                Case "year", "yy", "yyyy" : n = x.Year
                Case "quarter", "qq", "q" : n = (x.Month + 2) \ 3
                Case "month", "mm", "m"
                    ' Month and day names here always come from the invariant culture, while SQL
                    ' Server's DATENAME follows the session's language setting.
                    If name Then Return Inv.DateTimeFormat.GetMonthName(x.Month)
                    n = x.Month
                Case "dayofyear", "dy", "y" : n = x.DayOfYear
                Case "day", "dd", "d" : n = x.Day
                Case "weekday", "dw"
                    If name Then Return Inv.DateTimeFormat.GetDayName(x.DayOfWeek)
                    n = x.DayOfWeek + 1
                Case "hour", "hh" : n = x.Hour
                Case "minute", "mi", "n" : n = x.Minute
                Case "second", "ss", "s" : n = x.Second
                ' The week and millisecond parts land here and give NULL, though SQL Server's
                ' DATEPART and DATENAME accept both.
                Case Else : Return Nothing
            End Select
            Return If(name, CObj(n.ToString(Inv)), n)
        End Function
    End Module

    ' The functions answer NULL when an argument is NULL, and also where SQL Server would raise a
    ' conversion error, since an exception must not cross SQLite.
    Friend MustInherit Class TSqlFunction
        Inherits SqliteFunction

        Public NotOverridable Overrides Function Invoke(ByVal args() As Object) As Object
            Try
                If args.Any(Function(a) a Is Nothing OrElse a Is DBNull.Value) Then Return DBNull.Value
                Return If(Run(args), DBNull.Value)
            Catch ex As Exception
                Return DBNull.Value
            End Try
        End Function

        Protected MustOverride Function Run(ByVal a() As Object) As Object
    End Class

    <SqliteFunction(Name:="getdate", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class FnGetDate
        Inherits TSqlFunction
        Protected Overrides Function Run(ByVal a() As Object) As Object
            ' Unlike SQL Server's GETDATE, which returns a datetime that keeps milliseconds, this
            ' stub drops the fraction of a second.
            Return DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function
    End Class

    ' LEN ignores trailing blanks.
    <SqliteFunction(Name:="len", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnLen
        Inherits TSqlFunction
        Protected Overrides Function Run(ByVal a() As Object) As Object
            Return Text(a(0)).TrimEnd(" "c).Length
        End Function
    End Class

    ' CHARINDEX(find, text[, start]) ignores case, as the default collation does.
    <SqliteFunction(Name:="charindex", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnCharIndex
        Inherits TSqlFunction
        Protected Overrides Function Run(ByVal a() As Object) As Object
            Dim find = Text(a(0)), s = Text(a(1))
            Dim start = If(a.Length > 2, Math.Max(1, CInt(a(2))), 1)
            If find = "" OrElse start > s.Length Then Return 0
            Return s.IndexOf(find, start - 1, StringComparison.OrdinalIgnoreCase) + 1
        End Function
    End Class

    ' SUBSTRING counts a start below 1 against the length, where SQLite's substr counts from the end.
    <SqliteFunction(Name:="substring", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class FnSubstring
        Inherits TSqlFunction
        Protected Overrides Function Run(ByVal a() As Object) As Object
            Dim s = Text(a(0)), start = CLng(a(1)), size = CLng(a(2))
            ' A negative length gives NULL here, while SQL Server's SUBSTRING raises an error for
            ' it.
            If size < 0 Then Return Nothing
            Dim first = Math.Max(start, 1), last = Math.Min(start + size - 1, s.Length)
            Return If(last < first, "", s.Substring(CInt(first - 1), CInt(last - first + 1)))
        End Function
    End Class

    <SqliteFunction(Name:="datename", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnDateName
        Inherits TSqlFunction
        Protected Overrides Function Run(ByVal a() As Object) As Object
            Return DatePart(CStr(a(0)), a(1), True)
        End Function
    End Class

    <SqliteFunction(Name:="datepart", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnDatePart
        Inherits TSqlFunction
        Protected Overrides Function Run(ByVal a() As Object) As Object
            Return DatePart(CStr(a(0)), a(1), False)
        End Function
    End Class

    <SqliteFunction(Name:="sqlce_str", Arguments:=4, FuncType:=FunctionType.Scalar)>
    Friend Class FnStr
        Inherits TSqlFunction
        Protected Overrides Function Run(ByVal a() As Object) As Object
            Return ToText(a(0), CLng(a(1)), CStr(a(2)), CLng(a(3)))
        End Function
    End Class

    <SqliteFunction(Name:="sqlce_dt", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnDate
        Inherits TSqlFunction
        Protected Overrides Function Run(ByVal a() As Object) As Object
            Dim d = ToDate(a(0))
            Return If(d.HasValue, DateText(d.Value), Nothing)
        End Function
    End Class

    <SqliteFunction(Name:="sqlce_dateadd", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnDateAdd
        Inherits TSqlFunction
        Protected Overrides Function Run(ByVal a() As Object) As Object
            Dim d = ToDate(a(0))
            Return If(d.HasValue, DateText(d.Value.AddDays(Convert.ToDouble(a(1)))), Nothing)
        End Function
    End Class

    <SqliteFunction(Name:="sqlce_add", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnAdd
        Inherits TSqlFunction
        Protected Overrides Function Run(ByVal a() As Object) As Object
            Return Add(a(0), a(1))
        End Function
    End Class

End Namespace
