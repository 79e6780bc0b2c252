' Shows a month calendar as a 6-by-7 grid of labels laid over a background picture, colors
' rest-day and holiday cells, and puts each day's comments, read through Form01_B, into the cell
' tooltips and the today and tomorrow topic labels. The constructor opens the database and sets
' the year label and month box. Load builds the tray icon, the cells and the first grid, and Shown
' moves a tray start into the minimized state. Every redraw goes through Sub_Set_DateDat, which
' calls Sub_GetSelectLbl once per day, while settings live in prVcDb.PpObjPara and the dialogs
' opened from menus or cell double-clicks report changes through their Tag so grid and background
' are redrawn. Timer1 redraws on a day change, and a notice list gathered during drawing is handed
' to an external Messenger.exe.
Imports Cls.Lib_DB
Imports Cls
Imports System.ComponentModel
Imports Microsoft.VisualBasic


Partial Public Class VisualCalendar
    'カレンダー表示用ラインブル作成
    Private prForm01_B As Form01_B
    ''' <summary>
    ''' Day cells indexed (row 0-5, column 0-6), 42 in all, enough for a 31-day month whose day 1
    ''' falls in the last column: index 6+30=36 lands in row 5. They are created once in Load, and
    ''' Lbl(0,0) being set marks that.
    ''' </summary>
    Private Lbl(5, 6) As Label
    ''' <summary>
    ''' Notice indexes collected by Form01_B while the current month is drawn and passed to
    ''' Messenger.exe; each redraw of the current month resets it to Nothing, and Sub_OutPutForm07
    ''' does nothing while it stays Nothing.
    ''' </summary>
    Private prObjCalendarIndex As Double()

    ''' <summary>
    ''' Set only when the session-end query arrives in WndProc; while False, closing a minimized
    ''' window is canceled so the form stays in the tray.
    ''' </summary>
    Private prBlnCloseFlag As Boolean
    ''' <summary>
    ''' True once Messenger.exe has been started; blocks further launches until a day change in
    ''' Timer1_Tick or the notice menu clears it.
    ''' </summary>
    Private prBlnOshirase As Boolean
    ''' <summary>
    ''' True once Shown is raised. Mono applies a WindowState set in Load (the start in the tray) to the
    ''' window only when it is set after Shown, and a window it recreates for ShowInTaskbar before then
    ''' may never be mapped. The tray is therefore entered after Shown.
    ''' </summary>
    Private prBlnShown As Boolean
    ''' <summary>
    ''' The day the grid was last moved on to; Timer1_Tick does the day-change work when today differs.
    ''' </summary>
    Private prDteToday As Date = DateAndTime.Now.Date

#Region "Windows フォーム デザイナで生成されたコード "
    'VbをフォームLoadタイミングでは取れない
    Private prVcDb As VcDb
    ''' <summary>
    ''' Swaps in another VcDb; every later call through prVcDb, including the settings in PpObjPara
    ''' and the connection parameters, then goes to that instance.
    ''' </summary>
    Friend Sub frLib_DB(ByVal pObjValue As VcDb)
        prVcDb = pObjValue
    End Sub
    ''' <summary>
    ''' The VcDb is built and the database connection opened before InitializeComponent, so none of
    ''' it depends on the designer controls; the year and month are then written into the controls
    ''' that all later drawing reads.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        '初期化
        prVcDb = New VcDb(Nothing)
        prForm01_B = New Form01_B(prVcDb)
        prVcDb.Fnc_LD_DbConnLD(prVcDb.PpObjDbConnPara, True)
        Dim 現在の日 As DateTime = DateTime.Now
        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
        Dim pExc As Exception
        Try
            '今日の日付をセットする
            prVcDb.Sub_LB_LblTransmission(Lbl_YYYYMM, 現在の日.Year & My.Resources.Lbl_Yer)
            prVcDb.Sub_LB_LblTransmission(Label1, My.Resources.Lbl_Month)
            ' The year is kept as a number in Tag; all drawing, year stepping and the day-change
            ' check read Tag, not the label text.
            Lbl_YYYYMM.Tag = 現在の日.Year
            ' Two-digit month text, e.g. 3 becomes "03"; Sub_Set_DateDat turns it back into a
            ' number with CInt and Fnc_SelectLbl receives the text as is.
            ComboBox1.Text = Format(現在の日.Month, "00")
        Catch pExc
            ' A failure here is shown as message E999 and logged, and construction continues with
            ' whatever was already set.
            prVcDb.Sub_LM_Message("E999", "New", Err.Number & ":" & Err.Description)
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub
#End Region

