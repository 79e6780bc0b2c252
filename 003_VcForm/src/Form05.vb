''' <summary>
''' Maintains calendar schedule entries, memo deletion flags and data backup or restore for the
''' shared VcDb connection. A schedule entry is tied either to a month and day or to a week number
''' and weekday. A save passes through FncVardate for checks and Sub_InsUpdCALENDER, which builds a
''' comma-separated value list for VcDb to turn into SQL; Sub_ListRead then reloads Lsb_List. The
''' handlers share state through control Tags: Grp_Box.Tag holds the entry mode, Lsb_List.Tag the
''' selected row, CheckBox1.Tag and CmbWeek.Tag coded values, Grp_InOut.Tag the backup mode, and
''' Me.Tag a status. The constructor must supply the fields before Load, and Load must run before
''' any button handler.
''' </summary>
Public Class Form05

    ''' <summary>
    ''' Created in Form05_Load from prVcDb and used for memo list reads and the backup and import
    ''' routines, so every handler that uses it depends on Load having run first.
    ''' </summary>
    Private prForm05_B As Form05_B
    ''' <summary>
    ''' Replaced by the constructor argument; Load reads its StrYer as the year for both date
    ''' controls.
    ''' </summary>
    Public grPara As Class1.grParaSet = New Class1.grParaSet

    ''' <summary>
    ''' Length limit for the comment: FncVardate compares it with Fnc_LB_LenB of the text, and
    ''' Sub_InsUpdCALENDER cuts the stored text to this many characters with Strings.Left.
    ''' </summary>
    Private Const cLengsValue As Integer = 255 '文字列の数を指定。

    ''' <summary>
    ''' Sub-item indices of Lsb_List rows. They must follow the order in which Sub_ListRead adds
    ''' sub-items and CreateMyListView adds columns, with index 0 being the item's own text (a
    ''' month/day or a computed date).
    ''' </summary>
    Private Const cList00HIZUKE As Integer = 0 'List削除日付
    Private Const cList01NAIYOU As Integer = 1 'List内容
    Private Const cList02KYUUJITU As Integer = 2 'List休日区分
    Private Const cList03HYOUJI As Integer = 3 'List表示
    Private Const cList04SAKUJYO As Integer = 4 'List削除フラグ
    Private Const cList05DATANO As Integer = 5 'List データNo.
    Private Const cList06YOUBINO As Integer = 6 'List　曜日指定
    Private Const cList07FURIKAE As Integer = 7 'List 振替指定
    Private Const cList08ULUDOSHI As Integer = 8 'List うるう年指定

    ''' <summary>
    ''' Sub-item indices of memo rows, matching the four columns CreateMyListView gives
    ''' Lsb_List_Memo; only cListMemo03DATANO is read here, as the key for the delete-flag update.
    ''' </summary>
    Private Const cListMemo00HIZUKE As Integer = 0 'MEMO日付
    Private Const cListMemo01NAIYOU As Integer = 1 'MEMO内容
    Private Const cListMemo02SAKUJYO As Integer = 2 'MEMO削除フラグ
    Private Const cListMemo03DATANO As Integer = 3 'MEMOデータNo.

    ''' <summary>
    ''' Codes passed to Sub_RadioButtonChek: 1 and 2 switch the entry mode kept in Grp_Box.Tag,
    ''' while 3 to 9 pick the backup or import mode kept in Grp_InOut.Tag.
    ''' </summary>
    Private Const cRdbYobiShitei As Integer = 1 '曜日指定
    Private Const cRdbShyuShitei As Integer = 2 '週指定
    Private Const cRdbDataExport As Integer = 3 'エクスポート
    Private Const cRdbDataImport As Integer = 4 'インポート
    Private Const cRdbDataNoDeleteImport As Integer = 5 '更新関連後データ残します
    Private Const cRdbDataAllDeleteImport As Integer = 6 '更新関連全てのデータ削除します。
    Private Const cRdbDataCalendarDeleteImport As Integer = 7 'Calendarだけデータ削除します。
    Private Const cRdbDataMemoDeleteImport As Integer = 8 'Memoだけのデータ削除します。
    Private Const cRdbDataUpdateImport As Integer = 9 '更新後にCarendar入力 更新する追加されてます

    ''' <summary>
    ''' Expected in yyyy/MM/dd layout: Load takes characters 6–7 as the month and 9–10 as the day
    ''' when the form's Tag is not "0".
    ''' </summary>
    Private prStrDoublClick_Date As String 'ダブルクリックされて月の表示
    Private prVcDb As VcDb 'VcDB

    ''' <summary>
    ''' The fields are assigned before InitializeComponent so the connection, parameters and date
    ''' string exist before any control event or Load can use them.
    ''' </summary>
    Public Sub New(ByVal pObjValue As VcDb, ByVal pObjPara As Class1.grParaSet, ByVal pStrDoublClick_Date As String)
        prVcDb = pObjValue
        grPara = pObjPara
        prStrDoublClick_Date = pStrDoublClick_Date
        InitializeComponent()
    End Sub

#Region "ロード・終了時処理"

    ''' <summary>
    ''' 初期表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Form05_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Me.Tag must hold a value before the form loads; ToString on Nothing throws, and the rest
        ' of the setup is then skipped and only the log call runs.
        Try
            prForm05_B = New Form05_B(prVcDb)
            '-----------------------------------------------------------------
            'ラベルに表示文字設定
            '-----------------------------------------------------------------
            Me.Text = My.Resources.Fm05_Lbl_FormName '画面名
            TabPage1.Text = My.Resources.Fm05_Lbl_ImportExport 'タブページ1の名称
            TabPage2.Text = My.Resources.Fm05_Lbl_Memotyo 'タブページ2の名称

            '入力メニュー
            RadioButton1.Text = My.Resources.Fm05_Lbl_Syusitei
            RadioButton2.Text = My.Resources.Fm05_Lbl_Youbisitei

            RadioButton3.Text = My.Resources.Fm05_Lbl_Export
            RadioButton4.Text = My.Resources.Fm05_Lbl_Import
            RadioButton9.Text = My.Resources.Fm05_Lbl_FzokuKarendarKakikae
            RadioButton5.Text = My.Resources.Fm05_Lbl_Sakujyosinai
            RadioButton8.Text = My.Resources.Fm05_Lbl_Memodatanomisakujyo
            RadioButton7.Text = My.Resources.Fm05_Lbl_Karendarnomisakujyo
            RadioButton6.Text = My.Resources.Fm05_Lbl_Genzonnodatasubetesakujyo

            Label7.Text = My.Resources.Fm05_Lbl_NyuryokusaretaCarendarbackup
            Label6.Text = My.Resources.Fm05_Lbl_CarendarDatatorikomi

            Label10.Text = My.Resources.Lbl_Yer
            Label14.Text = My.Resources.Lbl_Month
            Label15.Text = My.Resources.Lbl_Day

            Btn_RunBakup.Text = My.Resources.Fm05_Lbl_Jikou

            'Memo
            Btn_Serch_Memo.Text = My.Resources.Fm05_Lbl_Kensaku 'MEMO内容検索ボタン
            Btn_OK_Memo.Text = My.Resources.Fm05_Lbl_Kettei 'MEMO内容決定ボタン

            'スケジュール作製
            スケジュール設定.Text = My.Resources.Fm05_Lbl_Sukejyurusettei '画面名

            'チェックボックス
            CheckBox8.Text = My.Resources.Fm05_Lbl_KyoseiFrikaebisitei '強制振替日指定
            CheckBox7.Text = My.Resources.Fm05_Lbl_SyunbunSyuubunKeisan 'チェック内容　春分秋分計算
            CheckBox3.Text = My.Resources.Fm05_Lbl_FurikaebiSitei 'チェック内容　振替日指定

            CmbWeek.Items.Clear()
            CmbWeek.Items.AddRange(New Object() {My.Resources.Lbl_Sun, My.Resources.Lbl_Mon, My.Resources.Lbl_Tue, My.Resources.Lbl_Wed, My.Resources.Lbl_Thu, My.Resources.Lbl_Fri, My.Resources.Lbl_Sat}) 'コンボボックスセット
            Label5.Text = My.Resources.Fm05_Lbl_Syume

            CheckBox2.Text = My.Resources.Fm05_Lbl_Oshirase 'チェック内容　お知らせ
            CheckBox1.Text = My.Resources.Fm05_Lbl_Kyujitu 'チェック内容　休日
            Btn_Serch.Text = My.Resources.Fm05_Lbl_Kensaku 'データ検索するボタン
            Label4.Text = My.Resources.Fm05_Lbl_Sukejyuurucoment 'コメントラベル
            Grp_Box.Text = My.Resources.Fm05_Lbl_Sentaku '選択ラベル
            Rdb2.Text = My.Resources.Fm05_Lbl_Syusitei 'ラジオボタン週指定
            Rdb1.Text = My.Resources.Fm05_Lbl_Youbisitei 'ラジオボタン曜日指定
            Btn_OK.Text = My.Resources.Fm05_Lbl_Kettei '決定ボタン

            '削除画面
            Button1.Text = My.Resources.Fm05_Lbl_Kensaku '削除データを検索ボタン
            Button2.Text = My.Resources.Fm05_Lbl_Kettei '削除決定ボタン
            '-----------------------------------------------------------------
            '年月日初期値セット
            '-----------------------------------------------------------------
            CtlYMD1.TxtYYYY.Enabled = False '年月日コントロール-スケジュール作製
            CtlYMDMemo.TxtYYYY.Enabled = False 'メモの年月日コントロール

            CtlYMD1.TxtYYYY.Text = grPara.StrYer '日付セット
            ' Tag "0" fills the month and day with today's date and leaves the year editable in
            ' both date controls. Any other Tag uses the double-clicked date and keeps the year
            ' fixed at grPara.StrYer.
            If Me.Tag.ToString = "0" Then
                CtlYMD1.TxtYYYY.Enabled = True '年入力有効
                CtlYMD1.TxtMM.Text = Format(Date.Now, "MM") '月取得
                CtlYMD1.TxtDD.Text = Format(Date.Now, "dd") '日取得
                ' Each text box's Tag keeps the value first placed in it.
                CtlYMD1.TxtYYYY.Tag = CtlYMD1.TxtYYYY.Text
                CtlYMD1.TxtMM.Tag = CtlYMD1.TxtMM.Text
                CtlYMD1.TxtDD.Tag = CtlYMD1.TxtDD.Text

                CtlYMDMemo.TxtYYYY.Enabled = True '年入力有効
            Else
                CtlYMD1.TxtMM.Text = Mid$(prStrDoublClick_Date, 6, 2) '月取得
                CtlYMD1.TxtDD.Text = Mid$(prStrDoublClick_Date, 9, 2) '日取得
                CtlYMD1.TxtYYYY.Tag = CtlYMD1.TxtYYYY.Text
                CtlYMD1.TxtMM.Tag = CtlYMD1.TxtMM.Text
                CtlYMD1.TxtDD.Tag = CtlYMD1.TxtDD.Text
            End If

            ' Starting state: month-and-day entry mode, holiday flag off and no selected row (-1).
            Grp_Box.Tag = "0" '選択タグ
            CheckBox1.Tag = "0" 'チェックタグ
            Lsb_List.Tag = "-1" 'リストボックスタグ

            TabControl1.Refresh()

            ' Reads the schedule list for the month and day just placed in CtlYMD1. The memo date
            ' controls are then copied from CtlYMD1 so both tabs start on the same day.
            Call Sub_ListRead() '画面初期表示ListセットSQL文呼び出し

            CtlYMDMemo.TxtYYYY.Text = CtlYMD1.TxtYYYY.Text
            CtlYMDMemo.TxtMM.Text = CtlYMD1.TxtMM.Text
            CtlYMDMemo.TxtDD.Text = CtlYMD1.TxtDD.Text
            CtlYMDMemo.TxtYYYY.Tag = CtlYMD1.TxtYYYY.Text
            CtlYMDMemo.TxtMM.Tag = CtlYMD1.TxtMM.Text
            CtlYMDMemo.TxtDD.Tag = CtlYMD1.TxtDD.Text

            'メモListタグセット
            Lsb_List_Memo.Tag = "-1"
            'メモのリストビューを作成
            Call CreateMyListView()
            'リストポックスセット
            Lsb_List_Memo = prForm05_B.Fnc_ListRead_Memo(prVcDb.PpObjDbConnPara, Lsb_List_Memo, CtlYMDMemo.TxtYYYY.Text, CtlYMDMemo.TxtMM.Text, CtlYMDMemo.TxtDD.Text)

            ' Starts in export mode with the import options disabled, the same state
            ' Sub_RadioButtonChek sets for cRdbDataExport.
            Grp_InOut.Tag = "0"
            Grp_InputMnu.Enabled = False
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

#End Region

#Region "入力処理"

    ''' <summary>
    ''' 検索してClickイベント
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Btn_Serch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Serch.Click
        Try
            ' Search only re-reads the list for the current mode, month and day; the inputs are
            ' not checked first.
            Call Sub_ListRead() 'SQL検索呼び出し

        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' 確定Clickイベント
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' One transaction covers every delete-flag change from this click, so the changes commit
        ' together, or all roll back when one update fails.
        Dim lOleCmd As OleDb.OleDbCommand = prVcDb.PpObjDbConnPara.OleConn.CreateCommand 'コネクト生成
        lOleCmd.Connection = prVcDb.PpObjDbConnPara.OleConn 'コネクト貼り付け
        lOleCmd.Transaction = prVcDb.PpObjDbConnPara.OleConn.BeginTransaction 'トヲンザクション開始

        Try
            Dim lIntChange As Integer = 0
            Dim lIntList() As Integer = prVcDb.Fnc_LB_LsvSelectIndex(Lsb_List) '選択位置取得
            Dim lIntLsvIndex As Integer = lIntList(0)
            lIntList = Nothing

            ' A row needs an update when its check mark differs from the state Sub_ListRead
            ' encoded in its color, where white means not deleted and gray means deleted. For
            ' example, a white row the user checked gets its flag set, and a gray row the user
            ' unchecked gets it cleared.
            With Lsb_List
                For lIntLsvIndex = 0 To .Items.Count - 1
                    If .Items.Count < 0 Then Exit For
                    '選択位置が無い場合終了
                    If (.Items(lIntLsvIndex).Checked = True And .Items(lIntLsvIndex).BackColor.ToString = Color.White.ToString) _
                    Or (.Items(lIntLsvIndex).Checked = False And .Items(lIntLsvIndex).BackColor.ToString = Color.Gray.ToString) Then
                        lIntChange = 1
                        Dim lStrSql As String = String.Empty
                        ' Fnc_SQLUpdateCalenderDelFlag receives the new checked state and the
                        ' row's data number from column cList05DATANO.
                        lStrSql = prVcDb.Fnc_SQLUpdateCalenderDelFlag(.Items(lIntLsvIndex).Checked, .Items(lIntLsvIndex).SubItems(cList05DATANO).Text)
                        ' On the first failed update the whole transaction rolls back and an error
                        ' naming the delete step is shown. The Finally block still disposes the
                        ' command and sets Me.Tag.
                        If prVcDb.Fnc_LD_DbExecute(lStrSql, lOleCmd) = False Then
                            lOleCmd.Transaction.Rollback() 'ロールバック
                            Call prVcDb.Sub_LM_Message("E004", "", My.Resources.Lbl_DeleteProcess)
                            Exit Sub
                        End If
                    End If
                Next
            End With

            ' When any flag changed, the click acts as a delete only and writes no new entry.
            ' Otherwise the empty transaction is rolled back first, so the connection holds no
            ' pending transaction while Sub_InsUpdCALENDER writes.
            If lIntChange = 1 Then
                lOleCmd.Transaction.Commit() 'コミット
                Call Sub_ListRead() 'SQL検索呼び出し
                Call prVcDb.Sub_LM_Message("A001", "", "") '通常メッセージ（処理が終了しました）
            Else
                lOleCmd.Transaction.Rollback() 'ロールバック
                Call Sub_InsUpdCALENDER() 'インサート処理移行
                ' After the insert or update the list is reloaded, and the comment and holiday box
                ' are cleared for the next entry.
                Call Sub_ListRead() 'SQL検索呼び出し

                'コントロールクリア
                TxtComment.Text = String.Empty
                CheckBox1.Checked = False
            End If
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        Finally
            If Not lOleCmd Is Nothing Then
                lOleCmd.Dispose()
                lOleCmd = Nothing
            End If
            ' Me.Tag becomes "1" on every exit from this handler, including errors and the early
            ' exit after a rollback.
            Me.Tag = "1"
        End Try

    End Sub

    ''' <summary>
    ''' 新規データをインサート処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Sub_InsUpdCALENDER()
        'コメントに値がなければ終了
        If TxtComment.Text = "" Then Exit Sub

        ' An empty comment means nothing is saved, so the method returns before any check.
        ' FncVardate returns 0 when the input passes and 1 after it has shown its own message.
        Dim lIntChkData As Integer = FncVardate() '入力必須チェック処理をセット

        If lIntChkData = 0 Then

            'データが等しい場合Return
            If Lsb_List.SelectedIndices.Count <= 0 Then
                ' With no row selected this is a new entry, so Fnc_ChekData must find no record
                ' with the same mode, month, day and comment. It also returns False after a logged
                ' exception, and that case shows the same duplicate message.
                If Fnc_ChekData() = False Then
                    Call prVcDb.Sub_LM_Message("VCE010", "", "") 'すでにデータは入力されています。
                    Exit Sub
                End If
            End If

            ' The SQL helpers receive a comma-separated value list, not SQL. Each value's position
            ' carries its meaning, so both branches must keep this order.
            Dim lStrSql As String

            If Lsb_List.SelectedIndices.Count <= 0 Then
                lStrSql = String.Empty
                ' Month comes first. In week mode the day is written as "00", the marker
                ' Sub_ListRead uses to recognise a week-based row.
                lStrSql = lStrSql & CtlYMD1.TxtMM.Text & "," '旧削除日付月
                If Grp_Box.Tag.ToString = "0" Then '選択タグが曜日指定の場合
                    lStrSql = lStrSql & CtlYMD1.TxtDD.Text & "," '旧削除日付日
                Else
                    lStrSql = lStrSql & "00" & "," '旧削除日付日
                End If

                ' CheckBox1.Tag holds "1" or "0", as kept by CheckBox1_CheckedChanged.
                lStrSql = lStrSql & CheckBox1.Tag.ToString & "," '旧休日区分
                ' Strings.Left keeps at most 255 characters, and shorter comments pass through
                ' unchanged.
                lStrSql = lStrSql & Strings.Left(TxtComment.Text, cLengsValue) & "," '旧内容

                '旧帰属文字テキスト5枠　又は　帰属文字テキスト5枠　又は　種類　1または　3を選択された場合

                lStrSql = lStrSql & "," '旧帰属文字テキスト5枠　又は　帰属文字テキスト5枠　又は　種類データを渡します。
                ' The insert list carries four empty slots here, while the update list below
                ' carries two.
                lStrSql = lStrSql & "," '旧帰属文字テキスト5枠　又は　帰属文字テキスト5枠　又は　種類データを渡します。
                lStrSql = lStrSql & "," '旧帰属文字テキスト5枠　又は　帰属文字テキスト5枠　又は　種類データを渡します。
                lStrSql = lStrSql & "," '旧帰属文字テキスト5枠　又は　帰属文字テキスト5枠　又は　種類データを渡します。
                lStrSql = lStrSql & prVcDb.Fnc_SQLChekFlag(CheckBox2.Checked) '表示フラグ
                ' The transfer kind is 0 with CheckBox3 off, 1 with CheckBox3 on alone, and 2 with
                ' CheckBox8 also on; Sub_ListRead maps FLG_FRI back to the boxes in the same way.
                If CheckBox3.Checked = False Then '種類
                    lStrSql = lStrSql & "0" & "," '種類
                Else
                    If CheckBox8.Checked = False Then '種類
                        lStrSql = lStrSql & "1" & "," '種類
                    Else
                        lStrSql = lStrSql & "2" & "," '種類
                    End If
                End If
                ' The week code is the week number followed by the weekday code. For example,
                ' TxtWeek "2" with Tuesday (index 2, Tag "3") gives "23", while month-and-day rows
                ' store "0", which Lsb_List_SelectedIndexChanged uses to tell the modes apart.
                If Grp_Box.Tag.ToString = "0" Then  ' 選択タグが曜日指定の場合
                    lStrSql = lStrSql & "0" & "," '第x週　//帰属文字テキストの値に週を含めない項目
                Else
                    lStrSql = lStrSql & TxtWeek.Text & CmbWeek.Tag.ToString & "," '第x週データ　//帰属文字テキストの値に週を含めない項目
                End If
                lStrSql = lStrSql & prVcDb.Fnc_SQLChekFlag(CheckBox7.Checked)  'ウルゥン年による指定をしますか
                ' The insert list ends with three fixed values that the update list does not send.
                lStrSql = lStrSql & "00" & "," 'SUB_Part1変更する日付け
                lStrSql = lStrSql & "0" & "," 'INPUT_MENU
                lStrSql = lStrSql & "1" '削除フラグをセット

                lStrSql = prVcDb.Fnc_SQLInportCalender(lStrSql) 'SQLインサート
            Else
                ' For an update, the target row is the one whose index
                ' Lsb_List_SelectedIndexChanged stored in Lsb_List.Tag, and its data number
                ' identifies the record.
                With Lsb_List
                    lStrSql = String.Empty
                    lStrSql = lStrSql & CtlYMD1.TxtMM.Text & "," '旧削除日付月
                    If Grp_Box.Tag.ToString = "0" Then '選択タグが曜日指定の場合
                        lStrSql = lStrSql & CtlYMD1.TxtDD.Text & "," '旧削除日付日
                    Else
                        lStrSql = lStrSql & "00" & "," '旧削除日付日
                    End If

                    lStrSql = lStrSql & CheckBox1.Tag.ToString & "," '旧休日区分
                    lStrSql = lStrSql & Strings.Left(TxtComment.Text, cLengsValue) & "," '旧内容

                    '旧帰属文字テキスト5枠　又は　帰属文字テキスト5枠　又は　種類　1または　3を選択された場合
                    lStrSql = lStrSql & "," '旧帰属文字テキスト5枠　又は　帰属文字テキスト5枠　又は　種類データを渡します。
                    lStrSql = lStrSql & "," '旧帰属文字テキスト5枠　又は　帰属文字テキスト5枠　又は　種類データを渡します。
                    lStrSql = lStrSql & prVcDb.Fnc_SQLChekFlag(CheckBox2.Checked) '表示フラグ
                    If CheckBox3.Checked = False Then '種類
                        lStrSql = lStrSql & "0" & "," '種類
                    Else
                        If CheckBox8.Checked = False Then '種類
                            lStrSql = lStrSql & "1" & "," '種類
                        Else
                            lStrSql = lStrSql & "2" & "," '種類
                        End If
                    End If
                    If Grp_Box.Tag.ToString = "0" Then '選択タグが曜日指定の場合
                        lStrSql = lStrSql & "0" & "," '第x週　//帰属文字テキストの値に週を含めない項目
                    Else
                        lStrSql = lStrSql & TxtWeek.Text & CmbWeek.Tag.ToString & "," '第x週データ　//帰属文字テキストの値に週を含めない項目
                    End If
                    lStrSql = lStrSql & prVcDb.Fnc_SQLChekFlag(CheckBox7.Checked) 'ウルゥン年による指定をしますか
                    lStrSql = prVcDb.Fnc_SQLUpdateCalender(lStrSql, .Items(CInt(Lsb_List.Tag)).SubItems(cList05DATANO).Text) 'SQLアップデート
                End With

            End If

            ' Both insert and update go through Fnc_LD_Update with the shared connection
            ' parameters, outside the transaction that Btn_OK_Click used. On success Me.Tag
            ' becomes "1"; on failure an error is shown and logged.
            If prVcDb.Fnc_LD_Update(prVcDb.PpObjDbConnPara, lStrSql) = True Then 'SQL処理
                Call prVcDb.Sub_LM_Message("A001", "", "") '通常メッセージ（処理が終了しました）
                Me.Tag = "1"
            Else
                Call prVcDb.Sub_LM_Message("E004", "", "") 'エラーメッセージ（登録処理）
                Call prVcDb.Sub_LF_LogOutPut(Nothing, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' 登録する場合、同一データがないかのチェックする(True:No False:Yes)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Fnc_ChekData() As Boolean
        ' True means the count query found no matching record. Any other count, or an exception,
        ' leaves the result False.
        Fnc_ChekData = False
        Try
            Dim lIntRet As Integer
            Dim lStrSql As String = String.Empty
            Try
                ' Matching uses the current mode tag, month, day and the full comment text, not
                ' the truncated text that is stored.
                lStrSql = prVcDb.Fnc_SQLSelectChekData(Grp_Box.Tag.ToString, CtlYMD1.TxtMM.Text, CtlYMD1.TxtDD.Text, TxtComment.Text)
                lIntRet = CInt(prVcDb.Fnc_LD_GetRecodeCount(prVcDb.PpObjDbConnPara, lStrSql))
                If lIntRet = 0 Then
                    Fnc_ChekData = True
                End If
            Catch ex As Exception
                Call prVcDb.Sub_LF_LogOutPut(ex, "")
            End Try
        Finally
        End Try
    End Function

#End Region

#Region "メイン処理"

    ''' <summary>
    ''' スケジュールList情報を検索
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Sub_ListRead()
        ' The reader is declared outside both Try blocks so the outer Finally can dispose it even
        ' when reading fails partway through.
        Dim lODR As OleDb.OleDbDataReader = Nothing
        Try
            Dim lStrYobi As String
            Dim lStrFlugJkn As String 'フラグジカン
            Dim lSQL As String
            Dim lLsb As ListViewItem
            Try
                '初期化
                Lsb_List.Items.Clear()  'リストビュークリア
                Lsb_List.Refresh()      '再表示

                ' Rows are chosen by the mode tag and by the month and day in CtlYMD1.
                lSQL = prVcDb.Fnc_SQLSelectListRead(Grp_Box.Tag.ToString, CtlYMD1.TxtMM.Text, CtlYMD1.TxtDD.Text)
                lODR = prVcDb.Fnc_LD_Select(prVcDb.PpObjDbConnPara, lSQL) 'データーリーダー取得

                While lODR.Read
                    '曜日をセット
                    If prVcDb.Fnc_LD_NullToStrSQL(lODR.Item("DATE")) = "00" Then '曜日指定の1桁目から2桁目データが(00)の場合 
                        ' A DATE of "00" marks a week-based row. The first digit of FLG_JKN is the
                        ' week number and the last is the weekday code, and these are resolved to
                        ' a real date in the year shown in CtlYMD1; for example, "23" gives the
                        ' second Tuesday of the row's month.
                        lStrFlugJkn = prVcDb.Fnc_LD_NullToStrSQL(lODR.Item("FLG_JKN")) '曜日指定の1桁目から2桁目データが(00)に対する決定項目(01‒09 第1週から第9週) 
                        lStrYobi = prVcDb.Fnc_LB_GetWeekToDate(CInt(CtlYMD1.TxtYYYY.Text), CInt(lODR.Item("MONTH")), CInt(Microsoft.VisualBasic.Left(lStrFlugJkn, 1)), CInt(Microsoft.VisualBasic.Right(lStrFlugJkn, 1))).ToString() '曜日を初期化 
                    Else
                        '曜日指定の1桁目から2桁目データが(00)以外の時の月日をセット
                        lStrYobi = prVcDb.Fnc_LD_NullToStrSQL(lODR.Item("MONTH")) & "/" & prVcDb.Fnc_LD_NullToStrSQL(lODR.Item("DATE"))
                    End If
                    '値を表示処理へ
                    lLsb = New ListViewItem(lStrYobi, 0)
                    ' Sub-items follow the cList order: content, holiday, display, delete, data
                    ' number, week code, transfer and leap year.
                    lLsb.SubItems.Add(prVcDb.Fnc_LD_NullToStrSQL(lODR.Item("DATA"))) '内容
                    If prVcDb.Fnc_LD_NullToStrSQL(lODR.Item("FLG_HLD")) = "0" Then
                        lLsb.SubItems.Add(My.Resources.Lbl_No) '休日区分
                    Else
                        lLsb.SubItems.Add(My.Resources.Lbl_Yes) '休日区分
                    End If
                    '表示フラグが0の場合
                    If prVcDb.Fnc_LD_NullToStrSQL(lODR.Item("OUT_JKN")) = "0" Then
                        lLsb.SubItems.Add(My.Resources.Lbl_No) '表示なし
                        CheckBox2.Checked = False '表示なし
                    Else
                        lLsb.SubItems.Add(My.Resources.Lbl_Yes) '表示あり
                        CheckBox2.Checked = True '表示あり
                    End If
                    ' A delete flag of "0" or "9" shows as not deleted. The color set here is what
                    ' Btn_OK_Click compares the check mark against, so it must stay White or Gray.
                    If prVcDb.Fnc_LD_NullToStrSQL(lODR.Item("FLG_DEL")) = "0" Or prVcDb.Fnc_LD_NullToStrSQL(lODR.Item("FLG_DEL")) = "9" Then
                        lLsb.Checked = False
                        lLsb.SubItems.Add(My.Resources.Lbl_No) '削除なし
                        lLsb.BackColor = Color.White
                    Else
                        lLsb.Checked = True
                        lLsb.SubItems.Add(My.Resources.Lbl_Yes) '削除あり
                        lLsb.BackColor = Color.Gray
                    End If

                    lLsb.SubItems.Add(prVcDb.Fnc_LD_NullToStrSQL(lODR.Item("INDEX"))) 'データNo.
                    lLsb.SubItems.Add(prVcDb.Fnc_LD_NullToStrSQL(lODR.Item("FLG_JKN"))) '曜日指定

                    If prVcDb.Fnc_LD_NullToStrSQL(lODR.Item("FLG_FRI")) = "0" Then
                        'チェックボックス 振替フラグOFF
                        lLsb.SubItems.Add(My.Resources.Lbl_No) '振替なし
                        ' After the loop the check boxes hold the last row's flags.
                        CheckBox3.Checked = False

                        'チェックボックス 強制振替日指定OFF
                        CheckBox8.Checked = False
                    ElseIf prVcDb.Fnc_LD_NullToStrSQL(lODR.Item("FLG_FRI")) = "1" Then
                        'チェックボックス 振替フラグだけON
                        lLsb.SubItems.Add(My.Resources.Lbl_Yes) '振替あり
                        CheckBox3.Checked = True

                        'チェックボックス 強制振替日指定OFF
                        CheckBox8.Checked = False

                    Else
                        'チェックボックス 振替フラグと強制振替日　指定 ON
                        lLsb.SubItems.Add(My.Resources.Lbl_Kyosei) '強制振替
                        CheckBox3.Checked = True

                        'チェックボックス 強制振替日指定ON
                        CheckBox8.Checked = True
                    End If
                    If prVcDb.Fnc_LD_NullToStrSQL(lODR.Item("FLG_ULU")) = "0" Then
                        lLsb.SubItems.Add(My.Resources.Lbl_No) 'うるう年指定
                    Else
                        lLsb.SubItems.Add(My.Resources.Lbl_Yes) 'うるう年指定
                    End If

                    Lsb_List.Items.AddRange(New System.Windows.Forms.ListViewItem() {lLsb}) '取得データセット
                    lLsb = Nothing
                End While

                ' The reader is closed inside the Try, and the outer Finally disposes it whether
                ' or not this line was reached.
                lODR.Close() 'データリーダー閉じる

            Catch ex As Exception
                Call prVcDb.Sub_LF_LogOutPut(ex, "")
            Finally
            End Try
        Finally
            If Not lODR Is Nothing Then '削除処理
                lODR.Dispose()
                lODR = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' リストビューのカラムを作成（Lsb_List・Lsb_List_Memoコントロールを設定している）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateMyListView()
        Try
            ' Column order must match the sub-item order in Sub_ListRead and the cList constants.
            ' Columns.Add appends, so a second call would add a duplicate set of headers.
            With Lsb_List
                .View = View.Details

                ' カラムの追加
                .Columns.Add(My.Resources.Fm05_Lbl_SakujyoHiduke, 100, HorizontalAlignment.Left)
                .Columns.Add(My.Resources.Fm05_Lbl_Naiyo, 100, HorizontalAlignment.Left)
                .Columns.Add(My.Resources.Fm05_Lbl_Kyujitufurag, 100, HorizontalAlignment.Left)
                .Columns.Add(My.Resources.Fm05_Lbl_HyojiHihyoji, 100, HorizontalAlignment.Left)
                .Columns.Add(My.Resources.Fm05_Lbl_SakujyoFrag, 100, HorizontalAlignment.Left)
                .Columns.Add(My.Resources.Fm05_Lbl_DataNo, 100, HorizontalAlignment.Left)
                .Columns.Add(My.Resources.Fm05_Lbl_YobiSitei, 100, HorizontalAlignment.Left)
                .Columns.Add(My.Resources.Fm05_Lbl_FrikaeSitei, 100, HorizontalAlignment.Left)
                .Columns.Add(My.Resources.Fm05_Lbl_UruudosiYokunenMaeSitei, 100, HorizontalAlignment.Left)

            End With

            ' The memo list has four columns, with the content column widened to 300.
            With Lsb_List_Memo
                .View = View.Details

                ' カラムの追加
                .Columns.Add(My.Resources.Fm05_Lbl_SakujyoHiduke, 100, HorizontalAlignment.Left)
                .Columns.Add(My.Resources.Fm05_Lbl_Naiyo, 300, HorizontalAlignment.Left)
                .Columns.Add(My.Resources.Fm05_Lbl_SakujyoFrag, 100, HorizontalAlignment.Left)
                .Columns.Add(My.Resources.Fm05_Lbl_DataNo, 100, HorizontalAlignment.Left)


            End With
            Lsb_List.Refresh()
            Lsb_List_Memo.Refresh()

        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' 共通項目のチェック処理(0:問題ない 1:エラー・メッセージ表示済み)
    ''' 入力データの項目チェック処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FncVardate() As Integer
        Try
            Dim lDtWeekDay As Date
            ' The result starts at 0 and is set to 1 at each failing check before the function
            ' returns; the Catch also returns 1.
            FncVardate = 0 '戻り値をセット
            'スケジュール登録モード時
            If Grp_Box.Tag.ToString = "0" Then
                ' In month-and-day mode, month and day are required and capped at 12 and 31 by
                ' Fnc_LB_NumLimit. The full year/month/day must also be a real date, so IsDate
                ' rejects day 31 in a 30-day month.
                If CtlYMD1.TxtMM.Text = "" Then
                    Call prVcDb.Sub_LM_Message("E005", "", "") '未入力エラーメッセージ
                    FncVardate = 1
                    Exit Function
                End If
                If CtlYMD1.TxtDD.Text = "" Then
                    Call prVcDb.Sub_LM_Message("E005", "", "") '未入力エラーメッセージ
                    FncVardate = 1
                    Exit Function
                End If

                '数字制限
                If prVcDb.Fnc_LB_NumLimit(CtlYMD1.TxtMM, 12) = 1 Then CtlYMD1.TxtMM.Focus() : FncVardate = 1 : Exit Function
                '数字制限
                If prVcDb.Fnc_LB_NumLimit(CtlYMD1.TxtDD, 31) = 1 Then CtlYMD1.TxtDD.Focus() : FncVardate = 1 : Exit Function

                '入力値YYYY/MM/DDが存在する日付かチェック
                If Not IsDate(CtlYMD1.TxtYYYY.Text & "/" & CtlYMD1.TxtMM.Text & "/" & CtlYMD1.TxtDD.Text) Then '実在する日付かチェック
                    CtlYMD1.TxtYYYY.Focus()
                    Call prVcDb.Sub_LM_Message("E006", "", "") 'アラートメッセージ　日付がありません。
                    FncVardate = 1
                    Exit Function
                End If
            Else
                ' In week mode the week number is required and capped at 6.
                If TxtWeek.Text = "" Then
                    Call prVcDb.Sub_LM_Message("E005", "", "") '未入力エラーメッセージ
                    FncVardate = 1
                    Exit Function
                End If

                '数字制限
                If prVcDb.Fnc_LB_NumLimit(TxtWeek, 6) = 1 Then TxtWeek.Focus() : FncVardate = 1 : Exit Function

                ''第何週区分からDATEを求める
                lDtWeekDay = prVcDb.Fnc_LB_GetWeekToDate(CInt(CtlYMD1.TxtYYYY.Text), CInt(CtlYMD1.TxtMM.Text), CInt(TxtWeek.Text), CInt(CmbWeek.Tag))
                ' When the computed date falls in a different month from the one entered, the user
                ' must answer Yes to Q002 to go on; any other answer stops the save.
                If CtlYMD1.TxtMM.Text <> prVcDb.Fnc_LB_GetYMD(lDtWeekDay, "M") Then
                    If prVcDb.Fnc_LM_Message("Q002", "", lDtWeekDay.ToString) <> MsgBoxResult.Yes Then
                        '今日指定した月の○月○日は入力できません。
                        '確認メッセージ
                        '「Yes」を押してキャンセルするかを教えてください。
                        FncVardate = 1
                        Exit Function
                    End If
                End If
            End If

            'イベント名
            If prVcDb.Fnc_LB_LenB(TxtComment.Text) > cLengsValue Then '文字数が255より大きいかチェック
                ' An over-long comment needs confirmation, with the truncated text shown.
                ' Answering No stops the save; any other answer continues, and the text is cut
                ' later in Sub_InsUpdCALENDER.
                If prVcDb.Fnc_LM_Message("VCQ003", "", Strings.Left(TxtComment.Text, cLengsValue)) = MsgBoxResult.No Then
                    FncVardate = 1
                    Exit Function
                End If
            End If
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
            FncVardate = 1
        Finally
        End Try
    End Function

