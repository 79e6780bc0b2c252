Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports Cls
''' <summary>
''' Holds the application's connection settings and current-user parameters and builds the
''' Jet/Access SQL strings for the user, calendar and memo tables. Most members only return text.
''' The two Fnc_DbOptimiz_ functions run their SQL through the inherited Fnc_LD_DbExecute on a
''' caller-supplied command. Fnc_LM_Err maps this application's message codes onto resources.
''' </summary>
Public Class VcDb
    Inherits Cls.Lib_DB

    ''' <summary>
    ''' Public text value "0", exposed for callers that compare the string-typed flag columns.
    ''' </summary>
    Public Const grcStrFlgZero As String = "0"

    ''' <summary>
    ''' Connection settings handed to the base library. The constructor fills only the database file
    ''' name; anything else is left for callers to set through PpObjDbConnPara.
    ''' </summary>
    Private prObjDbConnPara As Cls.Lib_DB.grObjDbConn_Para

    ''' <summary>
    ''' Current user settings. Several builders read StrUserId from here, not from a parameter, so
    ''' the user-specific SQL always targets the user chosen in the constructor or set later through
    ''' PpObjPara.
    ''' </summary>
    Private prPara As Class1.grParaSet

    Public Property PpObjDbConnPara() As grObjDbConn_Para
        Get
            Return (prObjDbConnPara)
        End Get
        Set(ByVal Value As grObjDbConn_Para)
            prObjDbConnPara = Value
        End Set
    End Property

    'パラメーター呼び出し
    Public Property PpObjPara() As Class1.grParaSet
        Get
            Return (prPara)
        End Get
        Set(ByVal Value As Class1.grParaSet)
            prPara = Value
        End Set
    End Property


#Region "初期化・終了処理"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="pStrUserId">ユーザーID</param>
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal pStrUserId As String = Nothing)
        'アプリケーション名
        grStrApricationName = "VisualCalendar"
        'データベースファイル名
        prObjDbConnPara.StrMdbName = "VC_DAT.mdb"
        'エラーメッセージタイトル
        grStrMessageTitleName = grStrApricationName
        ' Start-of-week default is the text "0", the same form the WEEK_FARST column is written in
        ' by Fnc_SQLUpdateUser.
        prPara.StrWeekFarst = "0"
        ' The Windows login name is the default user, so the per-user DAT_USER row is keyed by
        ' account unless a caller passes an explicit id.
        prPara.StrUserId = System.Environment.UserName
        ' Only a non-Nothing argument overrides the login name. An empty string is still taken as
        ' the user id.
        If Not pStrUserId Is Nothing Then
            prPara.StrUserId = pStrUserId
        End If
    End Sub

#End Region

