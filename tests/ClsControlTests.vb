Imports Xunit

Public Class ClsControlTests
    <Fact>
    Public Sub YmdPadsMonthOnLeaving()
        Using Form As New Form(), Ymd As New Cls.CtlYMD()
            Form.Controls.Add(Ymd)
            ' Focus only moves, and the control's leave-time formatting only runs, on a form that
            ' is visible and active with its queued messages pumped by DoEvents.
            Form.Show()
            Form.Activate()
            Application.DoEvents()
            Ymd.TxtMM.Focus()
            ' Typing is imitated by setting Text while the month box has focus. Moving focus to
            ' the day box and pumping messages makes the month box's leaving code turn "3" into
            ' "03".
            Ymd.TxtMM.Text = "3"
            Ymd.TxtDD.Focus()
            Application.DoEvents()
            Assert.Equal("03", Ymd.TxtMM.Text)
            Form.Close()
        End Using
    End Sub

    <Theory>
    <InlineData(2, "5", "5.00")>
    <InlineData(2, ".5", "0.50")>
    <InlineData(3, "1234567", "1,234,567")>
    Public Sub TextBoxFormatsOnLeaving(ByVal Kind As Integer, ByVal Typed As String, ByVal Shown As String)
        ' Other is a plain TextBox that only gives the focus somewhere to go, so that Box loses
        ' it.
        Using Form As New Form(), Box As New Cls.CmpTextBox With {.InputCheckValue = Kind}, Other As New TextBox()
            Form.Controls.AddRange({Box, Other})
            Form.Show()
            Form.Activate()
            Application.DoEvents()
            Box.Focus()
            Box.Text = Typed
            Other.Focus()
            Application.DoEvents()
            Assert.Equal(Shown, Box.Text)
            Form.Close()
        End Using
    End Sub

    <Theory>
    <InlineData("a"c, "12")>
    <InlineData("5"c, "123,456,789,012")>
    Public Sub KeyPressRefusesWhatKind3Forbids(ByVal Key As Char, ByVal Text As String)
        Dim e As New KeyPressEventArgs(Key)
        ' Only Handled is checked, and True means the key is refused. For kind 3 a letter is
        ' refused, and so is a further digit once the text is as long as "123,456,789,012".
        Call New Cls.Lib_Base().Sub_LB_Txt_KeyPress(e, 3, Text)
        Assert.True(e.Handled)
    End Sub
End Class
