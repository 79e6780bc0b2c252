' Edits a set of display settings held in the caller's grPara: five color strings, two scroll-bar
' values, two weekday choices and two on/off flags. Load copies grPara into the controls and into
' five working strings. The edit handlers change those strings or the control Tags, and Sub_Reload
' repaints the preview labels from them. Btn_Ok_Click copies the working values back into grPara
' and passes it to Form04_B.Sub_UserUpdate. The caller must set grPara and call frLib_DB before
' the form loads, because Load reads both.
Imports Cls.Lib_Base
Imports Cls.Lib_DB
Imports Cls.Lib_File
Imports Cls.Lib_Message

Public Class Form04
    'LIBオブジェクト変数
    Private prForm04_B As Form04_B
    ''<summary>LIB：DB</summary>
    Private prVcDb As VcDb
    ''<summary>外部：パラセット</summary>
    Public grPara As Class1.grParaSet

    ''<summary>プロパティ</summary>
    ''<seealso cref="VcForm.VcDb">VcDb</seealso>
    Friend Sub frLib_DB(ByVal pObjValue As VcDb)
        ' Must be called before the form loads: Load builds Form04_B from this object, and every
        ' handler logs its errors through it.
        prVcDb = pObjValue
    End Sub
    Public Sub New()
        MyBase.New()
        ' grPara starts as Nothing, so the caller has to assign it after construction; otherwise
        ' the first read in Load throws and the error is only logged.
        grPara = Nothing
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    Private Sub Form04_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Built here rather than in New so that it gets the prVcDb supplied through frLib_DB
            ' after construction.
            prForm04_B = New Form04_B(prVcDb)

            '設定データ--------

            Me.Text = My.Resources.Fm04_Lbl_FormName
            Btn_Ok.Text = My.Resources.Fm04_Lbl_Btn_Ok
            Mnu_Peast.Text = My.Resources.Fm04_Lbl_MnuPeast

            Label1.Text = My.Resources.Fm04_Lbl_DateBackColor
            Label5.Text = My.Resources.Fm04_Lbl_CalendarBackColor

            Cmb_Tran.Items.Clear()
            ' The item order fixes indexes 0 to 4, which Cmb_Tran_SelectedIndexChanged maps to
            ' prStrTran01 to prStrTran05.
            Cmb_Tran.Items.AddRange(New Object() {My.Resources.Fm04_Lbl_Tojitu, My.Resources.Fm04_Lbl_Kyujitu1, My.Resources.Fm04_Lbl_Kyujitu2, My.Resources.Fm04_Lbl_Heijitu, My.Resources.Fm04_Lbl_Shyukujitu})

            Label6.Text = My.Resources.Fm04_Lbl_Heijitu
            Label9.Text = My.Resources.Fm04_Lbl_Tojitu
            Label11.Text = My.Resources.Fm04_Lbl_Shyukujitu

            Label2.Text = My.Resources.Fm04_Lbl_LowColor
            Label3.Text = My.Resources.Fm04_Lbl_HiColor

            Cmb_Day01.Items.Clear()
            ' Monday is index 0 and Sunday is index 6; that index, not the text, is what gets
            ' saved as StrDay01.
            Cmb_Day01.Items.AddRange(New Object() {My.Resources.Lbl_Mon, My.Resources.Lbl_Tue, My.Resources.Lbl_Wed, My.Resources.Lbl_Thu, My.Resources.Lbl_Fri, My.Resources.Lbl_Sat, My.Resources.Lbl_Sun})

            Cmb_Day02.Items.Clear()
            Cmb_Day02.Items.AddRange(New Object() {My.Resources.Lbl_Mon, My.Resources.Lbl_Tue, My.Resources.Lbl_Wed, My.Resources.Lbl_Thu, My.Resources.Lbl_Fri, My.Resources.Lbl_Sat, My.Resources.Lbl_Sun})


            Label4.Text = My.Resources.Fm04_Lbl_KyujituHeijituCategory

            Chk_Ararm.Text = My.Resources.Fm04_Lbl_ZenjituOshirase
            Chk_Week.Text = My.Resources.Fm04_Lbl_MonToPreview

            '---------------

            HScrollBar1.Maximum = prMaximum
            ' A stored value outside the bar's Minimum..Maximum throws here, which skips the rest
            ' of Load and is only logged.
            HScrollBar1.Value = grPara.IntColorValue
            HScrollBar2.Minimum = 1
            HScrollBar2.Maximum = prMaximum
            HScrollBar2.Value = grPara.IntColorValue2


            With PictureBox1
                ' Parenting the labels to PictureBox1 makes the Locations set below relative to
                ' it, stacking them at 25-pixel steps.
                .Controls.Add(Lbl_01)
                .Controls.Add(Lbl_02)
                .Controls.Add(Lbl_03)
                .Controls.Add(Lbl_04)
                .Controls.Add(Lbl_05)
            End With


            ' These are working copies; grPara keeps its old colors until Btn_Ok_Click writes them
            ' back.
            prStrTran01 = grPara.StrColorToday
            prStrTran02 = grPara.StrColorSat
            prStrTran03 = grPara.StrColorSun
            prStrTran04 = grPara.StrColorWee
            prStrTran05 = grPara.StrColorHor

            Lbl_01.Location = New Point(20, 10)
            Lbl_02.Location = New Point(20, 35)
            Lbl_03.Location = New Point(20, 60)
            Lbl_04.Location = New Point(20, 85)
            Lbl_05.Location = New Point(20, 110)

            ' Must come after the copies above, because Sub_Reload paints from prStrTran01 to
            ' prStrTran05.
            Sub_Reload()

            ' Setting SelectedIndex raises SelectedIndexChanged, which stores the index in Tag;
            ' Btn_Ok_Click reads that Tag, so a stored "3" later saves as "3".
            Cmb_Day01.SelectedIndex = CInt(grPara.StrDay01)
            Cmb_Day02.SelectedIndex = CInt(grPara.StrDay02)

            ' The Tag is seeded first so that an unchecked box still carries the stored value;
            ' Checked = True below raises CheckedChanged, which rewrites the Tag as "1".
            Chk_Ararm.Tag = grPara.StrArerm

            Chk_Week.Tag = grPara.StrWeekFarst

            If grPara.StrWeekFarst = "1" Then Chk_Week.Checked = True
            If grPara.StrArerm = "1" Then Chk_Ararm.Checked = True

        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        '色
        Try
            Try
                ' Both weekdays must differ; on a match E011 is shown and the form stays open,
                ' although Finally still sets Me.Tag.
                If Cmb_Day01.SelectedIndex = Cmb_Day02.SelectedIndex Then
                    Call prVcDb.Sub_LM_Message("E011", "", "")
                    Exit Sub
                End If


                ' Only here do the working colors reach grPara, whereas the scroll-bar values were
                ' already written by the Scroll handlers.
                grPara.StrColorToday = prStrTran01
                grPara.StrColorSat = prStrTran02
                grPara.StrColorSun = prStrTran03
                grPara.StrColorWee = prStrTran04
                grPara.StrColorHor = prStrTran05

                grPara.StrDay01 = Cmb_Day01.Tag.ToString
                grPara.StrDay02 = Cmb_Day02.Tag.ToString

                grPara.StrWeekFarst = Chk_Week.Tag.ToString
                grPara.StrArerm = Chk_Ararm.Tag.ToString

                ' If saving throws, Close is skipped, the error is logged and the form stays open.
                Call prForm04_B.Sub_UserUpdate(prVcDb.PpObjDbConnPara, grPara)

                Me.Close()


            Catch ex As Exception
                Call prVcDb.Sub_LF_LogOutPut(ex, "")
            End Try
        Finally
            ' Runs on every exit path, including the E011 return and exceptions, so "1" does not
            ' mean the save succeeded.
            Me.Tag = "1"
        End Try
    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        Try
            Lbl_Trns.Text = HScrollBar1.Value.ToString
            ' Written into grPara at once, unlike the colors, so the change stays in grPara even
            ' if the form closes without OK.
            grPara.IntColorValue = HScrollBar1.Value

            Sub_Reload()

        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    Private Sub HScrollBar2_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar2.Scroll
        Try
            Lbl_TrnsVc.Text = HScrollBar2.Value.ToString
            grPara.IntColorValue2 = HScrollBar2.Value
            Sub_Reload()
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' Working color strings, in the same order as the Cmb_Tran items, edited through Txt_Tran and
    ''' committed on OK.
    ''' </summary>
    Private prStrTran01 As String
    Private prStrTran02 As String
    Private prStrTran03 As String
    Private prStrTran04 As String
    Private prStrTran05 As String


    Private Sub Cmb_Tran_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_Tran.SelectedIndexChanged
        '色設定

        Try
            Select Case Cmb_Tran.SelectedIndex
                Case 0
                    Txt_Tran.Text = prStrTran01
                    ' The Tag records the chosen slot as a string; Txt_Tran_KeyPress reads it on
                    ' Enter to decide which string receives the typed value.
                    Cmb_Tran.Tag = "0"
                Case 1
                    Txt_Tran.Text = prStrTran02
                    Cmb_Tran.Tag = "1"
                Case 2
                    Txt_Tran.Text = prStrTran03
                    Cmb_Tran.Tag = "2"
                Case 3
                    Txt_Tran.Text = prStrTran04
                    Cmb_Tran.Tag = "3"
                Case 4
                    Txt_Tran.Text = prStrTran05
                    Cmb_Tran.Tag = "4"
            End Select
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    Private Sub Cmb_Day01_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_Day01.SelectedIndexChanged
        Try
            ' Tag holds the Integer index; Btn_Ok_Click saves it through ToString, so Sunday
            ' becomes "6".
            Cmb_Day01.Tag = Cmb_Day01.SelectedIndex
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    Private Sub Cmb_Day02_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_Day02.SelectedIndexChanged
        Try
            Cmb_Day02.Tag = Cmb_Day02.SelectedIndex
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The single repaint routine, called from Load, both Scroll handlers and the Enter key in
    ''' Txt_Tran.
    ''' </summary>
    Private Sub Sub_Reload()
        Try
            Lbl_Tran01.BorderStyle = BorderStyle.FixedSingle
            Lbl_Tran02.BorderStyle = BorderStyle.FixedSingle
            Lbl_Tran03.BorderStyle = BorderStyle.FixedSingle
            Lbl_Tran04.BorderStyle = BorderStyle.FixedSingle
            Lbl_Tran05.BorderStyle = BorderStyle.FixedSingle


            ' Bordered and brought to the front so that the text labels stay above overlapping
            ' sibling controls.
            Lbl_Tran01.BringToFront()
            Lbl_Tran02.BringToFront()
            Lbl_Tran03.BringToFront()
            Lbl_Tran04.BringToFront()
            Lbl_Tran05.BringToFront()

            ' FromArgb keeps the RGB of the color that Fnc_LB_SetColor returns and replaces its
            ' alpha with IntColorValue; an alpha outside 0 to 255 throws ArgumentException, which
            ' the Catch logs.
            Lbl_01.BackColor = System.Drawing.Color.FromArgb(grPara.IntColorValue, prVcDb.Fnc_LB_SetColor(prStrTran01))
            Lbl_02.BackColor = System.Drawing.Color.FromArgb(grPara.IntColorValue, prVcDb.Fnc_LB_SetColor(prStrTran02))
            Lbl_03.BackColor = System.Drawing.Color.FromArgb(grPara.IntColorValue, prVcDb.Fnc_LB_SetColor(prStrTran03))
            Lbl_04.BackColor = System.Drawing.Color.FromArgb(grPara.IntColorValue, prVcDb.Fnc_LB_SetColor(prStrTran04))
            Lbl_05.BackColor = System.Drawing.Color.FromArgb(grPara.IntColorValue, prVcDb.Fnc_LB_SetColor(prStrTran05))

            Lbl_Trns.Text = grPara.IntColorValue.ToString
            Lbl_TrnsVc.Text = grPara.IntColorValue2.ToString

            Lbl_Tran01.Text = prStrTran01
            Lbl_Tran02.Text = prStrTran02
            Lbl_Tran03.Text = prStrTran03
            Lbl_Tran04.Text = prStrTran04
            Lbl_Tran05.Text = prStrTran05

        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

