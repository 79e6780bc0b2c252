Imports System.IO
Imports Xunit

Public Class VisualCalendarBackgroundTest
    <Fact>
    Public Sub PictureChosenInForm03IsShown()
        ' The returned data folder is used to place a 40×30 PNG in its grf subfolder, where Form03
        ' lists picture files.
        Dim Data As String = TestDb.NewDataFolder()
        Using Picture As New Bitmap(40, 30)
            Picture.Save(Path.Combine(Data, "grf", "sky.png"), Imaging.ImageFormat.Png)
        End Using
        Dim Db As New TestVcDb()
        Dim Calendar As New VcForm.VisualCalendar()
        Calendar.frLib_DB(Db)
        ' The private prForm01_B is replaced with a Form01_B on the same TestVcDb, so its messages
        ' are recorded in Codes too.
        TestDb.Field(Calendar, "prForm01_B", New VcForm.Form01_B(Db))
        ' The menu opens Form03 modally; this timer picks the picture in it and presses OK.
        Dim Pick As New Timer With {.Interval = 100}
        ' Ticks run inside Form03's modal loop. The handler waits for Form03 to appear in
        ' OpenForms and stops the timer first, so it acts only once.
        AddHandler Pick.Tick, Sub()
                                  Dim Form03 As VcForm.Form03 = Application.OpenForms.OfType(Of VcForm.Form03)().FirstOrDefault()
                                  If Form03 Is Nothing Then Exit Sub
                                  Pick.Stop()
                                  Form03.Lsb_List.SelectedItem = "sky.png"
                                  Form03.Btn_OK.PerformClick()
                              End Sub
        Try
            Calendar.Show()
            Pick.Start()
            ' PerformClick returns only after the timer has closed Form03 with OK.
            Calendar.Mnu_BackPaint.PerformClick()
            Assert.Equal({"A003", "A001"}, Db.Codes)
            Assert.Equal("sky.png", TestDb.Sql("SELECT FILE_PASS FROM DAT_USER WHERE USER_NAME = '" & Environment.UserName & "'"))
            Assert.NotNull(Calendar.PictureBox1.Image)
        Finally
            Pick.Dispose()
            Calendar.Dispose()
            ' Dispose ends with Application.Exit, so its quit messages are drained here before the
            ' next test opens a dialog.
            TestDb.TakeQuits()
        End Try
    End Sub
End Class
