Imports System.Reflection
Imports Xunit

Public Class Form04Test
    <Fact>
    Public Sub SavesTheSettingsAndRefusesEqualRestDays()
        TestDb.NewDataFolder()
        Dim Db As New TestVcDb("Temp")
        Dim Para As VcForm.Class1.grParaSet = Db.PpObjPara
        Para.ObjNotifyIcon = New NotifyIcon()
        ' Fnc_GetUserInfo fills Para from the Temp user's row, and the form takes its values from
        ' Para.
        Call New VcForm.Form01_B(Db).Fnc_GetUserInfo(Db.PpObjDbConnPara, Para)
        ' Opened from the menu's settings item, as VisualCalendar does.
        Dim F As New VcForm.Form04()
        F.frLib_DB(Db)
        F.grPara = Para
        F.Tag = "0"
        F.Show()
        ' Picking the fourth color entry shows its stored value, 138, in Txt_Tran.
        F.Cmb_Tran.SelectedIndex = 3
        Assert.Equal("138", F.Txt_Tran.Text)
        ' The Enter handler is private, so it is called through reflection with Chr(13). This
        ' commits the typed value to the entry that is picked.
        Dim Enter As MethodInfo = GetType(VcForm.Form04).GetMethod("Txt_Tran_KeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
        F.Txt_Tran.Text = "150"
        Enter.Invoke(F, {F.Txt_Tran, New KeyPressEventArgs(Chr(13))})
        ' A value above 255 becomes 001.
        F.Cmb_Tran.SelectedIndex = 4
        F.Txt_Tran.Text = "300"
        Enter.Invoke(F, {F.Txt_Tran, New KeyPressEventArgs(Chr(13))})
        Assert.Equal("001", F.Lbl_Tran05.Text)
        ' Both rest days at index 6 are refused with E011, and DAY_01 keeps its stored 5.
        F.Cmb_Day01.SelectedIndex = 6
        F.Cmb_Day02.SelectedIndex = 6
        F.Chk_Week.Checked = True
        F.Btn_Ok.PerformClick()
        Assert.Equal({"E011"}, Db.Codes)
        Assert.Equal("5", TestDb.Sql("SELECT DAY_01 FROM DAT_USER WHERE USER_NAME = 'Temp'"))
        ' With the second day at index 5 the save goes through. It stores 150 and 001 for the
        ' fourth and fifth entries, DAY_01 6, DAY_02 5, and 1 for the checked week box.
        F.Cmb_Day02.SelectedIndex = 5
        F.Btn_Ok.PerformClick()
        Assert.Equal("150|001|6|5|1", TestDb.Sql("SELECT COLOR_DATE04FLG||'|'||COLOR_DATE05FLG||'|'||DAY_01||'|'||DAY_02||'|'||WEEK_FARST FROM DAT_USER WHERE USER_NAME = 'Temp'"))
        Para.ObjNotifyIcon.Dispose()
    End Sub
End Class
