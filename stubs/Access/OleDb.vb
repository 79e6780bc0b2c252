' Stand-in for System.Data.OleDb with the Access database engine behind it (Jet / ACE OLE DB
' providers). An ".mdb" file is a SQLite database here, opened through Mono.Data.Sqlite; the Jet
' SQL that the programs write is turned into SQLite SQL. Only the members the programs call exist.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        ' The providers this engine serves; any other name fails at Open.
        Friend Shared ReadOnly Providers As String() = {"Microsoft.ACE.OLEDB.12.0", "Microsoft.Jet.OLEDB.4.0"}
        Friend Const PasswordTable As String = "MSysPassword"

        Public Property ConnectionString As String
        Friend Inner As SqliteConnection
        Friend Pending As OleDbTransaction

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Sub Open()
            Dim Build As New OleDbConnectionStringBuilder With {.ConnectionString = ConnectionString}
            If Array.IndexOf(Providers, Build.Provider) < 0 Then
                Throw New InvalidOperationException("The '" & Build.Provider & "' provider is not registered on the local machine.")
            End If
            Dim FilePath As String = Build.DataSource.Replace("\", "/")
            ' Here a missing file raises FileNotFoundException, a wrong password
            ' InvalidOperationException and a failing statement SqliteException. The Jet and ACE
            ' providers raise OleDbException for these, so a Catch of OleDbException alone does
            ' not see them here.
            If Not File.Exists(FilePath) Then
                Throw New FileNotFoundException("Could not find file '" & Build.DataSource & "'.", Build.DataSource)
            End If
            Dim Conn As New SqliteConnection("Data Source=" & FilePath & ";Version=3;FailIfMissing=True")
            Conn.Open()
            Dim Given As Object = Build.Item("Jet OLEDB:Database Password")
            Dim Stored As String = ReadPassword(Conn)
            If Stored IsNot Nothing AndAlso Stored <> CStr(If(Given, "")) Then
                Conn.Close()
                Throw New InvalidOperationException("Not a valid password.")
            End If
            Inner = Conn
        End Sub

        Private Shared Function ReadPassword(ByVal Conn As SqliteConnection) As String
            Using Cmd As New SqliteCommand("SELECT PWD FROM sqlite_master LEFT JOIN " & PasswordTable & " WHERE sqlite_master.name = '" & PasswordTable & "'", Conn)
                Try
                    Dim Value As Object = Cmd.ExecuteScalar()
                    If Value Is Nothing OrElse IsDBNull(Value) Then Return Nothing
                    Return CStr(Value)
                Catch ex As SqliteException
                    Return Nothing
                End Try
            End Using
        End Function

        ' ALTER DATABASE PASSWORD <new> <old>: NULL stands for no password.
        Friend Sub ChangePassword(ByVal NewPassword As String, ByVal OldPassword As String)
            If CStr(If(ReadPassword(Inner), "")) <> CStr(If(OldPassword, "")) Then
                Throw New InvalidOperationException("Not a valid password.")
            End If
            Using Cmd As New SqliteCommand("CREATE TABLE IF NOT EXISTS " & PasswordTable & " (PWD TEXT); DELETE FROM " & PasswordTable & ";", Inner)
                Cmd.ExecuteNonQuery()
            End Using
            If NewPassword IsNot Nothing Then
                Using Cmd As New SqliteCommand("INSERT INTO " & PasswordTable & " (PWD) VALUES (@pwd)", Inner)
                    Cmd.Parameters.AddWithValue("@pwd", NewPassword)
                    Cmd.ExecuteNonQuery()
                End Using
            End If
        End Sub

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand(Nothing, Me)
        End Function

        ' One transaction at a time, as with Jet: SQLite would nest a second one into the first.
        Public Function BeginTransaction() As OleDbTransaction
            If Pending IsNot Nothing Then Throw New InvalidOperationException("OleDbConnection does not support parallel transactions.")
            Pending = New OleDbTransaction(Inner.BeginTransaction(), Me)
            Return Pending
        End Function

        Public Sub Close()
            Pending = Nothing
            If Inner IsNot Nothing Then
                Inner.Close()
                Inner.Dispose()
                Inner = Nothing
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OleDbTransaction
        Friend Inner As SqliteTransaction
        Private ReadOnly Owner As OleDbConnection

        Friend Sub New(ByVal Inner As SqliteTransaction, ByVal Owner As OleDbConnection)
            Me.Inner = Inner
            Me.Owner = Owner
        End Sub

        Public Sub Commit()
            Owner.Pending = Nothing
            Inner.Commit()
        End Sub

        Public Sub Rollback()
            Owner.Pending = Nothing
            Inner.Rollback()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Private Function Prepare() As SqliteCommand
            If Connection Is Nothing OrElse Connection.Inner Is Nothing Then
                Throw New InvalidOperationException("ExecuteReader requires an open and available Connection.")
            End If
            Dim Cmd As New SqliteCommand(ToSqlite(CommandText), Connection.Inner)
            ' A command run without Transaction, while its connection has one pending, still goes
            ' ahead here and joins that transaction on the shared SQLite connection. OleDb instead
            ' throws InvalidOperationException, saying the command must have the pending
            ' transaction.
            If Transaction IsNot Nothing Then Cmd.Transaction = Transaction.Inner
            Return Cmd
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Dim Cmd As SqliteCommand = Prepare()
            Return New OleDbDataReader(Cmd.ExecuteReader(), Cmd, Nothing)
        End Function

        Public Function ExecuteNonQuery() As Integer
            ' Jet and ACE set or remove a database password only on a connection opened
            ' exclusively, while this stub changes it on any open connection.
            Dim Alter As Match = Regex.Match(CommandText, "^\s*ALTER\s+DATABASE\s+PASSWORD\s+(\S+)\s+(\S+)\s*;?\s*$", RegexOptions.IgnoreCase)
            If Alter.Success Then
                Connection.ChangePassword(PasswordOf(Alter.Groups(1).Value), PasswordOf(Alter.Groups(2).Value))
                Return 0
            End If
            Using Cmd As SqliteCommand = Prepare()
                Return Cmd.ExecuteNonQuery()
            End Using
        End Function

        Private Shared Function PasswordOf(ByVal Word As String) As String
            If Word.ToUpperInvariant() = "NULL" Then Return Nothing
            Return Word.Trim("["c, "]"c)
        End Function

        ' Jet SQL to SQLite: a bare INDEX column is bracketed, and "DELETE t.col FROM t" loses its
        ' column list. String literals and bracketed names are kept as they are.
        Friend Shared Function ToSqlite(ByVal Sql As String) As String
            Dim Text As String = Regex.Replace(Sql, "^\s*DELETE\s+[\w.]+\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
            Return Regex.Replace(Text, "'(?:[^']|'')*'|\[[^\]]*\]|\bINDEX\b",
                Function(M As Match) If(M.Value.ToUpperInvariant() = "INDEX", "[" & M.Value & "]", M.Value), RegexOptions.IgnoreCase)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly Inner As SqliteDataReader
        Private ReadOnly Command As SqliteCommand
        Private ReadOnly Owner As SqliteConnection

        Friend Sub New(ByVal Inner As SqliteDataReader, ByVal Command As SqliteCommand, ByVal Owner As SqliteConnection)
            Me.Inner = Inner
            Me.Command = Command
            Me.Owner = Owner
        End Sub

        Public Function Read() As Boolean
            Return Inner.Read()
        End Function

        Public ReadOnly Property FieldCount As Integer
            Get
                Return Inner.FieldCount
            End Get
        End Property

        ' Whole numbers come back as Integer where they fit, as Jet's Long columns do.
        Private Shared Function Jet(ByVal Value As Object) As Object
            If TypeOf Value Is Long AndAlso CLng(Value) >= Integer.MinValue AndAlso CLng(Value) <= Integer.MaxValue Then
                Return CInt(Value)
            End If
            Return Value
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Jet(Inner.GetValue(Inner.GetOrdinal(name)))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return Jet(Inner.GetValue(ordinal))
            End Get
        End Property

        Public Function GetString(ByVal ordinal As Integer) As String
            Return Inner.GetString(ordinal)
        End Function

        Public Sub Close()
            If Not Inner.IsClosed Then Inner.Close()
            Command.Dispose()
            If Owner IsNot Nothing Then Owner.Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    ' Keys and values of "key=value;..." with the keys in any case.
    Public Class OleDbConnectionStringBuilder
        Private ReadOnly Values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly Keys As New List(Of String)

        Public Property ConnectionString As String
            Get
                Return String.Join(";", Keys.Select(Function(K) K & "=" & Values(K)))
            End Get
            Set(ByVal value As String)
                Values.Clear()
                Keys.Clear()
                ' Values are split at every semicolon and keep any quotes, and a part without "="
                ' is dropped. The OleDb builder honors quoted values and rejects a malformed
                ' string with ArgumentException.
                For Each Pair As String In value.Split(";"c)
                    Dim At As Integer = Pair.IndexOf("="c)
                    If At > 0 Then Item(Pair.Substring(0, At).Trim()) = Pair.Substring(At + 1).Trim()
                Next
            End Set
        End Property

        Default Public Property Item(ByVal keyword As String) As Object
            Get
                Dim Value As String = Nothing
                Values.TryGetValue(keyword, Value)
                Return Value
            End Get
            Set(ByVal value As Object)
                If Not Values.ContainsKey(keyword) Then Keys.Add(keyword)
                Values(keyword) = CStr(value)
            End Set
        End Property

        Public Property Provider As String
            Get
                Return CStr(If(Item("Provider"), ""))
            End Get
            Set(ByVal value As String)
                Item("Provider") = value
            End Set
        End Property

        Public Property DataSource As String
            Get
                Return CStr(If(Item("Data Source"), ""))
            End Get
            Set(ByVal value As String)
                Item("Data Source") = value
            End Set
        End Property
    End Class

    Public NotInheritable Class OleDbEnumerator
        ' One row for each provider served, its name in column 0 (SOURCES_NAME).
        Public Shared Function GetRootEnumerator() As OleDbDataReader
            ' OleDb lists every provider registered on the machine, with further columns such as
            ' SOURCES_DESCRIPTION, while this one always gives these two names and nothing more.
            Dim Conn As New SqliteConnection("Data Source=:memory:;Version=3")
            Conn.Open()
            Dim Cmd As New SqliteCommand("SELECT @p0 AS SOURCES_NAME UNION ALL SELECT @p1", Conn)
            For I As Integer = 0 To OleDbConnection.Providers.Length - 1
                Cmd.Parameters.AddWithValue("@p" & I, OleDbConnection.Providers(I))
            Next
            Return New OleDbDataReader(Cmd.ExecuteReader(), Cmd, Conn)
        End Function
    End Class

End Namespace