#Region "抽出条件"

    ''' <summary>
    ''' 更新処理削除レコード抽出
    ''' </summary>
    ''' <param name="pStrDbName">テーブル名称</param>
    ''' <returns>実行SQL</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLDeleteTemp(ByVal pStrDbName As String) As String
        Fnc_SQLDeleteTemp = String.Empty
        ' There is no WHERE clause, so the statement covers every row of the named table.
        ' Fnc_DbOptimiz_ uses it only after that table's rows have been copied elsewhere.
        Fnc_SQLDeleteTemp = "DELETE " & pStrDbName & ".FLG_DEL "
        Fnc_SQLDeleteTemp += "FROM "
        Fnc_SQLDeleteTemp += " " & pStrDbName & " "
    End Function

    ''' <summary>
    ''' 更新処理削除レコード抽出
    ''' </summary>
    ''' <param name="pStrDbName">テーブル名称</param>
    ''' <returns>実行SQL</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLDeleteTable(ByVal pStrDbName As String) As String
        ' Same DELETE form as Fnc_SQLDeleteTemp, restricted to rows whose text flag FLG_DEL is
        ' '1'. Rows flagged '0' or '9' survive.
        Fnc_SQLDeleteTable = String.Empty
        Fnc_SQLDeleteTable = "DELETE " & pStrDbName & ".FLG_DEL "
        Fnc_SQLDeleteTable += "FROM "
        Fnc_SQLDeleteTable += " " & pStrDbName & " "
        Fnc_SQLDeleteTable += "WHERE "
        Fnc_SQLDeleteTable += " (((" & pStrDbName & ".FLG_DEL)='1'))"

    End Function

    ''' <summary>
    ''' ユーザー登録
    ''' </summary>
    ''' <returns>SQL</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLUserCreate() As String
        ' Clones the row whose USER_NAME is 'Temp' under the current user's name. If no such row
        ' exists, nothing is inserted. If several exist, one row per template is inserted. The
        ' SELECT list must stay in the same order as the INSERT column list, since they pair by
        ' position.
        Fnc_SQLUserCreate = String.Empty
        Fnc_SQLUserCreate += "INSERT INTO DAT_USER ("
        Fnc_SQLUserCreate += "   USER_NAME,"
        Fnc_SQLUserCreate += "   FILE_PASS,"
        Fnc_SQLUserCreate += "   PIC_FLG,"
        Fnc_SQLUserCreate += "   ALPHA_FLG,"
        Fnc_SQLUserCreate += "   ALPHA_FLG2,"
        Fnc_SQLUserCreate += "   COLOR_DATE01FLG,"
        Fnc_SQLUserCreate += "   COLOR_DATE02FLG,"
        Fnc_SQLUserCreate += "   COLOR_DATE03FLG,"
        Fnc_SQLUserCreate += "   COLOR_DATE04FLG,"
        Fnc_SQLUserCreate += "   COLOR_DATE05FLG,"
        Fnc_SQLUserCreate += "   DAY_01,"
        Fnc_SQLUserCreate += "   DAY_02,"
        Fnc_SQLUserCreate += "   WEEK_FARST,"
        Fnc_SQLUserCreate += "   X_PARA,"
        Fnc_SQLUserCreate += "   Y_PARA,"
        Fnc_SQLUserCreate += "   TREI,"
        Fnc_SQLUserCreate += "   TOPIX_FLG,"
        Fnc_SQLUserCreate += "   ARARM_FLG )"
        Fnc_SQLUserCreate += "SELECT "
        ' Only the name is replaced. Single quotes are doubled to keep the literal closed, so ab'c
        ' becomes 'ab''c'.
        Fnc_SQLUserCreate += "   '" & VB.Replace(prPara.StrUserId, "'", "''") & "' AS USER_NAME, "
        Fnc_SQLUserCreate += "   DAT_USER.FILE_PASS,"
        Fnc_SQLUserCreate += "   DAT_USER.PIC_FLG,"
        Fnc_SQLUserCreate += "   DAT_USER.ALPHA_FLG,"
        Fnc_SQLUserCreate += "   DAT_USER.ALPHA_FLG2,"
        Fnc_SQLUserCreate += "   DAT_USER.COLOR_DATE01FLG,"
        Fnc_SQLUserCreate += "   DAT_USER.COLOR_DATE02FLG,"
        Fnc_SQLUserCreate += "   DAT_USER.COLOR_DATE03FLG,"
        Fnc_SQLUserCreate += "   DAT_USER.COLOR_DATE04FLG,"
        Fnc_SQLUserCreate += "   DAT_USER.COLOR_DATE05FLG,"
        Fnc_SQLUserCreate += "   DAY_01,"
        Fnc_SQLUserCreate += "   DAY_02,"
        Fnc_SQLUserCreate += "   WEEK_FARST,"
        Fnc_SQLUserCreate += "   DAT_USER.X_PARA,"
        Fnc_SQLUserCreate += "   DAT_USER.Y_PARA,"
        Fnc_SQLUserCreate += "   DAT_USER.TREI,"
        Fnc_SQLUserCreate += "   DAT_USER.TOPIX_FLG,"
        Fnc_SQLUserCreate += "   DAT_USER.ARARM_FLG "
        Fnc_SQLUserCreate += "FROM(DAT_USER)"
        Fnc_SQLUserCreate += "WHERE (((DAT_USER.USER_NAME)='Temp'));"
    End Function


    ''' <summary>
    ''' ユーザー情報更新
    ''' </summary>
    ''' <param name="pObjPara">パラメーター</param>
    ''' <returns>実行SQL</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLUpdateUser(ByVal pObjPara As Class1.grParaSet) As String
        ' Builds a full settings save from the passed structure rather than prPara, including its
        ' StrUserId in the WHERE clause. Every value goes through the inherited Fnc_LD_IsNull_SQL.
        Fnc_SQLUpdateUser = String.Empty
        Fnc_SQLUpdateUser += " UPDATE DAT_USER SET "
        '背景画像ファイル名
        Fnc_SQLUpdateUser += "    [FILE_PASS] = " & Fnc_LD_IsNull_SQL(pObjPara.StrBackGrfFileName) & ","
        ' The integer values are turned to text first, so they take the same path as the string
        ' settings.
        Fnc_SQLUpdateUser += "    [ALPHA_FLG] = " & Fnc_LD_IsNull_SQL(pObjPara.IntColorValue.ToString) & ","
        Fnc_SQLUpdateUser += "    [ALPHA_FLG2] = " & Fnc_LD_IsNull_SQL(pObjPara.IntColorValue2.ToString) & ","
        '今日の色
        Fnc_SQLUpdateUser += "    [COLOR_DATE01FLG] =  " & Fnc_LD_IsNull_SQL(pObjPara.StrColorToday) & " ,"
        '土曜の色
        Fnc_SQLUpdateUser += "    [COLOR_DATE02FLG] =  " & Fnc_LD_IsNull_SQL(pObjPara.StrColorSat) & " ,"
        '日曜日の色
        Fnc_SQLUpdateUser += "    [COLOR_DATE03FLG] =  " & Fnc_LD_IsNull_SQL(pObjPara.StrColorSun) & " ,"
        '平日の色
        Fnc_SQLUpdateUser += "    [COLOR_DATE04FLG] =  " & Fnc_LD_IsNull_SQL(pObjPara.StrColorWee) & " ,"
        '休日の色
        Fnc_SQLUpdateUser += "    [COLOR_DATE05FLG] =  " & Fnc_LD_IsNull_SQL(pObjPara.StrColorHor) & " ,"
        Fnc_SQLUpdateUser += "    [DAY_01] =  " & Fnc_LD_IsNull_SQL(pObjPara.StrDay01) & " ,"
        Fnc_SQLUpdateUser += "    [DAY_02] =  " & Fnc_LD_IsNull_SQL(pObjPara.StrDay02) & " ,"
        Fnc_SQLUpdateUser += "    [WEEK_FARST] =  " & Fnc_LD_IsNull_SQL(pObjPara.StrWeekFarst) & " ,"
        'トピック表示切替フラグ
        Fnc_SQLUpdateUser += "    [TOPIX_FLG] = " & Fnc_LD_IsNull_SQL(pObjPara.StrTopix) & " ,"
        Fnc_SQLUpdateUser += "    [ARARM_FLG] = " & Fnc_LD_IsNull_SQL(pObjPara.StrArerm)

        Fnc_SQLUpdateUser += " WHERE "
        ' Only the row of the user named in pObjPara is changed. An id with no DAT_USER row
        ' updates nothing.
        Fnc_SQLUpdateUser += "    [USER_NAME] = " & Fnc_LD_IsNull_SQL(pObjPara.StrUserId)
    End Function


    ''' <summary>
    ''' ユーザー位置更新
    ''' </summary>
    ''' <param name="pIntFlg">ポジション判別用</param>
    ''' <returns>SQL</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLUpdateFormPosion(ByVal pIntFlg As Integer, ByVal pStrLocationX As String, ByVal pStrLocationY As String) As String
        ' A flag of 1 sets only TREI to 1 and leaves the stored coordinates untouched. Any other
        ' value writes the coordinates and resets TREI to 0.
        If pIntFlg = 1 Then
            Fnc_SQLUpdateFormPosion = String.Empty
            Fnc_SQLUpdateFormPosion += " UPDATE DAT_USER SET"
            Fnc_SQLUpdateFormPosion += "    [TREI] = 1"
            Fnc_SQLUpdateFormPosion += " WHERE "
            Fnc_SQLUpdateFormPosion += "    [USER_NAME] = " & Fnc_LD_IsNull_SQL(prPara.StrUserId)
        Else
            Fnc_SQLUpdateFormPosion = String.Empty
            Fnc_SQLUpdateFormPosion += " UPDATE DAT_USER SET"
            ' The coordinates are concatenated as-is, unquoted, so callers must pass numeric text
            ' such as "120".
            Fnc_SQLUpdateFormPosion += "    [X_PARA] = " & pStrLocationX & ","
            Fnc_SQLUpdateFormPosion += "    [Y_PARA] = " & pStrLocationY & ","
            Fnc_SQLUpdateFormPosion += "    [TREI] = 0"
            Fnc_SQLUpdateFormPosion += " WHERE "
            Fnc_SQLUpdateFormPosion += "    [USER_NAME] = " & Fnc_LD_IsNull_SQL(prPara.StrUserId)
        End If
    End Function

    ''' <summary>
    ''' ユーザーデータ取得
    ''' </summary>
    ''' <returns>SQL</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLSelectGetUserInfo() As String
        ' Reads through Q_DAT_USER, not the table itself, and filters on the user id held in
        ' prPara.
        Fnc_SQLSelectGetUserInfo = String.Empty
        Fnc_SQLSelectGetUserInfo += " SELECT * "
        Fnc_SQLSelectGetUserInfo += " FROM Q_DAT_USER "
        Fnc_SQLSelectGetUserInfo += " WHERE USER_NAME = " & Fnc_LD_IsNull_SQL(prPara.StrUserId)
    End Function

    ''' <summary>
    ''' ユーザー情報更新
    ''' </summary>
    ''' <param name="pStrBackGrfFileName">ファイルパス</param>
    ''' <param name="pStrUserId">ユーザーID</param>
    ''' <returns>SQL</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLUpdateUser(ByVal pStrBackGrfFileName As String, ByVal pStrUserId As String) As String
        ' A narrower overload of Fnc_SQLUpdateUser that changes only FILE_PASS, with the user id
        ' passed explicitly instead of read from prPara.
        Fnc_SQLUpdateUser = String.Empty
        Fnc_SQLUpdateUser += " UPDATE  "
        Fnc_SQLUpdateUser += " DAT_USER SET "
        '背景画像ファイル名
        Fnc_SQLUpdateUser += "    [FILE_PASS] = " & Fnc_LD_IsNull_SQL(pStrBackGrfFileName)
        Fnc_SQLUpdateUser += " WHERE "
        Fnc_SQLUpdateUser += "    [USER_NAME] = " & Fnc_LD_IsNull_SQL(pStrUserId)
    End Function


    ''' <summary>
    ''' 背景画像選択時Piｃネーム取得
    ''' </summary>
    ''' <param name="pStrPicNo">画像番号</param>
    ''' <returns>SQL</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLPicName(ByVal pStrPicNo As String) As String
        Fnc_SQLPicName = String.Empty
        Fnc_SQLPicName += " SELECT * "
        Fnc_SQLPicName += " FROM  "
        Fnc_SQLPicName += "       DAT_PICNAME "
        Fnc_SQLPicName += " WHERE "
        ' The picture number is compared as quoted text, with embedded single quotes doubled.
        Fnc_SQLPicName += "    PIC_NO = '" & VB.Replace(pStrPicNo, "'", "''") & "'"
    End Function

    ''' <summary>
    ''' データ削除SQL
    ''' </summary>
    ''' <returns>SQL</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLUpdateDelIvent() As String
        Fnc_SQLUpdateDelIvent = String.Empty
        ' Soft-deletes calendar rows for yesterday by setting FLG_DEL to '1' rather than removing
        ' them. Fnc_DbOptimiz_ later removes such rows physically.
        Fnc_SQLUpdateDelIvent = " UPDATE DAT_CALENDER SET"
        Fnc_SQLUpdateDelIvent += "    [FLG_DEL] = " & Fnc_LD_IsNull_SQL("1")
        Fnc_SQLUpdateDelIvent += " WHERE "
        ' Month and day come from yesterday, each padded to two digits. Run on March 1 of a
        ' non-leap year, this gives MONTH '02' and DATE '28'. Now is read twice, so a run exactly
        ' at midnight could mix two days.
        Fnc_SQLUpdateDelIvent += "    MONTH = " & Fnc_LD_IsNull_SQL(Format(Now.AddDays(-1).Month, "00"))
        Fnc_SQLUpdateDelIvent += "    AND DATE = " & Fnc_LD_IsNull_SQL(Format(Now.AddDays(-1).Day, "00"))
        ' Only rows with OUT_JKN '1' that are still undeleted ('0') are flagged. Running the
        ' statement twice changes nothing the second time.
        Fnc_SQLUpdateDelIvent += "    AND OUT_JKN = '1'"

        Fnc_SQLUpdateDelIvent += "    AND FLG_DEL= '0'"
    End Function

    ''' <summary>
    ''' ラベル色付用SQL
    ''' </summary>
    ''' <param name="pIntDay">日</param>
    ''' <param name="pStrComboBox">コンボボックス選択値</param>
    ''' <returns>SQL</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLSelectLbl(ByVal pIntDay As Integer, ByVal pStrComboBox As String) As String

        ' Fetches the rows used to colour one day label for the month chosen in the combo box.
        Fnc_SQLSelectLbl = String.Empty
        Fnc_SQLSelectLbl += " SELECT *  "
        Fnc_SQLSelectLbl += " FROM "
        Fnc_SQLSelectLbl += "      DAT_CALENDER"
        Fnc_SQLSelectLbl += " WHERE "
        ' The month is matched as quoted text exactly as the combo box supplies it. Single quotes
        ' are doubled.
        Fnc_SQLSelectLbl += "     [MONTH] = '" & VB.Replace(pStrComboBox, "'", "''") & "'"
        ' The day is padded to two digits, so 5 becomes '05'. A row also matches if its DATE is
        ' '00', FLG_FRI is not '0', or FLG_ULU is '1', whatever its day.
        Fnc_SQLSelectLbl += " AND ([DATE] = '" & Format(pIntDay, "00") & "' OR [DATE] ='00' OR [FLG_FRI] <> '0' OR [FLG_ULU] ='1' ) "
        Fnc_SQLSelectLbl += " AND [FLG_PRV] ='00' "
        Fnc_SQLSelectLbl += " AND ([FLG_DEL] ='0' "
        Fnc_SQLSelectLbl += " OR [FLG_DEL] ='9') "
        ' Descending DATE puts specific-day rows such as '05' ahead of '00' rows, with INDEX
        ' breaking ties.
        Fnc_SQLSelectLbl = Fnc_SQLSelectLbl & " ORDER BY DATE DESC,INDEX "
    End Function

    ''' <summary>
    ''' リストボックスデータ取得
    ''' </summary>
    ''' <param name="pStrGrpBox">選択ラジオボタン</param>
    ''' <param name="pStrMM">月</param>
    ''' <param name="pStrDD">日</param>
    ''' <returns>SQL</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLSelectListRead(ByVal pStrGrpBox As String, ByVal pStrMM As String, ByVal pStrDD As String) As String
        ' The month text must convert with CInt. Input such as "3" is normalised to '03' before it
        ' is compared.
        Fnc_SQLSelectListRead = String.Empty
        Fnc_SQLSelectListRead += "SELECT * "
        Fnc_SQLSelectListRead += "FROM DAT_CALENDER "
        Fnc_SQLSelectListRead += "WHERE "
        Fnc_SQLSelectListRead += "   MONTH = " & Fnc_LD_IsNull_SQL(Format(CInt(pStrMM), "00"))
        ' Group "0" filters by day. Any other group value restricts the result to DATE '00' rows
        ' only.
        If pStrGrpBox = "0" Then
            ' A day of "00" or an empty day adds no date condition, so the whole month is
            ' returned. Otherwise the chosen day and the '00' rows are returned together.
            If Not pStrDD = "00" And Not pStrDD.Equals("") Then
                Fnc_SQLSelectListRead += " AND ( DATE = " & Fnc_LD_IsNull_SQL(Format(CInt(pStrDD), "00")) & " OR DATE ='00' ) "
            End If
        Else
            ' FLG_PRV '00' applies to both branches. FLG_DEL is not filtered, so rows flagged as
            ' deleted are listed too.
            Fnc_SQLSelectListRead += " AND ( DATE ='00' ) "
        End If
        Fnc_SQLSelectListRead += "  AND FLG_PRV ='00' "

        Fnc_SQLSelectListRead += " ORDER BY DATE,INDEX "
    End Function


    ''' <summary>
    ''' データ重複チェックSQL
    ''' </summary>
    ''' <param name="pStrGrpBox">ラジオボタン</param>
    ''' <param name="pStrMM">月</param>
    ''' <param name="pStrDD">日</param>
    ''' <param name="pStrTxtComment">元データ</param>
    ''' <returns>SQL</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLSelectChekData(ByVal pStrGrpBox As String, ByVal pStrMM As String, ByVal pStrDD As String, ByVal pStrTxtComment As String) As String
        ' Returns only a table name and WHERE clause, with no SELECT. The caller must prepend its
        ' own statement head to this fragment.
        Fnc_SQLSelectChekData = String.Empty
        Fnc_SQLSelectChekData += "DAT_CALENDER "
        Fnc_SQLSelectChekData += " WHERE "
        Fnc_SQLSelectChekData += "   MONTH = " & Fnc_LD_IsNull_SQL(Format(CInt(pStrMM), "00"))

        If pStrGrpBox = "0" Then
            ' Unlike Fnc_SQLSelectListRead, only "00" skips the day condition. Any other day text,
            ' including an empty one, is passed to CInt.
            If Not pStrDD = "00" Then
                Fnc_SQLSelectChekData += " AND ( DATE = " & Fnc_LD_IsNull_SQL(Format(CInt(pStrDD), "00")) & " OR DATE ='00' ) "
            End If
        Else
            Fnc_SQLSelectChekData += " AND ( DATE ='00' ) "
        End If
        ' Duplicate detection: a match needs the same month, the day or '00' rule above, and
        ' identical DATA text.
        Fnc_SQLSelectChekData += " AND DATA = " & Fnc_LD_IsNull_SQL(pStrTxtComment)

    End Function

    ''' <summary>
    ''' 時間軸選択時データ更新
    ''' </summary>
    ''' <param name="pStrRtbTitle">入力データタイトル</param>
    ''' <param name="pStrRtbMemo">入力データ内容</param>
    ''' <param name="pStrTag">インデックス</param>
    ''' <returns>SQL</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLUpdateTopic(ByVal pStrRtbTitle As String, ByVal pStrRtbMemo As String, ByVal pStrTag As String) As String
        ' Writes a title and body into DAT01 and DAT02 of one calendar row chosen by INDEX.
        Fnc_SQLUpdateTopic = String.Empty
        Fnc_SQLUpdateTopic += " UPDATE  "
        Fnc_SQLUpdateTopic += " DAT_CALENDER SET "
        Fnc_SQLUpdateTopic += " [DAT01]  = " & Fnc_LD_IsNull_SQL(pStrRtbTitle) & ","
        Fnc_SQLUpdateTopic += " [DAT02] = " & Fnc_LD_IsNull_SQL(pStrRtbMemo)
        ' The tag text is inserted unquoted as the INDEX value, so it must be a bare number such
        ' as "42".
        Fnc_SQLUpdateTopic += " WHERE INDEX = " & pStrTag
    End Function

    ''' <summary>
    ''' 月予定表削除フラグ
    ''' </summary>
    ''' <param name="pBlnDelFlag">削除フラグ</param>
    ''' <param name="pStrIndex">インデックス</param>
    ''' <returns>SQL文</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLUpdateCalenderDelFlag(ByVal pBlnDelFlag As Boolean, ByVal pStrIndex As String) As String
        ' Toggles the deletion flag of one calendar row, chosen by an INDEX given as unquoted
        ' number text.
        Fnc_SQLUpdateCalenderDelFlag = String.Empty
        Fnc_SQLUpdateCalenderDelFlag += " UPDATE  "
        Fnc_SQLUpdateCalenderDelFlag += "  DAT_CALENDER SET "
        ' Fnc_SQLChekFlag returns "1," or "0,". Stripping the comma leaves 1 or 0, written here
        ' without quotes, unlike the quoted '0' and '1' used by the memo version.
        Fnc_SQLUpdateCalenderDelFlag += " [FLG_DEL] = " & Fnc_SQLChekFlag(pBlnDelFlag).Replace(",", "")
        Fnc_SQLUpdateCalenderDelFlag += " WHERE INDEX = " & pStrIndex
    End Function

    ''' <summary>
    ''' メモデータ削除
    ''' </summary>
    ''' <param name="pBlnDelFlag">削除フラグ</param>
    ''' <param name="pStrIndex">インデックス</param>
    ''' <returns>SQL</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLUpdateMemoDelFlag(ByVal pBlnDelFlag As Boolean, ByVal pStrIndex As String) As String
        ' Memo counterpart of Fnc_SQLUpdateCalenderDelFlag. The flag goes through
        ' Fnc_LD_IsNull_SQL as the text "0" or "1".
        Fnc_SQLUpdateMemoDelFlag = String.Empty
        Fnc_SQLUpdateMemoDelFlag += " UPDATE  "
        Fnc_SQLUpdateMemoDelFlag += "  DAT_MEMO SET "
        ' False restores the memo (flag "0") and True marks it deleted (flag "1").
        If pBlnDelFlag = False Then
            Fnc_SQLUpdateMemoDelFlag += " [FLG_DEL] = " & Fnc_LD_IsNull_SQL("0")
        Else
            Fnc_SQLUpdateMemoDelFlag += " [FLG_DEL] = " & Fnc_LD_IsNull_SQL("1")
        End If
        Fnc_SQLUpdateMemoDelFlag += " WHERE INDEX = " & pStrIndex

    End Function

    ''' <summary>
    ''' メモSQL作成
    ''' </summary>
    ''' <param name="pStrYYYY">年</param>
    ''' <param name="pStrMM">月</param>
    ''' <param name="pStrDD">日</param>
    ''' <returns>SQL文</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLSelectMemo(ByVal pStrYYYY As String, _
                                      ByVal pStrMM As String, _
                                      ByVal pStrDD As String) As String
        ' Reads the five memo text columns for one exact year, month and day, skipping rows whose
        ' FLG_DEL is not '0'.
        Fnc_SQLSelectMemo = String.Empty
        Fnc_SQLSelectMemo += " SELECT "
        Fnc_SQLSelectMemo += "    [DATA_01] , "
        Fnc_SQLSelectMemo += "    [DATA_02] , "
        Fnc_SQLSelectMemo += "    [DATA_03] , "
        Fnc_SQLSelectMemo += "    [DATA_04] , "
        Fnc_SQLSelectMemo += "    [DATA_05]   "
        Fnc_SQLSelectMemo += " FROM DAT_MEMO "
        ' Year, month and day are compared as quoted text exactly as passed, so "3" will not match
        ' a stored "03".
        Fnc_SQLSelectMemo += " WHERE YEAR = '" & VB.Replace(pStrYYYY, "'", "''") & "'"
        Fnc_SQLSelectMemo += "    AND MONTH = '" & VB.Replace(pStrMM, "'", "''") & "'"
        Fnc_SQLSelectMemo += "    AND DATE = '" & VB.Replace(pStrDD, "'", "''") & "'"
        Fnc_SQLSelectMemo += "    AND FLG_DEL ='0' "

    End Function

    ''' <summary>
    ''' リストボックスデータ取得
    ''' </summary>
    ''' <param name="pStrYYYY">年</param>
    ''' <param name="pStrMM">月</param>
    ''' <param name="pStrDD">日</param>
    ''' <returns>SQL</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLSelectListRead_Memo(ByVal pStrYYYY As String, ByVal pStrMM As String, ByVal pStrDD As String) As String
        ' Lists memos for a year, optionally narrowed to a month and a day. FLG_DEL is not
        ' filtered, so deleted and undeleted rows appear alike.
        Fnc_SQLSelectListRead_Memo = String.Empty
        Fnc_SQLSelectListRead_Memo += "SELECT * "
        Fnc_SQLSelectListRead_Memo += "FROM DAT_MEMO "
        Fnc_SQLSelectListRead_Memo += "WHERE "
        ' The year must convert with CInt and is padded to four digits, so 987 becomes '0987'.
        Fnc_SQLSelectListRead_Memo += "   YEAR = " & Fnc_LD_IsNull_SQL(Format(CInt(pStrYYYY), "0000"))

        ' A month of "00" means the whole year. Any other value is converted with CInt and padded,
        ' so "7" becomes '07'.
        If Not pStrMM = "00" Then
            Fnc_SQLSelectListRead_Memo += " AND  MONTH = " & Fnc_LD_IsNull_SQL(Format(CInt(pStrMM), "00"))
        End If

        ' The day is handled independently of the month, so month "00" with day "05" returns the
        ' 5th of every month.
        If Not pStrDD = "00" Then
            Fnc_SQLSelectListRead_Memo += " AND  DATE = " & Fnc_LD_IsNull_SQL(Format(CInt(pStrDD), "00"))
        End If

        Fnc_SQLSelectListRead_Memo += " ORDER BY DATE,INDEX "
    End Function

    ''' <summary>
    ''' メモデータ削除
    ''' </summary>
    ''' <param name="pStrYYYY">年</param>
    ''' <param name="pStrMM">月</param>
    ''' <param name="pStrDD">日</param>
    ''' <returns>SQL</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLDeleteMemo(ByVal pStrYYYY As String, _
                                     ByVal pStrMM As String, _
                                     ByVal pStrDD As String) As String
        ' Removes the memo rows physically, whatever their FLG_DEL value. Each part is matched as
        ' quoted text with quotes doubled.
        Fnc_SQLDeleteMemo = String.Empty
        Fnc_SQLDeleteMemo += " DELETE "
        Fnc_SQLDeleteMemo += " From DAT_MEMO "
        Fnc_SQLDeleteMemo += " WHERE YEAR = '" & VB.Replace(pStrYYYY, "'", "''") & "'"
        Fnc_SQLDeleteMemo += "  AND MONTH = '" & VB.Replace(pStrMM, "'", "''") & "'"
        Fnc_SQLDeleteMemo += "  AND DATE = '" & VB.Replace(pStrDD, "'", "''") & "'"
    End Function


