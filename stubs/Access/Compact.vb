' Stand-in for the Jet engine's compaction through JRO (JetEngine) and DAO (DBEngine): the
' compacted copy of a SQLite ".mdb" file is written with VACUUM INTO, which fails when the
' destination already exists.
Imports System.Data.OleDb
Imports System.IO

Namespace JRO
    Public Interface JetEngine
        Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
    End Interface

    Public Class JetEngineClass
        Implements JetEngine

        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String) Implements JetEngine.CompactDatabase
            Dim Dest As New OleDbConnectionStringBuilder With {.ConnectionString = Destconnection}
            Compactor.Compact(SourceConnection, Dest.DataSource)
        End Sub
    End Class

    Friend Module Compactor
        Friend Sub Compact(ByVal SourceConnection As String, ByVal DestPath As String)
            Dim Target As String = DestPath.Replace("\", "/")
            If File.Exists(Target) Then Throw New IOException("Database '" & DestPath & "' already exists.")
            Using Conn As New OleDbConnection(SourceConnection)
                Conn.Open()
                Using Cmd As New Mono.Data.Sqlite.SqliteCommand("VACUUM INTO @dest", Conn.Inner)
                    Cmd.Parameters.AddWithValue("@dest", Target)
                    Cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub
    End Module
End Namespace

Namespace Microsoft.Office.Interop.Access.Dao
    Public Enum DatabaseTypeEnum
        dbVersion120 = 128
    End Enum

    Public Interface _DBEngine
        Sub CompactDatabase(ByVal SrcName As String, ByVal DstName As String, Optional ByVal DstLocale As Object = Nothing, Optional ByVal Options As Object = Nothing, Optional ByVal SrcLocale As Object = Nothing)
    End Interface

    Public Class DBEngineClass
        Implements _DBEngine

        ''' <summary>
        ''' DstLocale, Options and SrcLocale are ignored here, whereas DAO's CompactDatabase uses
        ''' them for the copy's collating order and password, for its version or encryption, and for
        ''' the source password.
        ''' </summary>
        Public Sub CompactDatabase(ByVal SrcName As String, ByVal DstName As String, Optional ByVal DstLocale As Object = Nothing, Optional ByVal Options As Object = Nothing, Optional ByVal SrcLocale As Object = Nothing) Implements _DBEngine.CompactDatabase
            JRO.Compactor.Compact("Provider=" & OleDbConnection.Providers(0) & ";Data Source=" & SrcName, DstName)
        End Sub
    End Class
End Namespace
