Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Xunit

''' <summary>VisualCalendar as My.Application makes it, on a fresh database.</summary>
Public Class VisualCalendarTest
    Private Shared Function Start(ByRef Db As TestVcDb) As VcForm.VisualCalendar
        Dim Form As New VcForm.VisualCalendar()
        Db = New TestVcDb()
        Form.frLib_DB(Db)
        TestDb.Field(Form, "prForm01_B", New VcForm.Form01_B(Db))
        Form.Tag = ""
        Form.Show()
        Return Form
    End Function

    Private Shared Function Cell(ByVal Form As VcForm.VisualCalendar, ByVal Row As Integer, ByVal Col As Integer) As Label
        Return CType(TestDb.Field(Form, "Lbl"), Label(,))(Row, Col)
    End Function

    Private Shared Sub Draw(ByVal Form As VcForm.VisualCalendar, ByVal Year As Integer, ByVal Month As String)
        Form.Lbl_YYYYMM.Tag = Year
        Form.ComboBox1.Text = Month
        GetType(VcForm.VisualCalendar).GetMethod("Sub_Set_DateDat", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, {0, 0, 0, 0})
    End Sub

    <Fact>
    Public Sub MonthGridSundayAndMondayFirstWithEvents()
        TestDb.NewDataFolder()
        TestDb.Sql("INSERT INTO DAT_CALENDER (MONTH, DATE, FLG_HLD, DATA, OUT_JKN, FLG_FRI, FLG_JKN, FLG_ULU, FLG_PRV, FLG_DEL) VALUES " &
                   "('04', '29', '1', '昭和の日', '0', '0', '0', '0', '00', '0'), ('04', '00', '0', 'ごみの日', '0', '0', '23', '0', '00', '0')")
        Dim Db As TestVcDb = Nothing
        Dim Form As VcForm.VisualCalendar = Start(Db)
        Try
            Assert.Equal({"A003"}, Db.Codes)
            ' April 2026 begins on a Wednesday and has 30 days.
            Draw(Form, 2026, "04")
            Assert.Equal("1", Cell(Form, 0, 3).Text)
            Assert.False(Cell(Form, 0, 2).Visible)
            Assert.Equal("30", Cell(Form, 4, 4).Text)
            Assert.False(Cell(Form, 4, 5).Visible)
            Assert.Equal("日", Form.Lbl_01.Text)
            ' The 29th (Wednesday) is a holiday; the week rule "23" is the second Tuesday, the 14th.
            Assert.Contains("昭和の日", Form.ToolTip1.GetToolTip(Cell(Form, 4, 3)))
            Assert.Equal(Color.FromArgb(200, Color.LightPink).ToArgb(), Cell(Form, 4, 3).BackColor.ToArgb())
            Assert.Equal(Color.FromArgb(200, Color.White).ToArgb(), Cell(Form, 4, 2).BackColor.ToArgb())
            Assert.Contains("ごみの日", Form.ToolTip1.GetToolTip(Cell(Form, 2, 2)))
            ' Saturday and Sunday columns carry the rest-day colours.
            Assert.Equal(Color.FromArgb(200, Color.LightSkyBlue).ToArgb(), Cell(Form, 0, 6).BackColor.ToArgb())
            Assert.Equal(Color.FromArgb(200, Color.LightPink).ToArgb(), Cell(Form, 1, 0).BackColor.ToArgb())

            Dim Para As VcForm.Class1.grParaSet = Db.PpObjPara
            Para.StrWeekFarst = "1"
            Db.PpObjPara = Para
            Draw(Form, 2026, "04")
            Assert.Equal("1", Cell(Form, 0, 2).Text)
            Assert.Equal("月", Form.Lbl_01.Text)
            Assert.Equal(Color.FromArgb(200, Color.LightPink).ToArgb(), Cell(Form, 0, 6).BackColor.ToArgb())
            Assert.Equal("2026", Db.PpObjPara.StrYer)
        Finally
            Form.Dispose()
            TestDb.TakeQuits()
        End Try
    End Sub

    <Fact>
    Public Sub TodayIsColouredAndItsReminderGathered()
        TestDb.NewDataFolder()
        TestDb.Sql("INSERT INTO DAT_CALENDER (MONTH, DATE, FLG_HLD, DATA, OUT_JKN, FLG_FRI, FLG_JKN, FLG_ULU, FLG_PRV, FLG_DEL) VALUES " &
                   "('" & Format(Now.Month, "00") & "', '" & Format(Now.Day, "00") & "', '0', '会議', '1', '0', '0', '0', '00', '0'), " &
                   "('" & Format(Now.AddDays(-1).Month, "00") & "', '" & Format(Now.AddDays(-1).Day, "00") & "', '0', '昨日', '1', '0', '0', '0', '00', '0')")
        Dim Db As TestVcDb = Nothing
        Dim Form As VcForm.VisualCalendar = Start(Db)
        Try
            ' Yesterday's expired reminder is asked about (Q001) and, answered Yes, marked deleted.
            Assert.Equal({"A003", "Q001"}, Db.Codes)
            Assert.Equal("1", TestDb.Sql("SELECT FLG_DEL FROM DAT_CALENDER WHERE DATA = '昨日'"))
            Dim Today As Label = CType(TestDb.Field(Form, "Lbl"), Label(,)).Cast(Of Label).First(Function(L) L.Visible And L.Text = CStr(Now.Day))
            Assert.Equal(Color.FromArgb(200, Color.Gold).ToArgb(), Today.BackColor.ToArgb())
            Assert.Contains("会議", Form.ToolTip1.GetToolTip(Today))
            Assert.Equal({1.0}, CType(TestDb.Field(Form, "prObjCalendarIndex"), Double()))
            ' The first tick on a new day, here after a missed midnight, does the day-change work: the reminders are due again.
            ' Tag "0" once the first activation has been taken, so the tick starts no Messenger.
            Application.DoEvents()
            Form.Tag = "0"
            TestDb.Field(Form, "prDteToday", Now.Date.AddDays(-1))
            TestDb.Field(Form, "prBlnOshirase", True)
            GetType(VcForm.VisualCalendar).GetMethod("Timer1_Tick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, {Nothing, EventArgs.Empty})
            Assert.False(CBool(TestDb.Field(Form, "prBlnOshirase")))
        Finally
            Form.Dispose()
            TestDb.TakeQuits()
        End Try
    End Sub

    <DllImport("libX11.so.6")>
    Private Shared Function XOpenDisplay(ByVal Name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")>
    Private Shared Function XQueryTree(ByVal Display As IntPtr, ByVal Window As IntPtr, ByRef Root As IntPtr, ByRef Parent As IntPtr, ByRef Children As IntPtr, ByRef Count As Integer) As Integer
    End Function

    ''' <summary>How many X windows the window of Handle holds, as the X server has them.</summary>
    Private Shared Function XChildren(ByVal Handle As IntPtr) As Integer
        Dim Root, Parent, Children As IntPtr
        Dim Count As Integer
        XQueryTree(XOpenDisplay(IntPtr.Zero), Handle, Root, Parent, Children, Count)
        Return Count
    End Function

    <DllImport("libX11.so.6")>
    Private Shared Function XGetWindowAttributes(ByVal Display As IntPtr, ByVal Window As IntPtr, ByVal Attributes As Byte()) As Integer
    End Function

    ''' <summary>Whether the window of Handle is on the screen: map_state (at byte 92 of XWindowAttributes) is IsViewable.</summary>
    Private Shared Function XViewable(ByVal Handle As IntPtr) As Boolean
        Dim Attributes(255) As Byte
        XGetWindowAttributes(XOpenDisplay(IntPtr.Zero), Handle, Attributes)
        Return BitConverter.ToInt32(Attributes, 92) = 2
    End Function

    ''' <summary>Lets the window manager answer until Done holds, for at most three seconds.</summary>
    Private Shared Sub WaitFor(ByVal Done As Func(Of Boolean))
        Dim Clock As Stopwatch = Stopwatch.StartNew()
        Do Until Done() Or Clock.ElapsedMilliseconds > 3000
            Application.DoEvents()
        Loop
    End Sub

    <Fact>
    Public Sub TrayIconBringsTheMinimisedWindowBack()
        TestDb.NewDataFolder()
        Dim Db As TestVcDb = Nothing
        Dim Form As VcForm.VisualCalendar = Start(Db)
        Try
            Dim Icon As NotifyIcon = Db.PpObjPara.ObjNotifyIcon
            Dim Cells As Integer = Form.PictureBox1.Controls.Count
            Dim Windows As Integer() = {XChildren(Form.Handle), XChildren(Form.PictureBox1.Handle)}
            For Each Back As Action(Of Object, EventArgs) In New Action(Of Object, EventArgs)() {AddressOf Form.NotifyIcon1_MouseClick, AddressOf Form.NotifyIcon1_MouseDoubleClick}
                Form.WindowState = FormWindowState.Minimized
                WaitFor(Function() Not Form.ShowInTaskbar)
                Assert.False(Form.ShowInTaskbar)
                Back(Icon, EventArgs.Empty)
                WaitFor(Function() Form.WindowState = FormWindowState.Normal)
                Assert.Equal(FormWindowState.Normal, Form.WindowState)
                Assert.True(Form.ShowInTaskbar)
                ' Load ran once: the same tray icon and cells, and no window of an earlier handle left over the controls.
                Assert.Same(Icon, Db.PpObjPara.ObjNotifyIcon)
                Assert.Equal(Cells, Form.PictureBox1.Controls.Count)
                Assert.Equal(Windows, {XChildren(Form.Handle), XChildren(Form.PictureBox1.Handle)})
            Next
        Finally
            Form.Dispose()
            TestDb.TakeQuits()
        End Try
    End Sub

    <Fact>
    Public Sub StartInTheTrayAndComeBackThroughTheTrayIcon()
        TestDb.NewDataFolder()
        ' TREI 1, which a close with the window's left edge off the screen saves, starts in the tray.
        TestDb.Sql("UPDATE DAT_USER SET TREI = '1'")
        Dim Db As TestVcDb = Nothing
        Dim Form As VcForm.VisualCalendar = Start(Db)
        Try
            WaitFor(Function() Not Form.ShowInTaskbar)
            Assert.False(Form.ShowInTaskbar)
            Assert.False(XViewable(Form.Handle))
            Form.NotifyIcon1_MouseClick(Db.PpObjPara.ObjNotifyIcon, EventArgs.Empty)
            WaitFor(Function() XViewable(Form.Handle))
            Assert.True(XViewable(Form.Handle))
            Assert.Equal(FormWindowState.Normal, Form.WindowState)
            Assert.True(Form.ShowInTaskbar)
        Finally
            ' As the form's own close does: Mono's NotifyIcon is not added to the form's components, and
            ' left to its finalizer it would close the balloon shown in the tray after the display is gone.
            Db.PpObjPara.ObjNotifyIcon.Dispose()
            Form.Dispose()
            TestDb.TakeQuits()
        End Try
    End Sub

    <Fact>
    Public Sub ClosingSavesThePositionForTheNextStart()
        TestDb.NewDataFolder()
        Dim Db As TestVcDb = Nothing
        Dim Form As VcForm.VisualCalendar = Start(Db)
        Form.Location = New Point(120, 80)
        Form.Close()
        Dim Again As VcForm.VisualCalendar = Start(Db)
        Try
            Assert.Equal(New Point(120, 80), Again.Location)
        Finally
            Again.Dispose()
            TestDb.TakeQuits()
        End Try
    End Sub
End Class