#End Region

#Region "削除データ完全削除"
    ''' <summary>
    ''' データ最適化処理
    ''' </summary>
    ''' <param name="pOleCmd">コマンドオブジェク</param>
    ''' <returns>True:Ok False:ｘ</returns>
    ''' <remarks></remarks>
    Public Function Fnc_DbOptimiz_Insert(ByRef pOleCmd As OleDbCommand) As Boolean
        ' Second half of the compaction. It purges flagged rows from the main tables, copies
        ' everything from the _TEMP tables into DAT_CALENDER and DAT_MEMO, then empties the _TEMP
        ' tables. Copied rows get new INDEX values only if the target assigns them, because INDEX
        ' is not among the copied columns.
        Dim bolRet As Boolean   '戻り値
        '-----------------------------------------------------------------------------
        ' 更新処理削除レコード抽出
        '-----------------------------------------------------------------------------
        'DAT_CALENDER
        bolRet = Fnc_LD_DbExecute(Fnc_SQLDeleteTable("DAT_CALENDER"), pOleCmd)
        ' Each step runs only if every earlier step returned True. The first failure skips the
        ' rest, and False is returned with the tables in whatever state that step left them.
        If bolRet = True Then
            'DAT_MEMO
            bolRet = Fnc_LD_DbExecute(Fnc_SQLDeleteTable("DAT_MEMO"), pOleCmd)
        End If
        ' Source is DAT_CALENDER_TEMP and target is DAT_CALENDER, because
        ' Fnc_SQLCopyInsertCalender takes the source first.
        If bolRet = True Then
            'DAT_CALENDER_TEMP
            bolRet = Fnc_LD_DbExecute(Fnc_SQLCopyInsertCalender("DAT_CALENDER_TEMP", "DAT_CALENDER"), pOleCmd)
        End If
        If bolRet = True Then
            'DAT_MEMO_TEMP
            bolRet = Fnc_LD_DbExecute(Fnc_SQLCopyInsertMemo("DAT_MEMO_TEMP", "DAT_MEMO"), pOleCmd)
        End If
        ' The _TEMP tables are cleared only after both copies succeeded, so a failed copy leaves
        ' the data still present in _TEMP.
        If bolRet = True Then
            bolRet = Fnc_LD_DbExecute(Fnc_SQLDeleteTemp("DAT_CALENDER_TEMP"), pOleCmd)
        End If
        If bolRet = True Then
            bolRet = Fnc_LD_DbExecute(Fnc_SQLDeleteTemp("DAT_MEMO_TEMP"), pOleCmd)
        End If

        ' True only when all six statements reported success.
        Return bolRet
    End Function

    ''' <summary>
    ''' データ最適化処理
    ''' </summary>
    ''' <param name="pOleCmd">コマンドオブジェク</param>
    ''' <returns>True:Ok False:ｘ</returns>
    ''' <remarks></remarks>
    Public Function Fnc_DbOptimiz_Delete(ByRef pOleCmd As OleDbCommand) As Boolean
        ' First half of the compaction. It purges rows flagged '1' from the main tables, copies
        ' what remains into the _TEMP tables, then empties the main tables. Fnc_DbOptimiz_Insert
        ' reverses the move, so the two are meant to run in that order on the same command.
        Dim bolRet As Boolean   '戻り値
        '-----------------------------------------------------------------------------
        ' 更新処理削除レコード抽出
        '-----------------------------------------------------------------------------
        'DAT_CALENDER
        bolRet = Fnc_LD_DbExecute(Fnc_SQLDeleteTable("DAT_CALENDER"), pOleCmd)
        If bolRet = True Then
            'DAT_MEMO
            bolRet = Fnc_LD_DbExecute(Fnc_SQLDeleteTable("DAT_MEMO"), pOleCmd)
        End If
        ' Here the main tables are the source and the _TEMP tables the target. Rows already in
        ' _TEMP stay there and receive the new copies too.
        If bolRet = True Then
            bolRet = Fnc_LD_DbExecute(Fnc_SQLCopyInsertCalender("DAT_CALENDER", "DAT_CALENDER_TEMP"), pOleCmd)
        End If
        If bolRet = True Then
            bolRet = Fnc_LD_DbExecute(Fnc_SQLCopyInsertMemo("DAT_MEMO", "DAT_MEMO_TEMP"), pOleCmd)
        End If
        ' The main tables are emptied last, after both copies succeeded. If a copy fails, the main
        ' data is kept.
        If bolRet = True Then
            bolRet = Fnc_LD_DbExecute(Fnc_SQLDeleteTemp("DAT_CALENDER"), pOleCmd)
        End If
        If bolRet = True Then
            bolRet = Fnc_LD_DbExecute(Fnc_SQLDeleteTemp("DAT_MEMO"), pOleCmd)
        End If

        Return bolRet
    End Function