#Region "初期表示処理"
    ''' <summary>
    ''' Builds the tray icon, applies the user's saved start state, offers to delete expired events,
    ''' creates the 42 day cells and draws the current month with its background; vIntX and vIntY
    ''' come back as today's cell for the balloon, then Timer1 starts the day-change checks.
    ''' </summary>
    Private Sub VisualCalender_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        Dim J As Integer
        Dim vIntX As Integer
        Dim vIntY As Integer
        Dim pObjPara As Class1.grParaSet
        Dim pExc As Exception
        ' Mono raises Load again when ShowInTaskbar recreates the handle; the cells are made once.
        If Lbl(0, 0) IsNot Nothing Then Exit Sub
        Try
            vIntX = 0
            vIntY = 0
            ' The settings are copied to a local, the background file and credit name are cleared,
            ' and the value is assigned back to PpObjPara before it is used below.
            pObjPara = prVcDb.PpObjPara
            pObjPara.StrBackGrfFileName = String.Empty
            pObjPara.StrBackGrf_CName = String.Empty
            Environment.ExitCode = 100
            'NotifyIconのインスタンス化
            pObjPara.ObjNotifyIcon = New System.Windows.Forms.NotifyIcon(components)
            ' vc.ico is loaded from the folder given by Fnc_LF_GetAppDataPath(True); if that
            ' throws, the Catch skips the rest of Load, including cell creation and the timer
            ' start.
            pObjPara.ObjNotifyIcon.Icon = New System.Drawing.Icon(prVcDb.Fnc_LF_GetAppDataPath(True) & "\vc.ico")
            pObjPara.ObjNotifyIcon.Text = "Visual Calendar"
            prVcDb.PpObjPara = pObjPara
            With prVcDb.PpObjPara
                ' Single and double clicks on the tray icon both restore the window; only the
                ' single click arms prBlnFormMin, which the Closing handler reads.
                AddHandler .ObjNotifyIcon.Click, AddressOf NotifyIcon1_MouseClick
                AddHandler .ObjNotifyIcon.DoubleClick, AddressOf NotifyIcon1_MouseDoubleClick
            End With
            Label1.Text = My.Resources.Lbl_Month
            Mnu_BackPaint.Text = My.Resources.Ctt_BackSet
            Mnu_BaseSet.Text = My.Resources.Ctt_BaseSet
            Mnu_CommentSet.Text = My.Resources.Ctt_SceduleSet
            Mnu_DbOptimiz.Text = My.Resources.Ctt_DbMente
            Mnu_Explorer.Text = My.Resources.Ctt_LogBackSerch
            Mnu_Var.Text = My.Resources.Ctt_Version
            Mnu_Oshirase.Text = My.Resources.Ctt_Message
            ToolTip1.SetToolTip(PictureBox1, My.Resources.Fm01_Lbl_ToolTip1)
            'ユーザーごとの基本位置を取得
            If Fnc_GetUserInfo() = False Then
                ' With no user row Fnc_GetUserInfo returns False; a row is created and the read
                ' repeated so the tray start, window position and tray icon apply on the first run
                ' too.
                prForm01_B.Sub_UserCreate(prVcDb.PpObjDbConnPara)
                Fnc_GetUserInfo()
            End If
            Lbl_Sakana.Visible = False
            '
            'CollectioンにLblを格納
            '
            With Me.PictureBox1
                ' Header, title and message labels are made children of PictureBox1 so they sit
                ' over the background picture.
                .Controls.Add(Lbl_01)
                .Controls.Add(Lbl_02)
                .Controls.Add(Lbl_03)
                .Controls.Add(Lbl_04)
                .Controls.Add(Lbl_05)
                .Controls.Add(Lbl_06)
                .Controls.Add(Lbl_07)
                .Controls.Add(Lbl_Title01)
                .Controls.Add(Lbl_Title02)
                .Controls.Add(Lbl_Name)
                .Controls.Add(Lbl_Sakana)
            End With
            '失効IVENTをチャック
            '失効
            If prForm01_B.Fnc_IventMessageCount(prVcDb.PpObjDbConnPara) >= 1 Then
                ' When at least one expired event exists the user is asked, and only a Yes runs
                ' the deletion SQL.
                If prVcDb.Fnc_LM_Message("Q001", "", My.Resources.MESSAGE_VCQ001) = MsgBoxResult.Yes Then
                    prVcDb.Fnc_LD_Update(prVcDb.PpObjDbConnPara, prVcDb.Fnc_SQLUpdateDelIvent())
                End If
            End If
            ' Lbl配列インスタンス化処理
            For J = 0 To 5
                For I = 0 To 6
                    Lbl(J, I) = New Label
                    With Lbl(J, I)
                        ' The cell is first added to the form and then to PictureBox1 below;
                        ' adding a control to a second collection moves it, so it ends up owned by
                        ' the picture box.
                        Controls.Add(Lbl(J, I))
                        ' Every cell shares Lbl_DoubleClick, which reads the day number from the
                        ' clicked cell's Tag.
                        AddHandler Lbl(J, I).DoubleClick, AddressOf Lbl_DoubleClick
                        .Visible = False
                        .Text = String.Empty
                        .Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 12.0!, System.Drawing.FontStyle.Regular)
                        ' Position from row J and column I: top = J*23+126, left = I*59+20, e.g.
                        ' row 2, column 3 gives top 172, left 197. Cells are 60 wide on a 59 step,
                        ' so neighbouring borders overlap by one pixel.
                        .Top = ((J Mod 6) * 23) + 126
                        .Left = ((I Mod 7) * 59) + 20
                        .Size = New System.Drawing.Size(60, 20)
                        .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                        .BringToFront()
                        .BackColor = prVcDb.Fnc_LB_SetColor(prVcDb.PpObjPara.StrColorWee)
                        PictureBox1.Controls.Add(Lbl(J, I))
                    End With
                Next I
            Next J
            ' pIntPicName 1 reloads the credit name and pIntGrf 2 also sets the background; vIntX
            ' and vIntY receive today's row and column, since the grid drawn here is the current
            ' month.
            Sub_Set_DateDat(1, 2, vIntX, vIntY)
            Sub_Balloon(vIntX, vIntY)
            Timer1.Start()
            Application.DoEvents()
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub

    ''' <summary>
    ''' Marks the window as shown; a Minimized state set during Load for a tray start is applied
    ''' again after this handler returns, through BeginInvoke.
    ''' </summary>
    Private Sub VisualCalendar_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        prBlnShown = True
        If WindowState = FormWindowState.Minimized Then BeginInvoke(New MethodInvoker(AddressOf Sub_Minimize))
    End Sub
    ''' <summary>
    ''' Re-applies Minimized and calls Form01_Resize directly, so the taskbar button is removed even
    ''' when assigning the same state raises no Resize.
    ''' </summary>
    Private Sub Sub_Minimize()
        WindowState = FormWindowState.Minimized
        Form01_Resize(Me, EventArgs.Empty)
    End Sub
#End Region

#Region "終了処理"
    ''' <summary>
    ''' The window position is saved on every close request, even one that is then canceled. A
    ''' minimized window, or the first close after a tray single click (prBlnFormMin), stays open
    ''' unless a session end set prBlnCloseFlag; prBlnFormMin is cleared so only one close is
    ''' swallowed.
    ''' </summary>
    Private Sub VisualCalender_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Sub_SQLUpdate_XY()
        If (WindowState = FormWindowState.Minimized Or prBlnFormMin) And prBlnCloseFlag = False Then
            e.Cancel = True
            prBlnFormMin = False
        Else
            prVcDb.PpObjPara.ObjNotifyIcon.Visible = False
            prVcDb.PpObjPara.ObjNotifyIcon.Icon = Nothing
            prVcDb.PpObjPara.ObjNotifyIcon.Dispose()
            Me.Dispose()
        End If
    End Sub
    Private Sub VisualCalender_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Dim pExc As Exception
        Try
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub
    ''' <summary>
    ''' 強制閉じる
    ''' </summary>
    ''' <param name="m"></param>
    ''' <remarks></remarks>
    Private Shared WM_QUERYENDSESSION As Integer = 17
    ''' <summary>
    ''' Set by a single click on the tray icon; makes the next Closing cancel once, and is cleared
    ''' there.
    ''' </summary>
    Private prBlnFormMin As Boolean
    ''' <summary>
    ''' Only flags the session-end query so that Closing lets the form close; the message itself
    ''' still goes to the base window procedure.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)

        If m.Msg = WM_QUERYENDSESSION Then
            prBlnCloseFlag = True
        End If
        MyBase.WndProc(m)

    End Sub
#End Region


    '最新呼び出し用カレンダー
    Private Sub VisualCalendar_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Timer1_Tick sets Tag to "0" after a day change; the first activation after that clears
        ' it and calls Sub_OutPutForm07, which returns at once if the messenger was already
        ' started.
        If Me.Tag.ToString() = "0" Then
            Me.Tag = ""
            Sub_OutPutForm07()
        End If
    End Sub
    Private Sub Form01_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        ' Before Shown this does nothing, since the tray start is applied later by Sub_Minimize;
        ' afterwards any minimize removes the taskbar button, leaving the tray icon as the way
        ' back.
        If Me.WindowState = FormWindowState.Minimized And prBlnShown Then
            WindowState = System.Windows.Forms.FormWindowState.Minimized
            Sub_SetShowInTaskbar(False)
        End If
    End Sub

    ''' <summary>
    ''' Mono recreates the window for ShowInTaskbar and moves the old windows of the visible controls
    ''' into the new one, where they stay over the new controls. The controls are hidden meanwhile.
    ''' </summary>
    Private Sub Sub_SetShowInTaskbar(ByVal pBlnShow As Boolean)
        ' All direct children of the form are hidden around the change and then all made visible,
        ' whatever their visibility was before; the cells and labels inside PictureBox1 are not in
        ' this collection.
        Dim pCtl As Control
        For Each pCtl In Controls
            pCtl.Visible = False
        Next
        ShowInTaskbar = pBlnShow
        For Each pCtl In Controls
            pCtl.Visible = True
        Next
    End Sub

#Region "年が変わるボタン処理"
    ''' <summary>
    ''' Passes True, so this button moves one year forward.
    ''' </summary>
    Private Sub Btn_Down_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Down.Click
        Dim pExc As Exception
        Try
            Sub_YYYY_Change(True, True)
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub

    ''' <summary>
    ''' Passes False, so this button moves one year back.
    ''' </summary>
    Private Sub Btn_Up_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Up.Click
        Dim pExc As Exception
        Try
            Sub_YYYY_Change(False, True)
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub
    ''' <summary>
    ''' Steps the year in Lbl_YYYYMM.Tag by one, kept within 1 to 9999; at either end the year stays
    ''' and only the redraw happens. The label shows the year padded to four digits, e.g. 987 as
    ''' "0987", and with pBlnReflesh the grid is drawn for the new year and the selected month.
    ''' </summary>
    Private Sub Sub_YYYY_Change(ByVal pBlnYerAdd As Boolean, Optional ByVal pBlnReflesh As Boolean = True)

        Dim pExc As Exception
        Try
            Lbl_Sakana.Visible = False
            If pBlnYerAdd Then
                If CDbl(Lbl_YYYYMM.Tag) < 9999 Then
                    Lbl_YYYYMM.Tag = CDbl(Lbl_YYYYMM.Tag) + 1
                    prVcDb.Sub_LB_LblTransmission(Lbl_YYYYMM, Format(Lbl_YYYYMM.Tag, "0000") & My.Resources.Lbl_Yer)
                End If
            Else
                If CDbl(Lbl_YYYYMM.Tag) > 1 Then
                    Lbl_YYYYMM.Tag = CDbl(Lbl_YYYYMM.Tag) - 1
                    prVcDb.Sub_LB_LblTransmission(Lbl_YYYYMM, Format(Lbl_YYYYMM.Tag, "0000") & My.Resources.Lbl_Yer)
                End If
            End If
            If pBlnReflesh Then
                Call Sub_Set_DateDat(0, 0, 0, 0)
            End If
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub
#End Region

