' Wraps one connection and one reusable command for either SQL Server Compact or SQL Server,
' picking the provider from DatabaseMode when the object is built. Callers open the connection,
' may begin a transaction, add parameters, run queries, then commit or roll back and close. The
' string-based query methods all share the Cmd field, so parameters added with AddParameter stay
' on it until ClearParameters is called. Conn, Cmd and Trans are untyped Object fields, so their
' members bind at runtime to whichever provider is in use.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Public Class DBConn
    Public Conn
    Private Cmd
    Private Trans
    Private TransStarted As Boolean
    Private mDatabaseName As String
    Public strDatabase As String = ""
    Public Sub New()
        If DatabaseMode = DatabaseModes.SQLCompact Then

            Conn = New SqlCeConnection
            Cmd = New SqlCeCommand

            Conn.ConnectionString = ConnectionString_Compact

        Else

            Conn = New SqlClient.SqlConnection
            Cmd = New SqlClient.SqlCommand

            Conn.ConnectionString = ConnectionString_SQLServer
        End If

        Cmd.Connection = Conn
        TransStarted = False
    End Sub
    ''' <summary>
    ''' The provider still comes from DatabaseMode, so the supplied string must suit that provider.
    ''' </summary>
    Public Sub New(ByVal ConnectionString As String)
        If DatabaseMode = DatabaseModes.SQLCompact Then

            Conn = New SqlCeConnection
            Cmd = New SqlCeCommand

        Else

            Conn = New SqlClient.SqlConnection
            Cmd = New SqlClient.SqlCommand

        End If

        Conn.ConnectionString = ConnectionString
        Cmd.Connection = Conn
        TransStarted = False
    End Sub
    Public ReadOnly Property GetDatabaseName() As String
        Get
            ' Appending an empty string turns Nothing into "".
            Return mDatabaseName & ""
        End Get
    End Property
    Public Sub AddParameter(ByVal ParamterName As String, ByVal ParameterValue As Object)
        Cmd.Parameters.AddWithValue(ParamterName, ParameterValue)
    End Sub
    Public Sub ClearParameters()
        Cmd.Parameters.Clear()
    End Sub
    Public ReadOnly Property TransactionStarted As Boolean
        Get
            Return TransStarted
        End Get
    End Property
    Public Sub Open()
        ' The connection is opened only when it is not already open, so repeated calls are
        ' allowed.
        If Conn.State <> ConnectionState.Open Then
            Conn.Open()
        End If
    End Sub
    Public Sub Close()
        If Conn.State <> ConnectionState.Closed Then
            Conn.Close()
        End If
    End Sub
    ''' <summary>
    ''' Needs an open connection; later commands run through Cmd join this transaction.
    ''' </summary>
    Public Sub BeginTransaction(Optional ByVal IsolationLevel As IsolationLevel = IsolationLevel.ReadCommitted)
        Trans = Conn.BeginTransaction(IsolationLevel)
        Cmd.Transaction = Trans
        TransStarted = True
    End Sub
    Public Sub CommitTransaction()
        ' BeginTransaction must have run first, or Trans is Nothing.
        Trans.Commit()
        Cmd.Transaction = Nothing
        TransStarted = False
    End Sub
    Public Sub RollbackTransaction()
        ' Any error is swallowed; if Rollback throws, TransStarted stays True.
        Try
            Trans.Rollback()
            Cmd.Transaction = Nothing
            TransStarted = False
        Catch ex As Exception
            'Ignore Errors
        End Try
    End Sub
    Public Function ExecuteNonQuery(ByVal Query As String) As Integer

        ' Every "--" in the whole text, quoted values included, becomes "- -", so the SQL
        ' line-comment marker never reaches the server.
        Query = Query.Replace("--", "- -")

        Cmd.CommandText = Query
        ' A timeout of zero waits without limit.
        Cmd.CommandTimeout = 0

        Return Cmd.ExecuteNonQuery
    End Function
    ''' <summary>
    ''' Runs a fresh command on the shared connection; only each parameter's name and value are
    ''' copied, so the copy does not carry its type, size or direction.
    ''' </summary>
    Public Function ExecuteNonQuery(ByVal Command_Sql As SqlCommand, Optional ByVal ClearParameters As Boolean = True) As Integer

        Command_Sql.CommandText = Command_Sql.CommandText.Replace("--", "- -")

        Dim Cmd

        If DatabaseMode = DatabaseModes.SQLCompact Then

            Cmd = New SqlCeCommand

            Dim P As SqlParameter
            For Each P In Command_Sql.Parameters
                Dim CP As New SqlCeParameter(P.ParameterName, P.Value)
                CType(Cmd, SqlCeCommand).Parameters.Add(CP)
            Next

        Else

            Cmd = New SqlCommand

            Dim P As SqlParameter
            For Each P In Command_Sql.Parameters
                Dim CP As New SqlParameter(P.ParameterName, P.Value)
                CType(Cmd, SqlCommand).Parameters.Add(CP)
            Next

        End If

        Cmd.CommandType = CommandType.Text
        Cmd.CommandText = Command_Sql.CommandText
        Cmd.Connection = Conn
        Cmd.CommandTimeout = 0

        ' A command built here joins the open transaction only through this assignment.
        If TransStarted Then
            Cmd.Transaction = Trans
        End If

        Dim R As Integer
        R = Cmd.ExecuteNonQuery()

        ' With False, the caller's command keeps its parameters for reuse.
        If ClearParameters Then Cmd.Parameters.Clear() : Command_Sql.Parameters.Clear()

        Return R
    End Function
    Public Function ExecuteScalar(ByVal Query As String)

        Query = Query.Replace("--", "- -")

        Cmd.CommandText = Query
        Cmd.CommandTimeout = 0

        Return Cmd.ExecuteScalar()
    End Function
    Public Function FillDataSet(ByRef DataSet As Data.DataSet, ByVal TableName As String, ByVal Query As String) As Integer

        Query = Query.Replace("--", "- -")

        Cmd.CommandText = Query
        Cmd.CommandTimeout = 0

        Dim Da

        If DatabaseMode = DatabaseModes.SQLCompact Then
            Da = New SqlCeDataAdapter(Cmd)
        Else
            Da = New SqlDataAdapter(Cmd)
        End If

        ' Returns the number of rows added; a DataAdapter opens a closed connection for Fill and
        ' closes it again afterward.
        Return Da.Fill(DataSet, TableName)
    End Function
    Public Function ExecuteDataTable(ByVal Query As String) As DataTable

        Query = Query.Replace("--", "- -")

        Dim DS As New DataSet
        FillDataSet(DS, "Data", Query)
        ' The only table filled is the one named "Data", so it is at index zero.
        Return DS.Tables(0)

    End Function
End Class
