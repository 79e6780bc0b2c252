Imports Xunit

Public Class LibDbTest
    <Fact>
    Public Sub ConnectsUpdatesSelectsAndCounts()
        TestDb.NewDataFolder()
        Dim Db As New TestVcDb()
        Dim Para As Cls.Lib_DB.grObjDbConn_Para = Db.PpObjDbConnPara
        ' The connection parameters name the ACE provider, the first one that the OleDb stub
        ' serves.
        Assert.Equal("Microsoft.ACE.OLEDB.12.0", Para.OleNameVersion)
        ' Each CSV line makes one memo row, and its last field is stored as the FLG_DEL flag.
        Assert.True(Db.Fnc_LD_Update(Para, Db.Fnc_SQLInportMemo("2024,01,02,gone,,,,,,,1")))
        Assert.True(Db.Fnc_LD_Update(Para, Db.Fnc_SQLInportMemo("2024,01,03,kept,,,,,,,0")))
        ' The first row read is the memo flagged 1, so this select does not skip rows marked
        ' deleted.
        Dim Read = Db.Fnc_LD_Select(Para, Db.Fnc_SQLSelectListRead_Memo("2024", "01", "00"))
        Assert.True(Read.Read())
        Assert.Equal("gone", Read("DATA_01"))
        ' An empty CSV field is stored as DBNull, not as an empty string.
        Assert.Equal(DBNull.Value, Read("DATA_02"))
        Read.Close()
        ' The delete drops the flagged row and keeps the other, so one row is counted.
        Assert.True(Db.Fnc_LD_Update(Para, Db.Fnc_SQLDeleteTable("DAT_MEMO")))
        Assert.Equal(1, Db.Fnc_LD_GetRecodeCount(Para, "DAT_MEMO"))
    End Sub

    <Fact>
    Public Sub UpdateAnyRollsBackWhenAStatementFails()
        TestDb.NewDataFolder()
        Dim Db As New TestVcDb()
        Dim Para As Cls.Lib_DB.grObjDbConn_Para = Db.PpObjDbConnPara
        ' DAT_NONE does not exist, so the second statement fails and the call returns False. The
        ' insert before it is rolled back, which leaves no row.
        Assert.False(Db.Fnc_LD_UpdateAny(Para, {Db.Fnc_SQLInportMemo("2024,01,02,memo,,,,,,,0"), Db.Fnc_SQLDeleteTable("DAT_NONE")}))
        Assert.Equal(0, Db.Fnc_LD_GetRecodeCount(Para, "DAT_MEMO"))
        ' An empty array leaves no transaction open behind it.
        Assert.False(Db.Fnc_LD_UpdateAny(Para, {}))
        Assert.True(Db.Fnc_LD_Update(Para, Db.Fnc_SQLInportMemo("2024,01,02,memo,,,,,,,0")))
    End Sub

    <Fact>
    Public Sub MissingFileFailsAndIsNotMade()
        Dim Data As String = TestDb.NewDataFolder()
        Dim Db As New TestVcDb()
        Dim Para As Cls.Lib_DB.grObjDbConn_Para = Db.PpObjDbConnPara
        Para.StrMdbName = "NONE.mdb"
        ' The call returns False for the missing file and no file is made. The stub's Open checks
        ' File.Exists, and it opens SQLite with FailIfMissing.
        Assert.False(Db.Fnc_LD_DbConnLD(Para, False))
        Assert.False(IO.File.Exists(IO.Path.Combine(Data, "NONE.mdb")))
    End Sub

    <Fact>
    Public Sub PasswordIsAddedAndRemoved()
        TestDb.NewDataFolder()
        Dim Db As New TestVcDb()
        Dim Para As Cls.Lib_DB.grObjDbConn_Para = Db.PpObjDbConnPara
        Para.StrMdbPassword = "secret"
        ' Once the password is set, connecting with no password fails and connecting with "secret"
        ' passes.
        Assert.True(Db.Fnc_LD_AddPassword(Para))
        Para.StrMdbPassword = Nothing
        Assert.False(Db.Fnc_LD_DbConnLD(Para, False))
        Para.StrMdbPassword = "secret"
        Assert.True(Db.Fnc_LD_DbConnLD(Para))
        ' After the call with True, connecting with "secret" still passes. The stub accepts any
        ' given password when none is stored, and only the matching one when a password is stored.
        Assert.True(Db.Fnc_LD_AddPassword(Para, True))
        Assert.True(Db.Fnc_LD_DbConnLD(Para))
    End Sub
End Class