#Region " 数字オンリー "
    Private Sub Txt_Tran_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Tran.TextChanged
        Const PpIntCntMex As Integer = 3  '最大入力数
        Dim PpIntCnt As Integer
        Dim PpSbText As System.Text.StringBuilder
        Dim PpChaInpt As Char


        Try
            ' The capacity only sizes the buffer; it starts empty, so the Else branch clears the
            ' box.
            PpSbText = New System.Text.StringBuilder(Me.Text.Length)

            '空なら処理終了
            If Txt_Tran.Text = "" Then Exit Sub

            '数字チェック
            If IsNumeric(Txt_Tran.Text) = True Then


                ' Keeps the first three characters, so "1234" becomes "123"; reassigning Text
                ' raises TextChanged again, and "123" then passes through unchanged.
                For Each PpChaInpt In Txt_Tran.Text
                    If PpIntCnt = PpIntCntMex Then Exit For
                    PpSbText.Append(PpChaInpt)
                    PpIntCnt += 1
                Next
                Txt_Tran.Text = PpSbText.ToString
            Else
                '数字以外は処理終了
                Txt_Tran.Text = PpSbText.ToString
                ' The clear above raises TextChanged again, which stops at the empty check, so
                ' E003 appears once for each rejected entry.
                Call prVcDb.Sub_LM_Message("E003", "", "")
            End If


        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub
    Private Sub Txt_Tran_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Tran.KeyPress
        Try
            Call prVcDb.Fnc_LB_NumInputPress(Txt_Tran, e, 3)

            ' Enter commits the box into the slot chosen in Cmb_Tran; any other key only goes
            ' through Fnc_LB_NumInputPress.
            If e.KeyChar = ControlChars.Cr Then
                Dim PpstrTag As String = Cmb_Tran.Tag.ToString

                ' A typed value above 255 is stored as "001".
                If Val(Txt_Tran.Text) > 255 Then Txt_Tran.Text = "001"

                ' Cmb_Tran.Tag "0" to "4" selects prStrTran01 to prStrTran05, and the matching
                ' Lbl_Tran label is updated with it.
                Select Case PpstrTag
                    Case "0"
                        prStrTran01 = Txt_Tran.Text
                        Lbl_Tran01.Text = prStrTran01
                    Case "1"
                        prStrTran02 = Txt_Tran.Text
                        Lbl_Tran02.Text = prStrTran02
                    Case "2"
                        prStrTran03 = Txt_Tran.Text
                        Lbl_Tran03.Text = prStrTran03
                    Case "3"
                        prStrTran04 = Txt_Tran.Text
                        Lbl_Tran04.Text = prStrTran04
                    Case "4"
                        prStrTran05 = Txt_Tran.Text
                        Lbl_Tran05.Text = prStrTran05

                End Select

                ' Repaints so that the preview label takes the newly entered color at once.
                Call Sub_Reload()
            End If


        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

#End Region

    Private Sub Chk_Ararm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Ararm.CheckedChanged
        Try
            ' Mirrors the state as "0" or "1" in Tag, which Btn_Ok_Click copies to
            ' grPara.StrArerm.
            If Chk_Ararm.Checked = False Then
                Chk_Ararm.Tag = "0"
            Else
                Chk_Ararm.Tag = "1"
            End If

        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    Private Sub Chk_Week_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Week.CheckedChanged
        Try
            ' Same scheme as Chk_Ararm; the Tag is copied to grPara.StrWeekFarst on OK.
            If Chk_Week.Checked = False Then
                Chk_Week.Tag = "0"
            Else
                Chk_Week.Tag = "1"
            End If

        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub
    ''' <summary>
    ''' With the default LargeChange of 10, dragging a scroll bar reaches at most 264 - 10 + 1 =
    ''' 255, the top of the alpha range that FromArgb accepts.
    ''' </summary>
    Private Const prMaximum As Integer = 264
End Class