#End Region

#Region "画面処理"

    ''' <summary>
    ''' コンボボックス　曜日指定など
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmbWeek_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbWeek.SelectedIndexChanged
        Try
            ' Indices 0 to 6 map to Tag "1" to "7"; Load fills seven items with Sunday first, so
            ' Wednesday (index 3) gives "4".
            If CmbWeek.SelectedIndex = 7 Then '何週指定で8番目は毎回を指定となっているため
                CmbWeek.Tag = "1"
            Else
                CmbWeek.Tag = CStr(CmbWeek.SelectedIndex + 1)
            End If
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' 休日区分選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Try
            ' The Tag mirrors the check state as "1" or "0" for the holiday slot in
            ' Sub_InsUpdCALENDER. Setting Checked from code also runs this handler.
            If CheckBox1.Checked Then
                CheckBox1.Tag = "1"
            Else
                CheckBox1.Tag = "0"
            End If
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' リストビュー選択アイテム取得
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Lsb_List_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lsb_List.SelectedIndexChanged
        Dim lIntList() As Integer
        Try
            ' Element 0 is -1 when nothing is selected. The Tag is first set from
            ' Fnc_LB_GetListVewIndex and then overwritten with the first selected index when a row
            ' is selected.
            lIntList = prVcDb.Fnc_LB_LsvSelectIndex(Lsb_List) '選択位置取得
            Lsb_List.Tag = prVcDb.Fnc_LB_GetListVewIndex(Lsb_List) '選択番号をタグにセット

            If lIntList(0) = -1 Then Exit Sub  '選択位置が無い場合終了

            With Lsb_List
                .Tag = lIntList(0)
                ' Copies the row back into the entry controls so that Btn_OK_Click updates this
                ' row. The comparisons use the same resource labels that Sub_ListRead wrote.
                TxtComment.Text = .Items(CInt(.Tag)).SubItems(cList01NAIYOU).Text '内容
                If .Items(CInt(.Tag)).SubItems(cList02KYUUJITU).Text = My.Resources.Lbl_Yes Then
                    CheckBox1.Checked = True '休日フラグをセット
                Else
                    CheckBox1.Checked = False
                End If
                If .Items(CInt(.Tag)).SubItems(cList03HYOUJI).Text = My.Resources.Lbl_Yes Then
                    CheckBox2.Checked = True '表示フラグをセット
                Else
                    CheckBox2.Checked = False
                End If

                ' A week code of "0" marks a month-and-day row, whose text is "MM/DD": characters
                ' 1–2 are the month and 4–5 the day.
                If .Items(CInt(.Tag)).SubItems(cList06YOUBINO).Text = "0" Then
                    CtlYMD1.TxtMM.Text = Mid$(.Items(CInt(.Tag)).Text, 1, 2) '月
                    CtlYMD1.TxtDD.Text = Mid$(.Items(CInt(.Tag)).Text, 4, 2) '日
                    ' Checking a radio button raises CheckedChanged on it and on the button it
                    ' unchecks, and both call Sub_RadioButtonChek. The explicit Grp_Box.Tag
                    ' assignment afterwards leaves the mode correct whatever the event order.
                    Rdb1.Checked = True ' ラジオボタン　曜日指定
                    Grp_Box.Tag = "0" '選択タグ
                Else
                    ' Week rows show the computed date string. Its first four characters are read
                    ' as the year and characters 6–7 as the month, so the date text must start
                    ' with the year followed by a two-digit month.
                    CtlYMD1.TxtYYYY.Text = Strings.Left(.Items(CInt(.Tag)).Text, 4) '年
                    CtlYMD1.TxtMM.Text = Mid$(.Items(CInt(.Tag)).Text, 6, 2) '月
                    ' The first digit of the week code fills the week number, and the last digit
                    ' selects the weekday.
                    TxtWeek.Text = Strings.Left(.Items(CInt(.Tag)).SubItems(cList06YOUBINO).Text, 1) '帰属文字テキストの値
                    If Strings.Right(.Items(CInt(.Tag)).SubItems(cList06YOUBINO).Text, 1) = "1" Then
                        ' Code "1" is Sunday, the first of the seven items; there is no eighth item.
                        CmbWeek.SelectedIndex = 0
                    Else
                        CmbWeek.SelectedIndex = CInt(Strings.Right(.Items(CInt(.Tag)).SubItems(cList06YOUBINO).Text, 1)) - 1 ' 帰属文字テキスト2枠 　コンボ選択の値をセット
                    End If
                    Rdb2.Checked = True ' ラジオボタン　週　指定
                    Grp_Box.Tag = "1" '選択タグ 週
                End If
                ' The transfer column's text sets both check boxes, mirroring the 0, 1 and 2
                ' kinds.
                If .Items(CInt(.Tag)).SubItems(cList07FURIKAE).Text = My.Resources.Lbl_Yes Then
                    CheckBox3.Checked = True '振替指定フラグをセット
                    CheckBox8.Checked = False '固定の振替日をセット
                ElseIf .Items(CInt(.Tag)).SubItems(cList07FURIKAE).Text = My.Resources.Lbl_Kyosei Then '強制振替日指定がある場合
                    CheckBox3.Checked = True '振替指定フラグをセット
                    CheckBox8.Checked = True '固定の振替日をセット
                Else
                    CheckBox3.Checked = False '振替指定フラグをセット
                    CheckBox8.Checked = False '固定の振替日をセット
                End If
                If .Items(CInt(.Tag)).SubItems(cList08ULUDOSHI).Text = My.Resources.Lbl_Yes Then
                    CheckBox7.Checked = True 'うるう年フラグをセット
                Else
                    CheckBox7.Checked = False
                End If
            End With

        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' ラジオボタンクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Rdb1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rdb1.CheckedChanged
        Try
            ' This runs both when Rdb1 is checked and when it is unchecked.
            Call Sub_RadioButtonChek(cRdbYobiShitei)
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' ラジオボタンクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Rdb2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rdb2.CheckedChanged
        Try
            Call Sub_RadioButtonChek(cRdbShyuShitei)
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Central switch for the mode tags. The entry modes choose which date inputs are editable, and
    ''' the backup modes set the Grp_InOut.Tag that Btn_RunBakup_Click reads.
    ''' </summary>
    Private Sub Sub_RadioButtonChek(ByVal pIntValue As Integer)
        Try
            Select Case pIntValue
                Case cRdbYobiShitei                       'ラジオボタン曜日指定
                    TxtWeek.Enabled = False           '入力不可
                    CmbWeek.Enabled = False           '入力不可
                    CtlYMD1.TxtDD.Enabled = True                '入力可
                    Grp_Box.Tag = "0"                   '選択タグ曜日指定
                Case cRdbShyuShitei                       'ラジオボタン週指定
                    TxtWeek.Enabled = True            '入力可
                    CmbWeek.Enabled = True            '入力可
                    CtlYMD1.TxtDD.Enabled = False               '入力不可
                    Grp_Box.Tag = "1"                   '選択タグ週指定
                Case cRdbDataExport 'データーエクスポート
                    Grp_InOut.Tag = "0" 'データー取り出し
                    Grp_InputMnu.Enabled = False '入力コントロール無効
                ' Plain import and keep-data import share Tag "1".
                Case cRdbDataImport, cRdbDataNoDeleteImport 'データーインポート
                    Grp_InOut.Tag = "1"
                    Grp_InputMnu.Enabled = True '入力コントロール有効
                Case cRdbDataAllDeleteImport
                    Grp_InOut.Tag = "2" 'ラジオボタン選択タグは2
                    Grp_InputMnu.Enabled = True '入力コントロール有効
                Case cRdbDataCalendarDeleteImport
                    Grp_InOut.Tag = "3" 'ラジオボタン選択タグは3
                    Grp_InputMnu.Enabled = True '入力コントロール有効
                Case cRdbDataMemoDeleteImport
                    Grp_InOut.Tag = "4" 'ラジオボタン選択タグは4
                    Grp_InputMnu.Enabled = True '入力コントロール有効
                Case cRdbDataUpdateImport
                    Grp_InOut.Tag = "5" 'ラジオボタン選択タグは5
                    Grp_InputMnu.Enabled = True '入力コントロール有効
                ' Unknown codes fall back to month-and-day entry mode.
                Case Else
                    TxtWeek.Enabled = False           '入力不可
                    CmbWeek.Enabled = False           '入力不可
                    CtlYMD1.TxtDD.Enabled = True                '入力可
                    Grp_Box.Tag = "0"                   '選択タグ曜日指定
            End Select
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' 入力内容取得
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TxtWeek_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtWeek.KeyPress
        Try
            ' Fnc_LB_NumInputPress filters each keystroke in the week box. A failure shows the
            ' missing-input message and is logged.
            prVcDb.Fnc_LB_NumInputPress(TxtWeek, e, 1) '入力制限処理
        Catch ex As Exception
            Call prVcDb.Sub_LM_Message("E005", "", "") '未入力エラーメッセージ
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' 入力内容取得
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Txt_Pass_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Marks the key as handled so the control ignores it. There is no Handles clause, so this
        ' runs only where it is attached.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' 入力確定キー上げ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Txt_Pass_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        e.Handled = True
    End Sub

