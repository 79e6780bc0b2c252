Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite
Imports Xunit

' Tests share the process's environment and forms, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The test run's data folder, $XDG_CONFIG_HOME/VisualCalendar, with a fresh VC_DAT.mdb made from
''' the shipped schema, as the start command makes it.
''' </summary>
Public Module TestDb
    Public Function NewDataFolder() As String
        Dim Home As String = Path.Combine(Path.GetTempPath(), "vc-tests-" & Process.GetCurrentProcess().Id)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Home)
        Dim Data As String = Path.Combine(Home, "VisualCalendar")
        If Directory.Exists(Data) Then Directory.Delete(Data, True)
        Directory.CreateDirectory(Path.Combine(Data, "grf"))
        Using Conn As New SqliteConnection("Data Source=" & Path.Combine(Data, "VC_DAT.mdb") & ";Version=3")
            Conn.Open()
            Using Cmd As New SqliteCommand(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VC_DAT.sql")), Conn)
                Cmd.ExecuteNonQuery()
            End Using
        End Using
        Return Data
    End Function

    ''' <summary>Runs SQL on the test database directly, to arrange or check rows.</summary>
    Public Function Sql(ByVal Text As String) As Object
        Using Conn As New SqliteConnection("Data Source=" & Path.Combine(Environment.GetEnvironmentVariable("XDG_CONFIG_HOME"), "VisualCalendar", "VC_DAT.mdb") & ";Version=3")
            Conn.Open()
            Using Cmd As New SqliteCommand(Text, Conn)
                Return Cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Called after a VisualCalendar is closed or disposed. Its Dispose ends with Application.Exit,
    ''' whose quit messages come back through the X server a little later and would end the next
    ''' dialog's loop at once. A call posted after them runs once they have all been taken here.
    ''' </summary>
    Public Sub TakeQuits()
        Dim Taken As Boolean
        Using Anchor As New Control()
            Anchor.CreateControl()
            Anchor.BeginInvoke(New MethodInvoker(Sub() Taken = True))
            Do Until Taken
                Application.DoEvents()
            Loop
        End Using
    End Sub

    ''' <summary>A private field of a form or class, read or (with a value) replaced.</summary>
    Public Function Field(ByVal Target As Object, ByVal Name As String, Optional ByVal Value As Object = Nothing) As Object
        Dim Info As FieldInfo = Target.GetType().GetField(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        If Value IsNot Nothing Then Info.SetValue(Target, Value)
        Return Info.GetValue(Target)
    End Function
End Module

''' <summary>
''' VcDb connected to the test database, recording each message code instead of showing a box,
''' and answering Fnc_LM_Message with Answer.
''' </summary>
Public Class TestVcDb
    Inherits VcForm.VcDb

    Public ReadOnly Codes As New List(Of String)
    Public Answer As Integer = MsgBoxResult.Yes

    Public Sub New(Optional ByVal pStrUserId As String = Nothing)
        MyBase.New(pStrUserId)
        Dim Para As grObjDbConn_Para = PpObjDbConnPara
        Fnc_LD_DbConnLD(Para, True)
        PpObjDbConnPara = Para
    End Sub

    Public Overrides Sub Sub_LM_Message(ByVal pStrErrNo As String, Optional ByVal pStrFuncName As String = "", Optional ByVal pStrValue As String = "")
        Codes.Add(pStrErrNo)
    End Sub

    Public Overrides Function Fnc_LM_Message(ByVal pStrErrNo As String, Optional ByVal pStrFuncName As String = "", Optional ByVal pStrValue As String = "") As Integer
        Codes.Add(pStrErrNo)
        Return Answer
    End Function
End Class
