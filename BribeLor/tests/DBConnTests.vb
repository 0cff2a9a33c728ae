' DBConn on the compact database: a fresh .sdf file in a temporary folder, named through the
' module variables the program reads.
<Collection("Database")>
Public Class DBConnTests
    Implements IDisposable

    ''' <summary>
    ''' Both fields are initialized before the constructor body runs. They therefore capture the
    ''' module values from before UseNewDatabasePath changes them, and Dispose puts them back.
    ''' </summary>
    Private ReadOnly mOldPath As String = CompactDatabasePath
    Private ReadOnly mOldConnection As String = ConnectionString_Compact

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test gets its own path and folder. The
    ''' Database collection keeps these tests from running alongside others that share the same
    ''' module variables.
    ''' </summary>
    Public Sub New()
        UseNewDatabasePath()
        CreateCompactDatabaseFolder()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The folder is deleted while CompactDatabasePath still names the test database. Restoring
        ' the path first would point the delete at the program's own folder.
        Directory.Delete(Path.GetDirectoryName(CompactDatabasePath), True)
        CompactDatabasePath = mOldPath
        ConnectionString_Compact = mOldConnection
    End Sub

    ''' <summary>
    ''' Checks the runtime type before the value. A column read back as Long where Integer is
    ''' expected fails on the type check rather than with a cast error.
    ''' </summary>
    Private Shared Sub Check(Of T)(ByVal expected As T, ByVal actual As Object)
        Assert.IsType(Of T)(actual)
        Assert.Equal(expected, DirectCast(actual, T))
    End Sub

    <Fact>
    Public Sub ColumnsOfSqlServerTypesReadBackTyped()
        Dim db As New DBConn
        db.Open()
        Try
            db.ExecuteNonQuery("Create Table [Sample] ([Code] bigint NULL)")
            For Each column In {"[Qty] int", "[Price] decimal(18,2)", "[Rate] float", "[Active] bit", "[Made] datetime", "[Name] nvarchar(50)", "[Notes] ntext", "[Logo] image"}
                db.ExecuteNonQuery("Alter Table [Sample] add " & column & " NULL")
            Next
            ' The image column gets its bytes through a parameter. The parameter is cleared before
            ' the next insert, because that statement names no parameter.
            db.AddParameter("@Logo", New Byte() {1, 2, 3})
            Assert.Equal(1, db.ExecuteNonQuery("Insert Into Sample Values (7, 3, 12.5, 1.5, 1, '2024-01-05 10:11:12', N'Apple', 'note', @Logo)"))
            db.ClearParameters()
            db.ExecuteNonQuery("Insert Into Sample (Code, Price, Name) Values (8, 100, 'Pear')")

            Dim ds As New DataSet
            ' FillDataSet returns the number of rows read. Ordering by Code puts code 7 at index 0
            ' and code 8 at index 1.
            Assert.Equal(2, db.FillDataSet(ds, "Sample", "Select * From Sample Order By Code"))
            Dim row = ds.Tables("Sample").Rows(0)
            ' Each SQL type maps to one .NET type: bigint to Long, int to Integer, decimal to
            ' Decimal, float to Double, bit to Boolean, datetime to Date, nvarchar and ntext to
            ' String, and image to Byte().
            Check(7L, row("Code"))
            Check(3, row("Qty"))
            Check(12.5D, row("Price"))
            Check(1.5, row("Rate"))
            Check(True, row("Active"))
            Check(#1/5/2024 10:11:12 AM#, row("Made"))
            Check("Apple", row("Name"))
            Check("note", row("Notes"))
            Assert.Equal(New Byte() {1, 2, 3}, DirectCast(row("Logo"), Byte()))
            ' Money keeps the column's two decimals.
            Assert.Equal("100.00", ds.Tables("Sample").Rows(1)("Price").ToString())
            Assert.Equal(DBNull.Value, ds.Tables("Sample").Rows(1)("Qty"))

            ' Text compares without regard to case, as SQL Server's default collation does.
            Check(12.5D, db.ExecuteScalar("Select Price From Sample Where Name='APPLE'"))
            Check(2, db.ExecuteScalar("Select Count(*) From Sample"))
            ' A matching row with a null column gives DBNull, while no matching row at all gives
            ' Nothing.
            Assert.Equal(DBNull.Value, db.ExecuteScalar("Select Qty From Sample Where Code=8"))
            Assert.Null(db.ExecuteScalar("Select Name From Sample Where Code=99"))
        Finally
            db.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RolledBackTransactionLeavesNoRow()
        Dim db As New DBConn
        db.Open()
        Try
            db.ExecuteNonQuery("Create Table [Sample] ([Code] bigint NULL, [Name] nvarchar(50) NULL)")
            db.BeginTransaction()
            db.ExecuteNonQuery("Insert Into Sample Values (1, 'only inside the transaction')")
            ' Inside the transaction the same connection sees its own uncommitted row.
            Check(1, db.ExecuteScalar("Select Count(*) From Sample"))
            db.RollbackTransaction()
            Assert.False(db.TransactionStarted)
            Check(0, db.ExecuteScalar("Select Count(*) From Sample"))
        Finally
            db.Close()
        End Try

        ' A second connection still finds the table, which was created before the transaction
        ' began, but not the rolled-back row.
        Dim other As New DBConn
        other.Open()
        Check(0, other.ExecuteScalar("Select Count(*) From Sample"))
        other.Close()
    End Sub
End Class