#End Region

#Region "カレンダー転記作成"

    ''' <summary>
    ''' カレンダー転記作成SQL
    ''' </summary>
    ''' <param name="pStrDbName1">転記元テーブル</param>
    ''' <param name="pStrDbName2">転記先テーブル</param>
    ''' <returns>SQL文</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLCopyInsertCalender(ByVal pStrDbName1 As String, _
                                              ByVal pStrDbName2 As String) As String
        ' Copies calendar rows between two tables with identical column sets. Both table names are
        ' concatenated unquoted, so they must be plain identifiers.
        Fnc_SQLCopyInsertCalender = String.Empty
        Fnc_SQLCopyInsertCalender += "INSERT INTO " & pStrDbName2 & " ("
        Fnc_SQLCopyInsertCalender += "   [MONTH],"
        Fnc_SQLCopyInsertCalender += "   [DATE],"
        Fnc_SQLCopyInsertCalender += "   FLG_HLD,"
        Fnc_SQLCopyInsertCalender += "   DATA,"
        Fnc_SQLCopyInsertCalender += "   DAT01,"
        Fnc_SQLCopyInsertCalender += "   DAT02,"
        Fnc_SQLCopyInsertCalender += "   TEMP01,"
        Fnc_SQLCopyInsertCalender += "   TEMP02,"
        Fnc_SQLCopyInsertCalender += "   OUT_JKN,"
        Fnc_SQLCopyInsertCalender += "   FLG_FRI,"
        Fnc_SQLCopyInsertCalender += "   FLG_JKN,"
        Fnc_SQLCopyInsertCalender += "   FLG_ULU,"
        Fnc_SQLCopyInsertCalender += "   FLG_PRV,"
        ' FLG_DAT and INDEX are not part of the copy, so they take whatever the target table
        ' supplies for new rows.
        Fnc_SQLCopyInsertCalender += "   FLG_DEL )"
        Fnc_SQLCopyInsertCalender += "SELECT "
        Fnc_SQLCopyInsertCalender += "   MONTH,"
        Fnc_SQLCopyInsertCalender += "   DATE,"
        Fnc_SQLCopyInsertCalender += "   FLG_HLD,"
        Fnc_SQLCopyInsertCalender += "   DATA,"
        Fnc_SQLCopyInsertCalender += "   DAT01,"
        Fnc_SQLCopyInsertCalender += "   DAT02,"
        Fnc_SQLCopyInsertCalender += "   TEMP01,"
        Fnc_SQLCopyInsertCalender += "   TEMP02,"
        Fnc_SQLCopyInsertCalender += "   OUT_JKN,"
        Fnc_SQLCopyInsertCalender += "   FLG_FRI,"
        Fnc_SQLCopyInsertCalender += "   FLG_JKN,"
        Fnc_SQLCopyInsertCalender += "   FLG_ULU,"
        Fnc_SQLCopyInsertCalender += "   FLG_PRV,"
        Fnc_SQLCopyInsertCalender += "   FLG_DEL "
        ' There is no WHERE clause, so every source row is copied, including rows still flagged as
        ' deleted.
        Fnc_SQLCopyInsertCalender += "FROM(" & pStrDbName1 & ") "
        ' Rows are inserted in month and day order. The columns are text, so this is string order:
        ' '02' sorts before '10'.
        Fnc_SQLCopyInsertCalender += "ORDER BY " & pStrDbName1 & ".MONTH," & pStrDbName1 & ".DATE ;"
    End Function

