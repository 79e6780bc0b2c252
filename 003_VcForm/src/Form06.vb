''' <summary>
''' Shows the topics registered for one calendar day and lets the user edit the title and memo of
''' one of them. The constructor receives the database helper, the day text and the topic names
''' joined by vbCr. Load turns the names into list items. Clicking or arrowing through the list
''' calls Sub_PreView, which reads DAT_CALENDER, fills both rich text boxes and stores the row's
''' INDEX in Me.Tag. Btn_Ok_Click then writes the boxes back against that INDEX. The key handlers
''' cap each box by byte count, and the context menu acts on whichever box last took a mouse press,
''' tracked in Lbl_Date.Tag.
''' </summary>
Public Class Form06
    '---------------------------------------------------------------------------------------------------
    'プロパティ
    '---------------------------------------------------------------------------------------------------
#Region "プロパティ"
    ''' <summary>
    ''' Byte ceiling used by the two TextChanged handlers; the KeyDown handlers compare against
    ''' prMaxMoji instead.
    ''' </summary>
    Private Const cLenChar As Integer = 255

    ''' <summary>
    ''' Day text as received; Load shows it unchanged in Lbl_Date, and Sub_PreView takes the month
    ''' from characters 6–7 and the day from characters 9–10.
    ''' </summary>
    Private prStrDoublClick_Date As String
    ''' <summary>
    ''' Topic names joined by vbCr, each possibly followed by vbLf; Load splits this into the list
    ''' items.
    ''' </summary>
    Private prStrDoublClick_Ivent As String
    ''' <summary>
    ''' Shared helper for queries, updates, messages and error logging; every Catch in this class
    ''' reports through it, so it has to be set before any handler runs.
    ''' </summary>
    Private prVcDb As VcDb
    ''' <summary>
    ''' Byte limit checked in both KeyDown handlers, against a count that includes line breaks and,
    ''' for Ctrl combinations, the clipboard text.
    ''' </summary>
    Private Const prMaxMoji As Integer = 2250
#End Region
    '---------------------------------------------------------------------------------------------------
    'Sub New
    '---------------------------------------------------------------------------------------------------
#Region "Sub New"
    ''' <summary>
    ''' Replaces the helper given to the constructor; later queries, messages and logs use the new
    ''' one.
    ''' </summary>
    Friend Sub frLib_DB(ByVal pObjValue As VcDb)
        prVcDb = pObjValue
    End Sub

    ''' <summary>
    ''' The arguments are stored before InitializeComponent, so they are already in place when Load
    ''' runs; the styles make the form paint itself, double-buffered, over a transparent back color.
    ''' </summary>
    Public Sub New(ByVal pObjValue As VcDb, ByVal pStrDoublClick_Date As String, ByVal pStrDoublClick_Ivent As String)
        prVcDb = pObjValue
        prStrDoublClick_Date = pStrDoublClick_Date
        prStrDoublClick_Ivent = pStrDoublClick_Ivent

        '透過
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        ' Color.Transparent is accepted as BackColor only because SupportsTransparentBackColor was
        ' enabled above; assigning it without that style raises an ArgumentException.
        Me.BackColor = Color.Transparent

        InitializeComponent()
    End Sub

#End Region
    '---------------------------------------------------------------------------------------------------
    'フォーム内イベントハンドル
    '---------------------------------------------------------------------------------------------------
#Region "フォーム内イベントハンドル"
    'フォームロード時
    Private Sub Form6_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A failure while filling the labels or the list is logged through prVcDb, and the form
        ' stays open with whatever was filled so far.
        Try

            Dim wIntRec As Integer = 0
            '
            '---------------------------------------------------------------------------------------------------
            '各項目にメッセージマスタの内容を表示する
            '---------------------------------------------------------------------------------------------------
            Me.Text = My.Resources.Fm06_Lbl_FormName                        'タイトル
            Label4.Text = My.Resources.Fm06_Lbl_RtbMemo                     'メモ
            Btn_Ok.Text = My.Resources.Fm0X_Lbl_Btn_Ok                      'Ｏｋボタン
            '---------------------------------------------------------------------------------------------------
            '各項目にボタン表示内容マスタの内容を表示する
            '---------------------------------------------------------------------------------------------------
            Mnu_Copy.Text = My.Resources.Ctt_MnuCopy                        'メニューコピー
            Mnu_Cut.Text = My.Resources.Ctt_MnuCut                          'メニューカット
            Mnu_Paste.Text = My.Resources.Ctt_MnuPaste                      'メニューペーストt
            Mnu_AllClectin.Text = My.Resources.Ctt_MnuAllClectin            '全て選択

            '予定を全て表示
            Dim wAryTopic As Array

            ' Splitting on vbCr leaves the vbLf of each CRLF pair at the start of the next piece,
            ' which the Replace below strips.
            wAryTopic = Split(prStrDoublClick_Ivent, vbCr)

            'インデックスを取得
            For wIntRec = 0 To UBound(wAryTopic) - 1
                ' Stopping at UBound - 1 adds only the pieces that were followed by a vbCr: "A" &
                ' vbCrLf & "B" & vbCrLf splits into "A", vbLf & "B" and vbLf, giving the items A
                ' and B. Text after the last vbCr is not listed.
                Lsb_Topic.Items.Add(Replace(wAryTopic.GetValue(wIntRec).ToString, vbLf, ""))
            Next

            wIntRec = 0

            Lbl_Date.Text = prStrDoublClick_Date

        Catch ex As Exception
            '共通関数にてロジック監視テーブルへ監視ログ排出処理
            prVcDb.Sub_LF_LogOutPut(ex)
        End Try
    End Sub
#End Region
    '---------------------------------------------------------------------------------------------------
    'コントロールイベントハンドル
    '---------------------------------------------------------------------------------------------------
#Region "コントロールイベントハンドル"
    ''' <summary>
    ''' Previews the clicked item; a click that leaves nothing selected gives SelectedIndex -1 and
    ''' is ignored.
    ''' </summary>
    Private Sub Lsb_Topic_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Lsb_Topic.MouseClick
        '選択した内容を表示
        If Lsb_Topic.SelectedIndex >= 0 Then
            Call Sub_PreView(Lsb_Topic.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' KeyDown fires before the list box moves its selection, so SelectedIndex still holds the old
    ''' position and the handler previews the neighbour the key is about to select. Up does nothing
    ''' at the first item and Down does nothing at the last; with nothing selected (-1), Down
    ''' previews item 0.
    ''' </summary>
    Private Sub Lsb_Topic_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Lsb_Topic.KeyDown
        '矢印キーでフォーカスのある番号に一致する内容を表示
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                If Lsb_Topic.SelectedIndex > 0 Then
                    Call Sub_PreView(Lsb_Topic.SelectedIndex - 1)
                End If
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown
                If Lsb_Topic.Items.Count - 1 > Lsb_Topic.SelectedIndex Then
                    Call Sub_PreView(Lsb_Topic.SelectedIndex + 1)
                End If
        End Select

    End Sub

    '選択した内容を表示
    Private Sub Sub_PreView(ByVal pIntValue As Integer)
        ' pIntValue must be a valid index into Lsb_Topic.Items; both callers check this before
        ' calling.
        Dim wStrSql As String = String.Empty
        Dim wDr As OleDb.OleDbDataReader = Nothing

        '内容をリセット
        Rtb_Title.Text = ""
        ' Clearing first means a topic with no matching row shows empty boxes rather than the
        ' previous topic, and its OK updates no row.
        Rtb_Memo.Text = ""
        Me.Tag = ""

        'SQL作成
        wStrSql = wStrSql & " SELECT "
        wStrSql = wStrSql & "    [DAT01]  , "
        wStrSql = wStrSql & "    [DAT02]  ,"
        wStrSql = wStrSql & "    [INDEX]   "
        wStrSql = wStrSql & " FROM DAT_CALENDER "
        '日付指定
        wStrSql = wStrSql & " WHERE MONTH = '" & Replace(Mid(prStrDoublClick_Date, 6, 2), "'", "''") & "'"

        '振替休日の場合
        If InStr(Lsb_Topic.Items(pIntValue).ToString, My.Resources.Lbl_Furikaebi) = 0 Then
            ' A topic whose text contains the Lbl_Furikaebi label is matched on month and name
            ' only. Any other topic must also have DATE equal to characters 9–10 of the day text.
            wStrSql = wStrSql & "    AND DATE = '" & Replace(Mid(prStrDoublClick_Date, 9, 2), "'", "''") & "'"
        End If

        ' The name is matched after the Lbl_Furikaebi label is removed from it. Single quotes in
        ' the month and day pieces above are doubled before those pieces are placed between
        ' quotes.
        wStrSql = wStrSql & "    AND DATA = " & prVcDb.Fnc_LD_IsNull_SQL(Replace(Lsb_Topic.Items(pIntValue).ToString, My.Resources.Lbl_Furikaebi, ""))

        Try
            'データ取得
            wDr = prVcDb.Fnc_LD_Select(prVcDb.PpObjDbConnPara, wStrSql)

            ' Reads to the end of the result; if several rows match, the boxes and Me.Tag keep the
            ' values of the last row read.
            Do Until wDr.Read <> True

                Rtb_Title.Text = prVcDb.Fnc_LD_NullToStrSQL(wDr("DAT01"))
                Rtb_Memo.Text = prVcDb.Fnc_LD_NullToStrSQL(wDr("DAT02"))

                ' Me.Tag holds the INDEX of the shown entry, and Btn_Ok_Click updates that row.
                Me.Tag = prVcDb.Fnc_LD_NullToStrSQL(wDr("INDEX"))
            Loop

            ' If an exception is thrown, Close is skipped, but the Finally block still disposes
            ' the reader.
            wDr.Close()

        Catch ex As Exception
            '共通関数にてロジック監視テーブルへ監視ログ排出処理
            prVcDb.Sub_LF_LogOutPut(ex)
        Finally
            ' wDr is still Nothing when Fnc_LD_Select throws, hence the check before Dispose.
            If Not wDr Is Nothing Then
                wDr.Dispose()
                wDr = Nothing
            End If
        End Try
    End Sub

    'OKボタンクリック時処理
    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        ' Me.Tag comes from the most recent Sub_PreView and is "" when that preview matched no
        ' row; the title, the memo and that key are all handed to Fnc_SQLUpdateTopic to build the
        ' statement.
        Try
            Dim wStrSQL As String = String.Empty
            Dim wBlnResult As Boolean

            ''---------------------------------------------------------------------------------------------------
            '更新処理
            ''---------------------------------------------------------------------------------------------------
            'SQL作成
            wStrSQL = prVcDb.Fnc_SQLUpdateTopic(Rtb_Title.Text, Rtb_Memo.Text, Me.Tag.ToString)

            'InsertSQL実行
            wBlnResult = prVcDb.Fnc_LD_Update(prVcDb.PpObjDbConnPara, wStrSQL)

            ' On success message A001 is shown. On failure E004 is shown and a log entry is
            ' written with no exception, tagged with this handler's name.
            If wBlnResult = True Then
                prVcDb.Sub_LM_Message("A001")
            Else
                prVcDb.Sub_LM_Message("E004")
                'ログ
                prVcDb.Sub_LF_LogOutPut(Nothing, "Form06_Btn_Ok_Click")
            End If

        Catch ex As Exception
            '共通関数にてロジック監視テーブルへ監視ログ排出処理
            prVcDb.Sub_LF_LogOutPut(ex)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Runs before the key reaches the box and cancels it through e.Handled when the title would go
    ''' over prMaxMoji bytes. The byte counts come from Encoding.Default, so one character can count
    ''' as more than one byte.
    ''' </summary>
    Private Sub Rtb_Title_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Rtb_Title.KeyDown
        Try
            Dim iData As System.Windows.Forms.IDataObject = Windows.Forms.Clipboard.GetDataObject()
            Dim wclpLenVal As Integer '貼付け予定文字数（貼付け文字数＋現在文字数）
            Dim wclpLenCliptext As Integer '貼付け文字数
            Dim wcurrLenTbVal As Integer   '現在文字数
            Dim wcurrLenMoveVal As Integer  '選択文字数

            'ペースト単独の場合のみ処理（ctrl+aでTble全件選択時ctrlキー押下で下のAPINTで処理にはいるのを防ぐ）
            Select Case e.KeyCode
                'バックスペース
                Case System.Windows.Forms.Keys.Back
                    ' Back, Delete, Esc and the bare Ctrl and Shift keys leave before any
                    ' counting, so they are never blocked, even when the box is over the limit.
                    Exit Sub
                    'コントロールキー
                Case System.Windows.Forms.Keys.ControlKey
                    Exit Sub
                    'ESCキー
                Case System.Windows.Forms.Keys.Escape
                    Exit Sub
                    'Shiftキー
                Case System.Windows.Forms.Keys.ShiftKey
                    Exit Sub
                    'Deleteキー
                Case System.Windows.Forms.Keys.Delete
                    Exit Sub
            End Select

            '現在文字数を取得
            wcurrLenTbVal = System.Text.Encoding.Default.GetByteCount(Rtb_Title.Text)

            ''改行分加算
            wcurrLenTbVal = wcurrLenTbVal + (UBound(Split(Rtb_Title.Text, vbLf)) * 2)

            'TextBox上でctrlキー押下（貼付け判定）
            If e.Control = True Then
                'クリップボードデータから貼付け文字数を取得
                wclpLenCliptext = System.Text.Encoding.Default.GetByteCount(Windows.Forms.Clipboard.GetDataObject().GetData(System.Windows.Forms.DataFormats.Text))
                '貼付け予定文字数
                wclpLenVal = wcurrLenTbVal + wclpLenCliptext
            Else
                '貼付け予定文字数
                wclpLenVal = wcurrLenTbVal
            End If

            'TextBox.MaxLeng以上の場合は、TextBox上でのキーイベント無効
            If wclpLenVal > prMaxMoji Then
                ' Example: a title of 2,249 single-byte characters with no line break counts
                ' 2,249, and every key passes. Add one vbLf and the count is 2,250 + 2 = 2,252, so
                ' a typed letter is cancelled. While Ctrl is held, the clipboard's byte count is
                ' added for every Ctrl combination, not only Ctrl+V.
                Select Case e.KeyCode
                    'バックスペース
                    Case System.Windows.Forms.Keys.Back
                        Exit Sub
                        'コントロールキー
                    Case System.Windows.Forms.Keys.ControlKey
                        Exit Sub
                        'ESCキー
                    Case System.Windows.Forms.Keys.Escape
                        Exit Sub
                        'Shiftキー
                    Case System.Windows.Forms.Keys.ShiftKey
                        Exit Sub
                        'ctrl+c
                    Case System.Windows.Forms.Keys.C
                        ' Ctrl+C is let through; a plain C is blocked like any other key.
                        If Not e.Control Then e.Handled = True : Call prVcDb.Sub_LM_Message("VCE009")
                    ' Any other key, including Enter and letters, is swallowed, and VCE009 is
                    ' shown on each press.
                    Case Else
                        e.Handled = True
                        Call prVcDb.Sub_LM_Message("VCE009")
                        Exit Sub
                End Select
            End If

        Catch ex As Exception
            '共通関数にてロジック監視テーブルへ監視ログ排出処理
            prVcDb.Sub_LF_LogOutPut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Counts the title's bytes, then adds 2 for each vbCr in the title and 1 for each tab found in
    ''' Rtb_Memo. When the clipboard holds text and the type-name test passes, it collects the
    ''' title's characters one by one until the count reaches cLenChar, shows VCE009 there, and
    ''' appends the collected characters to the box.
    ''' </summary>
    Private Sub Rtb_Title_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rtb_Title.TextChanged
        Try
            Dim wBldTmp As New System.Text.StringBuilder(Me.Text.Length)
            Dim wintCnt As Integer
            Dim wstrCurTxt As Char

            '現在文字数を取得
            wintCnt = System.Text.Encoding.Default.GetByteCount(Rtb_Title.Text)

            ''改行分加算（rtb用）
            wintCnt = wintCnt + (UBound(Split(Rtb_Title.Text, vbCr)) * 2)
            ''空白行文字分加算（空白行：１行１byte)
            wintCnt = wintCnt + UBound(Split(Rtb_Memo.Text, vbTab))

            'ペースト処理の場合、maxlengチェック
            '   クリップボードにテキストが存在する場合に挿入 何も持たない状態の時も反応するため
            '   eが空の場合は挿入  なぜかctrlvそのものが反応するため
            If Windows.Forms.Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) = True And _
                e.GetType.ToString = "" Then
                ' Example: starting from a count of 250, five characters are collected before the
                ' count reaches 255 and the message is shown. A count that starts above 255 never
                ' equals it, so every character is collected.
                For Each wstrCurTxt In Rtb_Title.Text
                    If wintCnt = cLenChar Then
                        Call prVcDb.Sub_LM_Message("VCE009")
                        Exit For
                    Else
                        wBldTmp.Append(wstrCurTxt)
                        wintCnt = wintCnt + 1
                    End If
                Next
                Rtb_Title.Text = Rtb_Title.Text & wBldTmp.ToString
            End If

        Catch ex As Exception
            '共通関数にてロジック監視テーブルへ監視ログ排出処理
            prVcDb.Sub_LF_LogOutPut(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Marks the title as the context-menu target; Mnu_Copy, Mnu_Cut, Mnu_Paste and Mnu_AllClectin
    ''' all read this flag.
    ''' </summary>
    Private Sub Rtb_Title_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Rtb_Title.MouseDown
        '現在のカーソル箇所を保持
        Me.Lbl_Date.Tag = "1"
    End Sub


    ''' <summary>
    ''' Applies the same limit as Rtb_Title_KeyDown, but line breaks are counted per vbCr (2 each)
    ''' and each tab adds 1.
    ''' </summary>
    Private Sub Rtb_Memo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Rtb_Memo.KeyDown
        Try
            Dim iData As System.Windows.Forms.IDataObject = Windows.Forms.Clipboard.GetDataObject()
            Dim wclpLenVal As Integer '貼付け予定文字数（貼付け文字数＋現在文字数）
            Dim wclpLenCliptext As Integer '貼付け文字数
            Dim wcurrLenTbVal As Integer   '現在文字数
            Dim wcurrLenMoveVal As Integer  '選択文字数

            'ペースト単独の場合のみ処理（ctrl+aでTble全件選択時ctrlキー押下で下のAPINTで処理にはいるのを防ぐ）
            Select Case e.KeyCode
                'バックスペース
                Case System.Windows.Forms.Keys.Back
                    Exit Sub
                    'コントロールキー
                Case System.Windows.Forms.Keys.ControlKey
                    Exit Sub
                    'ESCキー
                Case System.Windows.Forms.Keys.Escape
                    Exit Sub
                    'Shiftキー
                Case System.Windows.Forms.Keys.ShiftKey
                    Exit Sub
                    'Deleteキー
                Case System.Windows.Forms.Keys.Delete
                    Exit Sub
            End Select

            '現在文字数を取得
            wcurrLenTbVal = System.Text.Encoding.Default.GetByteCount(Rtb_Memo.Text)

            '改行分加算（rtb用）
            wcurrLenTbVal = wcurrLenTbVal + (UBound(Split(Rtb_Memo.Text, vbCr)) * 2)
            '空白行文字分加算（空白行：１行１byte)
            wcurrLenTbVal = wcurrLenTbVal + UBound(Split(Rtb_Memo.Text, vbTab))

            'TextBox上でctrlキー押下（貼付け判定）
            If e.Control = True Then
                'クリップボードデータから貼付け文字数を取得
                wclpLenCliptext = System.Text.Encoding.Default.GetByteCount(Windows.Forms.Clipboard.GetDataObject.GetData(System.Windows.Forms.DataFormats.Text))
                '貼付け予定文字数
                wclpLenVal = wcurrLenTbVal + wclpLenCliptext
            Else
                '貼付け予定文字数
                wclpLenVal = wcurrLenTbVal
            End If


            'TextBox.MaxLeng以上の場合は、TextBox上でのキーイベント無効
            If wclpLenVal > prMaxMoji Then
                ' Example: a memo of 2,240 single-byte characters holding two tabs counts 2,240 +
                ' 2 = 2,242, so keys still pass. With Ctrl held and 10 bytes on the clipboard the
                ' count becomes 2,252, and the key is cancelled unless it is C.
                Select Case e.KeyCode
                    'バックスペース
                    Case System.Windows.Forms.Keys.Back
                        Exit Sub
                        'コントロールキー
                    Case System.Windows.Forms.Keys.ControlKey
                        Exit Sub
                        'ESCキー
                    Case System.Windows.Forms.Keys.Escape
                        Exit Sub
                        'Shiftキー
                    Case System.Windows.Forms.Keys.ShiftKey
                        Exit Sub
                        'ctrl+c
                    Case System.Windows.Forms.Keys.C
                        ' Ctrl+C is let through; a plain C is blocked like any other key.
                        If Not e.Control Then e.Handled = True : Call prVcDb.Sub_LM_Message("VCE009")
                    Case Else
                        e.Handled = True
                        Call prVcDb.Sub_LM_Message("VCE009")
                        Exit Sub
                End Select
            End If

        Catch ex As Exception
            '共通関数にてロジック監視テーブルへ監視ログ排出処理
            prVcDb.Sub_LF_LogOutPut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Works like Rtb_Title_TextChanged, but starts from the memo's plain byte count, with no
    ''' additions for line breaks or tabs.
    ''' </summary>
    Private Sub Rtb_Memo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rtb_Memo.TextChanged
        Try
            Dim wBldTmp As New System.Text.StringBuilder(Me.Text.Length)
            Dim wintCnt As Integer
            Dim wstrCurTxt As Char

            '現在文字数を取得
            wintCnt = System.Text.Encoding.Default.GetByteCount(Rtb_Memo.Text)

            'ペースト処理の場合、maxlengチェック
            '   クリップボードにテキストが存在する場合に挿入 何も持たない状態の時も反応するため
            '   eが空の場合は挿入  なぜかctrlvそのものが反応するため
            If Windows.Forms.Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) = True And _
                e.GetType.ToString = "" Then
                ' The walk stops and shows VCE009 when the running count reaches exactly cLenChar;
                ' each character before that adds 1.
                For Each wstrCurTxt In Rtb_Memo.Text
                    If wintCnt = cLenChar Then
                        Call prVcDb.Sub_LM_Message("VCE009")
                        Exit For
                    Else
                        wBldTmp.Append(wstrCurTxt)
                        wintCnt = wintCnt + 1
                    End If
                Next
                Rtb_Memo.Text = Rtb_Memo.Text & wBldTmp.ToString
            End If

        Catch ex As Exception
            '共通関数にてロジック監視テーブルへ監視ログ排出処理
            prVcDb.Sub_LF_LogOutPut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the memo as the context-menu target; any flag value other than "1" sends the menu
    ''' actions to the memo.
    ''' </summary>
    Private Sub Rtb_Memo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Rtb_Memo.MouseDown
        '現在のカーソル箇所を保持
        Me.Lbl_Date.Tag = "2"
    End Sub

    ''' <summary>
    ''' Copies the selection of the box the flag marks and leaves that box's text unchanged.
    ''' </summary>
    Private Sub Mnu_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Copy.Click
        Try
            If Lbl_Date.Tag.ToString = "1" Then
                Windows.Forms.Clipboard.SetDataObject(Rtb_Title.SelectedText)
            Else
                Windows.Forms.Clipboard.SetDataObject(Rtb_Memo.SelectedText)
            End If
        Catch ex As Exception
            '共通関数にてロジック監視テーブルへ監視ログ排出処理
            prVcDb.Sub_LF_LogOutPut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the marked box's selection with the clipboard text, or inserts it at the caret when
    ''' nothing is selected.
    ''' </summary>
    Private Sub Mnu_Paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Paste.Click
        Try
            If Lbl_Date.Tag.ToString = "1" Then
                Rtb_Title.SelectedText = Windows.Forms.Clipboard.GetDataObject.GetData(System.Windows.Forms.DataFormats.Text)
            Else
                Rtb_Memo.SelectedText = Windows.Forms.Clipboard.GetDataObject.GetData(System.Windows.Forms.DataFormats.Text)
            End If
        Catch ex As Exception
            '共通関数にてロジック監視テーブルへ監視ログ排出処理
            prVcDb.Sub_LF_LogOutPut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Selects all the text in the marked box without moving focus to it.
    ''' </summary>
    Private Sub Mnu_AllClectin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_AllClectin.Click
        Try
            If Lbl_Date.Tag.ToString = "1" Then
                Rtb_Title.SelectAll()
            Else
                Rtb_Memo.SelectAll()
            End If
        Catch ex As Exception
            '共通関数にてロジック監視テーブルへ監視ログ排出処理
            prVcDb.Sub_LF_LogOutPut(ex)
        End Try
    End Sub

    '切り取り
    Private Sub Mnu_Cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Cut.Click
        ' The selection is copied before it is cleared; reversing these two steps would put an
        ' empty string on the clipboard.
        Try
            If Lbl_Date.Tag.ToString = "1" Then
                Windows.Forms.Clipboard.SetDataObject(Rtb_Title.SelectedText)
                Rtb_Title.SelectedText = String.Empty
            Else
                Windows.Forms.Clipboard.SetDataObject(Rtb_Memo.SelectedText)
                Rtb_Memo.SelectedText = String.Empty
            End If
        Catch ex As Exception
            '共通関数にてロジック監視テーブルへ監視ログ排出処理
            prVcDb.Sub_LF_LogOutPut(ex)
        End Try
    End Sub
#End Region
End Class