#End Region

#Region "MEMO処理"

    ''' <summary>
    ''' メモ確定ボタン　クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_OK_Memo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK_Memo.Click
        ' Follows the same pattern as Btn_OK_Click for memos, but the transaction commits after
        ' the loop even when no row changed, and the memo list is then reloaded.
        Dim lOleCmd As OleDb.OleDbCommand = prVcDb.PpObjDbConnPara.OleConn.CreateCommand 'コネクト生成
        lOleCmd.Connection = prVcDb.PpObjDbConnPara.OleConn 'コネクト貼り付け
        lOleCmd.Transaction = prVcDb.PpObjDbConnPara.OleConn.BeginTransaction 'トヲンザクション開始

        Try
            Dim lIntList() As Integer = prVcDb.Fnc_LB_LsvSelectIndex(Lsb_List_Memo) '選択位置取得
            Dim lIntLsvIndex As Integer = lIntList(0)
            lIntList = Nothing

            With Lsb_List_Memo
                For lIntLsvIndex = 0 To .Items.Count - 1
                    If .Items.Count < 0 Then Exit For
                    '選択位置が無い場合終了
                    If (.Items(lIntLsvIndex).Checked = True And .Items(lIntLsvIndex).BackColor.ToString = Color.White.ToString) _
                    Or (.Items(lIntLsvIndex).Checked = False And .Items(lIntLsvIndex).BackColor.ToString = Color.Gray.ToString) Then
                        Dim lStrSql As String = String.Empty
                        ' Uses the memo data number column, and applies the same white and gray
                        ' rule as the schedule list to decide which rows changed.
                        lStrSql = prVcDb.Fnc_SQLUpdateMemoDelFlag(.Items(lIntLsvIndex).Checked, .Items(lIntLsvIndex).SubItems(cListMemo03DATANO).Text)
                        If prVcDb.Fnc_LD_DbExecute(lStrSql, lOleCmd) = False Then
                            lOleCmd.Transaction.Rollback() 'ロールバック
                            Call prVcDb.Sub_LM_Message("E004", "", My.Resources.Lbl_DeleteProcess)
                            Exit Sub
                        End If
                    End If
                Next

                lOleCmd.Transaction.Commit() 'コミット

                ' The list view returned by Fnc_ListRead_Memo is assigned back to the
                ' Lsb_List_Memo field.
                Lsb_List_Memo = prForm05_B.Fnc_ListRead_Memo(prVcDb.PpObjDbConnPara, Lsb_List_Memo, CtlYMDMemo.TxtYYYY.Text, CtlYMDMemo.TxtMM.Text, CtlYMDMemo.TxtDD.Text)

                Call prVcDb.Sub_LM_Message("A001", "", "") '通常メッセージ（処理が終了しました）
            End With
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        Finally
            ' Me.Tag becomes "1" on every exit from this handler.
            Me.Tag = "1"
            If Not lOleCmd Is Nothing Then
                lOleCmd.Dispose()
                lOleCmd = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 年月日更新ボタン　クリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_Serch_Memo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Serch_Memo.Click
        Try
            ' Reloads the memos for the date held in CtlYMDMemo.
            Lsb_List_Memo = prForm05_B.Fnc_ListRead_Memo(prVcDb.PpObjDbConnPara, Lsb_List_Memo, CtlYMDMemo.TxtYYYY.Text, CtlYMDMemo.TxtMM.Text, CtlYMDMemo.TxtDD.Text)
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

