''' <summary>
''' A dialog for choosing an image file name, storing it in grPara.StrBackGrfFileName, and saving it
''' to the user's database record through prVcDb. Load lists the BMP, JPG, GIF and PNG files found
''' by Form03_B in a "grf" folder under the path that prVcDb returns, and preselects one of three
''' radio buttons. Each radio handler writes a mode code ("0" list, "1" browsed file, "2" none) into
''' Grp_Box.Tag and enables the matching control. Btn_OK_Click reads that Tag to pick the value,
''' builds and runs an UPDATE, reports the result, and closes the form only when the update
''' succeeds.
''' </summary>
Public Class Form03
#Region "フィールド"
    '画面ロジックフィールド
    Private prForm03_B As Form03_B
    '他画面制御用フィールド
    Public grPara As New Class1.grParaSet
    'ライブラリ用データを受けとるため変更(070604）
    Private prVcDb As VcDb

#End Region

#Region "メソッド(public)"
    '開発者対話型用メソッド
    Friend Sub frLib_DB(ByVal pObjValue As VcDb)
        ' Load and every Catch block call prVcDb, so this must run after construction and before
        ' the form loads.
        prVcDb = pObjValue
    End Sub
#End Region

#Region "メソッド(friend)"

#End Region

#Region "イベント"
    '------------------------------------------------------------------------------------------
    ' 処理概要  : コンストラクタ
    ' 関数名称  : New
    '------------------------------------------------------------------------------------------
    '2007/05/29 背景選択、設定をｸﾗｽに移行
    '2007/05/30 背景設定後正常に終了しない件
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''[09/07/22]ADD START
    '''＜更新概要＞：[新機能]  
    '''               （メニューON側で取得している「grPara」をコンストラクタで受取る事とした）
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub New(ByRef pObjPara As Class1.grParaSet)
        ' Btn_OK_Click later writes StrBackGrfFileName into grPara and reads StrUserId from it, so
        ' the caller must set the user id before the form is shown.
        grPara = pObjPara
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    '------------------------------------------------------------------------------------------
    ' 処理概要  : フォームロードイベント
    ' 関数名称  : Form03_Load
    ' 引数説明  : sender:  イベントの発生元
    '           : e:　イベントデータ
    ' 戻り値    : なし
    '------------------------------------------------------------------------------------------
    '2007/05/29 背景選択、設定をｸﾗｽに移行
    Private Sub Form03_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '変数宣言
        Dim aryList As ArrayList        'リスト用配列（ListBox除外リストにするので文字列）
        Dim StrInitialDirectory As String
        Try
            ' The helper is built here rather than in the constructor because prVcDb is only
            ' supplied by frLib_DB after New has run.
            prForm03_B = New Form03_B(prVcDb) ''''''''''''''''''''''''''070604

            '初期化
            aryList = New ArrayList
            Me.Text = My.Resources.Fm03_Lbl_FormName
            Me.Grp_Box.Text = My.Resources.Fm03_Lbl_Grp_Box
            Me.RadioButton1.Text = My.Resources.Fm03_Lbl_Radio1
            Me.RadioButton2.Text = My.Resources.Fm03_Lbl_Radio2
            Me.RadioButton3.Text = My.Resources.Fm03_Lbl_Radio3
            Me.Btn_Serch.Text = My.Resources.Fm03_Lbl_Btn_Serch
            Me.Btn_OK.Text = My.Resources.Fm03_Lbl_Btn_OK

            'フォルダパスの取得
            StrInitialDirectory = prVcDb.Fnc_LF_GetAppDataPath(False) & "\grf\"   ''''''''''''''''070604

            'ラジオの初期化の追加
            Select Case StrInitialDirectory
                Case String.Empty
                    Me.RadioButton3.Checked = True
                    Me.Grp_Box.Tag = "2"
                Case Else
                    ' InStr returns the 1-based match position, so any match counts as True. For
                    ' example, "...\VisualCalendar\grf\" selects list mode "0", and any other
                    ' folder selects browse mode "1".
                    If InStr(StrInitialDirectory, "VisualCalendar\grf\") Then
                        ' Setting Checked raises the CheckedChanged handlers, which enable or
                        ' disable the controls. The explicit Tag assignment that follows sets the
                        ' mode no matter which of those handlers ran last.
                        Me.RadioButton1.Checked = True
                        Me.Grp_Box.Tag = "0"
                    Else
                        Me.RadioButton2.Checked = True
                        Me.Grp_Box.Tag = "1"
                    End If
            End Select

            'フォルダの存在チェック
            If prVcDb.Fnc_LB_IsDir(StrInitialDirectory, 0) = False Then Exit Sub   ''''''''''''''070604
            ' Fnc_GetAllFiles adds bare file names, without their folder, to aryList. It keeps a
            ' file only when its last three characters, uppercased, are BMP, JPG, GIF or PNG, so
            ' "a.Jpg" is kept and "b.jpeg" (ending "PEG") is dropped.
            Call prForm03_B.Fnc_GetAllFiles(StrInitialDirectory, "*.*", aryList)

            'ディレクトリの中が空なら追加させない
            If aryList.Count <> 0 Then Me.Lsb_List.Items.AddRange(aryList.ToArray)

        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")    ''''''''''''''''''''''070604
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    ' 処理概要  : ファイル選択イベント
    ' 関数名称  : Btn_Serch_Click
    ' 引数説明  : sender:  イベントの発生元
    '           : e:　イベントデータ
    ' 戻り値    : なし
    '------------------------------------------------------------------------------------------
    '2007/05/29 背景選択、設定をｸﾗｽに移行

    Private Sub Btn_Serch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Serch.Click
        Try
            'ファイルダイアログの表示
            Dim objOpenFileDialog As OpenFileDialog
            objOpenFileDialog = New OpenFileDialog()
            objOpenFileDialog.FileName = String.Empty
            ' The dialog always opens at C:\. RestoreDirectory puts the process's current
            ' directory back afterwards, and CheckFileExists allows only an existing file to be
            ' returned.
            objOpenFileDialog.InitialDirectory = "C:\"
            objOpenFileDialog.Filter = My.Resources.Fm03_Lbl_FileLoadPropaty
            objOpenFileDialog.FilterIndex = 1
            objOpenFileDialog.Title = My.Resources.Fm03_Lbl_FileLoadTitle
            objOpenFileDialog.RestoreDirectory = True
            objOpenFileDialog.CheckFileExists = True
            objOpenFileDialog.CheckPathExists = True

            'ファイルダイアログの結果が[OK]なら
            If objOpenFileDialog.ShowDialog() = DialogResult.OK Then
                'テキストボックスへ選択されたファイルのパスを表示
                Me.Txt_Pass.Text = objOpenFileDialog.FileName
            End If
            objOpenFileDialog.Dispose()
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")    ''''''''''''070604
        End Try

    End Sub

    '------------------------------------------------------------------------------------------
    ' 処理概要  : ボタン選択イベント
    ' 関数名称  : Btn_OK_Click
    ' 引数説明  : sender:  イベントの発生元
    '           : e:　イベントデータ
    ' 戻り値    : なし
    '------------------------------------------------------------------------------------------
    '2007/05/30 背景設定後正常に終了しない件
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Try
            Dim strSQL As String
            ' Grp_Box.Tag holds the mode code last written by Load or a radio handler.
            Select Case Me.Grp_Box.Tag.ToString
                Case "0"
                    ' List mode stores only the file name, while browse mode stores the full path
                    ' from Txt_Pass. With no list item selected, SelectedItem is Nothing, so
                    ' ToString throws; the exception is logged and the form stays open.
                    grPara.StrBackGrfFileName = Me.Lsb_List.SelectedItem.ToString
                Case "1"
                    ' An empty Txt_Pass stores an empty name, the same result as mode "2".
                    grPara.StrBackGrfFileName = Me.Txt_Pass.Text
                Case "2"
                    grPara.StrBackGrfFileName = ""
                Case Else
                    grPara.StrBackGrfFileName = ""
            End Select
            strSQL = String.Empty
            'SQL生成処理（UPDATE文）
            strSQL = prVcDb.Fnc_SQLUpdateUser(grPara.StrBackGrfFileName, grPara.StrUserId)

            'SQL実行処理（更新処理）
            If prVcDb.Fnc_LD_Update(prVcDb.PpObjDbConnPara, strSQL) = True Then
                prVcDb.Sub_LM_Message("A001", "", "")
            Else
                prVcDb.Sub_LM_Message("E004", "", "")
                ' After a failed update the form stays open so another choice can be tried;
                ' grPara.StrBackGrfFileName has already been changed by this point.
                Exit Sub
            End If
            Me.Close()
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")    ''''''''''''070604
        Finally
            ' Finally runs on every exit path, including success, Exit Sub after a failure, and an
            ' exception, so Me.Tag is "1" after any press of OK.
            Me.Tag = "1"
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    ' 処理概要  : ラジオチェックイベント
    ' 関数名称  : RadioButton1_CheckedChanged
    ' 引数説明  : sender:  イベントの発生元
    '           : e:　イベントデータ
    ' 戻り値    : なし
    '------------------------------------------------------------------------------------------
    '2007/05/28 背景選択、設定をｸﾗｽに移行
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Try
            ' Mode "0" enables the file list and disables browsing. RadioButton2 enables browsing
            ' instead ("1"), and RadioButton3 disables both ("2"). None of these handlers tests
            ' Checked, so each one also runs when its button becomes unchecked.
            Me.Btn_Serch.Enabled = False
            Me.Lsb_List.Enabled = True
            Me.Grp_Box.Tag = "0"
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")    ''''''''''''070604
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    ' 処理概要  : ラジオチェックイベント
    ' 関数名称  : RadioButton2_CheckedChanged
    ' 引数説明  : sender:  イベントの発生元
    '           : e:　イベントデータ
    ' 戻り値    : なし
    '------------------------------------------------------------------------------------------
    '2007/05/28 背景選択、設定をｸﾗｽに移行

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Try
            ' Only Btn_Serch can fill Txt_Pass, because the key handlers below block typing into
            ' it.
            Me.Btn_Serch.Enabled = True
            Me.Lsb_List.Enabled = False
            Me.Grp_Box.Tag = "1"
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")    ''''''''''''070604
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    ' 処理概要  : ラジオチェックイベント
    ' 関数名称  : RadioButton3_CheckedChanged
    ' 引数説明  : sender:  イベントの発生元
    '           : e:　イベントデータ
    ' 戻り値    : なし
    '------------------------------------------------------------------------------------------
    '2007/05/28 背景選択、設定をｸﾗｽに移行

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        Try
            ' With both controls disabled, Btn_OK_Click clears the stored name.
            Me.Btn_Serch.Enabled = False
            Me.Lsb_List.Enabled = False
            Me.Grp_Box.Tag = "2"
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")    ''''''''''''''070604
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    ' 処理概要  : キープレスイベント
    ' 関数名称  : Txt_Pass_KeyPress
    ' 引数説明  : sender:  イベントの発生元
    '           : e:　イベントデータ
    ' 戻り値    : なし
    '------------------------------------------------------------------------------------------
    '2007/05/30 背景設定後正常に終了しない件
    Private Sub Txt_Pass_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Pass.KeyPress
        ' Marking every KeyPress as handled stops typed characters from reaching Txt_Pass.
        e.Handled = True
    End Sub

    '------------------------------------------------------------------------------------------
    ' 処理概要  : キーダウンイベント
    ' 関数名称  : Txt_Pass_KeyDown
    ' 引数説明  : sender:  イベントの発生元
    '           : e:　イベントデータ
    ' 戻り値    : なし
    '------------------------------------------------------------------------------------------
    '2007/05/30 背景設定後正常に終了しない件
    Private Sub Txt_Pass_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Pass.KeyDown
        ' Together with the KeyPress handler, this keeps Txt_Pass editable only through the file
        ' dialog.
        e.Handled = True
    End Sub

    '------------------------------------------------------------------------------------------
    ' 処理概要  : 文字変更イベント
    ' 関数名称  : Txt_Pass_TextChanged
    ' 引数説明  : sender:  イベントの発生元
    '           : e:　イベントデータ
    ' 戻り値    : なし
    '------------------------------------------------------------------------------------------
    '2007/05/30 背景設定後正常に終了しない件
    Private Sub Txt_Pass_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Pass.TextChanged
        Dim SB As System.Text.StringBuilder
        Try
            SB = New System.Text.StringBuilder(Me.Text.Length)

            'クリップボードにテキストデータが存在するか確認
            If (Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) And e.GetType.ToString = "") Then
                '置換処理の実行2007/02/02(ADD)
                Me.Txt_Pass.Text = prVcDb.Fnc_LB_DelChrCode(SB.ToString)   ''''''''''''''070604
            End If

        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")    ''''''''''''070604
        End Try
    End Sub

    Private Sub Btn_OK_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_OK.Disposed
    End Sub



#End Region


End Class
