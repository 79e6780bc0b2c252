' Copies the DAT_CALENDER and DAT_MEMO tables to two text files and loads them back, and fills a
' ListView with the memos for a given date. Backup selects each table in full, turns every row
' into one comma-joined line and writes it under Fnc_LF_GetAppDataPath(False). Import reads those
' lines back from the same path and applies them inside one transaction per table, so a failure
' undoes that table's changes. Every step goes through the shared prVcDb helper, and errors are
' logged through it rather than rethrown, so callers get no failure signal.
Option Strict On
Option Explicit On

Imports System.Data.OleDb

Imports Cls.Lib_File
Imports Cls.Lib_DB

Public Class Form05_B

    ''' <summary>
    ''' The backup and import methods both use these names, so changing one changes which file both
    ''' sides read and write.
    ''' </summary>
    Public Const cStrFileName01 As String = "DAT_CALENDER.txt"
    Public Const cStrFileName02 As String = "DAT_MEMO.txt"


    ''' <summary>
    ''' Mode values for pIntFlg in Sub_Inport01 and Sub_Inport02; Sub_Inport02 only tests for 0, and
    ''' any value outside 0 to 3 makes Sub_Inport01 run no SQL and just commit.
    ''' </summary>
    Public Const grcIntIO_MdbNoDeleteDataImport As Integer = 0  'mdb_←　機能：DBのデータを消さずにインポート
    Public Const grcIntIO_MdbCalendarDeleteImport As Integer = 1 'mdb_←機能：DBのカレンダーのデータを消す
    Public Const grcIntIO_MdbCalendarDeleteFlagDataImport As Integer = 2 'mdb_← 機能：フラグを立てたデータをDBから消す
    Public Const grcIntIO_ImportDeleteFlag As Integer = 3 'インポート時に”消す”フラグが立っているデータをコピーしない
    ''' <summary>
    ''' Set once in the constructor; every file, SQL, reader and log operation in this class goes
    ''' through it, so it must not be Nothing.
    ''' </summary>
    Private prVcDb As VcDb

    '*********************************************************************************
    'Form初期処理                                                  *
    '    <argument>Arg1:VbDB クラスオブジェクト</argument>                             *
    '    <return>    なし                                         *
    '*********************************************************************************
    Sub New(ByVal pVcDb As VcDb)
        prVcDb = pVcDb

    End Sub

    '*********************************************************************************
    'クラス終期処理                                               *
    '*********************************************************************************
    Public Sub Dispose()


    End Sub

    '*********************************************************************************
    'バッチファイルの作成・実行処理                                               *
    '   <argument>Arg1:ファイルのパス</argument>                             *
    '   <argument>Arg2:ファイル名</argument>  
    '   <argument>Arg3:コマンド</argument>  
    '*********************************************************************************
    Public Sub Sub_DosCommander(ByVal pStrFilePass As String, ByVal pStrFileName As String, ByVal pStrCmmand As String)
        Try
            ' The command text is written under the app data path but run and deleted from
            ' pStrFilePass, so callers pass that same folder for the script to be found.
            prVcDb.Sub_LF_TextBakup(prVcDb.Fnc_LF_GetAppDataPath(False), pStrFileName, pStrCmmand)

            ' If the script cannot be started, the Kill below is skipped and the file stays in
            ' place.
            Shell(pStrFilePass & "\" & pStrFileName, AppWinStyle.MinimizedFocus, True)  'Batして実行
            ' Shell waits until the command has ended, and the file is deleted after that.
            System.Threading.Thread.Sleep(50)
            Kill(pStrFilePass & "\" & pStrFileName)

        Catch ex As Exception
            ' Errors from writing, running or deleting are logged and not rethrown.
            prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    '*********************************************************************************
    'おおもとのデーターバックアップ処理関数                                               *
    '   <argument>Arg1           : Cls.Lib_DB.grObjDbConn_Para 'DBコネクションプーリング</argument>   
    '*********************************************************************************
    Public Sub Sub_Bakup(ByVal pObjDbConnPara As Cls.Lib_DB.grObjDbConn_Para)

        ' Each step catches and logs its own errors, so a failed calendar backup does not stop the
        ' memo backup.
        Sub_Bakup01(pObjDbConnPara)

        Sub_Bakup02(pObjDbConnPara)

    End Sub


    '*********************************************************************************
    'バックアップ用データリーダー取得処理                                                *
    '*********************************************************************************
    Private Function Fnc_BakupReader(ByVal pObjDbConnPara As Cls.Lib_DB.grObjDbConn_Para, ByVal pStrTableName As String, ByVal pStrOrderBy As String, ByVal pStrFileName As String) As System.Data.OleDb.OleDbDataReader
        Dim strSql As String = ""
        Dim mDr As System.Data.OleDb.OleDbDataReader = Nothing

        Try

            ' Deletes the previous backup file first, so the per-row writes that follow produce a
            ' file with only this run's rows.
            prVcDb.Sub_LB_FileKill(prVcDb.Fnc_LF_GetAppDataPath(False) & "\" & pStrFileName, FileAttribute.Normal)

            '全件表示
            strSql = prVcDb.Fnc_LD_SQLSelectFeeldAll(pStrTableName, "", pStrOrderBy)
            ' If the select throws, mDr stays Nothing and is returned as is; the caller's Read
            ' then fails and that error is logged in the caller.
            mDr = prVcDb.Fnc_LD_Select(pObjDbConnPara, strSql)

        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        Finally
        End Try

        Return mDr

    End Function


    '*********************************************************************************
    'バックアップ処理                                               *
    '   <argument>Arg1:Cls.Lib_DB.grObjDbConn_Para 'DBコネクションプーリング</argument>                             *
    '*********************************************************************************
    Private Sub Sub_Bakup01(ByVal pObjDbConnPara As Cls.Lib_DB.grObjDbConn_Para)
        Dim mDr As System.Data.OleDb.OleDbDataReader = Nothing

        Try
            Dim strData As String = ""
            Dim strDataCnv As String = ""

            ' Rows come back ordered by MONTH, DATE, INDEX; INDEX sets the order but is not
            ' written to the line.
            mDr = Fnc_BakupReader(pObjDbConnPara, "DAT_CALENDER", "MONTH,DATE,INDEX", cStrFileName01)

            While mDr.Read
                strData = String.Empty
                ' Produces 15 fields in a fixed order, indices 0 to 13 ending with commas and
                ' FLG_DAT at index 14, which Sub_Inport01 relies on when it splits the line.
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("MONTH")) & ","
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("DATE")) & ","
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("FLG_HLD")) & ","
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("DATA")) & ","
                'メモ１
                strDataCnv = Replace(Replace(prVcDb.Fnc_LD_NullToStrSQL(mDr("DAT01")), vbLf, "<@VCBR>"), vbCr, "")
                ' LF becomes the marker before CR is removed, so a CRLF pair leaves one marker and
                ' a lone CR disappears; then commas are masked. For example "a,b" CRLF "c" is
                ' written as a<@VCCAMMA>b<@VCBR>c, which keeps the split count fixed.
                strData = strData & Replace(strDataCnv, ",", "<@VCCAMMA>") & ","
                'メモ２
                strDataCnv = Replace(Replace(prVcDb.Fnc_LD_NullToStrSQL(mDr("DAT02")), vbLf, "<@VCBR>"), vbCr, "")
                strData = strData & Replace(strDataCnv, ",", "<@VCCAMMA>") & ","

                ' Only the two memo columns are masked; these columns are written as returned, so
                ' a comma in any of them would move every later field.
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("TEMP01")) & ","
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("TEMP02")) & ","
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("OUT_JKN")) & ","
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("FLG_FRI")) & ","
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("FLG_JKN")) & ","
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("FLG_ULU")) & ","
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("FLG_PRV")) & ","
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("FLG_DEL")) & ","
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("FLG_DAT")) & ""

                ' Called once per row with the same file name, so the file receives one line per
                ' calendar row.
                prVcDb.Sub_LF_TextBakup(prVcDb.Fnc_LF_GetAppDataPath(False), cStrFileName01, strData)

            End While

            ' Close runs only on success; the Finally disposes the reader in both cases.
            mDr.Close()

        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        Finally
            If mDr IsNot Nothing Then
                mDr.Dispose()
                mDr = Nothing
            End If
        End Try


    End Sub

    '*********************************************************************************
    'バックアップ処理                                               *
    '   <argument>Arg1:Cls.Lib_DB.grObjDbConn_Para 'DBコネクションプーリング</argument>                             *
    '*********************************************************************************
    Private Sub Sub_Bakup02(ByVal pObjDbConnPara As Cls.Lib_DB.grObjDbConn_Para)
        Dim mDr As System.Data.OleDb.OleDbDataReader = Nothing

        Try
            Dim strData As String = ""
            Dim strDataCnv As String = ""

            ' Rows are ordered by YEAR, MONTH, DATE, INDEX, and again INDEX is not written out.
            mDr = Fnc_BakupReader(pObjDbConnPara, "DAT_MEMO", "YEAR,MONTH,DATE,INDEX", cStrFileName02)

            While mDr.Read
                'データメモ
                strData = String.Empty
                ' Each memo line has 11 fields: YEAR, MONTH, DATE, five masked memo fields,
                ' TEMP01, TEMP02 and FLG_DEL.
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("YEAR")) & ","
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("MONTH")) & ","
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("DATE")) & ","
                'メモ１
                strDataCnv = Replace(Replace(prVcDb.Fnc_LD_NullToStrSQL(mDr("DATA_01")), vbLf, "<@VCBR>"), vbCr, "")
                ' Same masking as the calendar memos: LF becomes the marker, CR is dropped, commas
                ' are masked.
                strData = strData & Replace(strDataCnv, ",", "<@VCCAMMA>") & ","
                'メモ２
                strDataCnv = Replace(Replace(prVcDb.Fnc_LD_NullToStrSQL(mDr("DATA_02")), vbLf, "<@VCBR>"), vbCr, "")
                strData = strData & Replace(strDataCnv, ",", "<@VCCAMMA>") & ","
                'メモ３
                strDataCnv = Replace(Replace(prVcDb.Fnc_LD_NullToStrSQL(mDr("DATA_03")), vbLf, "<@VCBR>"), vbCr, "")
                strData = strData & Replace(strDataCnv, ",", "<@VCCAMMA>") & ","
                'メモ４
                strDataCnv = Replace(Replace(prVcDb.Fnc_LD_NullToStrSQL(mDr("DATA_04")), vbLf, "<@VCBR>"), vbCr, "")
                strData = strData & Replace(strDataCnv, ",", "<@VCCAMMA>") & ","
                'メモ５
                strDataCnv = Replace(Replace(prVcDb.Fnc_LD_NullToStrSQL(mDr("DATA_05")), vbLf, "<@VCBR>"), vbCr, "")
                strData = strData & Replace(strDataCnv, ",", "<@VCCAMMA>") & ","

                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("TEMP01")) & ","
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("TEMP02")) & ","
                strData = strData & prVcDb.Fnc_LD_NullToStrSQL(mDr("FLG_DEL")) & ""

                ' One line per DAT_MEMO row goes to the memo backup file.
                prVcDb.Sub_LF_TextBakup(prVcDb.Fnc_LF_GetAppDataPath(False), cStrFileName02, strData)

            End While

            mDr.Close()

        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        Finally
            If mDr IsNot Nothing Then
                mDr.Dispose()
                mDr = Nothing
            End If
        End Try


    End Sub

    '*********************************************************************************
    'インポート処理                                               *
    '   <argument>Arg1:Cls.Lib_DB.grObjDbConn_Para 'DBコネクションプーリング</argument>        
    '   <argument>Arg2:DBに対して何もしないかどうか grcIntIO_MdbNoDeleteDataImport:0            
    '                                               grcIntIO_MdbCalendarDeleteImport :1 
    '                                               grcIntIO_MdbCalendarDeleteFlagDataImport :2 
    '                                               grcIntIO_ImportDeleteFlag :3 
    '*********************************************************************************
    Public Sub Sub_Inport01(ByVal pObjDbConnPara As Cls.Lib_DB.grObjDbConn_Para, ByVal pIntFlg As Integer)
        ' The transaction is started before the Try, so an error here is not caught by this
        ' method.
        Dim mCmd As OleDb.OleDbCommand = pObjDbConnPara.OleConn.CreateCommand

        mCmd.Connection = pObjDbConnPara.OleConn                                 'コネクション作る
        ' Every command below runs in this one transaction, so the Rollback in the Catch undoes
        ' every statement already run in this call.
        mCmd.Transaction = pObjDbConnPara.OleConn.BeginTransaction()             'オブジェクトトランザクション開始

        Try
            Dim strSql As String = ""
            Dim strDataAry() As String = Nothing

            Dim intCnt As Integer = 0
            ' Each element is one line of the calendar backup, in file order.
            strDataAry = prVcDb.Fnc_LF_TextRead(prVcDb.Fnc_LF_GetAppDataPath(False), cStrFileName01)

            Select Case pIntFlg

                ' Runs one INSERT per line without clearing the table, so importing the same file
                ' twice adds its rows again.
                Case grcIntIO_MdbNoDeleteDataImport 'DBのデータを消さずにインポート
                    For intCnt = LBound(strDataAry) To UBound(strDataAry)
                        mCmd.CommandText = prVcDb.Fnc_SQLInportCalender(strDataAry(intCnt))
                        mCmd.ExecuteNonQuery()
                    Next

                ' Deletes every DAT_CALENDER row and runs no inserts.
                Case grcIntIO_MdbCalendarDeleteImport 'DBのカレンダーのデータを消す
                    mCmd.CommandText = prVcDb.Fnc_LD_SQLDeleteWhere("DAT_CALENDER", "")
                    mCmd.ExecuteNonQuery()

                ' Deletes only rows whose FLG_DAT is 0 and runs no inserts.
                Case grcIntIO_MdbCalendarDeleteFlagDataImport 'フラグを立てたデータをDBから消す
                    mCmd.CommandText = prVcDb.Fnc_LD_SQLDeleteWhere("DAT_CALENDER", "FLG_DAT = 0")
                    mCmd.ExecuteNonQuery()

                ' Inserts a line only when its field at index 14 is "0"; in the backup layout that
                ' index holds FLG_DAT.
                Case grcIntIO_ImportDeleteFlag 'インポート時に”消す”フラグが立っているデータをコピーしない
                    For intCnt = LBound(strDataAry) To UBound(strDataAry)
                        ' Split relies on the masked memo commas to give 15 fields; a line with
                        ' fewer throws here, the Catch rolls back, and no line from this run stays
                        ' inserted.
                        If Split(strDataAry(intCnt), ",")(14) = "0" Then
                            mCmd.CommandText = prVcDb.Fnc_SQLInportCalender(strDataAry(intCnt))
                            mCmd.ExecuteNonQuery()
                        End If
                    Next

            End Select

            ' Reached only when every statement succeeded.
            mCmd.Transaction.Commit()  'コミット***********************

        Catch ex As Exception
            ' Undoes the whole run, then logs; the caller is not told the import failed.
            mCmd.Transaction.Rollback()                                                      'ロールバック 
            prVcDb.Sub_LF_LogOutPut(ex, "")
        Finally
            If mCmd IsNot Nothing Then
                mCmd.Dispose()
                mCmd = Nothing
            End If
        End Try

    End Sub

    '*********************************************************************************
    'インポート処理                                               *
    '   <argument>Arg1:Cls.Lib_DB.grObjDbConn_Para 'DBコネクションプーリング</argument>        
    '   <argument>Arg2:DBに対して何もしないかどうか grcIntIO_MdbNoDeleteDataImport:0            
    '                                               grcIntIO_MdbCalendarDeleteImport :1 
    '                                               grcIntIO_MdbCalendarDeleteFlagDataImport :2 
    '                                               grcIntIO_ImportDeleteFlag :3 
    '*********************************************************************************
    Public Sub Sub_Inport02(ByVal pObjDbConnPara As Cls.Lib_DB.grObjDbConn_Para, ByVal pIntFlg As Integer)
        Dim mCmd As OleDb.OleDbCommand = pObjDbConnPara.OleConn.CreateCommand
        mCmd.Connection = pObjDbConnPara.OleConn                                 'コネクション作る
        ' As in Sub_Inport01, one transaction covers the delete and all inserts, so a failed
        ' insert also brings back the deleted rows.
        mCmd.Transaction = pObjDbConnPara.OleConn.BeginTransaction()             'オブジェクトトランザクション開始

        Try
            Dim strSql As String = ""
            Dim strDataAry() As String = Nothing

            Dim intCnt As Integer = 0
            Dim strHenkan As String = ""
            ' Memo backup lines, one per DAT_MEMO row, in file order.
            strDataAry = prVcDb.Fnc_LF_TextRead(prVcDb.Fnc_LF_GetAppDataPath(False), cStrFileName02)

            ' Every mode other than 0 empties DAT_MEMO first, so modes 1, 2 and 3 act the same for
            ' memos and the table ends up holding exactly the file's rows.
            If pIntFlg <> grcIntIO_MdbNoDeleteDataImport Then
                strSql = String.Empty
                strSql = prVcDb.Fnc_LD_SQLDeleteWhere("DAT_MEMO", "")
                mCmd.CommandText = strSql
                mCmd.ExecuteNonQuery()
            End If

            'カレンダー拡張
            For intCnt = LBound(strDataAry) To UBound(strDataAry)
                ' Inserts every line whatever its FLG_DEL value; Fnc_SQLInportMemo builds the
                ' statement from the raw line.
                mCmd.CommandText = prVcDb.Fnc_SQLInportMemo(strDataAry(intCnt))
                mCmd.ExecuteNonQuery()
            Next

            ' Commits the delete and all inserts together.
            mCmd.Transaction.Commit()  'コミット***********************

        Catch ex As Exception
            ' Rolls back, logs, and does not rethrow.
            mCmd.Transaction.Rollback()                                                      'ロールバック
            prVcDb.Sub_LF_LogOutPut(ex, "")
        Finally
            If mCmd IsNot Nothing Then
                mCmd.Dispose()
                mCmd = Nothing
            End If
        End Try

    End Sub

    '*********************************************************************************
    'メモ一覧の読み込み処理                                               *
    '   <argument>Arg1:Cls.Lib_DB.grObjDbConn_Para 'DBコネクションプーリング</argument>        
    '*********************************************************************************
    Public Function Fnc_ListRead_Memo(ByVal pObjDbConnPara As Cls.Lib_DB.grObjDbConn_Para, ByVal pLsbListMemo As System.Windows.Forms.ListView, ByVal pStrYYYY As String, ByVal pStrMM As String, ByVal pStrDD As String) As System.Windows.Forms.ListView
        ' Holds the caller's control, not a copy; the items added below land in pLsbListMemo
        ' itself.
        Dim mLsbListMemo As System.Windows.Forms.ListView = Nothing
        Dim mDr As System.Data.OleDb.OleDbDataReader = Nothing

        Try
            Dim strSql As String
            Dim strDate As String
            Dim mLsvItem As ListViewItem

            ' Assigned first so that the Finally can return the control even when a later step
            ' fails.
            mLsbListMemo = pLsbListMemo

            '一覧表示をOPENする
            mLsbListMemo.Items.Clear()
            mLsbListMemo.Refresh()

            ' The row filter comes from the year, month and day strings passed in and is built
            ' inside the helper.
            strSql = prVcDb.Fnc_SQLSelectListRead_Memo(pStrYYYY, pStrMM, pStrDD)
            mDr = prVcDb.Fnc_LD_Select(pObjDbConnPara, strSql)

            'データ数分回す 
            While mDr.Read

                'インスタンス
                strDate = prVcDb.Fnc_LD_NullToStrSQL(mDr("MONTH")) & "/" & prVcDb.Fnc_LD_NullToStrSQL(mDr("DATE"))

                ' Item text is month/day without padding; MONTH 3 and DATE 15 give "3/15", and
                ' image index 0 is used for every item.
                mLsvItem = New ListViewItem(strDate, 0)
                mLsvItem.SubItems.Add(prVcDb.Fnc_LD_NullToStrSQL(mDr("DATA_01")))
                ' Only the exact string "0" counts as not deleted: that row is unchecked, labelled
                ' Lbl_No and shown on white. Any other value, including an empty string, is
                ' checked, labelled Lbl_Yes and shown on gray.
                If prVcDb.Fnc_LD_NullToStrSQL(mDr("FLG_DEL")) = "0" Then
                    mLsvItem.Checked = False
                    mLsvItem.SubItems.Add(My.Resources.Lbl_No)
                    mLsvItem.BackColor = System.Drawing.Color.White
                Else
                    mLsvItem.Checked = True
                    mLsvItem.SubItems.Add(My.Resources.Lbl_Yes)
                    mLsvItem.BackColor = System.Drawing.Color.Gray
                End If
                ' Subitem order is memo text, yes/no label, then INDEX, so the ListView needs
                ' columns in that order.
                mLsvItem.SubItems.Add(prVcDb.Fnc_LD_NullToStrSQL(mDr("INDEX")))
                ' Items are added one at a time in the order the select returns them.
                mLsbListMemo.Items.AddRange(New System.Windows.Forms.ListViewItem() {mLsvItem})


                mLsvItem = Nothing
            End While

            mDr.Close()


        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        Finally
            If mDr IsNot Nothing Then
                mDr.Dispose()
                mDr = Nothing
            End If

            ' Set in the Finally, so the same ListView comes back even after an error; it then
            ' holds the items added before the failure.
            Fnc_ListRead_Memo = mLsbListMemo
        End Try

    End Function

End Class
