''' <summary>
''' Helper for Form03 that lists image files in a folder. It keeps VcDb only to log errors.
''' </summary>
Public Class Form03_B
#Region "フィールド"
    Private prVcDb As VcDb
#End Region

#Region "コンストラクタ"
    Public Sub New(ByVal pVcDb As VcDb)

        prVcDb = pVcDb
    End Sub
    '------------------------------------------------------------------------------------------
    ' 処理概要  : デストラクタ
    ' 関数名称  : Dispose
    ' 引数説明  : なし
    ' 戻り値    : なし
    '------------------------------------------------------------------------------------------
    '2007/05/30 背景設定後正常に終了しない件
    Public Sub Dispose()

    End Sub


#End Region

#Region "メソッド(public)"
    '------------------------------------------------------------------------------------------
    ' 処理概要  : 指定フォルダの画像ファイル一覧取得
    ' 関数名称  : Fnc_GetAllFiles
    ' 戻り値    : なし
    '------------------------------------------------------------------------------------------
    '2007/05/28 背景選択、設定をｸﾗｽに移行
    Public Sub Fnc_GetAllFiles(ByVal pStrFolder As String, ByVal pStrsearchPattern As String, ByRef files As ArrayList)

        '変数宣言
        Dim strFileNames() As String    'ファイル名格納配列[FileNames]
        Dim intCount As Integer         'ループカウント[loop変数]
        Dim strRetValue As String       '一時格）納変数
        Dim strFiles() As String        '戻り値用配列
        Dim intIndex As Integer         '戻り値用配列の格納位置

        Try
            '初期化
            strFiles = Nothing

            '指定されたディレクトリのファイルの名前の一覧を得る
            'オブジェクト名[System.IO.Directory]
            'General: Retrieves the names of the files in the specified directory.
            '[public Shared Function GetFiles(path As String, searchPattern As String) As String()]
            '   path:
            '   検索対象となるディレクトリのパス。
            '   searchPattern: path のサブディレクトリにある、ファイル名とマッチングさせたいパターン文字列（例「*txt」）
            strFileNames = System.IO.Directory.GetFiles(pStrFolder, pStrsearchPattern)

            ' GetFiles does not search subfolders. For an empty folder UBound is -1 and the loop
            ' body never runs. Only the last three characters are compared, without the dot, so a
            ' name such as "x.jpeg" is skipped.
            For intCount = LBound(strFileNames) To UBound(strFileNames)

                'ファイルファイル名「.」から後ろ3文字の取得
                strRetValue = Right(strFileNames(intCount), 3)

                ''判定用変数にすべて大文字の文字列を格納する
                strRetValue = StrConv(strRetValue, VbStrConv.Uppercase)

                'ファイル拡張子の判定
                If strRetValue = "BMP" Or strRetValue = "JPG" Or strRetValue = "GIF" Or strRetValue = "PNG" Then
                    If strFiles Is Nothing Then
                        intIndex = 0
                    Else
                        intIndex = strFiles.Length
                    End If
                    ' Grows the array by one slot per match. With 2 names stored, intIndex is 2
                    ' and the array becomes length 3.
                    ReDim Preserve strFiles(intIndex)   '配列範囲を拡張
                    ' Strips the folder part, leaving a name relative to pStrFolder; for example
                    ' "...\grf\sky.jpg" becomes "sky.jpg".
                    strFiles(intIndex) = System.IO.Path.GetFileName(strFileNames(intCount))
                End If

            Next
            ' Appends without clearing files. With no matches, or after an exception, files is
            ' left unchanged.
            If strFiles IsNot Nothing Then files.AddRange(strFiles)
        Catch ex As Exception
            Call prVcDb.Sub_LF_LogOutPut(ex, "")    ''''''''''''070604
        End Try
    End Sub
#End Region

#Region "メソッド(friend)"

#End Region

#Region "イベント"

#End Region


End Class