#Region "背景をさらに設定"
    ''' <summary>
    ''' Shows a background picture and recolors the seven weekday header labels with the alpha from
    ''' IntColorValue. The previous image is disposed only after another has replaced it and only
    ''' when it is a different object, so a picture still on screen is never disposed.
    ''' </summary>
    Private Sub Sub_SetGrfCont(ByRef pStrFileName As String)

        Dim strBackGrfFileName As String
        Dim pExc As Exception
        ' The picture shown until now, disposed once another has replaced it.
        Dim OldImage As Image = PictureBox1.Image
        Try
            ' A name without a full path is relative to the grf folder under the data path.
            If Not System.IO.Path.IsPathRooted(pStrFileName) Then
                ' Backslashes are swapped for the platform's directory separator, so the built
                ' path also works where that separator differs.
                strBackGrfFileName = Replace(prVcDb.Fnc_LF_GetAppDataPath(False) & "\grf\" & pStrFileName, "\", System.IO.Path.DirectorySeparatorChar)
            Else
                strBackGrfFileName = pStrFileName
            End If
            With prVcDb.PpObjPara
                ' Fnc_LB_IsDir with 1 decides whether the path is used as a picture; if
                ' Image.FromFile throws, the Catch is reached before PictureBox1.Image changes, so
                ' the earlier picture stays.
                If prVcDb.Fnc_LB_IsDir(strBackGrfFileName, 1) Then
                    Lbl_Sakana.Visible = False
                    PictureBox1.Image = Image.FromFile(strBackGrfFileName)
                    Lbl_Sakana.BackColor = Color.FromArgb(.IntColorValue, Color.Orange)
                    Lbl_01.BackColor = Color.FromArgb(.IntColorValue, Color.Beige)
                    Lbl_02.BackColor = Color.FromArgb(.IntColorValue, Color.Beige)
                    Lbl_03.BackColor = Color.FromArgb(.IntColorValue, Color.Beige)
                    Lbl_04.BackColor = Color.FromArgb(.IntColorValue, Color.Beige)
                    Lbl_05.BackColor = Color.FromArgb(.IntColorValue, Color.Beige)
                    Lbl_06.BackColor = Color.FromArgb(.IntColorValue, Color.Beige)
                    Lbl_07.BackColor = Color.FromArgb(.IntColorValue, Color.Beige)
                    ' The credit label is built from fixed positions in the file name: character
                    ' 13 equal to "0" hides it, characters 6-9 follow "(C)", and characters 10-12
                    ' go to Fnc_LB_SetColor for its text color. With no credit name in the
                    ' settings the label stays hidden.
                    If prVcDb.PpObjPara.StrBackGrf_CName = "" Then
                        Lbl_Name.Visible = False
                    Else
                        If Mid(pStrFileName, 13, 1) = "0" Then
                            Lbl_Name.Visible = False
                        Else
                            Lbl_Name.Visible = True
                            Lbl_Name.Text = "(C)" & Mid(pStrFileName, 6, 4) & " " & prVcDb.PpObjPara.StrBackGrf_CName
                            Lbl_Name.ForeColor = prVcDb.Fnc_LB_SetColor(Mid(pStrFileName, 10, 3))
                        End If
                    End If
                    Refresh()
                Else
                    ' ベースとなる写真を設定する。
                    Lbl_Name.Text = String.Empty
                    ' An empty name clears the picture; a name the check rejects normally ends
                    ' with no picture and message VCS001 in Lbl_Sakana. Either way the picture box
                    ' gets a beige background.
                    If pStrFileName = String.Empty Then
                        PictureBox1.Image = Nothing
                        Lbl_Sakana.Visible = False
                    ElseIf prVcDb.Fnc_LB_IsDir(strBackGrfFileName, 1) Then
                        PictureBox1.Image = Image.FromFile(strBackGrfFileName)
                        Lbl_Sakana.Visible = False
                    Else
                        PictureBox1.Image = Nothing
                        prVcDb.Sub_LB_MsgSakana("VCS001", Lbl_Sakana, "")
                    End If
                    PictureBox1.BackColor = Color.Beige
                    Lbl_01.BackColor = Color.FromArgb(.IntColorValue, Color.Beige)
                    Lbl_02.BackColor = Color.FromArgb(.IntColorValue, Color.Beige)
                    Lbl_03.BackColor = Color.FromArgb(.IntColorValue, Color.Beige)
                    Lbl_04.BackColor = Color.FromArgb(.IntColorValue, Color.Beige)
                    Lbl_05.BackColor = Color.FromArgb(.IntColorValue, Color.Beige)
                    Lbl_06.BackColor = Color.FromArgb(.IntColorValue, Color.Beige)
                    Lbl_07.BackColor = Color.FromArgb(.IntColorValue, Color.Beige)
                End If
            End With
            If OldImage IsNot Nothing AndAlso OldImage IsNot PictureBox1.Image Then OldImage.Dispose()
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub
#End Region

#Region "備考取得処理"
    ''' <summary>
    ''' Builds one day's comment text, one line per matching row, colors the cell for holiday rows
    ''' and gathers notices into prObjCalendarIndex. pStrIndex gathers the INDEX of each holiday row
    ''' followed by a comma and keeps growing across calls.
    ''' </summary>
    Private Sub Sub_GetSelectLbl(ByVal pOleConn As OleDb.OleDbConnection, ByVal pIntDay As Integer, ByRef plblCalender As Label, _
                                 ByRef pStrComment As String, ByRef pBlnOldHol As Boolean, ByRef pStrIndex As String, ByVal pBlnToday As Boolean)

        Dim pDateTime As DateTime
        Dim pOleReader As OleDb.OleDbDataReader = Nothing
        Dim pExc As Exception
        Try
            pOleReader = prForm01_B.Fnc_SelectLbl(prVcDb.PpObjDbConnPara, pIntDay, ComboBox1.Text)
            '抽出されるたびに処理を分岐
            While pOleReader.Read()
                ' Each row's date is rebuilt for the shown year; rows returned for pIntDay are
                ' then filtered by the day of that rebuilt date.
                pDateTime = prForm01_B.Fnc_GetCalendarToDate(pOleReader, Lbl_YYYYMM.Tag.ToString)
                '金曜日処理
                If pOleReader("FLG_FRI").ToString <> "0" Then
                    ' Rows with FLG_FRI other than "0" move off the weekend to the following
                    ' Monday: Saturday the 14th becomes Monday the 16th, and Sunday the 15th also
                    ' becomes the 16th. Such a row then counts only for day 16.
                    If pDateTime.DayOfWeek = DayOfWeek.Saturday Then
                        pDateTime = DateAdd(DateInterval.Day, 2, pDateTime)
                    ElseIf pDateTime.DayOfWeek = DayOfWeek.Sunday Then
                        pDateTime = DateAdd(DateInterval.Day, 1, pDateTime)
                    End If
                End If

                If pDateTime.Day = pIntDay Then
                    pStrComment = pStrComment & CStr(pOleReader("DATA"))
                    ' A nonzero DATE earlier than the displayed day marks a moved entry and
                    ' appends the substitute-day marker, e.g. DATE 14 shown on day 16.
                    If CInt(pOleReader("DATE")) < pIntDay And CInt(pOleReader("DATE")) <> 0 Then
                        pStrComment = pStrComment & My.Resources.Lbl_Furikaebi
                    End If
                    pStrComment = pStrComment & vbCrLf
                    ' Holiday rows color the cell unless their date is today, so the today color
                    ' set in Sub_Set_DateDat is kept.
                    If pOleReader("FLG_HLD").ToString = "1" And pDateTime <> Now.Date Then
                        pStrIndex = pStrIndex & CStr(pOleReader("INDEX")) & ","
                        plblCalender.BackColor = Color.FromArgb(prVcDb.PpObjPara.IntColorValue, prVcDb.Fnc_LB_SetColor(prVcDb.PpObjPara.StrColorHor))
                    End If
                    ' Notices are gathered for every matching row, except tomorrow's rows when
                    ' StrArerm is "0".
                    If Not (prVcDb.PpObjPara.StrArerm = "0" And pDateTime = CDate(Format(Now.AddDays(1), "#MM/dd/yyyy#"))) Then
                        prForm01_B.Sub_GetOshirase(pOleReader, prObjCalendarIndex, pDateTime)
                    End If
                End If
            End While
            pOleReader.Close()
            '第一土曜日の場合
            If pDateTime.Month = 5 And pIntDay = 6 Then
                ' May 6 gets the substitute marker, and the holiday color unless it is today, when
                ' May 3 of that year falls on a Saturday or Sunday; pDateTime here is the date of
                ' the last row read.
                If CDate("#" & pDateTime.Month & "/3/" & pDateTime.Year & "#").DayOfWeek = DayOfWeek.Sunday Or CDate("#" & pDateTime.Month & "/3/" & pDateTime.Year & "#").DayOfWeek = DayOfWeek.Saturday Then
                    pStrComment = pStrComment & My.Resources.Lbl_Furikaebi
                    If Not pBlnToday Then
                        plblCalender.BackColor = Color.FromArgb(prVcDb.PpObjPara.IntColorValue, prVcDb.Fnc_LB_SetColor(prVcDb.PpObjPara.StrColorHor))
                    End If
                End If
            End If

        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
            ' The reader is closed on failure too; the comment text built so far still goes back
            ' to the caller.
            If pOleReader IsNot Nothing Then pOleReader.Close()
        End Try
    End Sub
