' Stand-in for SQL Server Compact's SqlCeConnection and SqlCeTransaction (System.Data.SqlServerCe).
' The .sdf file named by Data Source is a SQLite database, opened through Mono.Data.Sqlite and
' created when missing.
Imports System.IO
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public Class SqlCeConnection
        ' Seconds a statement waits for another connection's lock, as SQL CE's default lock timeout.
        Friend Const LockTimeout As Integer = 2

        Private Shared ReadOnly Catalogs As New Dictionary(Of String, KeyValuePair(Of Long, Dictionary(Of String, String)))
        ' SQLite lets one connection write a file at a time. SQL CE locks only what a transaction
        ' touches, so a write on another connection of the same thread, while this file's
        ' transaction is open, runs on the transaction's connection instead of waiting for it.
        Private Shared ReadOnly Writers As New Dictionary(Of String, SqlCeConnection)
        Private mWriterThread As Integer
        Private mColumns As Dictionary(Of String, String)

        Friend Db As SqliteConnection
        Friend Transaction As SqlCeTransaction
        Friend FilePath As String

        Public Property ConnectionString As String = ""

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Db Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Sub Open()
            If Db IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim b As New Common.DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
            Dim source As Object = Nothing
            If Not b.TryGetValue("Data Source", source) AndAlso Not b.TryGetValue("DataSource", source) Then
                Throw New ArgumentException("The connection string has no Data Source.")
            End If
            FilePath = CStr(source)
            If Path.DirectorySeparatorChar = "/"c Then FilePath = FilePath.Replace("\"c, "/"c)
            Dim s As New SqliteConnectionStringBuilder With {.DataSource = FilePath}
            Db = New SqliteConnection(s.ConnectionString)
            Db.Open()
        End Sub

        Public Sub Close()
            If Db Is Nothing Then Return
            EndWrite()
            Db.Dispose()
            Db = Nothing
            Transaction = Nothing
        End Sub

        ' The connection a write of this one runs on: its own, or the one holding this file's open
        ' transaction on the same thread.
        Friend Function WriteDb() As SqliteConnection
            If Transaction Is Nothing Then
                SyncLock Writers
                    Dim w As SqlCeConnection = Nothing
                    If Writers.TryGetValue(FilePath, w) AndAlso w.mWriterThread = Threading.Thread.CurrentThread.ManagedThreadId Then Return w.Db
                End SyncLock
            End If
            Return Db
        End Function

        Friend Sub EndWrite()
            SyncLock Writers
                Dim w As SqlCeConnection = Nothing
                If Writers.TryGetValue(FilePath, w) AndAlso w Is Me Then Writers.Remove(FilePath)
            End SyncLock
        End Sub

        Public Function BeginTransaction(ByVal isolationLevel As IsolationLevel) As SqlCeTransaction
            If Db Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            Exec("BEGIN")
            Transaction = New SqlCeTransaction(Me)
            mWriterThread = Threading.Thread.CurrentThread.ManagedThreadId
            SyncLock Writers
                Writers(FilePath) = Me
            End SyncLock
            Return Transaction
        End Function

        Friend Sub Exec(ByVal sql As String)
            Using c As New SqliteCommand(sql, Db)
                c.CommandTimeout = LockTimeout
                c.ExecuteNonQuery()
            End Using
        End Sub

        ' The declared SQL Server type of a column, by table.column or by name over all tables;
        ' Nothing when unknown or when tables declare the name with different kinds of type.
        Friend Function ColumnType(ByVal name As String) As String
            If mColumns Is Nothing Then
                Dim version As Long
                Using c As New SqliteCommand("PRAGMA schema_version", Db)
                    version = CLng(c.ExecuteScalar())
                End Using
                SyncLock Catalogs
                    Dim entry As KeyValuePair(Of Long, Dictionary(Of String, String)) = Nothing
                    If Not Catalogs.TryGetValue(FilePath, entry) OrElse entry.Key <> version Then
                        entry = New KeyValuePair(Of Long, Dictionary(Of String, String))(version, LoadColumns())
                        Catalogs(FilePath) = entry
                    End If
                    mColumns = entry.Value
                End SyncLock
            End If
            Dim t As String = Nothing
            mColumns.TryGetValue(name, t)
            Return If(t = "?", Nothing, t)
        End Function

        Friend Sub ForgetColumns()
            mColumns = Nothing
        End Sub

        Private Function LoadColumns() As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Using c As New SqliteCommand("SELECT p.name, p.type, m.name FROM sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type = 'table'", Db)
                Using r = c.ExecuteReader()
                    While r.Read()
                        Dim name = r.GetString(0), t = TSql.Norm(r.GetValue(1).ToString())
                        d(r.GetString(2) & "." & name) = t
                        Dim old As String = Nothing
                        If Not d.TryGetValue(name, old) OrElse old <> t Then d(name) = TSql.Merge(old, t)
                    End While
                End Using
            End Using
            Return d
        End Function
    End Class

    Public Class SqlCeTransaction
        Private mConnection As SqlCeConnection

        Friend Sub New(ByVal connection As SqlCeConnection)
            mConnection = connection
        End Sub

        Public Sub Commit()
            Finish("COMMIT")
        End Sub

        Public Sub Rollback()
            Finish("ROLLBACK")
        End Sub

        ' A failed COMMIT leaves the transaction open, so it can still be rolled back.
        Private Sub Finish(ByVal sql As String)
            If mConnection Is Nothing OrElse mConnection.Transaction IsNot Me Then
                Throw New InvalidOperationException("This SqlCeTransaction has completed; it is no longer usable.")
            End If
            mConnection.Exec(sql)
            mConnection.EndWrite()
            mConnection.Transaction = Nothing
            mConnection = Nothing
        End Sub
    End Class

End Namespace
