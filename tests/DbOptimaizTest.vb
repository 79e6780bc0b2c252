Imports System.IO
Imports Xunit

Public Class DbOptimaizTest
    <Fact>
    Public Sub MainPutsTheCompactedCopyInPlace()
        Dim Data As String = TestDb.NewDataFolder()
        Dim Db As New TestVcDb()
        Dim Para As Cls.Lib_DB.grObjDbConn_Para = Db.PpObjDbConnPara
        ' Two hundred memos of 500 characters make the file large. Only the first memo has a last
        ' field of 0, and the delete below leaves just that one, so compaction has free pages to
        ' give back.
        For I As Integer = 1 To 200
            Db.Fnc_LD_Update(Para, Db.Fnc_SQLInportMemo("2024,01,02," & New String("x"c, 500) & ",,,,,,," & If(I = 1, "0", "1")))
        Next
        Db.Fnc_LD_Update(Para, Db.Fnc_SQLDeleteTable("DAT_MEMO"))
        ' The connection is disposed so that the file is closed before its size is read and before
        ' Main compacts it and replaces it.
        Db.Fnc_LD_DbConnDispose(Para)
        Dim Size As Long = New FileInfo(Path.Combine(Data, "VC_DAT.mdb")).Length
        ' ExitCode is process-wide, so it is set to 0 first. That way only a change made by Main
        ' can fail the check below.
        Environment.ExitCode = 0
        DbOptimaiz.Mdl_Main.Main({"VisualCalendar|VC_DAT.mdb"})
        Assert.Equal(0, Environment.ExitCode)
        ' No Optimize.mdb may stay behind, because the compacted copy takes the place of
        ' VC_DAT.mdb. The stub's VACUUM INTO also refuses a destination that already exists.
        Assert.False(File.Exists(Path.Combine(Data, "Optimize.mdb")))
        Assert.Equal(1L, TestDb.Sql("SELECT COUNT(*) FROM DAT_MEMO"))
        Assert.True(New FileInfo(Path.Combine(Data, "VC_DAT.mdb")).Length < Size)
    End Sub

    <Fact>
    Public Sub MalformedArgumentGivesExitCode100()
        TestDb.NewDataFolder()
        ' The argument lacks the "|" and file-name part, so Main ends with exit code 100. The code
        ' is reset afterwards for the tests that follow.
        DbOptimaiz.Mdl_Main.Main({"VisualCalendar"})
        Assert.Equal(100, Environment.ExitCode)
        Environment.ExitCode = 0
    End Sub

    <Fact>
    Public Sub MaintenanceRemovesDeletedRowsThroughDbOptimaizExe()
        TestDb.NewDataFolder()
        Dim Db As New TestVcDb()
        Dim Para As Cls.Lib_DB.grObjDbConn_Para = Db.PpObjDbConnPara
        Db.Fnc_LD_Update(Para, Db.Fnc_SQLInportMemo("2024,01,02,gone,,,,,,,1"))
        Db.Fnc_LD_Update(Para, Db.Fnc_SQLInportMemo("2024,01,03,kept,,,,,,,0"))
        Db.Fnc_LD_Update(Para, Db.Fnc_SQLInportCalender("01,02,0,gone,,,,,,,,,,1,0"))
        ' Sub_DbOptimiz shows A002 once. The checks after it find the flag-0 memo kept, the
        ' flagged memo and the calendar row gone, and DAT_MEMO_TEMP empty.
        Call New VcForm.Form01_B(Db).Sub_DbOptimiz(Db.PpObjDbConnPara)
        Assert.Equal({"A002"}, Db.Codes)
        Assert.Equal(1L, TestDb.Sql("SELECT COUNT(*) FROM DAT_MEMO WHERE FLG_DEL = '0'"))
        Assert.Equal(0L, TestDb.Sql("SELECT (SELECT COUNT(*) FROM DAT_MEMO WHERE FLG_DEL = '1') + (SELECT COUNT(*) FROM DAT_CALENDER) + (SELECT COUNT(*) FROM DAT_MEMO_TEMP)"))
        Assert.Equal(1, Db.Fnc_LD_GetRecodeCount(Db.PpObjDbConnPara, "DAT_MEMO"))
    End Sub
End Class
