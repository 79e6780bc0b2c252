Imports Xunit

''' <summary>VisualCalendar and Dialog1 are made and shown with the layout from their .resx (Form07 in MessengerTest).</summary>
Public Class LayoutTests
    <Fact>
    Public Sub VisualCalendarOpensWithTheMonthsInComboBox1()
        TestDb.NewDataFolder()
        ' The window's user made beforehand, so Load asks nothing (A003).
        Dim Db As New TestVcDb()
        Call New VcForm.Form01_B(Db).Sub_UserCreate(Db.PpObjDbConnPara)
        Dim Form As New VcForm.VisualCalendar()
        Form.Show()
        Assert.Equal(New Point(20, 103), Form.Lbl_01.Location)
        Assert.Equal({"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"}, Form.ComboBox1.Items.Cast(Of String)())
        Assert.Equal(Now.Month - 1, Form.ComboBox1.SelectedIndex)
        Form.Close()
        TestDb.TakeQuits()
    End Sub

    <Fact>
    Public Sub Dialog1Opens()
        Using Form As New VcForm.Dialog1()
            Form.Show()
            Assert.Equal(New Size(67, 23), Form.OK_Button.Size)
            Assert.Equal("Visual Calendar", Form.Lbl_Title02.Text)
            Form.Close()
        End Using
    End Sub
End Class
