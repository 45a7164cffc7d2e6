' Stand-in for System.Data.SQLite (SQLiteConnection, SQLiteCommand, SQLiteParameter, SQLiteDataAdapter,
' SQLiteTransaction): the served package has no native part that loads under Mono on Linux, so these hand
' on to Mono's own provider Mono.Data.Sqlite (libmono-sqlite4.0-cil, on the system's libsqlite3).
' SetPassword encrypts nothing: no served SQLite build has the encryption codec, the database ships unencrypted.

''' <summary>
''' A connection to an SQLite database file.
''' </summary>
Public Class SQLiteConnection
    Implements IDisposable

    Friend ReadOnly Inner As New MDS.SqliteConnection

    Private mConnectionString As String = ""

    ''' <summary>
    ''' The connection string as given. "Data Source" paths written with backslashes are opened with the
    ''' system's separator, and New=False (do not create a missing file) opens with FailIfMissing.
    ''' </summary>
    Public Property ConnectionString As String
        Get
            Return mConnectionString
        End Get
        Set(value As String)
            mConnectionString = If(value, "")
            Dim parts As New List(Of String)
            For Each part As String In mConnectionString.Split(";"c)
                Dim kv() As String = part.Split(New Char() {"="c}, 2)
                If kv.Length <> 2 Then Continue For
                Dim key As String = kv(0).Trim()
                Dim val As String = kv(1).Trim()
                If String.Compare(key, "Data Source", True) = 0 Then
                    val = val.Replace("\"c, IO.Path.DirectorySeparatorChar)
                ElseIf String.Compare(key, "New", True) = 0 Then
                    key = "FailIfMissing"
                    val = If(String.Compare(val, "True", True) = 0, "False", "True")
                ElseIf String.Compare(key, "Compress", True) = 0 Then
                    Continue For
                End If
                parts.Add(key & "=" & val)
            Next
            Inner.ConnectionString = String.Join(";", parts)
        End Set
    End Property

    ''' <summary>
    ''' Encrypts nothing: the database is a plain SQLite file.
    ''' </summary>
    Public Sub SetPassword(ByVal password As String)
    End Sub

    ''' <summary>
    ''' Opens the database file.
    ''' </summary>
    Public Sub Open()
        Inner.Open()
    End Sub

    ''' <summary>
    ''' Starts a transaction on this connection.
    ''' </summary>
    Public Function BeginTransaction() As SQLiteTransaction
        Return New SQLiteTransaction(Inner.BeginTransaction())
    End Function

    ''' <summary>
    ''' A command on this connection.
    ''' </summary>
    Public Function CreateCommand() As SQLiteCommand
        Return New SQLiteCommand(Inner.CreateCommand())
    End Function

    ''' <summary>
    ''' Closes the connection.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Inner.Dispose()
    End Sub
End Class

''' <summary>
''' A transaction of one connection.
''' </summary>
Public Class SQLiteTransaction
    Private ReadOnly Inner As MDS.SqliteTransaction

    Friend Sub New(ByVal tran As MDS.SqliteTransaction)
        Inner = tran
    End Sub

    ''' <summary>
    ''' Commits the transaction.
    ''' </summary>
    Public Sub Commit()
        Inner.Commit()
    End Sub

    ''' <summary>
    ''' Rolls the transaction back.
    ''' </summary>
    Public Sub Rollback()
        Inner.Rollback()
    End Sub
End Class

''' <summary>
''' One SQL statement with its parameters.
''' </summary>
Public Class SQLiteCommand
    Implements IDisposable

    Friend ReadOnly Inner As MDS.SqliteCommand

    ''' <summary>
    ''' The statement's parameters.
    ''' </summary>
    Public ReadOnly Parameters As SQLiteParameterCollection

    Friend Sub New(ByVal cmd As MDS.SqliteCommand)
        Inner = cmd
        Parameters = New SQLiteParameterCollection(cmd)
    End Sub

    ''' <summary>
    ''' The SQL text.
    ''' </summary>
    Public Property CommandText As String
        Get
            Return Inner.CommandText
        End Get
        Set(value As String)
            Inner.CommandText = value
        End Set
    End Property

    ''' <summary>
    ''' Runs the statement and returns the number of rows changed.
    ''' </summary>
    Public Function ExecuteNonQuery() As Integer
        Return Inner.ExecuteNonQuery()
    End Function

    ''' <summary>
    ''' Frees the statement.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Inner.Dispose()
    End Sub
End Class

''' <summary>
''' The parameters of a command.
''' </summary>
Public Class SQLiteParameterCollection
    Private ReadOnly Cmd As MDS.SqliteCommand

    Friend Sub New(ByVal cmd As MDS.SqliteCommand)
        Me.Cmd = cmd
    End Sub

    ''' <summary>
    ''' Adds the parameters to the command.
    ''' </summary>
    Public Sub AddRange(ByVal values() As SQLiteParameter)
        For Each p As SQLiteParameter In values
            Cmd.Parameters.Add(p.Inner)
        Next
    End Sub
End Class

''' <summary>
''' A named value bound into a statement.
''' </summary>
Public Class SQLiteParameter
    Friend ReadOnly Inner As MDS.SqliteParameter

    ''' <summary>
    ''' A parameter with its name (e.g. "@Form") and value.
    ''' </summary>
    Public Sub New(ByVal parameterName As String, ByVal value As Object)
        Inner = New MDS.SqliteParameter(parameterName, value)
    End Sub
End Class

''' <summary>
''' Fills a DataSet from a SELECT statement.
''' </summary>
Public Class SQLiteDataAdapter
    Implements IDisposable

    Private ReadOnly Inner As MDS.SqliteDataAdapter

    ''' <summary>
    ''' The SELECT command.
    ''' </summary>
    Public ReadOnly SelectCommand As SQLiteCommand

    ''' <summary>
    ''' An adapter for the statement on the connection.
    ''' </summary>
    Public Sub New(ByVal commandText As String, ByVal connection As SQLiteConnection)
        Inner = New MDS.SqliteDataAdapter(commandText, connection.Inner)
        SelectCommand = New SQLiteCommand(Inner.SelectCommand)
    End Sub

    ''' <summary>
    ''' Adds the result as a table of the DataSet and returns the row count.
    ''' </summary>
    Public Function Fill(ByVal ds As DataSet) As Integer
        Return Inner.Fill(ds)
    End Function

    ''' <summary>
    ''' Frees the adapter.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Inner.Dispose()
    End Sub
End Class