#End Region

#Region "備考内容確認処理"
    ''' <summary>
    ''' Opens a dialog for the double-clicked day: exactly Shift opens Form06 with the cell's
    ''' tooltip text, exactly Alt opens Form05 for editing, and any other key state opens Form02.
    ''' The date text joins the year Tag, the month text and the cell's day as two digits, each with
    ''' its resource suffix, e.g. month "03" and day 5 give "03" and "05".
    ''' </summary>
    Private Sub Lbl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim pIntAltKey As Integer
        Dim pForm As Form
        Dim pStrDate As String
        Dim pStrInfo As String
        Dim pExc As Exception
        Try
            pIntAltKey = 0
            pStrDate = Lbl_YYYYMM.Tag.ToString() & My.Resources.Lbl_Yer & ComboBox1.Text & My.Resources.Lbl_Month & _
                        Format(CType(sender, Label).Tag, "00") & My.Resources.Lbl_Day
            pStrInfo = ToolTip1.GetToolTip(CType(sender, Label))
            Select Case Control.ModifierKeys
                Case Keys.Shift
                    pForm = New Form06(prVcDb, pStrDate, pStrInfo)
                    pForm.Tag = "0"
                    pIntAltKey = 0
                Case Keys.Alt
                    pForm = New Form05(prVcDb, prVcDb.PpObjPara, pStrDate)
                    pForm.Tag = "2"
                    pIntAltKey = 1
                Case Else
                    pForm = New Form02(prVcDb, pStrDate)
                    pForm.Tag = "0"
                    pIntAltKey = 0
            End Select
            pForm.ShowDialog()
            ' Only the Alt path sets pIntAltKey to 1. Form05 starts with Tag "2", so the grid is
            ' redrawn unless the dialog sets Tag to "0".
            If pForm.Tag.ToString <> "0" And pIntAltKey = 1 Then
                Sub_Set_DateDat(0, 0, 0, 0)
                Call Sub_SetGrfCont(prVcDb.PpObjPara.StrBackGrfFileName)
            End If
            ' Tag "1" from the dialog triggers the size check on DAT_MEMO, which shows S003 in
            ' Lbl_Sakana when Fnc_MaxRecodeCountChek returns True.
            If pForm.Tag.ToString = "1" Then
                If prForm01_B.Fnc_MaxRecodeCountChek(prVcDb.PpObjDbConnPara, "DAT_MEMO") Then
                    prVcDb.Sub_LB_MsgSakana("S003", Lbl_Sakana, "DAT_MEMO")
                End If
            End If
            pForm.Dispose()
            pForm = Nothing
            System.GC.Collect()
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub
#End Region

