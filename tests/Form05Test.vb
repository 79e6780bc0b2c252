Imports Xunit

Public Class Form05Test
    ''' <summary>
    ''' Set by Open and read by each test for the message codes that its actions showed.
    ''' </summary>
    Private Db As TestVcDb

    ' Opens Form05 from the menu's schedule item, as VisualCalendar does, on a fresh database.
    Private Function Open() As VcForm.Form05
        TestDb.NewDataFolder()
        Db = New TestVcDb("Temp")
        Dim Para As VcForm.Class1.grParaSet = Db.PpObjPara
        Para.StrYer = "2026"
        Dim F As New VcForm.Form05(Db, Para, "")
        F.Tag = "0"
        F.Show()
        Return F
    End Function

    <Fact>
    Public Sub AddsEventsByDateAndByWeekRuleAndRefusesADuplicate()
        Dim F As VcForm.Form05 = Open()
        ' A plain date entry for May 3 with CheckBox1 checked. It is found below with FLG_HLD 1
        ' and FLG_JKN 0.
        F.CtlYMD1.TxtMM.Text = "05" : F.CtlYMD1.TxtDD.Text = "03"
        F.TxtComment.Text = "憲法記念日" : F.CheckBox1.Checked = True
        F.Btn_OK.PerformClick()
        ' Rdb2 switches to a week rule: month 01, week 3, the first weekday entry, with CheckBox3
        ' also checked. It is stored with DATE 00, FLG_JKN 31 and FLG_FRI 1.
        F.Rdb2.Checked = True
        F.CtlYMD1.TxtMM.Text = "01" : F.TxtWeek.Text = "3" : F.CmbWeek.SelectedIndex = 0
        F.TxtComment.Text = "第3日曜" : F.CheckBox1.Checked = True : F.CheckBox3.Checked = True
        F.Btn_OK.PerformClick()
        ' The same comment again is a duplicate, so VCE010 is shown and nothing is added. This
        ' gives the codes A001, A001, VCE010, A001.
        F.TxtComment.Text = "第3日曜"
        F.Btn_OK.PerformClick()
        ' A Sunday rule picked from the list and saved again stays a week rule.
        F.Rdb1.Checked = True
        F.Lsb_List.Items(0).Selected = True
        F.Btn_OK.PerformClick()
        Assert.Equal({"A001", "A001", "VCE010", "A001"}, Db.Codes)
        Assert.Equal("05|03|1|0", TestDb.Sql("SELECT MONTH||'|'||DATE||'|'||FLG_HLD||'|'||FLG_JKN FROM DAT_CALENDER WHERE DATA='憲法記念日'"))
        Assert.Equal("01|00|1|31|1", TestDb.Sql("SELECT MONTH||'|'||DATE||'|'||FLG_HLD||'|'||FLG_JKN||'|'||FLG_FRI FROM DAT_CALENDER WHERE DATA='第3日曜'"))
        Assert.Equal(1, F.Lsb_List.Items.Count)
        ' A week rule whose month is cleared is refused, not saved without it.
        F.Lsb_List.Items(0).Selected = True
        F.CtlYMD1.TxtMM.Text = ""
        F.Btn_OK.PerformClick()
        Assert.Equal("01", TestDb.Sql("SELECT MONTH FROM DAT_CALENDER WHERE DATA='第3日曜'"))
        F.Close()
    End Sub

    <Fact>
    Public Sub MarksACheckedMemoDeleted()
        Dim F As VcForm.Form05 = Open()
        ' The memo row is written straight to the database, so the search below must find a row
        ' that the form did not make.
        TestDb.Sql("INSERT INTO DAT_MEMO (YEAR, MONTH, DATE, DATA_01) VALUES ('2026', '07', '07', '七夕')")
        ' Tab 1 holds the memo search, and the three date boxes give the day searched for.
        F.TabControl1.SelectedIndex = 1
        F.CtlYMDMemo.TxtYYYY.Text = "2026" : F.CtlYMDMemo.TxtMM.Text = "07" : F.CtlYMDMemo.TxtDD.Text = "07"
        F.Btn_Serch_Memo.PerformClick()
        Assert.Equal("七夕", F.Lsb_List_Memo.Items(0).SubItems(1).Text)
        ' Checking the listed memo and pressing OK keeps the row but sets its FLG_DEL to 1.
        F.Lsb_List_Memo.Items(0).Checked = True
        F.Btn_OK_Memo.PerformClick()
        Assert.Equal({"A001"}, Db.Codes)
        Assert.Equal("1", TestDb.Sql("SELECT FLG_DEL FROM DAT_MEMO"))
        F.Close()
    End Sub

    <Fact>
    Public Sub ReadsAnExportBackByAnImport()
        Dim F As VcForm.Form05 = Open()
        ' The comma and line feed in DAT01 and DATA_01 must survive the round trip through the
        ' backup file.
        TestDb.Sql("INSERT INTO DAT_CALENDER (MONTH, DATE, FLG_HLD, DATA, DAT01, FLG_DAT) VALUES ('02', '11', '1', '建国記念の日', 'a,b" & vbLf & "c', '0')")
        TestDb.Sql("INSERT INTO DAT_MEMO (YEAR, MONTH, DATE, DATA_01) VALUES ('2026', '02', '11', 'x,y" & vbLf & "z')")
        F.TabControl1.SelectedIndex = 2
        F.RadioButton4.PerformClick()
        F.Btn_RunBakup.PerformClick()
        F.RadioButton3.PerformClick()
        F.Btn_RunBakup.PerformClick()
        ' Both tables are emptied, so the rows found afterwards can only come from the last run
        ' with RadioButton4.
        TestDb.Sql("DELETE FROM DAT_CALENDER; DELETE FROM DAT_MEMO")
        F.RadioButton4.PerformClick()
        F.Btn_RunBakup.PerformClick()
        ' The three runs show five codes between them. The last run brings back both rows with
        ' their comma and line feed intact.
        Assert.Equal({"VCE007", "VCE008", "A002", "A002", "A002"}, Db.Codes)
        Assert.Equal("02|11|1|建国記念の日|a,b" & vbLf & "c", TestDb.Sql("SELECT MONTH||'|'||DATE||'|'||FLG_HLD||'|'||DATA||'|'||DAT01 FROM DAT_CALENDER"))
        Assert.Equal("2026|02|11|x,y" & vbLf & "z", TestDb.Sql("SELECT YEAR||'|'||MONTH||'|'||DATE||'|'||DATA_01 FROM DAT_MEMO"))
        F.Close()
    End Sub
End Class
