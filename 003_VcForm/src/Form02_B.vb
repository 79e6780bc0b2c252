''' <summary>
''' Reads one date's memo from the database and packs edited memo text into a comma-separated record
''' for saving, using the VcDb instance passed to the constructor for SQL text, queries and
''' measuring. Fnc_GetMemo joins the DATA_01 to DATA_05 columns of the matching rows back into one
''' string. Fnc_SplitMemoData does the reverse: it cuts the text into five pieces of bounded size,
''' escapes their commas, and places them after year, month and day, followed by fixed trailing
''' fields. Form02 calls the reader when it loads and the splitter when OK is pressed.
''' </summary>
Public Class Form02_B
    Dim prVcDb As VcDb

    '---------------------------------------------------------------------------
    '■処理概要　コンストラクタイベント　=====================================
    '
    '■引数  INP：pVcDb           Dbクラス
    '
    '■戻り値 なし
    '---------------------------------------------------------------------------
    Public Sub New(ByVal pVcDb As VcDb)
        prVcDb = pVcDb
    End Sub

    '------------------------------------------------------------------------------------------------------------
    '　機能：フォームが破棄された場合、及びオブジェクトが使用したメモリを開放する
    '------------------------------------------------------------------------------------------------------------
    Public Sub Dispose()

    End Sub

    '------------------------------------------------------------------------------------------------------------
    '　機能：該当の操作した日付のメモを取得する
    '------------------------------------------------------------------------------------------------------------
    Public Function Fnc_GetMemo(ByVal pObjDbConnPara As Cls.Lib_DB.grObjDbConn_Para, ByVal pStrDoublClick_Date As String) As String
        ' Declared outside the Try so that the Finally block can dispose of it even when the
        ' select or a Read throws.
        Dim objReader As OleDb.OleDbDataReader = Nothing
        ' Stays empty when no row matches, so a date without a memo loads as an empty box.
        Dim strValue As String = String.Empty

        Dim strSQL As String                                'SQL文
        Try
            'SQL文の生成
            strSQL = prVcDb.Fnc_SQLSelectMemo( _
                Left(pStrDoublClick_Date, 4), Mid(pStrDoublClick_Date, 6, 2), Mid(pStrDoublClick_Date, 9, 2))
            'SQL文実行
            objReader = prVcDb.Fnc_LD_Select(pObjDbConnPara, strSQL)

            'SQL実行：該当の見出しデータを読込む
            While objReader.Read()
                ' For each row the five columns are appended in order, each passed through
                ' Fnc_LD_NullToStrSQL; when several rows match, they are appended one after
                ' another.
                strValue = strValue & prVcDb.Fnc_LD_NullToStrSQL(objReader("DATA_01"))
                strValue = strValue & prVcDb.Fnc_LD_NullToStrSQL(objReader("DATA_02"))
                strValue = strValue & prVcDb.Fnc_LD_NullToStrSQL(objReader("DATA_03"))
                strValue = strValue & prVcDb.Fnc_LD_NullToStrSQL(objReader("DATA_04"))
                strValue = strValue & prVcDb.Fnc_LD_NullToStrSQL(objReader("DATA_05"))
            End While
            'DataReaderを閉じる
            objReader.Close()
        Catch ex As Exception
            ' An error is logged and thrown on, so the caller can tell it from an empty memo.
            prVcDb.Sub_LF_LogOutPut(ex, "")
            Throw
        Finally
            ' Runs on both the success and the failure path, so the reader is released even after
            ' an exception.
            If objReader IsNot Nothing Then
                objReader.Dispose()
                objReader = Nothing
            End If
        End Try
        Return strValue
    End Function

    '------------------------------------------------------------------------------------------------------------
    '　機能：メモをインサート用に分割する
    '------------------------------------------------------------------------------------------------------------
    Public Function Fnc_SplitMemoData(ByVal pRtbMemo As RichTextBox _
                    , ByVal pIntLen As Integer _
                    , ByVal pStrYYYY As String _
                    , ByVal pStrMM As String _
                    , ByVal pStrDD As String) As String
        Dim strValue As String = String.Empty
        Dim intCntA As Integer
        Dim strSplitMemoA As String = String.Empty
        Dim strSplitMemoB As String = String.Empty
        Dim strSplitMemoC As String = String.Empty
        Dim strSplitMemoD As String = String.Empty
        Dim strSplitMemoE As String = String.Empty

        ' pIntLen is the caller's byte-based size, which can be larger than the character count.
        ' Iterations past the end of the text take Mid of nothing and append nothing.
        For intCntA = 1 To pIntLen
            '位置E
            If prVcDb.Fnc_LB_LenB(strSplitMemoD) > 509 And prVcDb.Fnc_LB_LenB(strSplitMemoE) <= 509 Then
                strSplitMemoE = strSplitMemoE & Mid(pRtbMemo.Text, intCntA, 1)
            End If
            '位置D
            If prVcDb.Fnc_LB_LenB(strSplitMemoC) > 509 And prVcDb.Fnc_LB_LenB(strSplitMemoD) <= 509 Then
                strSplitMemoD = strSplitMemoD & Mid(pRtbMemo.Text, intCntA, 1)
            End If
            '位置C
            If prVcDb.Fnc_LB_LenB(strSplitMemoB) > 509 And prVcDb.Fnc_LB_LenB(strSplitMemoC) <= 509 Then
                strSplitMemoC = strSplitMemoC & Mid(pRtbMemo.Text, intCntA, 1)
            End If
            '位置B
            If prVcDb.Fnc_LB_LenB(strSplitMemoA) > 509 And prVcDb.Fnc_LB_LenB(strSplitMemoB) <= 509 Then
                strSplitMemoB = strSplitMemoB & Mid(pRtbMemo.Text, intCntA, 1)
            End If
            '位置A
            If prVcDb.Fnc_LB_LenB(strSplitMemoA) <= 509 Then
                strSplitMemoA = strSplitMemoA & Mid(pRtbMemo.Text, intCntA, 1)
            End If
        Next
        strSplitMemoA = Mid(strSplitMemoA, 1, Len(strSplitMemoA))
        strSplitMemoB = Mid(strSplitMemoB, 1, Len(strSplitMemoB))
        strSplitMemoC = Mid(strSplitMemoC, 1, Len(strSplitMemoC))
        strSplitMemoD = Mid(strSplitMemoD, 1, Len(strSplitMemoD))
        strSplitMemoE = Mid(strSplitMemoE, 1, Len(strSplitMemoE))

        '文字列中の「,」はタグ「<@VCCAMMA>」に置き換えておく
        strValue = pStrYYYY & ","           '年
        strValue = strValue & pStrMM & ","           '月
        strValue = strValue & pStrDD & ","           '日
        ' Commas inside the memo become <@VCCAMMA> so they are not read as field separators of
        ' this record; for example, the memo a,b becomes a<@VCCAMMA>b in piece A.
        strValue = strValue & Replace(strSplitMemoA, ",", "<@VCCAMMA>") & ","          '文字列A
        strValue = strValue & Replace(strSplitMemoB, ",", "<@VCCAMMA>") & ","          '文字列B
        strValue = strValue & Replace(strSplitMemoC, ",", "<@VCCAMMA>") & ","          '文字列C
        strValue = strValue & Replace(strSplitMemoD, ",", "<@VCCAMMA>") & ","          '文字列D
        strValue = strValue & Replace(strSplitMemoE, ",", "<@VCCAMMA>") & ","          '文字列E
        '画像ブランク
        strValue = strValue & "," & ","
        '誕生日フラグ
        strValue = strValue & "0" & ","
        ' Example: year Y, month M, day D and the memo a,b give Y,M,D,a<@VCCAMMA>b,,,,,,,0, that
        ' is, empty pieces B to E, two empty fields after them, then the 0 field and a trailing
        ' comma.
        Return strValue
    End Function

End Class
