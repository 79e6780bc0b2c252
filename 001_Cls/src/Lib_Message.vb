' Turns short message codes into resource text and shows it to the user in message boxes; Lib_File
' inherits this class so logged errors use the same text. Fnc_LM_Err is the single lookup that
' both display methods call, and grStrMessageTitleName, when set, becomes the title of every box
' shown. Every member swallows its own exceptions, so a failed lookup or display yields an empty
' string or zero rather than an error.
Imports System.Windows.Forms

Public Class Lib_Message

    ''' <summary>
    ''' Caption for the message boxes; Nothing or empty leaves MsgBox to use its default title,
    ''' since VB compares both as equal to Nothing.
    ''' </summary>
    Public grStrMessageTitleName As String = Nothing

    ''/*************************************************************************************************/
    ''/* 機能    ：エラーコードよりエラーメッセージを返します。　　　　　　　　　　　　　　　　　　　　*/
    ''/* 引数    ：pStrErrNo:エラーコード　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* IN/OUT ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 戻り値  ：エラーメッセージ　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/* 備考     ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/*************************************************************************************************/
    Public Overridable Function Fnc_LM_Err(ByVal pStrErrNo As String) As String

        Dim FuncValueMes As String = ""
        Dim strError As String

        Try

            strError = ""

            ' Codes are matched exactly; any code not listed leaves strError empty, so callers get
            ' an empty string and a blank middle line in the box.
            Select Case pStrErrNo
                Case "E002"
                    strError = My.Resources.MESSAGE_E002
                Case "E003"
                    strError = My.Resources.MESSAGE_E003
                Case "E004"
                    strError = My.Resources.MESSAGE_E004
                Case "E005"
                    strError = My.Resources.MESSAGE_E005
                Case "E006"
                    strError = My.Resources.MESSAGE_E006
                Case "E007"
                    strError = My.Resources.MESSAGE_E007
                Case "E008"
                    strError = My.Resources.MESSAGE_E008
                Case "E011"
                    strError = My.Resources.MESSAGE_E011
                Case "E012"
                    strError = My.Resources.MESSAGE_E012
                Case "E013"
                    strError = My.Resources.MESSAGE_E013
                Case "E999"
                    strError = My.Resources.MESSAGE_E999
                Case "M001"
                    strError = My.Resources.MESSAGE_M001
                Case "M002"
                    strError = My.Resources.MESSAGE_M002
                Case "M003"
                    strError = My.Resources.MESSAGE_M003
                Case "M004"
                    strError = My.Resources.MESSAGE_M004
                Case "Q001"
                    strError = My.Resources.MESSAGE_Q001
                Case "Q002"
                    strError = My.Resources.MESSAGE_Q002
                Case "Q004"
                    strError = My.Resources.MESSAGE_Q004
                Case "Q006"
                    strError = My.Resources.MESSAGE_Q006
                Case "A001"
                    strError = My.Resources.MESSAGE_A001
                Case "A002"
                    strError = My.Resources.MESSAGE_A002
                Case "A003"
                    strError = My.Resources.MESSAGE_A003
                Case "A004"
                    strError = My.Resources.MESSAGE_A004
                Case "A005"
                    strError = My.Resources.MESSAGE_A005
                Case "A006"
                    strError = My.Resources.MESSAGE_A006
                Case "S002"
                    ' S002 alone joins two resources, the shared SXXX text and the S002 text, on
                    ' separate lines; Sub_LF_LogOutPut uses it when no VB error is pending.
                    strError = My.Resources.MESSAGE_SXXX + vbNewLine + My.Resources.MESSAGE_S002
                Case "S003"
                    strError = My.Resources.MESSAGE_S003
            End Select

            ' Any exception during the lookup is swallowed and the empty string is returned.
            FuncValueMes = strError

        Catch ex As Exception

        End Try

        Return FuncValueMes

    End Function

    ''/*************************************************************************************************/
    ''/* 機能    ：エラーコードよりエラーメッセージを返します。　　　　　　　　　　　　　　　　　　　　*/
    ''/* 引数    ：pStrErrNo:エラーコード　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/*          pStrMsg:メッセージ内容　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/*          pStrFuncName:メッセージを発生した関数名　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* IN/OUT ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 戻り値  ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/* 備考     ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/*************************************************************************************************/
    Public Overridable Sub Sub_LM_Message(ByVal pStrErrNo As String, _
                    Optional ByVal pStrFuncName As String = "", Optional ByVal pStrValue As String = "")


        ' Shows an OK-only box of three lines: the caller's function name, the looked-up text and
        ' the extra value; empty arguments leave those lines blank.
        Dim strError As String

        Try

            strError = Fnc_LM_Err(pStrErrNo)

            If grStrMessageTitleName = Nothing Then
                MsgBox(pStrFuncName + vbNewLine + strError + vbNewLine + pStrValue)
            Else
                MsgBox(pStrFuncName + vbNewLine + strError + vbNewLine + pStrValue, , grStrMessageTitleName)
            End If

        Catch ex As Exception

        End Try

    End Sub



    ''/*************************************************************************************************/
    ''/* 機能    ：エラーコードよりエラーメッセージを返します。　　　　　　　　　　　　　　　　　　　　*/
    ''/* 引数    ：pStrErrNo:エラーコード　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/*          pStrMsg:メッセージ内容　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/*          pStrFuncName:メッセージを発生した関数名　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* IN/OUT ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　*/
    ''/* 戻り値  ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/* 備考     ：　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　 */
    ''/*************************************************************************************************/
    Public Overridable Function Fnc_LM_Message(ByVal pStrErrNo As String, _
                    Optional ByVal pStrFuncName As String = "", Optional ByVal pStrValue As String = "") As Integer

        ' Holds the MsgBoxResult as an Integer; stays 0 if an exception occurs, which matches
        ' neither Yes (6) nor No (7).
        Dim FuncValueMes As Integer
        Dim strError As String

        Try

            strError = Fnc_LM_Err(pStrErrNo)

            If grStrMessageTitleName = Nothing Then
                ' Same three-line text as Sub_LM_Message but with Yes and No buttons, so callers
                ' compare the result against the Yes value before continuing.
                FuncValueMes = MsgBox(pStrFuncName + vbNewLine + strError + vbNewLine + pStrValue, MsgBoxStyle.YesNo)
            Else
                FuncValueMes = MsgBox(pStrFuncName + vbNewLine + strError + vbNewLine + pStrValue, MsgBoxStyle.YesNo, grStrMessageTitleName)
            End If

        Catch ex As Exception

        End Try

        Return FuncValueMes

    End Function


End Class
