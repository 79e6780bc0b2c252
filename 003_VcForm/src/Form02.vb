''' <summary>
''' Dialog that shows and edits the memo stored for one date picked on the previous screen. The
''' constructor receives the shared VcDb and the date text. Load builds a Form02_B helper and reads
''' the stored memo through it into Rtb_Memo. OK measures the text, has VcDb build a delete and an
''' insert for that date, and runs both in one update call. KeyDown refuses keys that would push the
''' byte count of the memo past prMaxMoji. Tag is set to "1" only when the save succeeds, for the
''' calling form to read.
''' </summary>
Public Class Form02
    '------------------------------------------------------------------------------------------------------------
    ' 定数定義(フォーム内だけで使用する定数はココで定義する）
    '------------------------------------------------------------------------------------------------------------
    Const prMaxMoji As Integer = 2250    '最大文字数（漢字：2250（一行は15文字で、１５０行分）、半角混じり：4500）
    '------------------------------------------------------------------------------------------------------------
    ' 変数定義
    '------------------------------------------------------------------------------------------------------------

    '共通のインスタンスクラス領域にアクセスするため定義
    Dim prVcDb As VcDb
    ''' <summary>
    ''' Created in Form2_Load and used by Btn_Ok_Click to split the memo; if Load throws before the
    ''' assignment, it stays Nothing.
    ''' </summary>
    Dim prForm02_B As Form02_B

    ''' <summary>
    ''' Read as text whose characters 1–4, 6–7 and 9–10 hold year, month and day, as in the shape
    ''' yyyy/mm/dd; Fnc_GetMemo and Btn_Ok_Click both cut it at those fixed positions.
    ''' </summary>
    Dim prStrDoublClickDate As String           '前画面でダブルクリックした日付文字列
    Private prBlnValue As Boolean = False       '値が変更されたか(False:されていない　True:された）

    '------------------------------------------------------------------------------------------------------------
    '　機能：コンストラクタ
    '------------------------------------------------------------------------------------------------------------
    Public Sub New(ByVal pObjValue As VcDb, _
                   ByVal pStrDoublClick_Date As String)
        ' Both fields are stored before InitializeComponent, so they are in place by the time the
        ' Load event reads them.
        prVcDb = pObjValue
        prStrDoublClickDate = pStrDoublClick_Date
        '背景を透過させる
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' SupportsTransparentBackColor has to be on before BackColor is set to Color.Transparent
        ' below, because WinForms raises an exception when a transparent back color is set on a
        ' control without that style.
        Me.SetStyle(ControlStyles.UserPaint, True)
        'リサイズ再描画
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        'ダブルバッファ　再描画BMPを作成しておいて再描画速度UP
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        'Windowsメッセージによる＞再描画の準備をする
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        '透過色
        Me.BackColor = Color.Transparent
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    '------------------------------------------------------------------------------------------------------------
    '　機能：ロード イベント
    '　引数：(INP)sender：イベント発生元
    '　　　：(INP)e     ：イベント
    '　備考：ここでは、基本フォームクラス内のコントロールにアクセスできます。
    '------------------------------------------------------------------------------------------------------------
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Errors here are logged, and the dialog still opens with whatever was set before the
            ' failure, but with OK disabled so the stored memo can't be saved over.
            prForm02_B = New Form02_B(prVcDb)
            '--------------------------------------------------------
            '　項目名称セット
            '--------------------------------------------------------
            Me.Text = My.Resources.Fm02_Lbl_FormName
            Label2.Text = My.Resources.Fm02_Lbl_MemoSpace            'メモ項目Lbl
            Me.Btn_Ok.Text = My.Resources.Fm0X_Lbl_Btn_Ok          'OKボタン
            'メニュー
            Mnu_Copy.Text = My.Resources.Ctt_MnuCopy  'コピー
            Mnu_Cut.Text = My.Resources.Ctt_MnuCut   '切り取り
            Mnu_Paste.Text = My.Resources.Ctt_MnuPaste  '貼り付け
            Mnu_AllClectin.Text = My.Resources.Ctt_MnuAllClectin    '全部選択
            '--------------------------------------------------------
            '　項目設定
            '--------------------------------------------------------
            Me.Lbl_Date.Text = prStrDoublClickDate
            'メモをセットする
            Me.Rtb_Memo.Text = prForm02_B.Fnc_GetMemo(prVcDb.PpObjDbConnPara, prStrDoublClickDate)
        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
            Me.Btn_Ok.Enabled = False
        End Try

    End Sub


    '------------------------------------------------------------------------------------------------------------
    '　機能：OKボタンイベント
    '　引数：(INP)sender：イベント発生元
    '　　　：(INP)e     ：イベント
    '　備考：
    '------------------------------------------------------------------------------------------------------------
    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        Dim intMojiSize As Integer
        Dim strMM As String
        Dim strDD As String
        Dim strMemo As String
        Dim strYYYY As String

        ' Holds two statements, the delete first and then the insert, passed together to
        ' Fnc_LD_UpdateAny so that the new memo replaces the stored one for this date.
        Dim strSQL(1) As String                                'SQL文
        Try
            ReDim strSQL(1)
            '対象の文字数を数えsetする
            intMojiSize = System.Text.Encoding.Default.GetByteCount(Me.Rtb_Memo.Text)
            ' UBound of the split is the number of LF line breaks. Each one adds 2 to the size, so
            ' "ab" LF "cd" counts 5 bytes + 1 * 2 = 7.
            Dim arrList As String() = Split(Me.Rtb_Memo.Text, ControlChars.Lf)
            intMojiSize = intMojiSize + (UBound(arrList) * 2)
            '文字制限チェック
            If intMojiSize > prMaxMoji Then
                ' The limit is compared with bytes in the system default encoding plus the
                ' line-break allowance, not with characters. When the memo is over it, nothing is
                ' written: a message is shown and the handler returns with Tag unchanged.
                prVcDb.Sub_LM_Message("VCE001", "", "")
                Exit Sub
            End If

            '--------------------------------------------------------
            ' 項目設定
            '--------------------------------------------------------
            strYYYY = Microsoft.VisualBasic.Left(prStrDoublClickDate, 4)
            ' Month and day come from the same positions that Fnc_GetMemo reads, so the delete and
            ' the insert target the record that was loaded.
            strMM = Mid(prStrDoublClickDate, 6, 2)
            strDD = Mid(prStrDoublClickDate, 9, 2)
            '該当データのメモをdeleteする
            strSQL(0) = prVcDb.Fnc_SQLDeleteMemo(strYYYY, strMM, strDD)
            ' intMojiSize is passed on as the loop length for splitting. It is byte-based and can
            ' be larger than the character count.
            strMemo = prForm02_B.Fnc_SplitMemoData(Me.Rtb_Memo, intMojiSize, strYYYY, strMM, strDD)
            strSQL(1) = prVcDb.Fnc_SQLInportMemo(strMemo)
            'SQL文実行
            If prVcDb.Fnc_LD_UpdateAny(prVcDb.PpObjDbConnPara, strSQL) = True Then
                'メモの入力に成功しました
                prVcDb.Sub_LM_Message("A001", "", "")
                'Form_01へReturnする値をセットする
                Me.Tag = "1"
            Else
                '処理が失敗しました
                prVcDb.Sub_LM_Message("E004", "", "")
            End If
        Catch ex As Exception
            ' Exceptions from splitting or updating are only logged, with no message to the user,
            ' and Tag keeps its previous value.
            prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    '------------------------------------------------------------------------------------------------------------
    '　機能：
    '　引数：(INP)sender：イベント発生元
    '　　　：(INP)e     ：イベント
    '　備考：
    '------------------------------------------------------------------------------------------------------------
    Private Sub Rtb_Memo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Rtb_Memo.KeyDown
        Dim intSumMojiCnt As Integer
        Dim objClipWork As System.Windows.Forms.IDataObject
        Dim intNowMojiCnt As Integer
        Dim intCliMojiCnt As Integer
        Try
            ' The clipboard is read on every key press, before any key is filtered, because Ctrl+V
            ' needs its text further down.
            objClipWork = System.Windows.Forms.Clipboard.GetDataObject()               'クリップボードに入っているデータを取り出す
            ' Escape, Ctrl, Shift, Backspace and Delete return at once and are never counted or
            ' blocked, so text can still be removed when the memo is at the limit.
            Select Case e.KeyCode
                Case Keys.Escape    ' エスケープキーの場合
                    Exit Sub
                Case Keys.ControlKey    ' コントロールキーの場合
                    Exit Sub
                Case Keys.Shift    ' シフトキーの場合
                    Exit Sub
                Case Keys.Back    ' バックスペースキーの場合
                    Exit Sub
                Case Keys.Delete    ' デリートキーの場合
                    Exit Sub
            End Select

            '対象の文字数を数える
            intNowMojiCnt = System.Text.Encoding.Default.GetByteCount(Me.Rtb_Memo.Text)
            ' Here each LF adds 2 and each tab adds 1 to the byte count. The OK check adds 2 per LF
            ' and nothing for tabs.
            Dim arrListRtn As String() = Split(Me.Rtb_Memo.Text, ControlChars.Lf)
            intNowMojiCnt = intNowMojiCnt + (UBound(arrListRtn) * 2)
            Dim arrListTab As String() = Split(Me.Rtb_Memo.Text, ControlChars.Tab)
            intNowMojiCnt = intNowMojiCnt + (UBound(arrListTab))

            'ctrlキー押下時のみ
            If e.Control = True Then
                ' Only a paste adds the clipboard's text.
                If e.KeyCode = Keys.V Then intCliMojiCnt = System.Text.Encoding.Default.GetByteCount(objClipWork.GetData(System.Windows.Forms.DataFormats.Text))
                ' Only Ctrl+V adds the clipboard text; for other Ctrl chords intCliMojiCnt stays
                ' 0. Example: 2240 counted bytes plus a 20-byte clipboard text gives 2260, which
                ' is over 2250, so the paste is refused.
                intSumMojiCnt = intNowMojiCnt + intCliMojiCnt
            Else
                ' KeyDown runs before the typed character is inserted, so a plain key is refused
                ' only once the text already counts more than prMaxMoji.
                intSumMojiCnt = intNowMojiCnt
            End If

            '文字数が2250文字を超えた場合
            If intSumMojiCnt > prMaxMoji Then
                Select Case e.KeyCode
                    Case Keys.Escape    ' エスケープキーの場合
                        Exit Sub
                    Case Keys.ControlKey    ' コントロールキーの場合
                        Exit Sub
                    Case Keys.Shift    ' シフトキーの場合
                        Exit Sub
                    Case Keys.Back    ' バックスペースキーの場合
                        Exit Sub
                End Select
                ' Ctrl+C is still let through over the limit, because copying does not make the
                ' text longer.
                If e.KeyCode = Keys.C And e.Control Then   'コピー押下の場合
                    Exit Sub
                End If
                'キー入力を放棄する
                e.Handled = True
                ' Setting e.Handled to True stops the RichTextBox from acting on the key, and the
                ' message is shown again for each refused key.
                prVcDb.Sub_LM_Message("VCE001", "", "")
            End If

        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    '------------------------------------------------------------------------------------------------------------
    '　機能：メモの入力されている文字数が上限に達した時
    '　引数：(INP)sender：イベント発生元
    '　　　：(INP)e     ：イベント
    '　備考：
    '------------------------------------------------------------------------------------------------------------
    Private Sub Rtb_Memo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rtb_Memo.TextChanged
        Dim intNowMojiCnt As Integer
        Dim bilder As System.Text.StringBuilder
        Dim work As Char
        Try
            bilder = New System.Text.StringBuilder(Me.Text.Length)
            '対象の文字数を数える
            intNowMojiCnt = System.Text.Encoding.Default.GetByteCount(Me.Rtb_Memo.Text)
            'クリップボードに文字列があるかどうか調べる
            If System.Windows.Forms.Clipboard.GetDataObject().GetDataPresent( _
                System.Windows.Forms.DataFormats.Text) And (e.GetType.ToString = "") Then
                For Each work In Me.Rtb_Memo.Text
                    If intNowMojiCnt = 1200 Then
                        prVcDb.Sub_LM_Message("VCE001", "", "")
                        Exit For
                    Else
                        bilder.Append(work)
                        intNowMojiCnt = intNowMojiCnt + 1
                    End If
                Next
                Me.Rtb_Memo.Text = Me.Rtb_Memo.Text & bilder.ToString
            End If
        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    '------------------------------------------------------------------------------------------------------------
    '　機能：コピー
    '　引数：(INP)sender：イベント発生元
    '　　　：(INP)e     ：イベント
    '　備考：
    '------------------------------------------------------------------------------------------------------------
    Private Sub Mnu_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Copy.Click
        ' Only the selected text is placed on the clipboard; the memo itself is not changed.
        Try
            'テキストボックス内の選択した文字を取り出し、クリップボードに設定する
            System.Windows.Forms.Clipboard.SetDataObject(Me.Rtb_Memo.SelectedText)
        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    '------------------------------------------------------------------------------------------------------------
    '　機能：貼り付け
    '　引数：(INP)sender：イベント発生元
    '　　　：(INP)e     ：イベント
    '　備考：
    '------------------------------------------------------------------------------------------------------------
    Private Sub Mnu_Paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Paste.Click
        Try
            ' The clipboard text replaces the current selection, or is inserted at the caret when
            ' nothing is selected. This path does not go through the KeyDown check, but
            ' Btn_Ok_Click measures the size again before saving.
            Me.Rtb_Memo.SelectedText = CStr(System.Windows.Forms.Clipboard.GetDataObject().GetData(DataFormats.Text))
        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    '------------------------------------------------------------------------------------------------------------
    '　機能：すべて選択クリック
    '　引数：(INP)sender：イベント発生元
    '　　　：(INP)e     ：イベント
    '　備考：
    '------------------------------------------------------------------------------------------------------------
    Private Sub Mnu_AllClectin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_AllClectin.Click
        ' Selects the whole memo, so a following Copy or Cut menu item acts on all of the text.
        Try
            'テキストボックス内の文字が全て選択状態になる
            Me.Rtb_Memo.SelectAll()
        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    '------------------------------------------------------------------------------------------------------------
    '　機能：切り取り
    '　引数：(INP)sender：イベント発生元
    '　　　：(INP)e     ：イベント
    '　備考：
    '------------------------------------------------------------------------------------------------------------
    Private Sub Mnu_Cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Cut.Click
        ' The selection is put on the clipboard before it is cleared, so the cut text is kept.
        Try
            'テキストボックス内の選択した文字を取り出し、クリップボードに設定する
            System.Windows.Forms.Clipboard.SetDataObject(Me.Rtb_Memo.SelectedText)
            '選択した文字を空白にする
            Me.Rtb_Memo.SelectedText = String.Empty
        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    '------------------------------------------------------------------------------------------------------------
    '　機能：フォームのサイズが変わった時
    '　引数：(INP)sender：イベント発生元
    '　　　：(INP)e     ：イベント
    '　備考：
    '------------------------------------------------------------------------------------------------------------
    Private Sub Form02_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'サイズ:442*360
        Me.Rtb_Memo.SetBounds(5, 80, Me.Width - 442 + 419, Me.Height - 360 + 198)     'メモエリア
        ' At the 442×360 design size the memo box sits at (5, 80) with a size of 419×198. Each
        ' pixel the form grows is added to the box, so a 542×460 form gives a 519×298 box.
        Me.Refresh()
    End Sub

End Class