#End Region

#Region "メモデータ転記作成"

    ''' <summary>
    ''' メモデータ転記作成SQL
    ''' </summary>
    ''' <param name="pStrDbName1">転記元テーブル</param>
    ''' <param name="pStrDbName2">転記先テーブル</param>
    ''' <returns>SQL文</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLCopyInsertMemo(ByVal pStrDbName1 As String, _
                                              ByVal pStrDbName2 As String) As String
        ' Memo counterpart of Fnc_SQLCopyInsertCalender. The column lists pair by position and
        ' leave INDEX to the target.
        Fnc_SQLCopyInsertMemo = String.Empty
        Fnc_SQLCopyInsertMemo += "INSERT INTO " & pStrDbName2 & " ("
        Fnc_SQLCopyInsertMemo += "   [YEAR],"
        Fnc_SQLCopyInsertMemo += "   [MONTH],"
        Fnc_SQLCopyInsertMemo += "   [DATE],"
        Fnc_SQLCopyInsertMemo += "   DATA_01,"
        Fnc_SQLCopyInsertMemo += "   DATA_02,"
        Fnc_SQLCopyInsertMemo += "   DATA_03,"
        Fnc_SQLCopyInsertMemo += "   DATA_04,"
        Fnc_SQLCopyInsertMemo += "   DATA_05,"
        Fnc_SQLCopyInsertMemo += "   TEMP01,"
        Fnc_SQLCopyInsertMemo += "   TEMP02,"
        Fnc_SQLCopyInsertMemo += "   FLG_DEL )"
        Fnc_SQLCopyInsertMemo += "SELECT "
        Fnc_SQLCopyInsertMemo += "   YEAR,"
        Fnc_SQLCopyInsertMemo += "   MONTH,"
        Fnc_SQLCopyInsertMemo += "   DATE,"
        Fnc_SQLCopyInsertMemo += "   DATA_01,"
        Fnc_SQLCopyInsertMemo += "   DATA_02,"
        Fnc_SQLCopyInsertMemo += "   DATA_03,"
        Fnc_SQLCopyInsertMemo += "   DATA_04,"
        Fnc_SQLCopyInsertMemo += "   DATA_05,"
        Fnc_SQLCopyInsertMemo += "   TEMP01,"
        Fnc_SQLCopyInsertMemo += "   TEMP02,"
        Fnc_SQLCopyInsertMemo += "   FLG_DEL "
        Fnc_SQLCopyInsertMemo += "FROM(" & pStrDbName1 & ") "
        ' Ordered by year and month only, so rows within a month keep whatever order the source
        ' returns.
        Fnc_SQLCopyInsertMemo += "ORDER BY " & pStrDbName1 & ".YEAR," & pStrDbName1 & ".MONTH ;"
    End Function
