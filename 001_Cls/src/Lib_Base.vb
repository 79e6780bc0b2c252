' Provides helpers for a Windows Forms application: byte-length and null checks, date-part
' extraction, keystroke filters for text boxes, colour lookup by code, file and process
' housekeeping, and readers for ListView and DataGridView selections. Nearly every method wraps
' its work in Try/Catch, passes any exception to Sub_LF_LogOutPut, then returns a default or
' preset fallback (0, False, an empty string, -1), so callers get no exception. Fnc_LB_GetYMD
' first reshapes its input through Fnc_LB_ConvYMD and only then parses it. The key-press filters
' are called from KeyPress handlers, act by setting e.Handled, and rely on Fnc_LB_IsHalf to decide
' which characters count as half-width. Apart from the Win32 imports and their constant the class
' holds no fields, so calls do not depend on each other's order.
Option Strict On
Option Explicit On

Imports System
Imports System.Text
Imports System.Windows.Forms
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Drawing.Printing

''' <summary>
''' Extends Lib_File. The logging and message routines called unqualified below (Sub_LF_LogOutPut,
''' Sub_LM_Message, Fnc_LM_Err) are not defined in this class. Every public member except
''' Sub_LB_WakeupWindow needs an instance.
''' </summary>
Public Class Lib_Base
    Inherits Lib_File

    ''' <summary>
    ''' These Win32 imports are used only by Sub_LB_WakeupWindow. Each takes a raw window handle
    ''' that the caller supplies, for example a Form's Handle.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Private Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function

    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Private Shared Function ShowWindowAsync( _
        ByVal hWnd As IntPtr, _
        ByVal nCmdShow As Integer) As Boolean
    End Function

    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Private Shared Function IsIconic(ByVal hWnd As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Show-window command that ShowWindowAsync uses to restore a minimized window to its previous
    ''' size and position.
    ''' </summary>
    Private Const SW_RESTORE As Integer = 9

    ''' <summary>
    ''' Restores the window only when IsIconic reports it minimized, then asks for it to become the
    ''' foreground window. The return values of both calls are ignored, so the caller gets no sign
    ''' of whether Windows honoured the request.
    ''' </summary>
    Public Shared Sub Sub_LB_WakeupWindow(ByVal hWnd As IntPtr)
        If IsIconic(hWnd) Then
            ' ShowWindowAsync posts the request and returns without waiting, so the restore may
            ' still be in progress when SetForegroundWindow runs.
            ShowWindowAsync(hWnd, SW_RESTORE)
        End If
        SetForegroundWindow(hWnd)
    End Sub

    ''' <summary>
    ''' インスタンスの破棄処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose()

    End Sub

    ' =================================================================================================
    ' Name    : Fnc_LB_LenB
    ' Function: 文字列のバイト数を返すメソッド
    ' Argument: pStrValue  :バイト数を取得する文字列 ※文字列を指定
    ' Return  : バイト数 ※数値
    ' =================================================================================================
    Public Function Fnc_LB_LenB(ByVal pStrValue As String) As Integer
        ' Counts the bytes the text takes in code page 932, then adds 2 more for each line feed,
        ' so every LF counts as 3 bytes in total. For example, a, b, LF, c gives 4 bytes from the
        ' encoding plus 2, returning 6. A Nothing argument makes GetByteCount throw; the error is
        ' logged and the function returns 0.
        Try

            ' Code page 932 is Shift_JIS, where half-width characters take 1 byte and full-width
            ' characters take 2.
            Dim intLenB As Integer = System.Text.Encoding.GetEncoding(932).GetByteCount(pStrValue)
            ' UBound of the split result equals the number of vbLf characters, because n
            ' separators give n+1 pieces. Text with no LF gives UBound 0 and adds nothing.
            intLenB += (UBound(Strings.Split(pStrValue, vbLf)) * 2)

            Return intLenB
        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
    End Function

    ' =================================================================================================
    ' Name    : Fnc_LB_IsNull
    ' Function: 指定された値が null 参照(Visual Basic では Nothing)、System.DBNull または空文字であるかを調べる
    ' Argument: pObjValue  :確認するオブジェクト
    ' Return  : True:Null・空 False:値あり
    ' =================================================================================================
    Public Function Fnc_LB_IsNull(ByRef pObjValue As Object) As Boolean
        ' Treats Nothing, DBNull, and any text that is empty or whitespace-only after Trim as
        ' null. Other objects are judged by their ToString, so the number 0 or a False value
        ' counts as having a value. The argument is ByRef but is never reassigned.
        Try

            If pObjValue Is Nothing Then Return True
            If IsDBNull(pObjValue) = True Then Return True
            If pObjValue Is String.Empty Then Return True
            ' Trim makes whitespace-only text, such as three spaces, also return True.
            If pObjValue.ToString.Trim = "" Then Return True

            Return False
        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
    End Function

    ' =================================================================================================
    ' Name    : Fnc_LB_IsNumeric
    ' Function: 値がテンキーの数値キーかどうか調べます
    ' Argument: pObjText   :確認する値
    ' Return  : ture もしくは false
    ' =================================================================================================
    Public Function Fnc_LB_IsNumeric(ByVal pObjText As Object) As Boolean
        ' Compares the argument's ToString with the Keys member names NumPad0 to NumPad9, so it
        ' expects a Keys value rather than a typed character. The character 5 or Keys.D5 returns
        ' False. A Nothing argument throws on ToString, is logged, and yields False.
        Try

            Select Case pObjText.ToString
                Case Keys.NumPad0.ToString _
                , Keys.NumPad1.ToString _
                , Keys.NumPad2.ToString _
                , Keys.NumPad3.ToString _
                , Keys.NumPad4.ToString _
                , Keys.NumPad5.ToString _
                , Keys.NumPad6.ToString _
                , Keys.NumPad7.ToString _
                , Keys.NumPad8.ToString _
                , Keys.NumPad9.ToString

                    Return True
            End Select

            Return False
        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
    End Function

    ' =================================================================================================
    ' Name    : Fnc_LB_IsDecimal
    ' Function: 小数かどうか調べるメソッド
    ' Argument: pDblValue :小数かどうかを確かめる数値
    ' Return  : True:小数 False:整数
    ' =================================================================================================
    Public Function Fnc_LB_IsDecimal(ByVal pDblValue As Double) As Boolean
        ' Int rounds toward negative infinity, so any fractional part leaves a non-zero
        ' difference. For example, 2.5 gives 2.5 - 2 = 0.5 and True, -1.5 gives -1.5 - (-2) = 0.5
        ' and True, and 3.0 gives 0 and False.
        Dim blnRet As Boolean = False
        Try

            If pDblValue - Int(pDblValue) <> 0 Then
                blnRet = True
            End If

        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
        Return blnRet
    End Function

    ' =================================================================================================
    ' Name    : Fnc_LB_DelChrCode
    ' Function: 改行・タブ等の制御コードを削除
    ' Argument: pObjValue : 制御コードを削除したい文字列
    ' Return  :文字列
    ' =================================================================================================
    Public Function Fnc_LB_DelChrCode(ByVal pObjValue As Object) As String
        ' The result starts empty, so a Nothing argument, whose ToString throws, returns an empty
        ' string after logging. Other control characters, such as form feed or NUL, are left in
        ' place.
        Dim strRet As String = ""
        Try
            Dim wrkStr As String

            ' Tab, CR and LF are removed.
            wrkStr = Strings.Replace(pObjValue.ToString, vbTab, "")
            wrkStr = Strings.Replace(wrkStr, vbCr, "")
            wrkStr = Strings.Replace(wrkStr, vbLf, "")
            strRet = wrkStr

        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
        Return strRet
    End Function

    ' =================================================================================================
    ' Name    : Fnc_LB_GetYMD
    ' Function: 引数の日付形式から指定した部分を返す
    ' Argument: pDteValue : 日付
    '         : pStrValue : 取得する部分用コード
    ' Return  : 対象にされた部分 ※文字列
    ' =================================================================================================
    Public Function Fnc_LB_GetYMD(ByVal pDteValue As Object, ByVal pStrValue As String) As String
        ' This conversion runs before the Try, so an exception from pDteValue.ToString, for
        ' example with a Nothing argument, is not caught here and reaches the caller.
        Dim strRet As String = Fnc_LB_ConvYMD(pDteValue.ToString)
        Dim dteValue As DateTime

        Try
            ' When the reshaped text does not parse as a date, Exit Try leaves strRet holding the
            ' reshaped text rather than an empty string, and that text is returned.
            If IsDate(strRet) = False Then Exit Try
            dteValue = CDate(strRet)

            ' Part codes are case-sensitive single letters. Y gives a four-digit year, M and D
            ' give a two-digit month and day, and any other code returns an empty string.
            Select Case pStrValue
                Case "Y"
                    strRet = Format(dteValue.Year, "0000")
                Case "M"
                    strRet = Format(dteValue.Month, "00")
                Case "D"
                    strRet = Format(dteValue.Day, "00")
                Case Else
                    strRet = String.Empty
            End Select

        Catch exp As Exception
            strRet = ""
            Call Sub_LF_LogOutPut(exp)
        End Try

        Return strRet
    End Function

    ' =================================================================================================
    ' Name    : Fnc_LB_ConvYMD
    ' Function: 引数の文字列を"#MM/DD/YYYY#"に変換した文字列にして返す
    ' Argument: pStrValue : 日付
    ' Return  : 対象にされた部分 ※文字列("#MM/DD/YYYY#")
    ' =================================================================================================
    Public Function Fnc_LB_ConvYMD(ByVal pStrValue As String) As String
        ' Once slashes are removed, the input is read as year, month and day digits: characters
        ' 1-4 become the year, 5-6 the month and 7-8 the day. These are rearranged into
        ' month/day/year between # signs. Input shorter than eight digits gives empty or partial
        ' parts, because Mid returns empty text past the end, and digits after the eighth are
        ' dropped.
        Dim strRet As String = ""
        Dim wrkStr As String

        Try
            wrkStr = Strings.Replace(pStrValue, "/", "")
            strRet = "#" & Mid(wrkStr, 5, 2) & "/" & Mid(wrkStr, 7, 2) & "/" & Left(wrkStr, 4) & "#"


        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try

        Return strRet
    End Function

    ''' <summary>
    ''' テキストボックスに入力される数値をチェックするメソッド
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Fnc_LB_NumInputPress(ByRef pObjText As TextBox, ByRef e As KeyPressEventArgs, ByVal pIntValue As Integer) As Integer
        ' Returns 0 normally and 1 only when an exception was logged. The effective result is
        ' whether e.Handled was set, which keeps the key out of the text box. pIntValue is both
        ' the selection length that triggers clearing and the byte limit for the text.
        Fnc_LB_NumInputPress = 0
        Try
            '****入力された数値をチェック****
            pObjText.Tag = pObjText.Text
            ' When exactly pIntValue characters are selected, the box is emptied before the key
            ' applies. A digit then becomes the new first character, and any other key, including
            ' Backspace and Enter, is suppressed.
            If pObjText.SelectionLength = pIntValue Then
                pObjText.Text = String.Empty
                If IsNumeric(e.KeyChar) = False Then
                    e.Handled = True
                    Exit Try
                End If
                Exit Try
            End If

            ' Enter and Backspace pass through without any length check.
            If e.KeyChar = vbCr Or e.KeyChar = vbBack Then Exit Try
            If IsNumeric(e.KeyChar.ToString) Then
                ' When some text is selected, the typed digit replaces it, so the length check is
                ' skipped and the digit is accepted.
                If pObjText.SelectedText <> "" Then Exit Try
                ' Uses the system default ANSI encoding, unlike the fixed code page 932 in
                ' Fnc_LB_LenB. With pIntValue 4, text 123 plus a digit gives 4 bytes and is
                ' accepted, while text 1234 plus a digit gives 5 bytes and is suppressed.
                If Text.Encoding.Default.GetByteCount(pObjText.Text & e.KeyChar.ToString) > pIntValue Then
                    e.Handled = True
                    Exit Try
                End If
            Else
                e.Handled = True
                Exit Try
            End If
        Catch exp As Exception
            Fnc_LB_NumInputPress = 1
            Call Sub_LF_LogOutPut(exp)
        End Try
    End Function

    ''' <summary>
    ''' テキストボックスに入力された数値が上限を超えていないかチェックするメソッド
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Fnc_LB_NumLimit(ByRef pObjText As TextBox, ByVal pIntLimit As Integer) As Integer
        ' Shows message E005 and returns 1 when the text's integer value exceeds pIntLimit;
        ' otherwise returns 0. A limit of zero or less turns the check off. Text that CInt cannot
        ' convert, such as an empty box or letters, throws, is logged, and returns 0. Decimals are
        ' rounded by CInt first, so with limit 12 the text 12.5 becomes 12 and passes.
        Fnc_LB_NumLimit = 0
        Try
            '****入力された数値をチェック****
            If pIntLimit > 0 Then
                If pIntLimit < CInt(pObjText.Text) Then
                    Call Sub_LM_Message("E005")
                    Return 1
                End If
            End If
        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
    End Function

    ''' <summary>
    ''' 指定パスのファイル存在確認をするメソッド
    ''' </summary>
    ''' <param name="pStrPassName">パス名</param>
    ''' <param name="pIntFlg">0:ディレクトリ 1:ファイル</param>
    ''' <returns>True or False</returns>
    ''' <remarks></remarks>
    Public Function Fnc_LB_IsDir(ByVal pStrPassName As String, Optional ByVal pIntFlg As Integer = 0) As Boolean
        ' pIntFlg 0 tests for a directory and any other value tests for a file, so a file path
        ' checked with flag 0 is reported as missing. Directory.Exists and File.Exists return
        ' False rather than throwing for empty or invalid paths.
        Dim bIsDir As Boolean = False
        Try

            Select Case pIntFlg
                Case 0
                    If Directory.Exists(pStrPassName) = True Then
                        bIsDir = True
                        Return bIsDir
                    End If
                Case Else
                    If File.Exists(pStrPassName) = True Then
                        bIsDir = True
                        Return bIsDir
                    End If
            End Select

        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
        Return bIsDir
    End Function


    ' =================================================================================================
    ' Name    : Fnc_LB_SetColor
    ' Function: 対象キーの色を返す
    ' Argument: pStrColorNo : キー
    ' Return  : 色
    ' =================================================================================================
    Public Function Fnc_LB_SetColor(ByVal pStrColorNo As String) As System.Drawing.Color

        ' Maps the three-digit codes 001 to 141 onto named System.Drawing colours in alphabetical
        ' order of name. Matching is an exact string comparison, so 1 or a code with spaces falls
        ' to Case Else and returns White, the same colour as code 138. Code 134 returns
        ' Transparent.
        Try

            Select Case pStrColorNo
                Case "001"
                    Return System.Drawing.Color.AliceBlue
                Case "002"
                    Return System.Drawing.Color.AntiqueWhite
                Case "003"
                    Return System.Drawing.Color.Aqua
                Case "004"
                    Return System.Drawing.Color.Aquamarine
                Case "005"
                    Return System.Drawing.Color.Azure
                Case "006"
                    Return System.Drawing.Color.Beige
                Case "007"
                    Return System.Drawing.Color.Bisque
                Case "008"
                    Return System.Drawing.Color.Black
                Case "009"
                    Return System.Drawing.Color.BlanchedAlmond
                Case "010"
                    Return System.Drawing.Color.Blue
                Case "011"
                    Return System.Drawing.Color.BlueViolet
                Case "012"
                    Return System.Drawing.Color.Brown
                Case "013"
                    Return System.Drawing.Color.BurlyWood
                Case "014"
                    Return System.Drawing.Color.CadetBlue
                Case "015"
                    Return System.Drawing.Color.Chartreuse
                Case "016"
                    Return System.Drawing.Color.Chocolate
                Case "017"
                    Return System.Drawing.Color.Coral
                Case "018"
                    Return System.Drawing.Color.CornflowerBlue
                Case "019"
                    Return System.Drawing.Color.Cornsilk
                Case "020"
                    Return System.Drawing.Color.Crimson
                Case "021"
                    Return System.Drawing.Color.Cyan
                Case "022"
                    Return System.Drawing.Color.DarkBlue
                Case "023"
                    Return System.Drawing.Color.DarkCyan
                Case "024"
                    Return System.Drawing.Color.DarkGoldenrod
                Case "025"
                    Return System.Drawing.Color.DarkGray
                Case "026"
                    Return System.Drawing.Color.DarkGreen
                Case "027"
                    Return System.Drawing.Color.DarkKhaki
                Case "028"
                    Return System.Drawing.Color.DarkMagenta
                Case "029"
                    Return System.Drawing.Color.DarkOliveGreen
                Case "030"
                    Return System.Drawing.Color.DarkOrange
                Case "031"
                    Return System.Drawing.Color.DarkOrchid
                Case "032"
                    Return System.Drawing.Color.DarkRed
                Case "033"
                    Return System.Drawing.Color.DarkSalmon
                Case "034"
                    Return System.Drawing.Color.DarkSeaGreen
                Case "035"
                    Return System.Drawing.Color.DarkSlateBlue
                Case "036"
                    Return System.Drawing.Color.DarkSlateGray
                Case "037"
                    Return System.Drawing.Color.DarkTurquoise
                Case "038"
                    Return System.Drawing.Color.DarkViolet
                Case "039"
                    Return System.Drawing.Color.DeepPink
                Case "040"
                    Return System.Drawing.Color.DeepSkyBlue
                Case "041"
                    Return System.Drawing.Color.DimGray
                Case "042"
                    Return System.Drawing.Color.DodgerBlue
                Case "043"
                    Return System.Drawing.Color.Firebrick
                Case "044"
                    Return System.Drawing.Color.FloralWhite
                Case "045"
                    Return System.Drawing.Color.ForestGreen
                Case "046"
                    Return System.Drawing.Color.Fuchsia
                Case "047"
                    Return System.Drawing.Color.Gainsboro
                Case "048"
                    Return System.Drawing.Color.GhostWhite
                Case "049"
                    Return System.Drawing.Color.Gold
                Case "050"
                    Return System.Drawing.Color.Goldenrod
                Case "051"
                    Return System.Drawing.Color.Gray
                Case "052"
                    Return System.Drawing.Color.Green
                Case "053"
                    Return System.Drawing.Color.GreenYellow
                Case "054"
                    Return System.Drawing.Color.Honeydew
                Case "055"
                    Return System.Drawing.Color.HotPink
                Case "056"
                    Return System.Drawing.Color.IndianRed
                Case "057"
                    Return System.Drawing.Color.Indigo
                Case "058"
                    Return System.Drawing.Color.Ivory
                Case "059"
                    Return System.Drawing.Color.Khaki
                Case "060"
                    Return System.Drawing.Color.Lavender
                Case "061"
                    Return System.Drawing.Color.LavenderBlush
                Case "062"
                    Return System.Drawing.Color.LawnGreen
                Case "063"
                    Return System.Drawing.Color.LemonChiffon
                Case "064"
                    Return System.Drawing.Color.LightBlue
                Case "065"
                    Return System.Drawing.Color.LightCoral
                Case "066"
                    Return System.Drawing.Color.LightCyan
                Case "067"
                    Return System.Drawing.Color.LightGoldenrodYellow
                Case "068"
                    Return System.Drawing.Color.LightGray
                Case "069"
                    Return System.Drawing.Color.LightGreen
                Case "070"
                    Return System.Drawing.Color.LightPink
                Case "071"
                    Return System.Drawing.Color.LightSalmon
                Case "072"
                    Return System.Drawing.Color.LightSeaGreen
                Case "073"
                    Return System.Drawing.Color.LightSkyBlue
                Case "074"
                    Return System.Drawing.Color.LightSlateGray
                Case "075"
                    Return System.Drawing.Color.LightSteelBlue
                Case "076"
                    Return System.Drawing.Color.LightYellow
                Case "077"
                    Return System.Drawing.Color.Lime
                Case "078"
                    Return System.Drawing.Color.LimeGreen
                Case "079"
                    Return System.Drawing.Color.Linen
                Case "080"
                    Return System.Drawing.Color.Magenta
                Case "081"
                    Return System.Drawing.Color.Maroon
                Case "082"
                    Return System.Drawing.Color.MediumAquamarine
                Case "083"
                    Return System.Drawing.Color.MediumBlue
                Case "084"
                    Return System.Drawing.Color.MediumOrchid
                Case "085"
                    Return System.Drawing.Color.MediumPurple
                Case "086"
                    Return System.Drawing.Color.MediumSeaGreen
                Case "087"
                    Return System.Drawing.Color.MediumSlateBlue
                Case "088"
                    Return System.Drawing.Color.MediumSpringGreen
                Case "089"
                    Return System.Drawing.Color.MediumTurquoise
                Case "090"
                    Return System.Drawing.Color.MediumVioletRed
                Case "091"
                    Return System.Drawing.Color.MidnightBlue
                Case "092"
                    Return System.Drawing.Color.MintCream
                Case "093"
                    Return System.Drawing.Color.MistyRose
                Case "094"
                    Return System.Drawing.Color.Moccasin
                Case "095"
                    Return System.Drawing.Color.NavajoWhite
                Case "096"
                    Return System.Drawing.Color.Navy
                Case "097"
                    Return System.Drawing.Color.OldLace
                Case "098"
                    Return System.Drawing.Color.Olive
                Case "099"
                    Return System.Drawing.Color.OliveDrab
                Case "100"
                    Return System.Drawing.Color.Orange
                Case "101"
                    Return System.Drawing.Color.OrangeRed
                Case "102"
                    Return System.Drawing.Color.Orchid
                Case "103"
                    Return System.Drawing.Color.PaleGoldenrod
                Case "104"
                    Return System.Drawing.Color.PaleGreen
                Case "105"
                    Return System.Drawing.Color.PaleTurquoise
                Case "106"
                    Return System.Drawing.Color.PaleVioletRed
                Case "107"
                    Return System.Drawing.Color.PapayaWhip
                Case "108"
                    Return System.Drawing.Color.PeachPuff
                Case "109"
                    Return System.Drawing.Color.Peru
                Case "110"
                    Return System.Drawing.Color.Pink
                Case "111"
                    Return System.Drawing.Color.Plum
                Case "112"
                    Return System.Drawing.Color.PowderBlue
                Case "113"
                    Return System.Drawing.Color.Purple
                Case "114"
                    Return System.Drawing.Color.Red
                Case "115"
                    Return System.Drawing.Color.RosyBrown
                Case "116"
                    Return System.Drawing.Color.RoyalBlue
                Case "117"
                    Return System.Drawing.Color.SaddleBrown
                Case "118"
                    Return System.Drawing.Color.Salmon
                Case "119"
                    Return System.Drawing.Color.SandyBrown
                Case "120"
                    Return System.Drawing.Color.SeaGreen
                Case "121"
                    Return System.Drawing.Color.SeaShell
                Case "122"
                    Return System.Drawing.Color.Sienna
                Case "123"
                    Return System.Drawing.Color.Silver
                Case "124"
                    Return System.Drawing.Color.SkyBlue
                Case "125"
                    Return System.Drawing.Color.SlateBlue
                Case "126"
                    Return System.Drawing.Color.SlateGray
                Case "127"
                    Return System.Drawing.Color.Snow
                Case "128"
                    Return System.Drawing.Color.SpringGreen
                Case "129"
                    Return System.Drawing.Color.SteelBlue
                Case "130"
                    Return System.Drawing.Color.Tan
                Case "131"
                    Return System.Drawing.Color.Teal
                Case "132"
                    Return System.Drawing.Color.Thistle
                Case "133"
                    Return System.Drawing.Color.Tomato
                Case "134"
                    Return System.Drawing.Color.Transparent
                Case "135"
                    Return System.Drawing.Color.Turquoise
                Case "136"
                    Return System.Drawing.Color.Violet
                Case "137"
                    Return System.Drawing.Color.Wheat
                Case "138"
                    Return System.Drawing.Color.White
                Case "139"
                    Return System.Drawing.Color.WhiteSmoke
                Case "140"
                    Return System.Drawing.Color.Yellow
                Case "141"
                    Return System.Drawing.Color.YellowGreen
                Case Else
                    Return System.Drawing.Color.White
            End Select

        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
    End Function


    ' =================================================================================================
    ' Name    : Fnc_LB_GetWeekToDate
    ' Function: 対象年月の第〇週〇曜日の日付を返す
    ' Argument: pIntYear    :年
    '         : pintMonth   :月
    '         : pIntWeekDay :第〇週
    '         : pIntWeekNum :曜日(1:日曜～7:土曜)
    ' Return  : 日付型
    ' =================================================================================================
    Public Function Fnc_LB_GetWeekToDate(ByVal pIntYear As Integer, ByVal pIntMonth As Integer, ByVal pIntWeekDay As Integer, ByVal pIntWeekNum As Integer) As DateTime
        Try
            ' pIntWeekDay carries the week ordinal and pIntWeekNum the weekday, from 1 (Sunday) to
            ' 7 (Saturday). The ordinal is copied because it may be raised by one below.
            Dim WeekDay As Integer = pIntWeekDay
            ' Builds the 1st of the month from text, so an invalid year or month makes DateValue
            ' throw. The error is logged and the default DateTime is returned.
            Dim dtmCurrentDay As DateTime = DateValue(pIntYear & "/" & pIntMonth & "/01")
            Dim intTmp As Integer

            ' intTmp is the offset from the 1st to the requested weekday inside the Sunday-started
            ' week that holds the 1st. It is negative when that weekday comes before the 1st.
            Select Case pIntWeekNum
                Case 1
                    intTmp = 0 - CInt(dtmCurrentDay.DayOfWeek)
                Case 2
                    intTmp = 1 - CInt(dtmCurrentDay.DayOfWeek)
                Case 3
                    intTmp = 2 - CInt(dtmCurrentDay.DayOfWeek)
                Case 4
                    intTmp = 3 - CInt(dtmCurrentDay.DayOfWeek)
                Case 5
                    intTmp = 4 - CInt(dtmCurrentDay.DayOfWeek)
                Case 6
                    intTmp = 5 - CInt(dtmCurrentDay.DayOfWeek)
                Case 7
                    intTmp = 6 - CInt(dtmCurrentDay.DayOfWeek)
                Case Else
                    ' A weekday outside 1 to 7 leaves the function without assigning a result, so
                    ' it returns the default DateTime.
                    Exit Try
            End Select

            ' DayOfWeek runs from Sunday (0) to Saturday (6). When the requested weekday comes before
            ' the 1st's, its first occurrence is in the next week, so one more week is added.
            If CInt(dtmCurrentDay.DayOfWeek) > pIntWeekNum - 1 Then WeekDay += 1

            ' Adds whole weeks to the offset. If the 1st is a Wednesday (DayOfWeek 3) and
            ' pIntWeekNum is 2 (Monday), intTmp is 1 - 3 = -2. With pIntWeekDay 1 the result is
            ' -2 + 7 = 5 days after the 1st, which is the 6th, the first Monday.
            intTmp = ((WeekDay - 1) * 7) + intTmp

            ' Nothing checks that the result stays within the month. Asking for a fifth occurrence
            ' when only four exist returns a date in the following month.
            Fnc_LB_GetWeekToDate = dtmCurrentDay.AddDays(intTmp)

        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
    End Function

    ''' <summary>
    ''' 該当パスのファイルがあれば削除するメソッド
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Sub_LB_FileKill(ByVal pStrPath As String, ByVal pIntFileAttribute As FileAttribute)
        ' Dir returns an empty string when nothing matches the path and attribute filter, so Kill
        ' runs only when at least one entry matched. Dir keeps one shared search state, so this
        ' call resets any Dir enumeration a caller had in progress.
        Try

            If Dir(pStrPath, pIntFileAttribute).CompareTo("") <> 0 Then
                Kill(pStrPath)
            End If

        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
    End Sub

    ''' <summary>
    ''' Asks each process with the given name to close by sending a close message to its main
    ''' window, then waits up to 10 seconds for each in turn. Returns True when none were running or
    ''' when at least one has exited after its wait. Processes without a main window ignore
    ''' CloseMainWindow and are not forced to end.
    ''' </summary>
    Public Function Fnc_LB_ProcessKill(ByVal pStrProcessName As String) As Boolean
        Dim blnRet As Boolean = False

        Try

            Dim objProcess() As Process
            objProcess = Process.GetProcessesByName(pStrProcessName)
            If objProcess.Length = 0 Then
                blnRet = True
                Exit Try
            End If

            For Each p As Process In objProcess
                p.CloseMainWindow()
                ' Each wait blocks the calling thread for up to 10000 ms, so the waits for several
                ' slow processes add up.
                p.WaitForExit(10000)
                If p.HasExited Then
                    blnRet = True
                End If
            Next

        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try

        Return blnRet
    End Function

    ''' <summary>
    ''' Scans from the top and returns the index of the first selected item. If no item is selected,
    ''' or an exception is logged, the function ends without a Return and yields Integer's default
    ''' of 0, which is also the index of the first item.
    ''' </summary>
    Public Function Fnc_LB_GetListVewIndex(ByVal pObjList As ListView) As Integer
        Try

            Dim i As Integer
            For i = 0 To pObjList.Items.Count - 1
                If pObjList.Items(i).Selected Then
                    Return i
                End If
            Next

        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
    End Function

    ''' <summary>
    ''' Turns the label into a cut-out in the shape of its text. Only the area covered by the glyph
    ''' outlines stays part of the control, and that area is painted in the former fore colour, so
    ''' the surroundings show between the letters.
    ''' </summary>
    Public Sub Sub_LB_LblTransmission(ByRef pObjSender As Label, ByVal pStrMes As String)

        Dim gp As New System.Drawing.Drawing2D.GraphicsPath

        Try

            With pObjSender

                .Text = pStrMes
                ' AutoSize is switched on briefly so the label measures the message, then the
                ' measured size is fixed so later layout does not change it.
                .AutoSize = True

                Dim lbl_Wth As Integer = .Width
                Dim lbl_Hgt As Integer = .Height

                .AutoSize = False
                .Size = New System.Drawing.Size(lbl_Wth, lbl_Hgt)

                ' The outline is built at the font size multiplied by 1.38, starting at the
                ' label's top-left corner with typographic formatting. Any outline that extends
                ' past the fixed size falls outside the control and is not shown.
                gp.AddString(pStrMes, .Font.FontFamily, .Font.Style, .Font.Size * 1.38F, New Drawing.Point(0, 0), System.Drawing.StringFormat.GenericTypographic)

                ' The previous Region is disposed only after the new one has replaced it, so the
                ' label never refers to a disposed region.
                Dim OldRegion As Region = .Region
                .Region = New Region(gp)
                If OldRegion IsNot Nothing Then OldRegion.Dispose()
                ' BackColor takes the fore colour because the text is cleared next. What remains
                ' visible is the text-shaped region filled with the background, which gives the
                ' letters their colour.
                .BackColor = .ForeColor
                .Text = Nothing

            End With


        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)

        Finally
            ' The path is disposed on every path out, because the Region built from it does not
            ' need the path afterwards.
            gp.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Error Message Method You Control Target
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Sub_LB_MsgSakana(ByVal pStrErrNo As String, ByRef pObjControal As Label, Optional ByVal pStrValue As String = "")
        Dim strMsg As String

        Try
            ' Looks up the message text for pStrErrNo and shows it on the label under a first line
            ' SAKANA, with the optional value as a third line. It then makes the label visible and
            ' writes the same text to the log with no exception object.
            strMsg = Fnc_LM_Err(pStrErrNo)
            pObjControal.Text = "SAKANA" & vbCrLf & strMsg & vbCrLf & pStrValue
            pObjControal.Visible = True
            Call Sub_LF_LogOutPut(Nothing, pObjControal.Text)
        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
    End Sub

    ''' <summary>
    ''' Get a DateGridView Selected Index Number Array
    ''' </summary>
    ''' <param name="pObjDataGridView">DateGridView</param>
    ''' <param name="pIntSelectFlg">0:Row Base 1:Checbox Base</param>
    ''' <returns>RowIndex Array</returns>
    ''' <remarks></remarks>
    Public Function Fnc_LB_DgvSelectIndex(ByVal pObjDataGridView As DataGridView, Optional ByVal pIntSelectFlg As Integer = 0) As Integer()
        Dim RowIdx As Integer
        Dim SelectIdxCnt As Integer
        Dim dgvSelectIdx() As Integer = Nothing
        Try

            ' Returns row indexes in order from top to bottom. Slot 0 is preset to -1, so when no
            ' row qualifies the result is a one-element array holding -1. The first match
            ' overwrites that slot, so a found row never leaves -1 behind.
            ReDim Preserve dgvSelectIdx(SelectIdxCnt)
            dgvSelectIdx(SelectIdxCnt) = -1
            Select Case pIntSelectFlg
                Case 0
                    For RowIdx = 0 To pObjDataGridView.RowCount - 1
                        ' Mode 0 tests whether the cell in column 0 is selected.
                        If pObjDataGridView(0, RowIdx).Selected = True Then
                            ' ReDim Preserve grows the array one slot per match and keeps earlier
                            ' indexes. With rows 2 and 5 selected the result is {2, 5}.
                            ReDim Preserve dgvSelectIdx(SelectIdxCnt)
                            dgvSelectIdx(SelectIdxCnt) = RowIdx
                            SelectIdxCnt += 1
                        End If
                    Next
                Case Else
                    For RowIdx = 0 To pObjDataGridView.RowCount - 1
                        ' In modes other than 0, column 0's value is read as a check box. CBool
                        ' turns Nothing into False but throws on DBNull or non-Boolean text; that
                        ' exception is logged and the function returns Nothing.
                        If CBool(pObjDataGridView(0, RowIdx).Value) = True Then
                            ReDim Preserve dgvSelectIdx(SelectIdxCnt)
                            dgvSelectIdx(SelectIdxCnt) = RowIdx
                            SelectIdxCnt += 1
                        End If
                    Next
            End Select
            ' The result is assigned before Erase runs. Erase clears only the local variable, so
            ' the array already handed back as the result survives.
            Fnc_LB_DgvSelectIndex = dgvSelectIdx
            'Clear Array
            Erase dgvSelectIdx

        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
    End Function

    ''' <summary>
    ''' Get ListView Selected Index Number Array
    ''' </summary>
    ''' <param name="pObjListView">ListView</param>
    ''' <returns>IndexNo Array</returns>
    ''' <remarks></remarks>
    Public Function Fnc_LB_LsvSelectIndex(ByVal pObjListView As ListView) As Object
        Dim ListIdx As Integer
        Dim SelectIdxCnt As Integer
        Dim lsvSelectIdx() As Integer = Nothing
        Try
            ' Works like Fnc_LB_DgvSelectIndex over ListView items but returns the Integer array
            ' boxed as Object, so callers must cast it. {-1} means nothing is selected, and
            ' Nothing means an exception was logged.
            ReDim Preserve lsvSelectIdx(SelectIdxCnt)
            lsvSelectIdx(SelectIdxCnt) = -1
            For ListIdx = 0 To pObjListView.Items.Count - 1
                If pObjListView.Items(ListIdx).Selected = True Then
                    ReDim Preserve lsvSelectIdx(SelectIdxCnt)
                    lsvSelectIdx(SelectIdxCnt) = ListIdx
                    SelectIdxCnt += 1
                End If
            Next
            Fnc_LB_LsvSelectIndex = lsvSelectIdx
            Erase lsvSelectIdx

        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
    End Function
#Region "キーイベント"
    ''' <summary>
    ''' 数値入力専用テキスト
    ''' <para>EventArgs=e Member Name=KeyPress</para>
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub Sub_LB_CboNum_KeyPress(ByRef e As KeyPressEventArgs)
        Try

            ' Enter becomes a Tab key press so focus moves to the next control, and the Enter
            ' itself is left unhandled. Digits and Backspace pass, and every other key is
            ' suppressed.
            If e.KeyChar = vbCr Then
                SendKeys.Send("{TAB}")
                e.Handled = False
                Exit Try
            End If

            If IsNumeric(e.KeyChar) = True Or e.KeyChar = vbBack Then
                '数値またはバックスペースは許可
                e.Handled = False
            Else
                '数値以外は入力とみなすことができない
                e.Handled = True
            End If
        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
    End Sub

    ''' <summary>
    ''' テキストボックス限定入力可能
    ''' <para>EventArgs=e Member Name=KeyPress</para>
    ''' </summary>
    ''' <param name="e">キーが入力された場合の処理デリゲイト</param>
    ''' <param name="pIntNumChekFlg">英数字チェックフラグ 0:英数字両用 1:数値限定 2:実数値 3:カンマを含んだ数値 4:マイナスを含んだ数値 その他:英数字(全角は制限しない)</param>
    ''' <remarks></remarks>
    Public Sub Sub_LB_Txt_KeyPress(ByRef e As KeyPressEventArgs, Optional ByVal pIntNumChekFlg As Integer = 0, Optional ByVal pStrInputData As String = "")
        Try

            ' pStrInputData is treated as the text already in the box. Modes 2 to 4 count its
            ' characters to cap the length and to allow a single decimal point or minus sign. As
            ' in the other filter, Enter becomes Tab and is not suppressed.
            If e.KeyChar = vbCr Then
                SendKeys.Send("{TAB}")
                e.Handled = False
                Exit Try
            End If

            Select Case pIntNumChekFlg
                Case 0
                    '英数字
                    'バックスペースは許可
                    If e.KeyChar = vbBack Then
                        e.Handled = False

                        '入力が半角の場合
                    ElseIf Fnc_LB_IsHalf(e.KeyChar) = True Then
                        '英数字でない場合
                        If Strings.Asc(e.KeyChar) >= 33 AndAlso Strings.Asc(e.KeyChar) <= 47 Then
                            e.Handled = True
                        ElseIf Strings.Asc(e.KeyChar) >= 58 AndAlso Strings.Asc(e.KeyChar) <= 64 Then
                            e.Handled = True
                        ElseIf Strings.Asc(e.KeyChar) >= 91 AndAlso Strings.Asc(e.KeyChar) <= 96 Then
                            e.Handled = True
                        ElseIf Strings.Asc(e.KeyChar) >= 123 AndAlso Strings.Asc(e.KeyChar) <= 126 Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If

                    Else
                        '入力が全角の場合
                        e.Handled = True
                    End If
                Case 1
                    '数値のみ
                    'バックスペースは許可
                    If e.KeyChar = vbBack Then
                        e.Handled = False

                        '数値は許可
                    ElseIf IsNumeric(e.KeyChar) = True Then
                        e.Handled = False
                    Else
                        e.Handled = True
                    End If
                Case 2
                    '***** 実数値の場合の入力処理
                    'バックスペースは許可
                    If e.KeyChar = vbBack Then
                        e.Handled = False
                    ElseIf InStr(pStrInputData, ".") = 0 And e.KeyChar = "." Then
                        e.Handled = False

                        '数値は許可
                    ElseIf IsNumeric(e.KeyChar) = True Then
                        ' Digits are refused once the text without its point already has 4
                        ' characters. For example, 12.3 strips to 123 (length 3) and a digit is
                        ' accepted, while 123.4 strips to 1234 (length 4) and the next digit is
                        ' refused. The check uses the existing text, not the caret position or
                        ' selection.
                        If Strings.Len(Strings.Replace(pStrInputData, ".", "")) > 3 Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If
                    Else
                        e.Handled = True
                    End If
                Case 3
                    '***** カンマを含んだ数値の場合の入力処理
                    'バックスペースは許可
                    If e.KeyChar = vbBack Then
                        e.Handled = False
                        '数値は許可
                    ElseIf IsNumeric(e.KeyChar) = True Then
                        ' Commas in the existing text are not counted. Digits stop once 12 other
                        ' characters are present; for example, 123,456,789,012 strips to 12 digits
                        ' and blocks any further digit.
                        If Strings.Len(Strings.Replace(pStrInputData, ",", "")) > 11 Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If
                    Else
                        e.Handled = True
                    End If
                Case 4
                    '***** マイナスを含んだ数値の場合の入力処理
                    'バックスペースは許可
                    If e.KeyChar = vbBack Then
                        e.Handled = False
                    ElseIf InStr(pStrInputData, "-") = 0 And e.KeyChar = "-" Then
                        e.Handled = False
                        '数値は許可
                    ElseIf IsNumeric(e.KeyChar) = True Then
                        If Strings.Len(Strings.Replace(pStrInputData, "-", "")) > 9 Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If
                    Else
                        e.Handled = True
                    End If
                Case Else

                    ' Uses the same symbol filter as mode 0. Characters of more than one UTF-8
                    ' byte fall through every branch and keep their incoming Handled value, so
                    ' full-width input is not restricted.
                    If e.KeyChar = vbBack Then
                        e.Handled = False
                        '入力が半角の場合
                    ElseIf Fnc_LB_IsHalf(e.KeyChar) = True Then
                        '英数字でない場合
                        If Strings.Asc(e.KeyChar) >= 33 AndAlso Strings.Asc(e.KeyChar) <= 47 Then
                            e.Handled = True
                        ElseIf Strings.Asc(e.KeyChar) >= 58 AndAlso Strings.Asc(e.KeyChar) <= 64 Then
                            e.Handled = True
                        ElseIf Strings.Asc(e.KeyChar) >= 91 AndAlso Strings.Asc(e.KeyChar) <= 96 Then
                            e.Handled = True
                        ElseIf Strings.Asc(e.KeyChar) >= 123 AndAlso Strings.Asc(e.KeyChar) <= 126 Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If
                    End If
            End Select

        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
    End Sub

    ''' <summary>
    ''' 文字列が半角文字かを返すメソッド
    ''' </summary>
    ''' <param name="pStrSrc">対象文字列</param>
    ''' <returns>文字列が半角ならTrue,全角ならFalseを返す</returns>
    ''' <remarks></remarks>
    Public Function Fnc_LB_IsHalf(ByVal pStrSrc As String) As Boolean
        Try

            ' Counts UTF-8 bytes, so True means the string is exactly one character from U+0000 to
            ' U+007F. Empty strings, longer strings such as ab, and wider characters return False.
            ' A Nothing argument throws, is logged, and returns the preset False.
            Fnc_LB_IsHalf = False

            Dim len As Integer = UTF8Encoding.UTF8.GetByteCount(pStrSrc)
            If len = 1 Then
                Return True
            Else
                Return False
            End If
        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Returns the index of the first element that matches pStrGetData, or -1. Mode 0 compares
    ''' StrData01 with the search text as integers, so 007 matches 7. An element whose StrData01
    ''' CInt cannot convert throws and is logged, and -1 is returned even if a later element would
    ''' match. Other modes compare StrData02 as exact strings.
    ''' </summary>
    Public Function Fnc_LB_GetNumber(ByVal pObjData() As Lib_DB.grObjValue1, ByVal pStrGetData As String, Optional ByVal pIntGetFlg As Integer = 0) As Integer
        '----------変数宣言----------
        Dim intIdx As Integer
        Dim intRoop As Integer

        Try
            ' Set inside the Try before any lookup, so every failure path returns -1, including a
            ' Nothing array whose UBound throws. An empty array has UBound -1, so its loop never
            ' runs.
            intIdx = -1

            Select Case pIntGetFlg
                Case 0
                    '----------データ取得----------
                    For intRoop = 0 To UBound(pObjData)

                        If CInt(pObjData(intRoop).StrData01) = CInt(pStrGetData) Then
                            intIdx = intRoop
                            ' Exit Try here and Exit For in the other mode both end the search at
                            ' the first match, so later duplicates are never examined.
                            Exit Try
                        End If
                    Next
                Case Else
                    '----------データ取得----------
                    For intRoop = 0 To UBound(pObjData)


                        If pObjData(intRoop).StrData02 = pStrGetData Then
                            intIdx = intRoop
                            Exit For
                        End If

                    Next
            End Select

        Catch exp As Exception
            Call Sub_LF_LogOutPut(exp)
        End Try

        Return intIdx
    End Function

End Class
