Imports Xunit

Public Class Form02Test
    Private Function OpenMemo(ByVal Db As TestVcDb) As VcForm.Form02
        ' Each call opens a new form for the same day on the same database. Tag starts at "0"; the
        ' tests read "1" after a save and "0" after a refusal.
        OpenMemo = New VcForm.Form02(Db, "2026年12月15日")
        OpenMemo.Tag = "0"
        OpenMemo.Show()
    End Function

    <Fact>
    Public Sub MemoIsSavedAndReadBack()
        TestDb.NewDataFolder()
        Dim Db As New TestVcDb()
        Using Form As VcForm.Form02 = OpenMemo(Db)
            ' The comma must survive both the save and the second opening unchanged, and A001 is
            ' shown only for this one save.
            Form.Rtb_Memo.Text = "買い物, 牛乳"
            Form.Btn_Ok.PerformClick()
            Assert.Equal("1", Form.Tag)
        End Using
        Using Form As VcForm.Form02 = OpenMemo(Db)
            Assert.Equal("買い物, 牛乳", Form.Rtb_Memo.Text)
        End Using
        Assert.Equal({"A001"}, Db.Codes)
    End Sub

    <Fact>
    Public Sub OverLongMemoIsRefused()
        TestDb.NewDataFolder()
        Dim Db As New TestVcDb()
        Using Form As VcForm.Form02 = OpenMemo(Db)
            ' 2251 characters is over the limit, so VCE001 is shown and no row is written.
            Form.Rtb_Memo.Text = New String("a"c, 2251)
            Form.Btn_Ok.PerformClick()
            Assert.Equal("0", Form.Tag)
        End Using
        Assert.Equal({"VCE001"}, Db.Codes)
        Assert.Equal(0L, TestDb.Sql("SELECT COUNT(*) FROM DAT_MEMO"))
    End Sub

    <Fact>
    Public Sub MemoThatCannotBeReadCannotBeSavedOver()
        TestDb.NewDataFolder()
        ' With DAT_MEMO renamed the memo cannot be read. The form then disables OK, so it cannot
        ' save over what it failed to read.
        TestDb.Sql("ALTER TABLE DAT_MEMO RENAME TO DAT_MEMO_OLD")
        Using Form As VcForm.Form02 = OpenMemo(New TestVcDb())
            Assert.False(Form.Btn_Ok.Enabled)
        End Using
    End Sub
End Class