#Region "終了時SQL発行処理"
    ''' <summary>
    ''' Saves the window position; an X below zero is stored with flag 1 next to the coordinates.
    ''' </summary>
    Private Sub Sub_SQLUpdate_XY()

        Dim pIntFlgDispos As Integer = 0
        If Me.Location.X < 0 Then
            pIntFlgDispos = 1
        End If
        prVcDb.Fnc_LD_Update(prVcDb.PpObjDbConnPara, prVcDb.Fnc_SQLUpdateFormPosion(pIntFlgDispos, Me.Location.X.ToString, Me.Location.Y.ToString))
    End Sub
    ''' <summary>
    ''' Starts Messenger.exe with the gathered notices unless there are none or it was already
    ''' started. The argument joins the application name, IntColorValue2 and each index with "|",
    ''' e.g. indexes 3 and 7 end it with "|3|7".
    ''' </summary>
    Private Sub Sub_OutPutForm07()
        Dim I As Integer
        Dim pStrIndex As String
        Dim pExc As Exception
        Try
            'お知らせオプション検索処理
            If prObjCalendarIndex Is Nothing Then
                Exit Sub
            End If
            '既にお知らせが上がりっていれば
            If prBlnOshirase Then
                Exit Sub
            End If
            'お知らせがなければ
            I = 0
            '配列数ループ
            pStrIndex = ""
            ' Any running process named Messenger is stopped first so only one instance shows the
            ' list; Shell starts the new one without waiting.
            prVcDb.Fnc_LB_ProcessKill("Messenger")
            For I = 0 To UBound(prObjCalendarIndex)
                pStrIndex = pStrIndex & "|" & prObjCalendarIndex(I)
            Next I
            Shell(prVcDb.Fnc_LF_GetAppDataPath(True) & "\Messenger.exe """ & prVcDb.grStrApricationName & "|" & prVcDb.PpObjPara.IntColorValue2 & pStrIndex & """", AppWinStyle.MinimizedFocus, False, -1)
            prBlnOshirase = True
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub
#End Region

#Region "カレンダー年月変更押下処理"
    ''' <summary>
    ''' The first change only records ComboBox1.Tag without drawing; from then on every change
    ''' redraws the grid for the chosen month.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim pExc As Exception
        Try
            Lbl_Sakana.Visible = False

            If ComboBox1.Tag Is Nothing Then
            Else
                Call Sub_Set_DateDat(0, 0, 0, 0)
            End If
            ComboBox1.Tag = ComboBox1.Text
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub

#End Region

#Region "ポップアップメニュー各処理"
    ''' <summary>
    ''' Form03 works on the current settings, and its grPara is always taken back; a Tag other than
    ''' "0" redraws the grid with a fresh credit name and reloads the background.
    ''' </summary>
    Private Sub Mnu_BackPaint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_BackPaint.Click
        '背景色変更メソッド
        Dim frmSet03 As Form03
        Dim pExc As Exception
        Try
            frmSet03 = New Form03(prVcDb.PpObjPara)
            frmSet03.frLib_DB(prVcDb)
            frmSet03.Tag = "0"
            frmSet03.ShowDialog()
            prVcDb.PpObjPara = frmSet03.grPara
            If frmSet03.Tag.ToString() <> "0" Then
                Sub_Set_DateDat(1, 1, 0, 0)
                Call Sub_SetGrfCont(prVcDb.PpObjPara.StrBackGrfFileName)
            End If
            frmSet03.Dispose()
            frmSet03 = Nothing
            System.GC.Collect()
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the background menu: the settings are always taken back from Form04, and a
    ''' changed Tag redraws grid and background.
    ''' </summary>
    Private Sub Mnu_BaseSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_BaseSet.Click
        '基本項目変更
        Dim frmSet04 As Form04
        Dim pExc As Exception
        Try
            frmSet04 = New Form04()
            frmSet04.frLib_DB(prVcDb)
            frmSet04.grPara = prVcDb.PpObjPara
            frmSet04.Tag = "0"
            frmSet04.ShowDialog()
            prVcDb.PpObjPara = frmSet04.grPara
            If frmSet04.Tag.ToString() <> "0" Then
                Call Sub_Set_DateDat(0, 0, 0, 0)
                Call Sub_SetGrfCont(prVcDb.PpObjPara.StrBackGrfFileName)
            End If
            frmSet04.Dispose()
            frmSet04 = Nothing
            System.GC.Collect()
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub
    Private Sub Mnu_CommentSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_CommentSet.Click
        '備考設定
        Dim pForm As Form05
        Dim pExc As Exception
        Try
            pForm = New Form05(prVcDb, prVcDb.PpObjPara, "")
            pForm.Tag = "0"
            pForm.ShowDialog()
            If pForm.Tag.ToString() <> "0" Then
                Sub_Set_DateDat(0, 0, 0, 0)
                Call Sub_SetGrfCont(prVcDb.PpObjPara.StrBackGrfFileName)
            End If
            ' Tag "1" adds the DAT_CALENDER size check with the S003 warning.
            If pForm.Tag.ToString() = "1" Then
                If prForm01_B.Fnc_MaxRecodeCountChek(prVcDb.PpObjDbConnPara, "DAT_CALENDER") Then
                    prVcDb.Sub_LB_MsgSakana("S003", Lbl_Sakana, "DAT_CALENDER")
                End If
            End If
            pForm.Dispose()
            pForm = Nothing
            System.GC.Collect()
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub
    Private Sub Mnu_DbOptimiz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_DbOptimiz.Click
        Dim pExc As Exception
        Try
            '無効データー削除処理
            If prVcDb.Fnc_LM_Message("Q001", "", "") = MsgBoxResult.Yes Then
                prForm01_B.Sub_DbOptimiz(prVcDb.PpObjDbConnPara)
                ' After one run the menu item stays disabled for the rest of this window's life.
                Mnu_DbOptimiz.Enabled = False
            End If
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub
    Private Sub Mnu_Explorer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Explorer.Click
        Dim pExc As Exception
        Try
            ' Opens the data folder in Windows Explorer through the command shell, without
            ' waiting.
            Shell("CMD /c %SystemRoot%\explorer.exe """ & prVcDb.Fnc_LF_GetAppDataPath(False) & """", AppWinStyle.MinimizedFocus, False, -1)
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub
    Private Sub Mnu_Var_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Var.Click
        Dim pForm As Dialog1
        Dim pExc As Exception
        Try
            pForm = New Dialog1()
            pForm.ShowDialog()
            pForm.Dispose()
            pForm = Nothing
            System.GC.Collect()
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub
    ''' <summary>
    ''' Clears the launched flag so Sub_OutPutForm07 starts Messenger.exe again even if it already
    ''' ran today.
    ''' </summary>
    Private Sub Mnu_Oshirase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Oshirase.Click
        Dim pExc As Exception
        Try
            'お知らせオプション検索処理
            prBlnOshirase = False
            Sub_OutPutForm07()
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub

#End Region
    '全コンボボックス禁止
    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress
        ' Every key press is swallowed, so the month changes only through the list.
        e.Handled = True
    End Sub
#Region "バルーンヘルプ処理＆Timer1_Tick処理"
    ''' <summary>
    ''' Shows today's comments as a tray balloon for 12 seconds, only while minimized; the title is
    ''' the first ten characters of today's date string and the text is the tooltip of cell (pIntX,
    ''' pIntY).
    ''' </summary>
    Private Sub Sub_Balloon(ByVal pIntX As Integer, ByVal pIntY As Integer)
        Dim pExc As Exception
        Try
            If WindowState = FormWindowState.Minimized Then
                With prVcDb.PpObjPara
                    With .ObjNotifyIcon
                        .BalloonTipTitle = Strings.Left(Now.Date.ToString, 10)
                        .BalloonTipText = ToolTip1.GetToolTip(Lbl(pIntX, pIntY))
                        .BalloonTipIcon = ToolTipIcon.Info
                        .ShowBalloonTip(12000)
                    End With
                End With
            End If
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim pIntX As Integer
        Dim pIntY As Integer
        Dim pExc As Exception
        Try
            ' Timer1 ticks every 1000 ms. The day-change work runs on the first tick after the date
            ' has changed, even when no tick lands in the first second after midnight.
            If DateAndTime.Now.Date = prDteToday Then
                Exit Sub
            End If
            prDteToday = DateAndTime.Now.Date
            ' Three cases follow: the current month is shown, so it is redrawn and the balloon and
            ' notice launch follow; the current year with another month, where setting
            ' SelectedIndex raises the change handler that redraws; or another year, where the
            ' year label is reset first. pIntX and pIntY start at 0 and are set by the redraw.
            Application.DoEvents()
            '日付切り替わり処理
            If Lbl_YYYYMM.Tag.ToString() = DateAndTime.Now.Year.ToString And _
                    ComboBox1.SelectedIndex = DateAndTime.Now.Month - 1 Then
                Sub_Set_DateDat(0, 0, pIntX, pIntY)
                Call Sub_Balloon(pIntX, pIntY)
                prBlnOshirase = False
                If Me.Tag.ToString <> "0" Then
                    Call Sub_OutPutForm07()
                End If
            ElseIf Lbl_YYYYMM.Tag.ToString() = DateAndTime.Now.Year.ToString() Then
                ComboBox1.SelectedIndex = DateAndTime.Now.Month - 1
            Else
                Lbl_YYYYMM.Tag = DateAndTime.Now.Year
                prVcDb.Sub_LB_LblTransmission(Lbl_YYYYMM, Format(Lbl_YYYYMM.Tag, "0000") & My.Resources.Lbl_Yer)
                ' The same month index raises no change event, so the grid is redrawn here.
                If ComboBox1.SelectedIndex = DateAndTime.Now.Month - 1 Then Sub_Set_DateDat(0, 0, pIntX, pIntY)
                ComboBox1.SelectedIndex = DateAndTime.Now.Month - 1
            End If
            ' Makes the next activation start the notice messenger through
            ' VisualCalendar_Activated.
            Me.Tag = "0"

        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub
#End Region

#Region "カレンダー表示処理"
    ''' <summary>
    ''' Draws the month of Lbl_YYYYMM.Tag and ComboBox1.Text. pIntPicName 1 refreshes the picture's
    ''' credit name, pIntGrf 2 also shows the background; pIntX and pIntY return today's row and column.
    ''' </summary>
    Private Sub Sub_Set_DateDat(ByVal pIntPicName As Integer, ByVal pIntGrf As Integer, ByRef pIntX As Integer, ByRef pIntY As Integer)
        ' StrWeekFarst "1" starts weeks on Monday, otherwise on Sunday. pIntX and pIntY are left
        ' untouched when the shown month is not the current one.
        Dim I As Integer
        Dim pIntRow As Integer
        Dim pIntCol As Integer
        Dim pIntFirst As Integer
        Dim pIntRest01 As Integer
        Dim pIntRest02 As Integer
        Dim pDteDay As Date
        Dim pStrComment As String
        Dim pStrIndex As String = ""
        Dim pStrColor As String
        Dim pBlnOldHol As Boolean
        Dim pBlnCurrent As Boolean
        Dim pObjPara As Class1.grParaSet
        Dim pStrWeek() As String = {My.Resources.Lbl_Sun, My.Resources.Lbl_Mon, My.Resources.Lbl_Tue, My.Resources.Lbl_Wed, _
                                    My.Resources.Lbl_Thu, My.Resources.Lbl_Fri, My.Resources.Lbl_Sat}
        Dim pLblWeek() As Label = {Lbl_01, Lbl_02, Lbl_03, Lbl_04, Lbl_05, Lbl_06, Lbl_07}
        Dim pExc As Exception
        Try
            pObjPara = prVcDb.PpObjPara
            pObjPara.StrYer = Lbl_YYYYMM.Tag.ToString
            If pIntPicName = 1 Then prForm01_B.Sub_PicName(prVcDb.PpObjDbConnPara, pObjPara)
            prVcDb.PpObjPara = pObjPara
            If pIntGrf = 2 Then Sub_SetGrfCont(prVcDb.PpObjPara.StrBackGrfFileName)
            With prVcDb.PpObjPara
                '休日の列(月曜始まり:0=月～6=日、日曜始まり:0=日～6=土)
                If .StrWeekFarst = "1" Then
                    pIntRest01 = CInt(Val(.StrDay01)) : pIntRest02 = CInt(Val(.StrDay02))
                Else
                    pIntRest01 = CInt(prForm01_B.Fnc_WeekFarst(.StrDay01)) : pIntRest02 = CInt(prForm01_B.Fnc_WeekFarst(.StrDay02))
                End If
                '曜日見出し
                For I = 0 To 6
                    ' With a Monday start the header index shifts by one: column 0 takes
                    ' pStrWeek(1), and column 6 takes (6+1) Mod 7 = 0, the Sunday text.
                    pLblWeek(I).Text = pStrWeek(If(.StrWeekFarst = "1", (I + 1) Mod 7, I))
                    pLblWeek(I).ForeColor = SystemColors.ControlText
                    ' The two rest columns get their own header colors; if both name the same
                    ' column, StrColorSun wins because it is set last.
                    If I = pIntRest01 Then Sub_SetControl(I, .StrColorSat)
                    If I = pIntRest02 Then Sub_SetControl(I, .StrColorSun)
                Next I
                pDteDay = DateSerial(CInt(Lbl_YYYYMM.Tag), CInt(ComboBox1.Text), 1)
                pBlnCurrent = (pDteDay.Year = Now.Year And pDteDay.Month = Now.Month)
                ' Drawing the current month rebuilds the notice list from nothing; other months
                ' leave the list from the last current-month draw.
                If pBlnCurrent Then prObjCalendarIndex = Nothing
                ' pIntFirst is the column of day 1. With a Sunday start, a month beginning on
                ' Wednesday has Weekday 4, so pIntFirst is 3; day 10 then lands at (3+9)\7 = row
                ' 1, (3+9) Mod 7 = column 5.
                pIntFirst = If(.StrWeekFarst = "1", prForm01_B.Fnc_WeekDay(Weekday(pDteDay)), Weekday(pDteDay) - 1)
                ' All 42 cells are hidden and cleared first, so cells outside the month stay
                ' blank.
                For I = 0 To 41
                    Lbl(I \ 7, I Mod 7).Visible = False
                    Lbl(I \ 7, I Mod 7).Text = String.Empty
                    Lbl(I \ 7, I Mod 7).Tag = Nothing
                    ToolTip1.SetToolTip(Lbl(I \ 7, I Mod 7), "")
                Next I
                Lbl_Title01.Text = String.Empty
                Lbl_Title02.Text = String.Empty
                For I = 1 To Date.DaysInMonth(pDteDay.Year, pDteDay.Month)
                    pIntRow = (pIntFirst + I - 1) \ 7
                    pIntCol = (pIntFirst + I - 1) Mod 7
                    ' Today's color wins over a rest-column color; otherwise rest columns use
                    ' StrColorSat or StrColorSun and all other days StrColorWee.
                    If pBlnCurrent And I = Now.Day Then
                        pStrColor = .StrColorToday
                        pIntX = pIntRow : pIntY = pIntCol
                    ElseIf pIntCol = pIntRest01 Then
                        pStrColor = .StrColorSat
                    ElseIf pIntCol = pIntRest02 Then
                        pStrColor = .StrColorSun
                    Else
                        pStrColor = .StrColorWee
                    End If
                    Lbl(pIntRow, pIntCol).Text = CStr(I)
                    Lbl(pIntRow, pIntCol).Tag = I
                    Lbl(pIntRow, pIntCol).Visible = True
                    Lbl(pIntRow, pIntCol).BackColor = Color.FromArgb(.IntColorValue, prVcDb.Fnc_LB_SetColor(pStrColor))
                    pStrComment = ""
                    ' Sub_GetSelectLbl may replace the color for holidays and appends to
                    ' pStrComment, which is reset for each day, while pStrIndex keeps growing
                    ' across the month.
                    Sub_GetSelectLbl(prVcDb.PpObjDbConnPara.OleConn, I, Lbl(pIntRow, pIntCol), pStrComment, pBlnOldHol, pStrIndex, pBlnCurrent And I = Now.Day)
                    ToolTip1.SetToolTip(Lbl(pIntRow, pIntCol), pStrComment)
                    'トピックス(今日・明日)
                    If pBlnCurrent And I = Now.Day Then Lbl_Title01.Text = pStrComment
                    ' Tomorrow's topic is filled only within the same month, so on the last day of
                    ' a month Lbl_Title02 stays empty.
                    If pBlnCurrent And I = Now.Day + 1 Then Lbl_Title02.Text = pStrComment
                Next I
                ' For the current month, Form01_B adds notices from the next month's year to the
                ' same list, under the StrArerm setting.
                If pBlnCurrent Then prForm01_B.Sub_GetNextMonthOshirase(prVcDb.PpObjDbConnPara, .StrArerm, Now.AddMonths(1).Year.ToString, prObjCalendarIndex)
                Lbl_Title01.Visible = (.StrTopix = "1")
                Lbl_Title02.Visible = (.StrTopix = "1")
            End With
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub
#End Region

#Region "Sub_SetControl(int, string)"
    ''' <summary>
    ''' Sets the text color of the weekday header in column 0-6; any other value changes nothing.
    ''' </summary>
    Public Sub Sub_SetControl(ByVal pIntDay As Integer, ByVal pStrColor As String)
        Dim pExc As Exception
        Try
            Select Case pIntDay
                Case 0
                    Lbl_01.ForeColor = prVcDb.Fnc_LB_SetColor(pStrColor)
                Case 1
                    Lbl_02.ForeColor = prVcDb.Fnc_LB_SetColor(pStrColor)
                Case 2
                    Lbl_03.ForeColor = prVcDb.Fnc_LB_SetColor(pStrColor)
                Case 3
                    Lbl_04.ForeColor = prVcDb.Fnc_LB_SetColor(pStrColor)
                Case 4
                    Lbl_05.ForeColor = prVcDb.Fnc_LB_SetColor(pStrColor)
                Case 5
                    Lbl_06.ForeColor = prVcDb.Fnc_LB_SetColor(pStrColor)
                Case 6
                    Lbl_07.ForeColor = prVcDb.Fnc_LB_SetColor(pStrColor)
            End Select
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub
#End Region

#Region "基本情報取得処理"
    ''' <summary>
    ''' Returns True only when a user row was found; a missing row or an exception leaves False. A
    ''' tray setting of "1" starts the window minimized, otherwise a saved X above -1 restores the
    ''' saved position, and the tray icon is shown whenever the row exists.
    ''' </summary>
    Public Function Fnc_GetUserInfo() As Boolean
        Dim pRet As New Class1.grRetSet
        Dim pExc As Exception
        Try
            Fnc_GetUserInfo = False

            pRet = prForm01_B.Fnc_GetUserInfo(prVcDb.PpObjDbConnPara, prVcDb.PpObjPara)
            If pRet.StrTREI IsNot Nothing Then
                If pRet.StrTREI = "1" Then
                    WindowState = FormWindowState.Minimized
                Else
                    If pRet.IntX_PARA > -1 Then
                        StartPosition = System.Windows.Forms.FormStartPosition.Manual
                        Me.Location = New System.Drawing.Point(pRet.IntX_PARA, pRet.IntY_PARA)
                    End If
                End If
                With prVcDb.PpObjPara
                    .ObjNotifyIcon.Visible = True
                End With
                Fnc_GetUserInfo = True
            Else
                Fnc_GetUserInfo = False
            End If

        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Restores the window from the tray and arms prBlnFormMin, so the next close request is
    ''' canceled once instead of closing.
    ''' </summary>
    Public Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim pExc As Exception
        Try
            '通常にもどす。
            prBlnFormMin = True
            Sub_SetShowInTaskbar(True)
            WindowState = FormWindowState.Normal
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try
    End Sub

    ''' <summary>
    ''' Setting TopMost on and off brings the window to the front without keeping it on top; unlike
    ''' the single click, prBlnFormMin is not set here.
    ''' </summary>
    Public Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim pExc As Exception
        Try
            TopMost = True
            TopMost = False
            Sub_SetShowInTaskbar(True)
            WindowState = FormWindowState.Normal
        Catch pExc
            prVcDb.Sub_LF_LogOutPut(pExc, "")
        End Try

    End Sub

End Class
