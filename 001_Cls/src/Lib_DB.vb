' Wraps OLE DB access to a local Jet/ACE database file: opening with provider fallback, closing,
' reading through data readers, running single or batched updates in transactions, building SELECT
' and DELETE text, and maintenance such as external optimisation and setting or removing the file
' password. The database methods take a grObjDbConn_Para ByRef, and that structure carries the
' shared state. Fnc_LD_DbConnLD fills in its path, connection and chosen provider, the query and
' update methods use its open connection, and Fnc_LD_DbConnDispose closes it. Fnc_LD_DbConnLD must
' therefore run before any query, and the maintenance methods close the connection themselves
' before touching the file. The connection, query and update methods catch errors, log them
' through Sub_LF_LogOutPut and return False, Nothing or empty results.
Imports System.Data.OleDb
Imports System.Windows.Forms


''' <summary>
''' DBクラス
''' </summary>
''' <remarks></remarks>
Partial Public Class Lib_DB
    Inherits Lib_Base
    ''' <summary>
    ''' Declared as Double, the same type Fnc_LD_GetRecodeCount returns, so the two compare without
    ''' conversion.
    ''' </summary>
    Public Const grDbCountMax As Double = 100000
    Private prOsVer As String

#Region "構造体"
    ''' <summary>
    ''' A value type, so every method takes it ByRef; otherwise the connection, path and provider
    ''' they assign would land in a copy and the caller would never see them.
    ''' </summary>
    Public Structure grObjDbConn_Para
        ''' <summary>
        ''' Assigned by Fnc_LD_OLEDB_Open, then closed and reset to Nothing by Fnc_LD_DbConnDispose.
        ''' </summary>
        Public OleConn As OleDbConnection
        ''' <summary>
        ''' Overwritten by Fnc_LD_DbConnLD with the app data folder plus StrMdbName, so a value the
        ''' caller sets here is ignored.
        ''' </summary>
        Public StrPath As String
        '接続タイプ
        Public OleNameVersion As String

        ''' <summary>
        ''' File name only: it is joined to the app data folder and also passed to the optimiser
        ''' program.
        ''' </summary>
        Public StrMdbName As String
        ''' <summary>
        ''' Nothing means no password clause in the connection string; an empty string still adds
        ''' the clause.
        ''' </summary>
        Public StrMdbPassword As String
    End Structure
    ''' <summary>
    ''' Result of one open attempt; Exception is filled only when DbConRet is False.
    ''' </summary>
    Private Class prObjException_Para
        Public Exception As Exception
        Public DbConRet As Boolean
    End Class
    ''' <summary>
    ''' One result row held as up to four string columns, filled by Sub_LD_GetDataToSet.
    ''' </summary>
    Public Structure grObjValue1
        Public StrData01 As String
        Public StrData02 As String
        Public StrData03 As String
        Public StrData04 As String
    End Structure
#End Region


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>

    Public Sub New()
    End Sub

    ''' <summary>
    ''' デストラクタ
    ''' </summary>
    ''' <remarks></remarks>

    Public Sub Dispose()
    End Sub


    ''' <summary>
    ''' DB接続
    ''' </summary>
    ''' <param name="pObjDbConnPara">接続用構造体</param>
    ''' <returns>True:正常終了,False:異常終了</returns>
    ''' <remarks>オープン</remarks>
    Public Function Fnc_LD_DbConnLD(ByRef pObjDbConnPara As grObjDbConn_Para, Optional ByVal pBlnErrOut As Boolean = True) As Boolean
        ' Preset so that the outer Catch path returns False.
        Fnc_LD_DbConnLD = False
        Dim ObjErr As prObjException_Para = Nothing
        Try
            ' The path is rebuilt on every call from the application data folder and the file
            ' name.
            pObjDbConnPara.StrPath = Fnc_LF_GetAppDataPath(False) & "\" & pObjDbConnPara.StrMdbName

            '使用可能なコネクションを取得
            Dim ProvList As List(Of String) = New List(Of String)
            ProvList.Add("Microsoft.ACE.OLEDB.12.0")      'OK:Windows7.10,Ver2007以降
            ProvList.Add("Microsoft.ACE.OLEDB.6.1")       '×

            ProvList.Add("Microsoft.Jet.OLEDB.6.0")       '×
            ProvList.Add("Microsoft.Jet.OLEDB.4.0")       'OK
            ProvList.Add("Microsoft.Jet.OLEDB.2.8")       '×

            '接続可能なものを探す
            For Each VarEng As String In ProvList
                ' Each attempt replaces OleConn in the caller's structure with a new connection
                ' for that provider.
                ObjErr = Fnc_LD_OLEDB_Open(pObjDbConnPara, VarEng)
                ' On success the provider name is kept so Fnc_LD_AddPassword can reopen with the
                ' same one.
                If ObjErr.DbConRet Then
                    pObjDbConnPara.OleNameVersion = VarEng
                    Exit For
                Else
                    ' The search moves on only while the error text contains "Microsoft."; any
                    ' other error stops it at the current provider.
                    If InStr(ObjErr.Exception.Message, "Microsoft.") = 0 Then Exit For
                End If
            Next
            ' ObjErr holds the outcome of the last provider tried, so this is False only when no
            ' attempt succeeded.
            If ObjErr.DbConRet Then
                Return True
            Else
                ' With pBlnErrOut False the failure is silent and only the False result reports
                ' it.
                If pBlnErrOut Then Sub_LF_LogOutPut(ObjErr.Exception, ObjErr.Exception.ToString)
                Exit Function
            End If
        Catch ex As Exception
            Sub_LF_LogOutPut(ex, "")
        End Try
    End Function


    ''' <summary>
    ''' OLE DB接続
    ''' </summary>
    ''' <param name="pObjDbConnPara">DB接続構造体</param>
    ''' <param name="pStrConName">プロバイダー名</param>
    ''' <returns>エラー構造体</returns>
    ''' <remarks></remarks>
    Private Function Fnc_LD_OLEDB_Open(ByRef pObjDbConnPara As grObjDbConn_Para, pStrConName As String) As prObjException_Para
        Dim ObjRet As New prObjException_Para
        Try
            ' Assumed true up front and cleared only by the Catch, so reaching Return after Open
            ' means success.
            ObjRet.DbConRet = True
            '-------------------------
            '通常
            If pObjDbConnPara.StrMdbPassword Is Nothing Then
                pObjDbConnPara.OleConn = New OleDbConnection("Provider=" & pStrConName & ";" & "Data Source=" & pObjDbConnPara.StrPath)
            Else
                'パスワードあり
                pObjDbConnPara.OleConn = New OleDbConnection("Provider=" & pStrConName & ";" & "Data Source=" & pObjDbConnPara.StrPath & ";" & "Jet OLEDB:Database Password=" & pObjDbConnPara.StrMdbPassword)
            End If
            ' Open is the only step that contacts the provider, so a missing provider or a bad
            ' file or password fails here.
            pObjDbConnPara.OleConn.Open()
        Catch ex As Exception
            ObjRet.Exception = ex
            ObjRet.DbConRet = False
        End Try
        Return ObjRet
    End Function

    ''' <summary>
    ''' Returns the first column of the first row listed by the OLE DB root enumerator, or an empty
    ''' string when it lists nothing.
    ''' </summary>
    Private Function Fnc_LD_IsExistOleDbProvider() As String
        Using oleRootReader As OleDbDataReader = OleDbEnumerator.GetRootEnumerator()
            While oleRootReader.Read()
                '最初のデータ返す
                Return oleRootReader.GetString(0)
            End While
        End Using
        Return ""
    End Function

    ''' <summary>
    ''' DB切断
    ''' </summary>
    ''' <param name="pObjDbConnPara">DB接続構造体</param>
    ''' <returns>True:正常終了,False:異常終了</returns>
    ''' <remarks>クローズ・破棄</remarks>
    Public Function Fnc_LD_DbConnDispose(ByRef pObjDbConnPara As grObjDbConn_Para) As Boolean
        ' Stays False when OleConn is Nothing or Close fails; the error is logged.
        Fnc_LD_DbConnDispose = False
        Try
            pObjDbConnPara.OleConn.Close()
            pObjDbConnPara.OleConn.Dispose()
            ' Reset so later code can tell that the structure no longer holds a live connection.
            pObjDbConnPara.OleConn = Nothing
            Return True
        Catch ex As Exception
            Sub_LF_LogOutPut(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' DB更新処理実行
    ''' </summary>
    ''' <param name="pStrSQL"></param>
    ''' <param name="pOlePraivateCommand"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Fnc_LD_DbExecute(pStrSQL As String, pOlePraivateCommand As OleDbCommand) As Boolean
        ' Runs on the caller's command, so whatever connection and transaction it carries apply.
        ' Returns False after logging the SQL.
        Try
            pOlePraivateCommand.CommandText = pStrSQL
            pOlePraivateCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Fnc_LD_DbExecute = False
            Sub_LF_LogOutPut(ex, pStrSQL)
        End Try
    End Function

    ''' <summary>
    ''' Null変換
    ''' </summary>
    ''' <param name="pStrValue">データ</param>
    ''' <returns>SQLシンタックス</returns>
    ''' <remarks></remarks>
    Public Function Fnc_LD_IsNull_SQL(pStrValue As Object) As String
        ' Turns a value into an SQL literal. For example O'Brien becomes 'O''Brien'. A value
        ' Fnc_LB_IsNull treats as null becomes the unquoted keyword NULL. Returns an empty string
        ' if conversion throws.
        Fnc_LD_IsNull_SQL = ""
        Try
            If Not Fnc_LB_IsNull(pStrValue) Then
                Fnc_LD_IsNull_SQL = "'" & Replace(pStrValue.ToString, "'", "''") & "'"
            Else
                Fnc_LD_IsNull_SQL = "NULL"
            End If
        Catch ex As Exception
            Sub_LF_LogOutPut(ex, "")
        End Try
    End Function


    ''' <summary>
    ''' Nullを置き換え
    ''' </summary>
    ''' <param name="pObjValue">値</param>
    ''' <returns>置換値</returns>
    ''' <remarks></remarks>
    Public Function Fnc_LD_NullToStrSQL(pObjValue As Object) As String
        ' Same null test as Fnc_LD_IsNull_SQL but with no quoting: null becomes an empty string
        ' and anything else goes through CStr.
        Fnc_LD_NullToStrSQL = ""
        Try
            If Not Fnc_LB_IsNull(pObjValue) Then
                Fnc_LD_NullToStrSQL = CStr(pObjValue)
            Else
                Fnc_LD_NullToStrSQL = ""
            End If
        Catch ex As Exception
            Sub_LF_LogOutPut(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' レコード数を返す
    ''' </summary>
    ''' <param name="pObjDbConnPara">DB接続構造体</param>
    ''' <param name="pStrTableName">テーブル名</param>
    ''' <returns>レコード数</returns>
    ''' <remarks></remarks>
    Public Function Fnc_LD_GetRecodeCount(ByRef pObjDbConnPara As grObjDbConn_Para, pStrTableName As String) As Double
        ' Stays 0 when the reader is Nothing, and Val also yields 0 for a null count turned into
        ' an empty string.
        Fnc_LD_GetRecodeCount = 0
        Dim StrSQL As String = String.Empty
        Try
            StrSQL = StrSQL & " SELECT COUNT(*) AS COUNT1"
            ' The table name is inserted as given, with no quoting.
            StrSQL = StrSQL & " FROM " & pStrTableName & " "

            Dim ORead As OleDbDataReader = Nothing
            ORead = Fnc_LD_Select(pObjDbConnPara, StrSQL)
            If Not ORead Is Nothing Then
                While ORead.Read
                    ' COUNT(*) yields one row, so the loop assigns once.
                    Fnc_LD_GetRecodeCount = Val(Fnc_LD_NullToStrSQL(ORead("COUNT1")))
                End While
                ORead.Close()
                ORead.Dispose()
                ORead = Nothing
            End If
        Catch ex As Exception
            Sub_LF_LogOutPut(ex, StrSQL)
        End Try
    End Function

    ''' <summary>
    ''' DB検索実行
    ''' </summary>
    ''' <param name="pObjDbConnPara">DB接続構造体</param>
    ''' <param name="pStrSQL">SQL文字列</param>
    ''' <returns>DBリーダー</returns>
    ''' <remarks></remarks>
    Public Overridable Function Fnc_LD_Select(ByRef pObjDbConnPara As grObjDbConn_Para, pStrSQL As String) As OleDbDataReader
        ' The caller owns the returned reader and must close it; only the command is disposed
        ' here.
        Dim ORead As OleDbDataReader
        Dim StrMessage As String = ""
        Dim OleCom As OleDbCommand
        OleCom = New OleDbCommand(pStrSQL, pObjDbConnPara.OleConn)
        Try
            Try
                '共通リーダー
                ORead = OleCom.ExecuteReader
            Catch ex As Exception
                ' A first failure is logged and the same command is run once more; if that also
                ' fails, the outer Catch returns Nothing.
                Sub_LF_LogOutPut(ex, pStrSQL)
                '初回読込みできない場合対応
                ORead = OleCom.ExecuteReader
            End Try
            Return ORead
        Catch ex As Exception
            Sub_LF_LogOutPut(ex, pStrSQL)
            Return Nothing
        Finally
            If Not OleCom Is Nothing Then
                OleCom.Dispose()
                OleCom = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' DBデータ更新
    ''' </summary>
    ''' <param name="pObjDbConnPara">DB接続構造体</param>
    ''' <param name="pStrSQL">SQL文字列</param>
    ''' <returns>True:正常終了,False:異常終了</returns>
    ''' <remarks></remarks>
    Public Overridable Function Fnc_LD_Update(ByRef pObjDbConnPara As grObjDbConn_Para, pStrSQL As String) As Boolean
        ' Stays False on rollback or on any exception, including BeginTransaction failing when
        ' OleConn is Nothing or closed.
        Fnc_LD_Update = False
        Try
            Dim ObjComm As OleDbCommand = pObjDbConnPara.OleConn.CreateCommand()
            ObjComm.Connection = pObjDbConnPara.OleConn
            ' Each call opens its own transaction on the shared connection, so one SQL statement
            ' is committed or rolled back alone.
            ObjComm.Transaction = pObjDbConnPara.OleConn.BeginTransaction

            Try
                If Fnc_LD_DbExecute(pStrSQL, ObjComm) Then
                    ObjComm.Transaction.Commit()
                    Return True
                Else
                    ' Fnc_LD_DbExecute has already logged the failure, so only the rollback is
                    ' needed here.
                    ObjComm.Transaction.Rollback()
                    Exit Function
                End If
            Catch ex As Exception
                Sub_LF_LogOutPut(ex, pStrSQL)
                ObjComm.Transaction.Rollback()
                Exit Function
            Finally
                If Not ObjComm Is Nothing Then
                    ObjComm.Dispose()
                    ObjComm = Nothing
                End If
            End Try
        Catch ex As Exception
            Sub_LF_LogOutPut(ex, pStrSQL)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' DBデータ複数更新
    ''' </summary>
    ''' <param name="pObjDbConnPara">DB接続構造体</param>
    ''' <param name="pStrSQL">SQL文字列配列</param>
    ''' <returns>True:正常終了,False:異常終了</returns>
    ''' <remarks></remarks>
    Public Overridable Function Fnc_LD_UpdateAny(ByRef pObjDbConnPara As grObjDbConn_Para, pStrSQL() As String) As Boolean
        ' Example: with three statements where the second fails, the first is rolled back, the
        ' third never runs and the result is False.
        Fnc_LD_UpdateAny = False
        Dim ObjComm As OleDbCommand
        Dim IntSqlCtr As Integer
        Try
            ObjComm = pObjDbConnPara.OleConn.CreateCommand()
            ObjComm.Connection = pObjDbConnPara.OleConn
            ObjComm.Transaction = pObjDbConnPara.OleConn.BeginTransaction

            Try
                ' All statements share one transaction. The commit happens only after the last one
                ' succeeds, and the first failure rolls back everything before it. An empty array
                ' runs nothing, rolls the transaction back and returns False.
                For IntSqlCtr = 0 To UBound(pStrSQL)
                    If Fnc_LD_DbExecute(pStrSQL(IntSqlCtr), ObjComm) Then
                        ' Commit waits for the last index, so earlier successes stay pending until
                        ' the whole array has run.
                        If IntSqlCtr = UBound(pStrSQL) Then
                            ObjComm.Transaction.Commit()
                            Fnc_LD_UpdateAny = True
                        End If
                    Else
                        ObjComm.Transaction.Rollback()
                        Exit Function
                    End If
                Next
                If UBound(pStrSQL) < 0 Then ObjComm.Transaction.Rollback()
            Catch ex As Exception
                ' IntSqlCtr still points at the statement that was running, so the log shows which
                ' one failed.
                Sub_LF_LogOutPut(ex, pStrSQL(IntSqlCtr))
                ObjComm.Transaction.Rollback()
            Finally
                If Not ObjComm Is Nothing Then
                    ObjComm.Dispose()
                    ObjComm = Nothing
                End If
            End Try
        Catch ex As Exception
            Sub_LF_LogOutPut(ex, pStrSQL(IntSqlCtr))
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' 状態値を返す
    ''' </summary>
    ''' <param name="pObjDbConnPara">DB接続構造体</param>
    ''' <param name="pStrSql">対象SQL文字列</param>
    ''' <param name="pStrSelectData">対象項目</param>
    ''' <returns>0:全部,1:該当分,2:項目([DRA]型)</returns>
    ''' <remarks></remarks>
    Public Function Fnc_LD_GetDataChek(ByRef pObjDbConnPara As grObjDbConn_Para, pStrSql As String, pStrSelectData As String) As Integer()
        ' Result layout: [0] total rows, [1] rows whose second column, with half-width and
        ' full-width spaces removed, equals pStrSelectData, and [2] the first column of the last
        ' row read.
        Dim IntData(2) As Integer
        Dim IntCount As Integer
        Dim IntCount1 As Integer
        Fnc_LD_GetDataChek = Nothing : IntCount = 0 : IntCount1 = 0
        Dim ORead As OleDbDataReader = Nothing
        Try
            ORead = Fnc_LD_Select(pObjDbConnPara, pStrSql)
            Do While ORead.Read
                ' Example: rows (5,"A B") and (7,"C") with pStrSelectData "AB" give {2, 1, 7}.
                If pStrSelectData = Replace(Replace(Fnc_LD_NullToStrSQL(ORead.Item(1)), " ", ""), "　", "") Then IntCount1 += 1
                IntCount += 1
                ' The query needs at least two columns and an integer first column; a null there
                ' makes CInt fail, so the function logs and returns Nothing.
                IntData(2) = CInt(Fnc_LD_NullToStrSQL(ORead.Item(0)))
            Loop
            ' With no rows all three entries stay 0.
            IntData(0) = IntCount
            IntData(1) = IntCount1
            ORead.Close()
            Return IntData
        Catch ex As Exception
            Sub_LF_LogOutPut(ex, pStrSql)
        Finally
            If Not ORead Is Nothing Then
                ORead.Dispose()
                ORead = Nothing
            End If
        End Try
    End Function


    ''' <summary>
    ''' DBをデータを配列・コンボボックスにセット
    ''' </summary>
    ''' <param name="pObjDbConnPara">DB接続構造体</param>
    ''' <param name="pStrSql">SQL文</param>
    ''' <param name="pObjData">配列セット先</param>
    ''' <param name="pCboData">コンボボックス・セット先</param>
    ''' <param name="pIntSetFlg">0:2項目,それ以外:4項目まで</param>
    ''' <remarks></remarks>
    Public Sub Sub_LD_GetDataToSet(ByRef pObjDbConnPara As grObjDbConn_Para, pStrSql As String, ByRef pObjData() As grObjValue1, ByRef pCboData As ComboBox, Optional pIntSetFlg As Integer = 0)
        Dim ORead As OleDbDataReader = Nothing
        Dim IntCtr As Integer = 0
        Try
            ' The list is cleared before querying, so on a failed query it stays empty.
            pCboData.Items.Clear()
            ORead = Fnc_LD_Select(pObjDbConnPara, pStrSql)
            ' 0 reads two columns; any other value reads three, plus a fourth when the query
            ' returns one.
            Select Case pIntSetFlg
                Case 0
                    Do While ORead.Read
                        ' The array grows by one per row, so afterwards its length equals the row
                        ' count and old extra entries are dropped; with no rows the caller's array
                        ' is left as it was.
                        ReDim Preserve pObjData(IntCtr)
                        pObjData(IntCtr).StrData01 = Fnc_LD_NullToStrSQL(ORead.Item(0))
                        pObjData(IntCtr).StrData02 = Fnc_LD_NullToStrSQL(ORead.Item(1))
                        ' Only the first column is shown in the list, so list index i matches
                        ' pObjData(i).
                        pCboData.Items.Add(Fnc_LD_NullToStrSQL(ORead.Item(0)))
                        IntCtr += 1
                    Loop
                Case Else
                    Do While ORead.Read
                        ReDim Preserve pObjData(IntCtr)
                        pObjData(IntCtr).StrData01 = Fnc_LD_NullToStrSQL(ORead.Item(0))
                        pObjData(IntCtr).StrData02 = Fnc_LD_NullToStrSQL(ORead.Item(1))
                        pObjData(IntCtr).StrData03 = Fnc_LD_NullToStrSQL(ORead.Item(2))
                        If ORead.FieldCount >= 4 Then pObjData(IntCtr).StrData04 = Fnc_LD_NullToStrSQL(ORead.Item(3))
                        pCboData.Items.Add(Fnc_LD_NullToStrSQL(ORead.Item(0)))
                        IntCtr += 1
                    Loop
            End Select
            ORead.Close()
            Exit Sub
        Catch ex As Exception
            Sub_LF_LogOutPut(ex, pStrSql)
        Finally
            If Not ORead Is Nothing Then
                ORead.Dispose()
                ORead = Nothing
            End If
        End Try
    End Sub


#Region "検索文取得"
    ''' <summary>
    ''' Select文作成(フィールド)
    ''' </summary>
    ''' <param name="pStrTableName">テーブル名</param>
    ''' <param name="pStrWhere">WHERE</param>
    ''' <param name="pStrOrderBy">ORDER BY</param>
    ''' <returns>構築したSelectSQL文</returns>
    ''' <remarks></remarks>
    Public Overridable Function Fnc_LD_SQLSelectFeeldAll(pStrTableName As String, Optional pStrWhere As String = "", Optional pStrOrderBy As String = "") As String
        ' Example: ("T", "A=1", "B") builds SELECT * FROM T, WHERE A=1 and ORDER BY B on separate
        ' lines. The clause text goes in verbatim, so callers pass it without the keyword. Passing
        ' Nothing instead of a string makes CompareTo throw.
        Fnc_LD_SQLSelectFeeldAll = String.Empty
        Fnc_LD_SQLSelectFeeldAll = Fnc_LD_SQLSelectFeeldAll & " SELECT * "
        Fnc_LD_SQLSelectFeeldAll = Fnc_LD_SQLSelectFeeldAll & " FROM  "
        Fnc_LD_SQLSelectFeeldAll = Fnc_LD_SQLSelectFeeldAll & "       " & pStrTableName & vbCrLf
        If pStrWhere.CompareTo(String.Empty) <> 0 Then
            Fnc_LD_SQLSelectFeeldAll = Fnc_LD_SQLSelectFeeldAll & " WHERE "
            Fnc_LD_SQLSelectFeeldAll = Fnc_LD_SQLSelectFeeldAll & "    " & pStrWhere & vbCrLf
        End If
        If pStrOrderBy.CompareTo(String.Empty) <> 0 Then
            Fnc_LD_SQLSelectFeeldAll = Fnc_LD_SQLSelectFeeldAll & " ORDER BY "
            Fnc_LD_SQLSelectFeeldAll = Fnc_LD_SQLSelectFeeldAll & "    " & pStrOrderBy & vbCrLf
        End If
    End Function

    ''' <summary>
    ''' Delete文作成
    ''' </summary>
    ''' <param name="pStrTableName">対象テーブル</param>
    ''' <param name="pStrWhere">WHERE条件</param>
    ''' <returns>構築したDELETESQL文</returns>
    ''' <remarks></remarks>
    Public Overridable Function Fnc_LD_SQLDeleteWhere(pStrTableName As String, Optional pStrWhere As String = "") As String
        ' With an empty pStrWhere no WHERE clause is added, so the statement removes every row of
        ' the table.
        Fnc_LD_SQLDeleteWhere = String.Empty
        Fnc_LD_SQLDeleteWhere = Fnc_LD_SQLDeleteWhere & " DELETE "
        Fnc_LD_SQLDeleteWhere = Fnc_LD_SQLDeleteWhere & " FROM  "
        Fnc_LD_SQLDeleteWhere = Fnc_LD_SQLDeleteWhere & "       " & pStrTableName & vbCrLf
        If pStrWhere.CompareTo(String.Empty) <> 0 Then
            Fnc_LD_SQLDeleteWhere = Fnc_LD_SQLDeleteWhere & " WHERE "
            Fnc_LD_SQLDeleteWhere = Fnc_LD_SQLDeleteWhere & "    " & pStrWhere & vbCrLf
        End If
    End Function
#End Region

#Region "DBメンテナンス"
    ''' <summary>
    ''' Closes the connection, runs DbOptimaiz.exe from the app data folder and waits for it, then
    ''' reconnects. Exit code 0 counts as success.
    ''' </summary>
    Public Function Fnc_LD_DbOptimiz(ByRef pObjDbConnPara As grObjDbConn_Para) As Boolean
        Fnc_LD_DbOptimiz = False
        Dim ObjProcess As Process = Nothing
        Try
            '接続突破
            Fnc_LD_DbConnDispose(pObjDbConnPara)
            ' Pauses one second after closing before the external program opens the file.
            System.Threading.Thread.Sleep(1000)

            '起動
            ObjProcess = Process.Start(
                           Fnc_LF_GetAppDataPath(True) & "\DbOptimaiz.exe",
                           grStrApricationName & "|" & pObjDbConnPara.StrMdbName & "|" & pObjDbConnPara.StrMdbPassword)
            '終了まで待機
            ObjProcess.WaitForExit()
            '終了コード確認
            If ObjProcess.ExitCode.CompareTo(0) = 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Sub_LF_LogOutPut(ex, "")
        Finally
            'DB再度接続
            Fnc_LD_DbConnLD(pObjDbConnPara, True)

            ' Reads the result already set by Return in the Try, or False from the first line
            ' after an exception.
            If Fnc_LD_DbOptimiz = True Then
                Sub_LM_Message("A002", "", "")
            Else
                Sub_LM_Message("E999", "", "")
            End If

            'ディスポーズ
            If Not ObjProcess Is Nothing Then
                ObjProcess.Dispose()
            End If
            ObjProcess = Nothing
        End Try
    End Function

    ''' <summary>
    ''' パスワード：追加・解除
    ''' </summary>
    ''' <param name="pObjDbConnPara">データベース接続構造体</param>
    ''' <param name="pBlnDelete">True:解除,False:登録(初期値)</param>
    ''' <returns>True:成功,False:失敗</returns>
    ''' <remarks></remarks>
    Public Function Fnc_LD_AddPassword(ByRef pObjDbConnPara As grObjDbConn_Para, Optional ByVal pBlnDelete As Boolean = False) As Boolean
        ' Needs OleNameVersion and StrPath from an earlier Fnc_LD_DbConnLD. Returns False when any
        ' step throws.
        Dim StrConnString As String = ""
        Dim StrSQL As String
        Dim ObjConn As OleDbConnection
        Dim ObjComm As OleDbCommand
        Try
            '閉じる。
            Fnc_LD_DbConnDispose(pObjDbConnPara)

            'データベース接続＋排他接続
            Dim StrBuild As OleDbConnectionStringBuilder = New OleDbConnectionStringBuilder
            StrBuild.Provider = pObjDbConnPara.OleNameVersion
            StrBuild.DataSource = pObjDbConnPara.StrPath
            ' Exclusive mode keeps any other connection off the file while its password changes.
            StrBuild.Item("Mode") = "Share Exclusive"
            StrBuild.Item("Jet OLEDB:Database Password") = pObjDbConnPara.StrMdbPassword
            StrConnString = StrBuild.ConnectionString
            StrBuild = Nothing


            ObjConn = New OleDbConnection(StrConnString)
            Using ObjConn
                ObjConn.Open()
                'StrSQL作成
                If pBlnDelete = False Then
                    ' Registration form: the new password is StrMdbPassword and the old one is
                    ' NULL. The value goes in unquoted.
                    StrSQL = "ALTER DATABASE PASSWORD " + pObjDbConnPara.StrMdbPassword + " NULL"
                Else
                    ' Removal form: the new password is NULL and the old one is the current
                    ' StrMdbPassword.
                    StrSQL = "ALTER DATABASE PASSWORD NULL " + pObjDbConnPara.StrMdbPassword
                End If
                ObjComm = New OleDbCommand(StrSQL, ObjConn)
                Using ObjComm
                    ObjComm.ExecuteNonQuery()
                End Using
                ' The field is cleared only once the password is gone, so later connections then
                ' leave out the password clause.
                If pBlnDelete Then pObjDbConnPara.StrMdbPassword = Nothing
                ObjConn.Close()
                Fnc_LD_AddPassword = True

            End Using
        Catch ex As Exception
            Sub_LF_LogOutPut(ex, "")
        End Try

    End Function
#End Region

End Class
