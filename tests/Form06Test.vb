Imports System.Reflection
Imports Xunit

Public Class Form06Test
    <Fact>
    Public Sub TopicTitleAndMemoAreSaved()
        TestDb.NewDataFolder()
        ' One calendar row for December 15, titled 忘年会, whose DAT01 and DAT02 hold the title and
        ' memo that the form shows.
        TestDb.Sql("INSERT INTO DAT_CALENDER (MONTH, DATE, DATA, DAT01, DAT02) VALUES ('12', '15', '忘年会', '駅前', '18時')")
        Dim Db As New TestVcDb()
        ' The topics arrive as one CRLF-separated string, and 春分の日 has no row in DAT_CALENDER.
        Using Form As New VcForm.Form06(Db, "2026年12月15日", "忘年会" & vbCrLf & "春分の日" & vbCrLf)
            Form.Tag = "0"
            Form.Show()
            ' Lsb_Topic_MouseClick is private and setting SelectedIndex does not raise it. So it
            ' is called through reflection after each selection.
            Dim Click As MethodInfo = GetType(VcForm.Form06).GetMethod("Lsb_Topic_MouseClick", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' A topic with no row of its own, shown after one with a row, saves over neither.
            Form.Lsb_Topic.SelectedIndex = 0
            Click.Invoke(Form, {Form.Lsb_Topic, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            Form.Lsb_Topic.SelectedIndex = 1
            Click.Invoke(Form, {Form.Lsb_Topic, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            ' Saving 別 under the topic that has no row must leave the existing row's DAT01 and
            ' DAT02 unchanged. The codes expect E004 ahead of the A001 of the later save.
            Form.Rtb_Title.Text = "別"
            Form.Btn_Ok.PerformClick()
            Assert.Equal("駅前|18時", TestDb.Sql("SELECT DAT01 || '|' || DAT02 FROM DAT_CALENDER"))
            ' Going back to the first topic loads its row into the title and memo boxes, and the
            ' save that follows replaces both values.
            Form.Lsb_Topic.SelectedIndex = 0
            Click.Invoke(Form, {Form.Lsb_Topic, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            Assert.Equal("駅前", Form.Rtb_Title.Text)
            Assert.Equal("18時", Form.Rtb_Memo.Text)
            Form.Rtb_Title.Text = "駅前の店"
            Form.Rtb_Memo.Text = "19時"
            Form.Btn_Ok.PerformClick()
        End Using
        Assert.Equal({"E004", "A001"}, Db.Codes)
        Assert.Equal("駅前の店|19時", TestDb.Sql("SELECT DAT01 || '|' || DAT02 FROM DAT_CALENDER"))
    End Sub
End Class
