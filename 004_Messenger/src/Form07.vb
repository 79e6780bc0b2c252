' Shows calendar entries from the DAT_CALENDER table of VC_DAT.mdb on two tabs: entries dated
' today and all other entries. The database helper must be handed over through frLib_DB before the
' form is shown, because the Load handler opens the connection with it. Sub_Load then queries one
' INDEX for each element of the shared grObjCalendarIndex array, starting at position 2. Element 0
' of that array becomes the application name on the helper, and the helper is disposed together
' with the form.
Imports Cls

Public Class Form07

#Region "変数定数定義"

    ''' <summary>
    ''' Database helper used for the connection, queries, null-to-string conversion, date lookup and
    ''' logging; it is disposed in Form07_Disposed.
    ''' </summary>
    Private prLib_DB As Lib_DB

    Private prIntFormWidth As Integer = 492
    Private prIntFormHeight As Integer = 458
    Private prObjDbConnPara As Cls.Lib_DB.grObjDbConn_Para = Nothing

#End Region
#Region "ロード・イベント"
    ''' <summary>
    ''' 画面イニシャライズ処理
    ''' </summary>
    Friend Sub frLib_DB(ByVal objValue As Lib_DB)
        prLib_DB = objValue
    End Sub
    ''' <summary>
    ''' フォームロード処理
    ''' </summary>
    Private Sub Form7_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '初期イベント設定
        prObjDbConnPara.StrMdbName = "VC_DAT.mdb"
        ' Element 0 of the pipe-split command argument is used as the application name, and it is
        ' set before the connection is opened.
        prLib_DB.grStrApricationName = CStr(grObjCalendarIndex.GetValue(0))

        Call prLib_DB.Fnc_LD_DbConnLD(prObjDbConnPara, True)

        Call Sub_Load()

    End Sub

#End Region
    ''' <summary>
    ''' ソースメモリ解放
    ''' </summary>
    Private Sub Form07_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed

        Call prLib_DB.Dispose()
        GC.Collect()

    End Sub

    ''' <summary>
    ''' フォームロード処理
    ''' </summary>
    Public Sub Sub_Load()

        '戻り値　初期化
        Environment.ExitCode = 100

        ' Both labels are cleared first because Sub_PreView only appends to them, adding one line
        ' per row.
        Lbl_Title01.Text = ""
        Lbl_Title02.Text = ""

        ' The form stays hidden while every index is read and the tab selection changes, and it is
        ' shown again after the refresh.
        Me.Visible = False

        Dim MyLoopInt As Integer
        ' Elements 0 and 1 hold the application name and the opacity value, so queries start at
        ' element 2; with only two elements the loop does not run and both labels stay empty.
        For MyLoopInt = 2 To UBound(grObjCalendarIndex)
            Call Sub_PreView(CInt(grObjCalendarIndex.GetValue(MyLoopInt)))
        Next

        TabControl1.Refresh()
        Me.Refresh()

        Me.Visible = True
        Me.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' 内容読込み
    ''' </summary>
    Private Sub Sub_PreView(ByVal pIntCount As Integer)

        Dim wObjDr As OleDb.OleDbDataReader = Nothing
        Try
            Dim MyDayStr As String
            Dim wStrSql As String = String.Empty

            wStrSql &= " SELECT "
            wStrSql &= "    [MONTH]   , "
            wStrSql &= "    [DATE]   , "
            wStrSql &= "    [DATA]   , "
            wStrSql &= "    [FLG_JKN]   , "
            wStrSql &= "    [DAT01]  , "
            wStrSql &= "    [DAT02]   "
            wStrSql &= " FROM DAT_CALENDER "

            wStrSql &= " WHERE  INDEX = " & pIntCount

            wObjDr = prLib_DB.Fnc_LD_Select(prObjDbConnPara, wStrSql)

            Do While wObjDr.Read()

                ' A DATE of "00" means the day is computed from the current year, the row's MONTH,
                ' and the first and last characters of FLG_JKN as integers, for example "23" gives
                ' 2 and 3; only the Day of the returned date is kept.
                If prLib_DB.Fnc_LD_NullToStrSQL(wObjDr("DATE")) = "00" Then
                    MyDayStr = prLib_DB.Fnc_LB_GetWeekToDate( _
                                       Date.Now.Year, CInt(wObjDr("MONTH")) _
                                         , CInt(Microsoft.VisualBasic.Left(prLib_DB.Fnc_LD_NullToStrSQL(wObjDr("FLG_JKN")), 1)) _
                                         , CInt(Microsoft.VisualBasic.Right(prLib_DB.Fnc_LD_NullToStrSQL(wObjDr("FLG_JKN")), 1))).Day.ToString

                Else
                    MyDayStr = prLib_DB.Fnc_LD_NullToStrSQL(wObjDr("DATE"))

                End If

                ' Both the day and MONTH must be today's for the first tab.
                If CInt(MyDayStr) = Date.Now.Day And CInt(wObjDr("MONTH")) = Date.Now.Month Then
                    Lbl_Title01.Text &= prLib_DB.Fnc_LD_NullToStrSQL(wObjDr("DATA")) & vbCrLf
                Else
                    Lbl_Title02.Text &= prLib_DB.Fnc_LD_NullToStrSQL(wObjDr("DATA")) & vbCrLf
                End If


                ' This check runs after every row, so the final tab depends on all rows read so
                ' far: tab 0 once any entry for today exists, otherwise tab 1 with orange
                ' colouring.
                If Lbl_Title01.Text = "" Then
                    TabControl1.SelectTab(1)
                    TabControl1.TabPages.Item(1).BackColor = Color.DarkOrange
                    Lbl_Title02.BackColor = Color.DarkOrange
                Else
                    TabControl1.SelectTab(0)
                End If

            Loop

            wObjDr.Close()

        Catch ex As Exception

            ' Any failure, including a non-numeric DATE or MONTH, is logged and the remaining rows
            ' of this index are skipped; the reader is still disposed in Finally.
            Call prLib_DB.Sub_LF_LogOutPut(ex, "")

        Finally
            If wObjDr IsNot Nothing Then
                wObjDr.Dispose()
                wObjDr = Nothing
            End If
        End Try

    End Sub


    ''' <summary>
    ''' リサイズの処理
    ''' </summary>
    Private Sub Form07_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Label4 keeps a fixed left edge and size and moves vertically by half the height change:
        ' at a height of 458, its top is 117 + (458 - 228) / 2 = 232.
        Me.Label4.SetBounds(6, CInt(117 + (Me.Height - 228) / 2), 66, 16)

        Me.Refresh()

    End Sub

End Class
