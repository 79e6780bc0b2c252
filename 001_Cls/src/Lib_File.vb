' Wraps file and settings access for the program: Windows version checks, special-folder paths,
' appended text files, line-by-line reading, and ini-style key reads and writes through kernel32.
' Inheriting Lib_Message lets the error log take its message text from Fnc_LM_Err. Most members
' catch their own exceptions, pass them to Sub_LF_LogOutPut and return an empty or default value,
' so callers must treat an empty string or Nothing as failure. The log writer builds its folder
' from Fnc_LF_GetAppDataPath, so grStrApricationName and grStrOutLogFileName should be set before
' the first error is logged for the log to land in the intended place.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.IO

Public Class Lib_File
    Inherits Lib_Message

    ''' <summary>
    ''' Name of the error log file inside the app-data folder; when Nothing or empty (VB compares
    ''' both as equal to Nothing) the log goes to ERR_LOG.txt instead.
    ''' </summary>
    Public grStrOutLogFileName As String = Nothing
    ''' <summary>
    ''' Subfolder appended to the user's ApplicationData folder by Fnc_LF_GetAppDataPath; Nothing or
    ''' empty leaves the bare ApplicationData path, which the logger then writes into directly.
    ''' </summary>
    Public grStrApricationName As String = Nothing

    ''' <summary>
    ''' Reads one value from an ini-style file; each string is marshalled as UTF-16 and the
    ''' StringBuilder receives the text, limited to nSize characters.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="GetPrivateProfileString", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function GetPrivateProfileString( _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal lpApplicationName As String, _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal lpKeyName As String, _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal lpDefault As String, _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal lpReturnedString As StringBuilder, _
        ByVal nSize As UInteger, _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal lpFileName As String) As UInteger
    End Function

    ''' <summary>
    ''' Writes one key value to an ini-style file; a zero result means failure, which
    ''' Fnc_LF_WritePrivateProfileString turns into False.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="WritePrivateProfileString", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function WritePrivateProfileString( _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal lpApplicationName As String, _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal lpKeyName As String, _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal lpString As String, _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal lpFileName As String) As UInteger
    End Function

    ''/*************************************************************************************************/
    ''/* 機能    ：Vista以降のバージョンか判断します。　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 引数    ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* IN/OUT ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 戻り値  ：真：Vista以降のバージョン　偽：Vista以前のバージョン　　　　　　　　　　　　　　*/
    ''/* 備考     ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/*************************************************************************************************/
    Public Overridable Function Fnc_LF_IsVistaLater() As Boolean

        Dim osInfo As OperatingSystem = Environment.OSVersion

        ' The Windows NT family with major version 6 or higher counts as Vista or later; for
        ' example version 6.1 gives True and 5.1 gives False.
        If osInfo.Platform = PlatformID.Win32NT And osInfo.Version.Major >= 6 Then
            Return True
        End If

        Return False

    End Function


    ''/*************************************************************************************************/
    ''/* 機能    ：アプリフォルダ名を返します。（Vista以降用）　　　　　　　　　　　　　　　　　　　　*/
    ''/* 引数    ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* IN/OUT ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 戻り値  ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/* 備考     ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/*************************************************************************************************/
    Public Overridable Function Fnc_LF_GetAppDataPath(Optional ByVal pBlnAppPath As Boolean = False) As String

        Dim FuncValue As String = ""

        Try

            ' False, the default, gives the per-user data folder, e.g. grStrApricationName "Tool"
            ' yields "<ApplicationData>\Tool"; True gives the folder holding the executing
            ' assembly instead.
            If pBlnAppPath = False Then
                If grStrApricationName = Nothing Then
                    FuncValue = Fnc_LF_GetEnvironmentFolderPath(Environment.SpecialFolder.ApplicationData)
                Else
                    FuncValue = Fnc_LF_GetEnvironmentFolderPath(Environment.SpecialFolder.ApplicationData) + "\" + grStrApricationName
                End If
            Else
                FuncValue = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
            End If

        Catch ex As Exception
            ' On failure the error is logged and the empty string is returned; the log writer
            ' itself calls this method to find its folder.
            Call Sub_LF_LogOutPut(ex)
        End Try

        Return FuncValue

    End Function

    ''/*************************************************************************************************/
    ''/* 機能    ：システムフォルダ名を返します。（Vista以降用）　　　　　　　　　　　　　　　　　　　*/
    ''/* 引数    ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/*          ：列挙値　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* IN/OUT ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 戻り値  ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/* 備考     ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/*************************************************************************************************/
    Public Overridable Function Fnc_LF_GetEnvironmentFolderPath(ByVal pObjEnvironment As Environment.SpecialFolder) As String

        Dim FuncValue As String = ""

        Try

            ' Any exception from GetFolderPath is logged and the method returns the empty string.
            FuncValue = Environment.GetFolderPath(pObjEnvironment)

        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex)
        End Try

        Return FuncValue

    End Function


    ''/*************************************************************************************************/
    ''/* 機能    ：カレントディレクトリのフォルダ名を返します。　　　　　　　　　　　　　　　　　　　　*/
    ''/* 引数    ：pIntValue：配列数(表示したい階層数）　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/* IN/OUT ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 戻り値  ：フォルダ名　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/* 備考     ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/*************************************************************************************************/
    Public Overridable Function Fnc_LF_GetCurrentDirectoryName(Optional ByVal pIntValue As Integer = 0) As String

        Dim FuncValue As String = ""

        Try

            ' Example: a CurrentDirectory of C:\work\app\bin splits into {C:, work, app, bin} with
            ' UBound 3, so pIntValue 0 returns bin and 1 returns app; a path ending in a backslash
            ' such as C:\ has an empty last element.
            Dim str As String() = Nothing

            'カレントディレクトリを取得し、文字列を配列で返す
            str = Split(System.Environment.CurrentDirectory, "\")

            'フォルダ名を設定
            FuncValue = str(UBound(str) - pIntValue)

        Catch ex As Exception
            ' An index below zero or beyond the array, e.g. pIntValue 4 in the example above,
            ' raises an exception that is logged here, and the empty string is returned.
            Call Sub_LF_LogOutPut(ex)
        End Try

        Return FuncValue

    End Function


    ''/*************************************************************************************************/
    ''/* 機能    ：エラーログを出力します。　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 引数    ：Err         　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/*         ：FuncName　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/*         ：FuncValueMes　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* IN/OUT ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 戻り値  ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/* 備考     ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/*************************************************************************************************/
    Public Sub Sub_LF_LogOutPut(Optional ByRef pObjEx As System.Exception = Nothing, Optional ByVal pStrFuncValueMes As String = "")

        '変数宣言
        Dim intFileNumber As Integer
        ' Builds one block framed by asterisk lines holding a timestamp, Err.Number and message
        ' text, then appends it to the log file. No Try wraps this routine, so an error while
        ' writing the log reaches the caller.
        Dim strLogMessage As String

        'ファイル番号を取得
        intFileNumber = FreeFile()

        'ログ内容を取得
        strLogMessage = String.Empty

        'データ書き込み
        strLogMessage += "**************************************************" + vbNewLine
        ' Year, month and day are each followed by a label string from resources, so the date text
        ' depends on those resource values.
        strLogMessage += Now.ToString("yyyy" + My.Resources.Lbl_Yer + "MM" + My.Resources.Lbl_Month + "dd" + My.Resources.Lbl_Day + " HH:mm:ss") + vbNewLine
        ' Err.Number comes from the VB Err object, not from pObjEx; it selects the branch below,
        ' so a call with no pending Err writes the S002 text even when an exception is passed.
        strLogMessage += Err.Number & vbNewLine

        'ログ内容を作成
        If Err.Number = 0 Then
            ' With no pending error, the S002 resource text from Lib_Message and the caller's
            ' message text are logged.
            strLogMessage += Fnc_LM_Err("S002") + vbNewLine + pStrFuncValueMes + vbNewLine
        Else
            ' GetCurrentMethod here names this logging routine itself; the failing method appears
            ' in the exception's stack trace text that follows.
            strLogMessage += System.Reflection.MethodBase.GetCurrentMethod.Name

            strLogMessage += pObjEx.ToString
            strLogMessage += Err.Description + vbNewLine + pStrFuncValueMes + vbNewLine
        End If

        strLogMessage += "**************************************************" + vbNewLine

        '追加モードで開く
        ' The data folder is made first when it is missing, so the log can always be opened.
        Directory.CreateDirectory(Fnc_LF_GetAppDataPath())
        ' The file name is joined to the folder created just above; PrintLine then appends the
        ' block plus a line break, and FileClose releases the number taken from FreeFile.
        If grStrOutLogFileName = Nothing Then
            FileOpen(intFileNumber, Fnc_LF_GetAppDataPath() + "\ERR_LOG.txt", OpenMode.Append)
        Else
            FileOpen(intFileNumber, Fnc_LF_GetAppDataPath() + "\" + grStrOutLogFileName, OpenMode.Append)
        End If

        'データ書き込み
        PrintLine(intFileNumber, strLogMessage)

        'ファイルを閉じる
        FileClose(intFileNumber)

    End Sub

    ''/*************************************************************************************************/
    ''/* 機能    ：テキスト出力を行います。　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 引数    ：pStrFilePass：ディレクトリパス                                                      */
    ''/* IN/OUT ：pStrFileName: ファイル名　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 戻り値  ：pStrData：書き込み内容　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/* 備考     ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/*************************************************************************************************/
    Public Overridable Sub Sub_LF_TextBakup(ByVal pStrFilePass As String, ByVal pStrFileName As String, ByVal pStrData As String)

        '変数宣言
        Dim intFileNumber As Integer = FreeFile()
        ' Appends pStrData as one line to pStrFilePass\pStrFileName, creating the file when
        ' absent; the folder itself must already exist.
        Dim strLogMessage As String

        Try

            'ログ内容を取得
            strLogMessage = String.Empty

            'データ書き込み
            strLogMessage += pStrData

            '追加モードで開く
            FileOpen(intFileNumber, pStrFilePass + "\" + pStrFileName, OpenMode.Append)

            'データ書き込み
            PrintLine(intFileNumber, strLogMessage)

            'ファイルを閉じる
            FileClose(intFileNumber)

        Catch ex As Exception
            ' Open or write failures are logged, not raised, so the caller gets no signal that the
            ' text was not written.
            Call Sub_LF_LogOutPut(ex)
        End Try

    End Sub

    ''/*************************************************************************************************/
    ''/* 機能    ：テキストの読み込みを行います。　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 引数    ：pStrFilePass：読み込み対象のファイルパス                                                      */
    ''/* IN/OUT ：pStrFileName: ファイル名　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 戻り値  ：結果　　　　　　 */
    ''/* 備考     ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/*************************************************************************************************/
    Public Overridable Function Fnc_LF_TextRead(ByVal pStrFilePass As String, ByVal pStrFileName As String) As String()

        Dim FuncValue() As String

        Dim intFileNumber As Integer
        Dim intPos As Integer

        '空いているファイル番号を取得
        intFileNumber = FreeFile()

        intPos = 0
        ' Stays Nothing for an empty file, so the method returns Nothing rather than a zero-length
        ' array when there are no lines.
        Dim strRetBuffer() As String = Nothing

        Try

            'ファイルをInputモードで開く
            FileOpen(intFileNumber, pStrFilePass + "\" + pStrFileName, OpenMode.Input)

            'ループ
            Do Until EOF(intFileNumber)
                ' The array grows by one slot per line read; a three-line file ends with indices 0
                ' to 2 and intPos 3.
                ReDim Preserve strRetBuffer(intPos)
                'データ読み込み（1行分だけ）
                strRetBuffer(intPos) = LineInput(intFileNumber)
                intPos = intPos + 1
            Loop

            'ファイルを閉じる
            FileClose(intFileNumber)

            FuncValue = strRetBuffer


        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex)
            ' After an error, the error is logged and the lines read so far are returned, or
            ' Nothing if the open itself failed.
            Return strRetBuffer
        End Try

        Return FuncValue

    End Function

    ''/*************************************************************************************************/
    ''/* 機能    ：iniファイルの読み込みを行います。　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 引数    ：pStrUser:  　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/*          ：pStrKey　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/*          ：pStrBaseData　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/*          ：pStrFileName                                                      */
    ''/* IN/OUT ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 戻り値  ：プロファイルストリング　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/* 備考     ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/*************************************************************************************************/
    Public Overridable Function Fnc_LF_GetPrivateProfileString(ByVal pStrUser As String, ByVal pStrKey As String, _
                            ByVal pStrBaseData As String, ByVal pStrFileName As String) As String

        Dim FuncValue As String = ""
        ' Lib_Base supplies Fnc_LB_IsNull for the result check below; a new instance is made on
        ' each call.
        Dim objBase As Lib_Base = New Lib_Base

        ' The 1024-character buffer caps the value length, so longer values come back cut to fit;
        ' a missing key or file yields pStrBaseData through the API's default argument.
        Try
            'プロファイルストリングのバッファを確保
            Dim objStringBuilder As StringBuilder = New StringBuilder(1024)

            'プロファイルストリングの読み込み
            GetPrivateProfileString( _
                 pStrUser, _
                 pStrKey, _
                 pStrBaseData, _
                 objStringBuilder, _
                 CUInt(objStringBuilder.Capacity), _
                 pStrFileName)

            ' The read text is returned when Fnc_LB_IsNull reports False for it or it differs from
            ' pStrBaseData; otherwise pStrBaseData itself is returned.
            If objBase.Fnc_LB_IsNull(objStringBuilder.ToString) = False Or Not objStringBuilder.ToString = pStrBaseData Then
                FuncValue = objStringBuilder.ToString
            Else
                FuncValue = pStrBaseData
            End If

        Catch ex As Exception
            ' On exception the error is logged and the empty string is returned, not pStrBaseData.
            Call Sub_LF_LogOutPut(ex)
        End Try

        Return FuncValue

    End Function

    ''/*************************************************************************************************/
    ''/* 機能    ：iniファイルに書き込みを行います。　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 引数    ：pStrUser:  　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/*          ：pStrKey　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/*          ：pStrBaseData　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/*          ：pStrFileName                                                      */
    ''/* IN/OUT ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 戻り値  ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/* 備考     ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/*************************************************************************************************/
    Public Overridable Function Fnc_LF_WritePrivateProfileString(ByVal pStrUser As String, ByVal pStrKey As String, _
                            ByVal pStrBaseData As String, ByVal pStrFileName As String) As Boolean

        ' Holds the UInteger result of the API call, widened to Long.
        Dim objInt As Long

        Try
            ' Set to False first, so both a zero API result and an exception leave the method
            ' returning False.
            Fnc_LF_WritePrivateProfileString = False

            'プロファイルストリングの書き込み
            objInt = WritePrivateProfileString( _
                 pStrUser, _
                 pStrKey, _
                 pStrBaseData, _
                 pStrFileName)

            ' Only a nonzero API result counts as success.
            If objInt = 0 Then
            Else
                Fnc_LF_WritePrivateProfileString = True
            End If


        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex)
        End Try


    End Function

End Class