#End Region

#Region "カレンダーデータインポートSQL作成"

    ''' <summary>
    ''' カレンダーデータインポートSQL作成
    ''' </summary>
    ''' <param name="pStrTextData">CSVデータ(CSV出力時)</param>
    ''' <returns>SQL文</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLInportCalender(ByVal pStrTextData As String) As String
        ' Turns one comma-separated line into an INSERT for DAT_CALENDER. The line must hold at
        ' least 15 fields, numbered 0 to 14. A shorter line throws an index error, and extra
        ' fields are ignored.
        Dim strSQL As String = ""
        strSQL = String.Empty
        strSQL += "INSERT INTO DAT_CALENDER("
        strSQL += "   [MONTH],"
        strSQL += "   [DATE],"
        strSQL += "   [FLG_HLD],"
        strSQL += "   [DATA],"
        strSQL += "   [DAT01],"
        strSQL += "   [DAT02],"
        strSQL += "   [TEMP01],"
        strSQL += "   [TEMP02],"
        strSQL += "   [OUT_JKN],"
        strSQL += "   [FLG_FRI],"
        strSQL += "   [FLG_JKN],"
        strSQL += "   [FLG_ULU],"
        strSQL += "   [FLG_PRV],"
        strSQL += "   [FLG_DEL],"
        strSQL += "   [FLG_DAT]"
        strSQL += ") VALUES("
        ' The line is split again for every field. Each field goes through Fnc_LD_IsNull_SQL in
        ' the same position as the column list above.
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(0)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(1)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(2)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(3)) & ","
        ' The two free-text fields store literal commas as <@VCCAMMA> and line breaks as <@VCBR>,
        ' so the line still splits into 15 parts. They are restored here, and "a<@VCCAMMA>b"
        ' becomes "a,b".
        strSQL += Fnc_LD_IsNull_SQL(VB.Replace(VB.Replace(VB.Split(pStrTextData, ",")(4), "<@VCCAMMA>", ","), "<@VCBR>", vbLf)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Replace(VB.Replace(VB.Split(pStrTextData, ",")(5), "<@VCCAMMA>", ","), "<@VCBR>", vbLf)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(6)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(7)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(8)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(9)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(10)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(11)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(12)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(13)) & ","
        ' Field 14 fills FLG_DAT, which is why a calendar line has one more field than the table
        ' copy columns.
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(14)) & ") "
        Return strSQL
    End Function


    ''' <summary>
    ''' カレンダーデータアプデートSQL
    ''' </summary>
    ''' <returns>SQL文</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLUpdateCalender(ByVal pStrTextData As String, ByVal pStrWhere As String) As String
        ' Overwrites one calendar row, chosen by INDEX, from a comma-separated line. Only fields 0
        ' to 9 are read, so the line needs at least ten.
        Fnc_SQLUpdateCalender = String.Empty
        Fnc_SQLUpdateCalender += " UPDATE  "
        Fnc_SQLUpdateCalender += " DAT_CALENDER SET "
        Fnc_SQLUpdateCalender += " [MONTH] = " & Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(0)) & ","
        Fnc_SQLUpdateCalender += " [DATE] = " & Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(1)) & ","
        Fnc_SQLUpdateCalender += " [FLG_HLD] = " & Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(2)) & ","
        Fnc_SQLUpdateCalender += " [DATA]    = " & Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(3)) & ","
        ' Here fields 4 and 5 go to TEMP01 and TEMP02, while the import maps the same positions to
        ' DAT01 and DAT02. The marker text is not decoded in this path.
        Fnc_SQLUpdateCalender += " [TEMP01]    = " & Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(4)) & ","
        Fnc_SQLUpdateCalender += " [TEMP02]   = " & Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(5)) & ","
        Fnc_SQLUpdateCalender += " [OUT_JKN] = " & Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(6)) & ","
        Fnc_SQLUpdateCalender += " [FLG_FRI] = " & Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(7)) & ","
        Fnc_SQLUpdateCalender += " [FLG_JKN] = " & Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(8)) & ","
        Fnc_SQLUpdateCalender += " [FLG_ULU] = " & Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(9)) & ","
        ' Every row updated this way gets FLG_DAT "1", whatever the input line carries.
        Fnc_SQLUpdateCalender += " [FLG_DAT] = " & Fnc_LD_IsNull_SQL("1")
        ' pStrWhere becomes the INDEX value unquoted, so it must be a bare number.
        Fnc_SQLUpdateCalender += " WHERE INDEX = " & pStrWhere
    End Function

    ''' <summary>
    ''' メモデータインポートSQL作成
    ''' </summary>
    ''' <param name="pStrTextData">CSVデータ(CSV出力時)</param>
    ''' <returns>SQL文</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLInportMemo(ByVal pStrTextData As String) As String
        ' Builds a DAT_MEMO INSERT from one comma-separated line of at least 11 fields. Fields 0
        ' to 2 are year, month and day, and the last is FLG_DEL.
        Dim strSQL As String = ""
        strSQL = String.Empty
        strSQL += "INSERT INTO DAT_MEMO("
        strSQL += "   [YEAR],"
        strSQL += "   [MONTH],"
        strSQL += "   [DATE],"
        strSQL += "   [DATA_01],"
        strSQL += "   [DATA_02],"
        strSQL += "   [DATA_03],"
        strSQL += "   [DATA_04],"
        strSQL += "   [DATA_05],"
        strSQL += "   [TEMP01],"
        strSQL += "   [TEMP02],"
        strSQL += "   [FLG_DEL]"
        strSQL += ") VALUES("
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(0)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(1)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(2)) & ","
        ' All five memo text fields, 3 to 7, get the same <@VCCAMMA> and <@VCBR> restoration as
        ' the calendar text fields.
        strSQL += Fnc_LD_IsNull_SQL(VB.Replace(VB.Replace(VB.Split(pStrTextData, ",")(3), "<@VCCAMMA>", ","), "<@VCBR>", vbLf)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Replace(VB.Replace(VB.Split(pStrTextData, ",")(4), "<@VCCAMMA>", ","), "<@VCBR>", vbLf)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Replace(VB.Replace(VB.Split(pStrTextData, ",")(5), "<@VCCAMMA>", ","), "<@VCBR>", vbLf)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Replace(VB.Replace(VB.Split(pStrTextData, ",")(6), "<@VCCAMMA>", ","), "<@VCBR>", vbLf)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Replace(VB.Replace(VB.Split(pStrTextData, ",")(7), "<@VCCAMMA>", ","), "<@VCBR>", vbLf)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(8)) & ","
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(9)) & ","
        ' Field 10 fills FLG_DEL, so an imported memo keeps the deletion state it was exported
        ' with.
        strSQL += Fnc_LD_IsNull_SQL(VB.Split(pStrTextData, ",")(10)) & ") "
        Return strSQL
    End Function

