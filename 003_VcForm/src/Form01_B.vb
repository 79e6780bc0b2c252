' Form01_B works through the VcDb instance given to its constructor for every query, user message
' and error log. It maps weekday numbers, counts and prunes calendar rows, loads user display
' settings into a caller-owned parameter structure, and turns calendar rows into dates, collecting
' the INDEX of notice rows dated today or tomorrow. Sub_GetNextMonthOshirase chains Fnc_SelectLbl,
' Fnc_GetCalendarToDate and Sub_GetOshirase over one reader. Sub_PicName expects
' StrBackGrfFileName to be filled already, for example by Fnc_GetUserInfo. Most methods catch
' exceptions, log them and return a default instead of throwing.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports Cls


Public Class Form01_B
    ''' <summary>
    ''' Shared by every method. The constructor stores it without checking it, so a Nothing here
    ''' fails only when a method first uses it.
    ''' </summary>
    Private prVcDb As VcDb

    Sub New(ByVal pVcDb As VcDb)
        prVcDb = pVcDb
    End Sub

    Public Sub Dispose()
    End Sub

    ''' <summary>
    ''' Maps 1..7 to the input minus 2, wrapped into 0..6. For example, 1 gives 6 and 4 gives 2. Any
    ''' other input keeps the 0 set before the Select.
    ''' </summary>
    Public Function Fnc_WeekDay(ByVal pIntInWeek As Integer) As Integer
        Fnc_WeekDay = 0
        Try
            Select Case pIntInWeek
                Case 1
                    Fnc_WeekDay = 6
                Case 2
                    Fnc_WeekDay = 0
                Case 3
                    Fnc_WeekDay = 1
                Case 4
                    Fnc_WeekDay = 2
                Case 5
                    Fnc_WeekDay = 3
                Case 6
                    Fnc_WeekDay = 4
                Case 7
                    Fnc_WeekDay = 5
            End Select
        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Maps the text "0".."5" to the next digit and "6" to "0", which is (n + 1) mod 7 on strings.
    ''' Any other text, including an empty string, gives "0".
    ''' </summary>
    Public Function Fnc_WeekFarst(ByVal pStrInWeek As String) As String
        Fnc_WeekFarst = "0"
        Try
            Select Case pStrInWeek
                Case "6"
                    Fnc_WeekFarst = "0"
                Case "0"
                    Fnc_WeekFarst = "1"
                Case "1"
                    Fnc_WeekFarst = "2"
                Case "2"
                    Fnc_WeekFarst = "3"
                Case "3"
                    Fnc_WeekFarst = "4"
                Case "4"
                    Fnc_WeekFarst = "5"
                Case "5"
                    Fnc_WeekFarst = "6"
                Case Else
                    Fnc_WeekFarst = "0"
            End Select
        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Function


    ''' <summary>
    ''' The Try has only a Finally, so an exception from the update reaches the caller. A False
    ''' result shows E004 and a True result shows A003.
    ''' </summary>
    Public Sub Sub_UserCreate(ByVal pObjDbConnPara As Lib_DB.grObjDbConn_Para)
        Try
            If prVcDb.Fnc_LD_Update(pObjDbConnPara, prVcDb.Fnc_SQLUserCreate) = True Then
                prVcDb.Sub_LM_Message("A003", "", "")
            Else
                prVcDb.Sub_LM_Message("E004", "", "")
            End If
        Finally

        End Try
    End Sub



    ''' <summary>
    ''' Counts yesterday's DAT_CALENDER rows that have a notice flag and are not deleted. The whole
    ''' text after the table name is passed as the count target. Nothing here catches exceptions.
    ''' </summary>
    Public Function Fnc_IventMessageCount(ByVal pObjDbConnPara As Lib_DB.grObjDbConn_Para) As Double
        ' The month and day are yesterday's in two digits, for example "14" on the 15th, and the
        ' previous month's last day on the 1st.
        Fnc_IventMessageCount = prVcDb.Fnc_LD_GetRecodeCount(pObjDbConnPara, _
            "DAT_CALENDER WHERE MONTH = " & prVcDb.Fnc_LD_IsNull_SQL(Format(Now.AddDays(-1).Month, "00")) & _
            " AND DATE = " & prVcDb.Fnc_LD_IsNull_SQL(Format(Now.AddDays(-1).Day, "00")) & " AND OUT_JKN = '1' AND FLG_DEL= '0'")
    End Function

    ''' <summary>
    ''' The limit is inclusive: a count equal to Lib_DB.grDbCountMax already returns True.
    ''' pStrDbName is used the way Fnc_IventMessageCount uses its argument, so it may carry a WHERE
    ''' clause after the table name.
    ''' </summary>
    Public Function Fnc_MaxRecodeCountChek(ByVal pObjDbConnPara As Lib_DB.grObjDbConn_Para, ByVal pStrDbName As String) As Boolean
        Fnc_MaxRecodeCountChek = False
        If prVcDb.Fnc_LD_GetRecodeCount(pObjDbConnPara, pStrDbName) >= Lib_DB.grDbCountMax Then
            Fnc_MaxRecodeCountChek = True
        End If
    End Function

    ''' <summary>
    ''' The two cleanup passes run in order, each in its own transaction. Sub_DbOptimiz_Corect logs
    ''' its own exceptions, so a failed first pass does not stop the second pass or the compaction.
    ''' </summary>
    Public Sub Sub_DbOptimiz(ByRef pObjDbConnPara As Lib_DB.grObjDbConn_Para)
        Try
            Dim blnRet As Boolean
            Try
                '定期個別月になった行を削除する
                Sub_DbOptimiz_Corect(pObjDbConnPara, True)
                '当月後月以外の行を削除する
                Sub_DbOptimiz_Corect(pObjDbConnPara, False)
                ' Compaction runs only when Fnc_LB_ProcessKill returns True. It reconnects into
                ' the structure passed in, which the caller's ByRef argument then takes back.
                If prVcDb.Fnc_LB_ProcessKill("Messenger") = True Then
                    blnRet = prVcDb.Fnc_LD_DbOptimiz(pObjDbConnPara)
                End If
            Catch ex As Exception
                prVcDb.Sub_LF_LogOutPut(ex, "")
            End Try
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Runs Fnc_DbOptimiz_Delete when pBlnFlg is True and Fnc_DbOptimiz_Insert otherwise, on a
    ''' command tied to a new transaction. The connection must already be open. BeginTransaction
    ''' sits outside the Try, so its exception goes up to Sub_DbOptimiz, which logs it.
    ''' </summary>
    Private Sub Sub_DbOptimiz_Corect(ByVal pObjDbConnPara As Lib_DB.grObjDbConn_Para, ByVal pBlnFlg As Boolean)
        Dim blnRet As Boolean
        Dim oleCmd As OleDbCommand

        oleCmd = pObjDbConnPara.OleConn.CreateCommand()
        oleCmd.Connection = pObjDbConnPara.OleConn
        oleCmd.Transaction = pObjDbConnPara.OleConn.BeginTransaction()

        Try
            If pBlnFlg = True Then
                blnRet = prVcDb.Fnc_DbOptimiz_Delete(oleCmd)
            Else
                blnRet = prVcDb.Fnc_DbOptimiz_Insert(oleCmd)
            End If
            ' A False result rolls back the whole pass and shows E013, so no partial change is
            ' kept.
            If blnRet Then
                oleCmd.Transaction.Commit()
            Else
                oleCmd.Transaction.Rollback()
                prVcDb.Sub_LM_Message("E013", "", "")
            End If

            oleCmd.Dispose()
            ' Clearing the variable keeps the Finally from disposing the command a second time.
            oleCmd = Nothing
        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
            ' Rollback happens only while the command still exists, that is, when the exception
            ' came before the normal dispose.
            If Not (oleCmd Is Nothing) Then oleCmd.Transaction.Rollback()
        Finally
            If Not (oleCmd Is Nothing) Then
                oleCmd.Dispose()
                oleCmd = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Every row read overwrites the same fields, so the last row wins. If there are no rows,
    ''' pObjPara is unchanged and an empty grRetSet comes back. Most settings go into the ByRef
    ''' pObjPara; TREI and the X/Y position go into the returned grRetSet.
    ''' </summary>
    Public Function Fnc_GetUserInfo(ByVal pObjDbConnPara As Lib_DB.grObjDbConn_Para, ByRef pObjPara As Class1.grParaSet) As Class1.grRetSet
        Dim oleReader As OleDbDataReader
        Try
            Try
                Fnc_GetUserInfo = New Class1.grRetSet
                oleReader = prVcDb.Fnc_LD_Select(pObjDbConnPara, prVcDb.Fnc_SQLSelectGetUserInfo)
                While oleReader.Read()
                    'ユーザー情報セット
                    With Fnc_GetUserInfo
                        pObjPara.StrBackGrfFileName = prVcDb.Fnc_LD_NullToStrSQL(oleReader("FILE_PASS"))
                        pObjPara.StrBackGrf_CName = prVcDb.Fnc_LD_NullToStrSQL(oleReader("C_NAME"))
                        ' The alpha values and the X/Y position are assigned without the null
                        ' helper. With Option Strict Off they convert implicitly, and a DBNull
                        ' would throw into the inner Catch, leaving only the fields set before it.
                        pObjPara.IntColorValue = oleReader("ALPHA_FLG")
                        pObjPara.IntColorValue2 = oleReader("ALPHA_FLG2")
                        pObjPara.StrColorToday = prVcDb.Fnc_LD_NullToStrSQL(oleReader("COLOR_DATE01FLG"))
                        pObjPara.StrColorSat = prVcDb.Fnc_LD_NullToStrSQL(oleReader("COLOR_DATE02FLG"))
                        pObjPara.StrColorSun = prVcDb.Fnc_LD_NullToStrSQL(oleReader("COLOR_DATE03FLG"))
                        pObjPara.StrColorWee = prVcDb.Fnc_LD_NullToStrSQL(oleReader("COLOR_DATE04FLG"))
                        pObjPara.StrColorHor = prVcDb.Fnc_LD_NullToStrSQL(oleReader("COLOR_DATE05FLG"))
                        pObjPara.StrDay01 = prVcDb.Fnc_LD_NullToStrSQL(oleReader("DAY_01"))
                        pObjPara.StrDay02 = prVcDb.Fnc_LD_NullToStrSQL(oleReader("DAY_02"))
                        pObjPara.StrWeekFarst = prVcDb.Fnc_LD_NullToStrSQL(oleReader("WEEK_FARST"))
                        .StrTREI = oleReader("TREI").ToString()
                        .IntX_PARA = oleReader("X_PARA")
                        .IntY_PARA = oleReader("Y_PARA")
                        ' The notify icon is made visible once for each row read, so it stays
                        ' hidden when the query returns nothing.
                        pObjPara.ObjNotifyIcon.Visible = True
                        pObjPara.StrTopix = prVcDb.Fnc_LD_NullToStrSQL(oleReader("TOPIX_FLG"))
                        pObjPara.StrArerm = prVcDb.Fnc_LD_NullToStrSQL(oleReader("ARARM_FLG"))
                    End With
                End While
                oleReader.Close()
            Catch ex As Exception
                prVcDb.Sub_LF_LogOutPut(ex, "")
            End Try
        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Returns the C_NAME of the last row read. It returns "" when there are no rows or when an
    ''' error is logged.
    ''' </summary>
    Public Function Fnc_PicName(ByVal pObjDbConnPara As Lib_DB.grObjDbConn_Para, ByVal pStrPicNo As String) As String
        Dim oleReader As OleDbDataReader
        Fnc_PicName = ""
        Try
            oleReader = prVcDb.Fnc_LD_Select(pObjDbConnPara, prVcDb.Fnc_SQLPicName(pStrPicNo))
            While oleReader.Read()
                With Fnc_PicName
                    Fnc_PicName = prVcDb.Fnc_LD_NullToStrSQL(oleReader("C_NAME"))
                End With
            End While
            oleReader.Close()
        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try

    End Function

    ''' <summary>
    ''' Hands back an open reader that the caller must read and close. After a logged exception it
    ''' returns Nothing, and a caller that calls Read on it fails there.
    ''' </summary>
    Public Function Fnc_SelectLbl(ByVal pObjDbConnPara As Lib_DB.grObjDbConn_Para, ByVal pIntDay As Integer, ByVal pStrComboBox As String) As OleDbDataReader
        Dim oleReader As OleDbDataReader = Nothing
        Try
            oleReader = prVcDb.Fnc_LD_Select(pObjDbConnPara, prVcDb.Fnc_SQLSelectLbl(pIntDay, pStrComboBox))
            Return oleReader
        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        Finally
        End Try
        Return oleReader
    End Function

    ''' <summary>
    ''' Takes the file-name part before the first "_" (length 0 when there is none) and looks up a
    ''' name only when that part is 13 characters long. Characters 4 to 16, with underscores
    ''' removed, must also be numeric. For example, "ABC0123456789_123456.jpg" has the prefix
    ''' "ABC0123456789" and checks "012345678912", so the lookup key is "ABC01".
    ''' </summary>
    Public Sub Sub_PicName(ByVal pObjDbConnPara As Lib_DB.grObjDbConn_Para, ByRef pObjPara As Class1.grParaSet)
        Try
            pObjPara.StrBackGrf_CName = String.Empty
            Dim pIntStringCnt As Integer
            If InStr(pObjPara.StrBackGrfFileName, "_") = 0 Then
                pIntStringCnt = Len(Mid(pObjPara.StrBackGrfFileName, 1, InStr(pObjPara.StrBackGrfFileName, "_")))
            Else
                pIntStringCnt = Len(Mid(pObjPara.StrBackGrfFileName, 1, InStr(pObjPara.StrBackGrfFileName, "_") - 1))
            End If
            If pIntStringCnt = 13 And IsNumeric(Replace(Mid(pObjPara.StrBackGrfFileName, 4, 13), "_", "")) Then
                pObjPara.StrBackGrf_CName = Fnc_PicName(pObjDbConnPara, Left(pObjPara.StrBackGrfFileName, 5))
            End If
        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' A DATE of "00" means the date comes from Fnc_LB_GetWeekToDate, using the first and last
    ''' characters of FLG_JKN. Otherwise month/day/year text is built and converted implicitly.
    ''' After a logged exception, the function returns Date's default value.
    ''' </summary>
    Public Function Fnc_GetCalendarToDate(ByVal pOleReader As OleDbDataReader, ByVal pStrYYYY As String) As Date
        Dim strJKN As String
        Dim DteDate As Date
        Dim sngDou As Double
        Try
            If pOleReader("DATE").ToString = "00" Then
                strJKN = pOleReader("FLG_JKN").ToString
                DteDate = prVcDb.Fnc_LB_GetWeekToDate(pStrYYYY, pOleReader("MONTH"), Left(strJKN, 1), Right(strJKN, 1))
            Else
                DteDate = "#" & pOleReader("MONTH").ToString & "/" & pOleReader("DATE").ToString & "/" & pStrYYYY & "#"
            End If
            ' When FLG_ULU is "1", the month is kept and the day is recomputed. The base comes
            ' from TEMP01: the part after "|" for years 2100 to 2150, the part before it
            ' otherwise, and 23.2488 when TEMP01 is null.
            If pOleReader("FLG_ULU").ToString = "1" Then
                If prVcDb.Fnc_LB_IsNull(pOleReader("TEMP01")) Then
                    sngDou = 23.2488
                Else
                    Select Case DteDate.Year
                        Case 1980 To 2099
                            sngDou = Split(pOleReader("TEMP01").ToString, "|")(0)
                        Case 2100 To 2150
                            sngDou = Split(pOleReader("TEMP01").ToString, "|")(1)
                        Case Else
                            sngDou = Split(pOleReader("TEMP01").ToString, "|")(0)
                    End Select
                End If
                ' Day = Int(base + 0.242194 × (Y − 1980) − Int((Y − 1980) / 4)). For Y = 2024 with
                ' the default base: 23.2488 + 10.656536 − 11 = 22.905336, so day 22.
                DteDate = "#" & DteDate.Month.ToString & "/" _
                        & Int(sngDou + 0.242194 * (DteDate.Year - 1980) - Int((DteDate.Year - 1980) / 4)).ToString _
                        & "/" & DteDate.Year.ToString & "#"
            End If
            Fnc_GetCalendarToDate = DteDate
        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Adds the row's INDEX only when the date equals today or tomorrow at midnight and OUT_JKN is
    ''' "1". Calendar dates carry no time, so the equality test holds. Duplicate INDEX values are
    ''' not filtered.
    ''' </summary>
    Public Sub Sub_GetOshirase(ByVal pOleReader As OleDbDataReader, ByRef pObjCalendarIndex() As Double, ByVal pDteCarendarDate As Date)
        Dim IntCheckCnt As Integer
        Try
            If pDteCarendarDate = CDate(Format(Now, "#MM/dd/yyyy#")) Or _
               pDteCarendarDate = CDate(Format(Now.AddDays(1), "#MM/dd/yyyy#")) Then
                If pOleReader("OUT_JKN").ToString = "1" Then   'お知らせがある
                    If pObjCalendarIndex Is Nothing Then
                        IntCheckCnt = 0
                    Else
                        ' Appends after the last element. An array holding indexes 0..2 gets the
                        ' new value at 3, and a Nothing array becomes one element at 0. Being
                        ' ByRef, the grown array replaces the caller's.
                        IntCheckCnt = UBound(pObjCalendarIndex) + 1
                    End If
                    ReDim Preserve pObjCalendarIndex(IntCheckCnt)
                    pObjCalendarIndex(IntCheckCnt) = pOleReader("INDEX")
                End If
            End If
        Catch ex As Exception
            prVcDb.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    Public Sub Sub_GetNextMonthOshirase(ByRef pObjDbConnPara As Lib_DB.grObjDbConn_Para, ByVal pStrArerm As String, ByVal pStrYYYY As String, ByRef pObjCalendarIndex() As Double)
        Dim oleReader As OleDbDataReader = Nothing
        Try
            Dim DteDate As Date
            Try
                ' Only from the 28th of the month onward, this looks up rows for the month number
                ' of next month.
                If Now.Day >= 28 Then
                    oleReader = Fnc_SelectLbl(pObjDbConnPara, 1, Format(Now.AddMonths(1), "MM"))
                    While oleReader.Read()
                        DteDate = Fnc_GetCalendarToDate(oleReader, pStrYYYY)
                        ' When pStrArerm is "0", a row dated tomorrow is skipped. Every other row
                        ' goes through Sub_GetOshirase's today/tomorrow check.
                        If pStrArerm = "0" And DteDate = CDate(Format(Now.AddDays(1), "#MM/dd/yyyy#")) Then
                        Else
                            Sub_GetOshirase(oleReader, pObjCalendarIndex, DteDate)
                        End If
                    End While
                    oleReader.Close()
                End If
            Catch ex As Exception
                prVcDb.Sub_LF_LogOutPut(ex, "")
            End Try
        Finally
            ' Disposes the reader even when an exception skipped the Close above.
            If Not (oleReader Is Nothing) Then
                oleReader.Dispose()
                oleReader = Nothing
            End If
        End Try
    End Sub

End Class
