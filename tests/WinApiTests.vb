Imports Xunit

Public Class WinApiTests
    <Fact>
    Public Sub IniValueIsWrittenAndReadBack()
        ' The ini file goes in the fresh data folder. The Japanese section and values test
        ' non-ASCII text on both write and read.
        Dim Ini As String = TestDb.NewDataFolder() & "\WinApi.ini"
        Dim Base As New Cls.Lib_Base()
        Assert.True(Base.Fnc_LF_WritePrivateProfileString("利用者", "Color", "赤", Ini))
        Assert.True(Base.Fnc_LF_WritePrivateProfileString("利用者", "Size", "12", Ini))
        ' A second write to Color replaces 赤. The later reads check that Size, written in between,
        ' is left untouched.
        Assert.True(Base.Fnc_LF_WritePrivateProfileString("利用者", "Color", "青", Ini))
        Assert.Equal("青", Base.Fnc_LF_GetPrivateProfileString("利用者", "Color", "", Ini))
        Assert.Equal("12", Base.Fnc_LF_GetPrivateProfileString("利用者", "Size", "", Ini))
        ' A key that was never written returns the supplied default.
        Assert.Equal("none", Base.Fnc_LF_GetPrivateProfileString("利用者", "Missing", "none", Ini))
    End Sub

    ''' <summary>A CmpComboBox whose key handler a test can reach, as a typed key reaches it.</summary>
    Private Class TypedComboBox
        Inherits Cls.CmpComboBox
        ''' <summary>
        ''' Calls the protected OnKeyPress directly and returns Handled. True means the combo box
        ''' rejected the key, so "a" passes and "!" is swallowed.
        ''' </summary>
        Public Function Type(ByVal Key As Char) As Boolean
            Dim e As New KeyPressEventArgs(Key)
            OnKeyPress(e)
            Return e.Handled
        End Function
    End Class

    <Fact>
    Public Sub ComboBoxShowsOnAFormAndTakesKeys()
        ' An exception in a window's message handling (here OnHandleCreated) lands here.
        Dim Failure As Exception = Nothing
        ' Exceptions raised while handling window messages arrive through ThreadException. Record
        ' keeps the last one and is removed afterwards so later tests are unaffected.
        Dim Record As Threading.ThreadExceptionEventHandler = Sub(s, e) Failure = e.Exception
        AddHandler Application.ThreadException, Record
        Using Form As New Form(), Combo As New TypedComboBox()
            Form.Controls.Add(Combo)
            Form.Show()
            ' DoEvents runs the pending messages, so the handle is created and any exception from
            ' OnHandleCreated reaches Record.
            Application.DoEvents()
            Assert.True(Combo.IsHandleCreated)
            Assert.False(Combo.Type("a"c))
            Assert.True(Combo.Type("!"c))
            Form.Close()
        End Using
        RemoveHandler Application.ThreadException, Record
        Assert.Null(Failure)
    End Sub
End Class
