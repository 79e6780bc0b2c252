Imports Xunit

''' <summary>Messenger's Form07 as Mdl_Main opens it with the argument VisualCalendar hands on.</summary>
Public Class MessengerTest
    <Fact>
    Public Sub TodayOnTheFirstTabOthersOnTheSecond()
        ' NewDataFolder points XDG_CONFIG_HOME at a per-process temp folder and rebuilds
        ' VC_DAT.mdb from VC_DAT.sql, so the two rows inserted next are the only calendar data.
        TestDb.NewDataFolder()
        Dim Tomorrow As Date = Now.AddDays(1)
        ' Month and day go in as two-digit strings built from Now. Today's 会議 row is expected on
        ' the first tab and tomorrow's 歯医者 row on the second.
        TestDb.Sql("INSERT INTO DAT_CALENDER (MONTH, DATE, FLG_HLD, DATA, OUT_JKN, FLG_FRI, FLG_JKN, FLG_ULU, FLG_PRV, FLG_DEL) VALUES " &
                   "('" & Format(Now.Month, "00") & "', '" & Format(Now.Day, "00") & "', '0', '会議', '1', '0', '0', '0', '00', '0'), " &
                   "('" & Format(Tomorrow.Month, "00") & "', '" & Format(Tomorrow.Day, "00") & "', '0', '歯医者', '1', '0', '0', '0', '00', '0')")
        ' Split yields the four fields VisualCalendar, 132, 1 and 2, which Form07 reads from the
        ' shared grObjCalendarIndex.
        Messenger.Mdl_Main.grObjCalendarIndex = Split("VisualCalendar|132|1|2", "|")
        Dim Form As New Messenger.Form07()
        Form.frLib_DB(New Cls.Lib_DB())
        Form.Show()
        Try
            ' Each label's text ends with vbCrLf, as Form07 appends one per reminder.
            Assert.Equal("会議" & vbCrLf, Form.Lbl_Title01.Text)
            Assert.Equal("歯医者" & vbCrLf, Form.Lbl_Title02.Text)
            Assert.Equal(0, Form.TabControl1.SelectedIndex)
            ' Laid out from Form07.resx.
            Assert.Equal(New Size(322, 156), Form.Lbl_Title01.Size)
            Assert.Equal("その他", Form.TabPage2.Text)
        Finally
            Form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MalformedArgumentIsLoggedAndNothingOpens()
        Dim Data As String = TestDb.NewDataFolder()
        ' A single argument with no "|" fields is rejected. The error is written to ERR_LOG.txt in
        ' the parent of the data folder, which is XDG_CONFIG_HOME.
        Messenger.Mdl_Main.Main({"VisualCalendar"})
        Assert.Contains("VisualCalendar :Imput Paramater Err", IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(Data), "ERR_LOG.txt")))
        Assert.Empty(Application.OpenForms)
    End Sub
End Class
