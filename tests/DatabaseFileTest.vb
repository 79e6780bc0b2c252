Imports Xunit

Public Class DatabaseFileTest
    <Fact>
    Public Sub NewUserIsCopiedFromTemp()
        TestDb.NewDataFolder()
        Dim Db As New TestVcDb("someone")
        Dim Para As VcForm.Class1.grParaSet = Db.PpObjPara
        Para.ObjNotifyIcon = New NotifyIcon()
        Dim Form01 As New VcForm.Form01_B(Db)
        ' In a fresh data folder no row exists yet for "someone", so this lookup leaves StrTREI
        ' Nothing.
        Assert.Null(Form01.Fnc_GetUserInfo(Db.PpObjDbConnPara, Para).StrTREI)
        Form01.Sub_UserCreate(Db.PpObjDbConnPara)
        Dim Ret As VcForm.Class1.grRetSet = Form01.Fnc_GetUserInfo(Db.PpObjDbConnPara, Para)
        ' Creating the user shows A003 once. After that, the same lookup finds the new row and
        ' fills Para from it.
        Assert.Equal({"A003"}, Db.Codes)
        Assert.Equal(-1, Ret.IntX_PARA)
        Assert.Equal("049", Para.StrColorToday)
        Assert.Equal(200, Para.IntColorValue)
        Para.ObjNotifyIcon.Dispose()
    End Sub
End Class