#End Region

#Region "バックアップ・インポート・エクスポート処理"

    ''' <summary>
    ''' 実行ボタン　クリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_RunBakup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_RunBakup.Click
        Try
            ' Grp_InOut.Tag, set by Sub_RadioButtonChek, chooses the action. "0" makes a backup
            ' and opens the app data folder through Set.bat; any other value restores from files
            ' in that folder.
            Select Case Grp_InOut.Tag.ToString
                Case "0"
                    Call prForm05_B.Sub_Bakup(prVcDb.PpObjDbConnPara) 'バックアップ
                    'バックアップしたフォルダを開く
                    Call prForm05_B.Sub_DosCommander(prVcDb.Fnc_LF_GetAppDataPath(False), "Set.bat", "%SystemRoot%\explorer.exe " & prVcDb.Fnc_LF_GetAppDataPath(False))
                Case Else
                    ' The calendar file and the memo file are checked separately, so a missing
                    ' calendar file still lets the memo import run, and the reverse.
                    If Dir(prVcDb.Fnc_LF_GetAppDataPath(False) & "\" & Form05_B.cStrFileName01) = "" Then
                        '選択されたフォルダにバックアップフォルダが見つかりません。表示しなおしてください。
                        Call prVcDb.Sub_LM_Message("VCE007", "", "")
                    Else
                        Select Case Grp_InOut.Tag.ToString
                            ' Tag "5" runs two Sub_Inport01 passes in this order: the delete-flag
                            ' data import first, then the delete-flag step.
                            Case "5"
                                Call prForm05_B.Sub_Inport01(prVcDb.PpObjDbConnPara, Form05_B.grcIntIO_MdbCalendarDeleteFlagDataImport) 'SQL文を発行し前処理移行
                                Call prForm05_B.Sub_Inport01(prVcDb.PpObjDbConnPara, Form05_B.grcIntIO_ImportDeleteFlag) ' sql文を発行し削除処理移行
                            Case Else
                                ' Tags "2" and "3" clear calendar data first. Every tag other than
                                ' "5" then runs the keep-data import, so tags "1" and "4" only add
                                ' data.
                                If Grp_InOut.Tag.ToString = "2" Or Grp_InOut.Tag.ToString = "3" Then
                                    Call prForm05_B.Sub_Inport01(prVcDb.PpObjDbConnPara, Form05_B.grcIntIO_MdbCalendarDeleteImport) 'SQL文を発行し前処理移行
                                End If
                                Call prForm05_B.Sub_Inport01(prVcDb.PpObjDbConnPara, Form05_B.grcIntIO_MdbNoDeleteDataImport)
                        End Select
                    End If

                    If Dir(prVcDb.Fnc_LF_GetAppDataPath(False) & "\" & Form05_B.cStrFileName02) = "" Then
                        '選択されたフォルダにバックアップフォルダが見つかりません。表示しなおしてください。
                        Call prVcDb.Sub_LM_Message("VCE008", "", "")
                    Else
                        'インポートの場合
                        If Grp_InOut.Tag.ToString = "2" Or Grp_InOut.Tag.ToString = "4" Then
                            ' The memo restore clears existing memo data only for tags "2" and
                            ' "4"; every other tag, including "5", uses keep-data mode.
                            Call prForm05_B.Sub_Inport02(prVcDb.PpObjDbConnPara, Form05_B.grcIntIO_MdbCalendarDeleteImport) 'memoを更新を入れる
                        Else
                            Call prForm05_B.Sub_Inport02(prVcDb.PpObjDbConnPara, Form05_B.grcIntIO_MdbNoDeleteDataImport)  'memoを更新を入れない
                        End If
                    End If
            End Select

            ' A002 follows every path that ends without an exception, including paths where a file
            ' check showed its own message.
            Call prVcDb.Sub_LM_Message("A002", "", "")  '元に戻しました。
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' ラジオボタンエクスポート処理 クリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RadioButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        ' These backup-mode handlers use Click rather than CheckedChanged, so Grp_InOut.Tag
        ' changes only when the user clicks a button.
        Try
            Call Sub_RadioButtonChek(cRdbDataExport)
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' ラジオボタンインポート処理 クリックイベント　
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RadioButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
        Try
            Call Sub_RadioButtonChek(cRdbDataImport)
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' ラジオボタン　クリックイベント　更新関連後、データ残します
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RadioButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.Click
        Try
            Call Sub_RadioButtonChek(cRdbDataNoDeleteImport)
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' ラジオボタン　クリックイベント　更新関連全てのデータ削除します
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RadioButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.Click
        Try
            Call Sub_RadioButtonChek(cRdbDataAllDeleteImport)
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' ラジオボタン　クリックイベント　 Calendarだけデータ削除します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RadioButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton7.Click
        Try
            Call Sub_RadioButtonChek(cRdbDataCalendarDeleteImport)
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' ラジオボタン　クリックイベント　Memoだけのデータ削除します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RadioButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton8.Click
        Try
            Call Sub_RadioButtonChek(cRdbDataMemoDeleteImport)
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    Private Sub RadioButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton9.Click
        Try
            Call Sub_RadioButtonChek(cRdbDataUpdateImport)
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' 内容入力テスト正規表現入力文字チェック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TxtComment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtComment.TextChanged
        Try
            ' Assigning Text raises TextChanged again. The repeat stops once the filtered text
            ' equals the current text, because an unchanged value raises no event. An empty text
            ' comes back as Nothing, which Mono takes as a change every time, so it is made "".
            TxtComment.Text = prVcDb.Fnc_LB_DelChrCode(TxtComment.Text) & "" '文字型チェック
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

#End Region

End Class