#End Region

    ''' <summary>
    ''' 配列にあった区分値解凍
    ''' </summary>
    ''' <param name="pBlnChek">データ</param>
    ''' <returns>区分値</returns>
    ''' <remarks></remarks>
    Public Function Fnc_SQLChekFlag(ByVal pBlnChek As Boolean) As String
        ' Returns the flag with a trailing comma for use in a column list. Callers that need a
        ' lone value, such as Fnc_SQLUpdateCalenderDelFlag, strip the comma.
        If pBlnChek = False Then
            Fnc_SQLChekFlag = "0,"
        Else
            Fnc_SQLChekFlag = "1,"
        End If
    End Function


#Region "メッセージマスタより取得した内容を返す"
    ''' <summary>
    ''' メッセージマスタより取得した内容を返す
    ''' </summary>
    ''' <param name="pStrErrNo">メッセージ番号</param>
    ''' <returns>メッセージ内容</returns>
    ''' <remarks></remarks>
    Overrides Public Function Fnc_LM_Err(ByVal pStrErrNo As String) As String
        ' The result starts empty and is set only after the lookup finishes. Any exception is
        ' caught silently and yields "", never an error.
        Fnc_LM_Err = ""
        Try
            Dim strErrMsg As String = ""    'メッセージ格納

            ' Codes known to this application come from the project resources. Every other code
            ' falls through to the base implementation.
            Select Case pStrErrNo
                Case "VCE001"
                    strErrMsg = My.Resources.MESSAGE_VCE001
                Case "VCE007"
                    ' VCE007 and VCE008 append the base message for E007 directly, with no line
                    ' break between the two texts.
                    strErrMsg = My.Resources.MESSAGE_VCE007 & MyBase.Fnc_LM_Err("E007")
                Case "VCE008"
                    strErrMsg = My.Resources.MESSAGE_VCE008 & MyBase.Fnc_LM_Err("E007")
                Case "VCE009"
                    strErrMsg = My.Resources.MESSAGE_VCE009
                Case "VCE010"   ' 複数行メッセージ
                    strErrMsg = My.Resources.MESSAGE_VCE010_01 & vbCrLf & My.Resources.MESSAGE_VCE010_02
                Case "E999"
                    ' The generic E999 text is prefixed with the application name set in the
                    ' constructor, on its own line.
                    strErrMsg = grStrApricationName & vbCrLf & MyBase.Fnc_LM_Err("E999")
                Case "VCQ003"
                    strErrMsg = My.Resources.MESSAGE_VCQ003
                Case "VCQ004"
                    strErrMsg = My.Resources.MESSAGE_VCQ004 & vbCrLf & MyBase.Fnc_LM_Err("Q004")
                Case "VCQ005"
                    strErrMsg = My.Resources.MESSAGE_VCQ005 & vbCrLf & MyBase.Fnc_LM_Err("Q004")
                Case "VCS001"
                    strErrMsg = My.Resources.MESSAGE_VCS001
                ' Unknown codes, including this application's own codes not listed above, are
                ' resolved by the base class.
                Case Else
                    strErrMsg = MyBase.Fnc_LM_Err(pStrErrNo)
            End Select
            Fnc_LM_Err = strErrMsg
        Catch ex As Exception
        End Try
    End Function
#End Region

End Class
