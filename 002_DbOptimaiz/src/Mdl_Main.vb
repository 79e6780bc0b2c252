' Compacts an Access database file named on the command line, then replaces the original with the
' compacted copy. Main reads an argument of the form title|database and stores the title on the
' shared Lib_DB helper. It quits when another copy of this process is running, passes the
' parameters to Fnc_LD_DbConnLD and then Fnc_LD_DbConnDispose, waits one second, and calls
' Fnc_LD_DbOptimize. That method uses JRO when the provider string contains Jet and DAO otherwise,
' and both write Optimize.mdb beside the source. A failed run ends with exit code 100.
Option Strict On
Option Explicit On
Option Compare Binary

Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices

Imports JRO
Imports DAO = Microsoft.Office.Interop.Access.Dao

Module Mdl_Main

    Public grObjCalendarIndex   As Array
    ''' <summary>
    ''' Name of this executable's process, set in Main and used to count running copies of it.
    ''' </summary>
    Private prStrProcName       As String

    Private prLib_DB        As New Cls.Lib_DB

    Public Sub Main(ByVal CmdArgs() As String)
        Dim L_Boo_ChkStat   As Boolean
        Dim L_Str_DbName    As String
        Dim L_Obj_DbPara    As Cls.Lib_DB.grObjDbConn_Para

        L_Obj_DbPara = New Cls.Lib_DB.grObjDbConn_Para()

        Try
            Dim L_Str_TmpArg As String = Nothing
            prStrProcName = Process.GetCurrentProcess.ProcessName
            If CmdArgs.Length > 0 Then
                For Each L_Str_TmpArg In CmdArgs
                    ' Every argument must be non-empty and contain a pipe. Any bad one aborts the
                    ' run, and the Finally block then sets exit code 100 because L_Boo_ChkStat is
                    ' still False.
                    If L_Str_TmpArg = "" Or InStr(L_Str_TmpArg, "|") = 0 Then
                        prLib_DB.Sub_LF_LogOutPut(Nothing, L_Str_TmpArg & " :Nothing DBName or Pass Command")
                        Exit Sub
                    End If
                Next
            Else
                ' With no arguments L_Str_TmpArg is still Nothing, so only the message text is
                ' logged.
                prLib_DB.Sub_LF_LogOutPut(Nothing, L_Str_TmpArg & " :Nothing DBName And Pass Command")
                Exit Sub
            End If

            'ﾀｲﾄﾙ設定
            prLib_DB.grStrApricationName = Split(L_Str_TmpArg, "|")(0)
            ' Only the last argument is used after the loop. For App|Data.mdb the title is App and
            ' the database name is Data.mdb, and any text after a second pipe is ignored.
            L_Str_DbName = Split(L_Str_TmpArg, "|")(1)

            'DB参照ｾｯﾄ
            L_Obj_DbPara.StrMdbName = L_Str_DbName

            '二重起動ﾁｪｯｸ
            If UBound(Process.GetProcessesByName(prStrProcName)) > 0 Then
                End
            End If

            'MDBｺﾝﾊﾞｰﾄ
            prLib_DB.Fnc_LD_DbConnLD(L_Obj_DbPara, True)
            ' The connection is disposed before compaction starts, with a one-second pause in
            ' between.
            prLib_DB.Fnc_LD_DbConnDispose(L_Obj_DbPara)
            Thread.Sleep(1000)
            'ﾃﾞｰﾀﾍﾞｰｽ最適化

            L_Boo_ChkStat = Fnc_LD_DbOptimize(L_Obj_DbPara, L_Str_DbName)
        Catch ex As Exception
            prLib_DB.Sub_LF_LogOutPut(ex, "")
        Finally
            ' L_Boo_ChkStat stays False on a bad argument, an exception or a failed compaction, so
            ' each of these ends with exit code 100.
            If L_Boo_ChkStat = False Then Environment.ExitCode = 100
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when compaction succeeded and the compacted file has replaced the source;
    ''' the database name is resolved against the application data folder.
    ''' </summary>
    Public Function Fnc_LD_DbOptimize(ByVal pObjDbConnPara As Cls.Lib_DB.grObjDbConn_Para, ByVal pStrDbName As String) As Boolean
        Dim L_Str_SrcPath   As String
        Dim L_Str_SrcDbName As String
        Dim L_Str_DstDbName As String

        Dim L_Str_SrcDbConn As String
        Dim L_Str_DstDbConn As String

        Dim L_Boo_Conv      As Boolean = False

        Try
            Fnc_LD_DbOptimize = False

            L_Str_SrcPath = prLib_DB.Fnc_LF_GetAppDataPath(False)
            L_Str_SrcDbName = L_Str_SrcPath & "\" & pStrDbName
            L_Str_DstDbName = L_Str_SrcPath & "\" & "Optimize.mdb"
            L_Str_SrcDbConn = "Provider=" & pObjDbConnPara.OleNameVersion & ";Data Source=" & L_Str_SrcDbName
            L_Str_DstDbConn = "Provider=" & pObjDbConnPara.OleNameVersion & ";Data Source=" & L_Str_DstDbName

            ' InStr is case-sensitive under Option Compare Binary. A Jet provider gets the full
            ' connection strings, and any other provider gets plain file paths for DAO.
            If InStr(L_Str_SrcDbConn, "Jet") > 0 Then
                L_Boo_Conv = Fnc_LD_DbOptimize32(L_Str_SrcDbConn, L_Str_DstDbConn)
            Else
                L_Boo_Conv = Fnc_LD_DbOptimize64(L_Str_SrcDbName, L_Str_DstDbName)
            End If

            ' On failure the jump skips the file swap, so the source stays in place and False is
            ' returned.
            If L_Boo_Conv = False Then GoTo MDB_NG

            ' The source is deleted first because File.Move throws when the destination name
            ' already exists; if the move then fails, the exception is logged and False is
            ' returned.
            Kill(L_Str_SrcDbName)
            File.Move(L_Str_DstDbName, L_Str_SrcDbName)

            Fnc_LD_DbOptimize = True

        Catch ex As Exception
            prLib_DB.Sub_LF_LogOutPut(ex, "")
        End Try

MDB_NG:

    End Function

    ''' <summary>
    ''' Compacts through JRO's JetEngine, which takes full connection strings for both source and
    ''' destination.
    ''' </summary>
    Private Function Fnc_LD_DbOptimize32(ByVal pStrOldDb As String, ByVal pStrNewDb As String) As Boolean
        Dim L_Obj_DbEng As JetEngine = Nothing

        Try
            Fnc_LD_DbOptimize32 = False

            '32bit(Jet4.0)
            L_Obj_DbEng = New JetEngineClass

            '現在のデータベースから新しく作成するデータベースへ
            L_Obj_DbEng.CompactDatabase(pStrOldDb, pStrNewDb)

            Fnc_LD_DbOptimize32 = True

        Catch ex As Exception
            prLib_DB.Sub_LF_LogOutPut(ex, "")
        Finally
            'ワーキングセットの開放
            If L_Obj_DbEng Is Nothing = False Then

                ' The COM engine is released explicitly in Finally, so it is freed whether or not
                ' compaction threw.
                If Marshal.IsComObject(L_Obj_DbEng) Then
                    Marshal.ReleaseComObject(L_Obj_DbEng)
                End If
                L_Obj_DbEng = Nothing
            End If
        End Try
    End Function

    Private Function Fnc_LD_DbOptimize64(ByVal pStrOldDb As String, ByVal pStrNewDb As String) As Boolean

        Dim L_Obj_DbEng As DAO._DBEngine = Nothing

        Try
            Fnc_LD_DbOptimize64 = False

            '64bitOS
            L_Obj_DbEng = New DAO.DBEngineClass
            ' DAO compacts from file path to file path, giving a locale string and the
            ' dbVersion120 format for the new file.
            L_Obj_DbEng.CompactDatabase(pStrOldDb, pStrNewDb, ";LANGID=0x0411;CP=932;COUNTRY=0", DAO.DatabaseTypeEnum.dbVersion120)

            Fnc_LD_DbOptimize64 = True
        Catch ex As Exception
            prLib_DB.Sub_LF_LogOutPut(ex, "")
        Finally
            'ワーキングセットの開放
            If L_Obj_DbEng Is Nothing = False Then

                If Marshal.IsComObject(L_Obj_DbEng) Then
                    Marshal.ReleaseComObject(L_Obj_DbEng)
                End If
                L_Obj_DbEng = Nothing
            End If
        End Try
    End Function

End Module
