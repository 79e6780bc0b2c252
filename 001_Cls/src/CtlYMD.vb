' Lays out a year, month and day entry as three text boxes whose captions come from resources.
' Enter in any box sends a TAB keystroke to move on. Other keys go to the library filter, which is
' capped at 4, 2 and 2 digits. On focus loss, each box is zero-padded to its width. An empty box
' is either left empty, when InputEscapeAllZero is set, or filled with zeros.
Imports System.Windows.Forms
Public Class CtlYMD
    Inherits System.Windows.Forms.UserControl

    Private prLib_Base As New Lib_Base

    'ラベルは全てリソースで管理する
    Sub New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        LblYY.Text = My.Resources.Lbl_Yer
        LblMM.Text = My.Resources.Lbl_Month
        LblDD.Text = My.Resources.Lbl_Day

    End Sub

    '
    ' 年の Keypress イベント処理
    '   年は 4 桁。
    '
    Private Sub TxtYYYY_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtYYYY.KeyPress


        Try
            ' SendKeys queues a TAB, so focus moves to the next control; Handled stays False, so
            ' this handler does not suppress the Enter key itself.
            If e.KeyChar = ChrW(Keys.Enter) Then
                SendKeys.Send("{TAB}")
                e.Handled = False
            Else
                ' The last argument is the digit limit for the box, 4 for the year.
                Call prLib_Base.Fnc_LB_NumInputPress(TxtYYYY, e, 4)
            End If

        Catch ex As Exception
            ' A failure in the filter shows message E005 before logging the exception.
            Call prLib_Base.Sub_LM_Message("E005")
            Call prLib_Base.Sub_LF_LogOutPut(ex)

        End Try

    End Sub

    '
    ' 月の Keypress イベント処理
    '   月は 2 桁
    '
    Private Sub TxtMM_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMM.KeyPress
        ' Unlike the year handler, the Enter check runs outside the Try, so only the filter call
        ' reports E005.
        If e.KeyChar = ChrW(Keys.Enter) Then
            SendKeys.Send("{TAB}")
            e.Handled = False
            Exit Sub
        End If
        Try
            Call prLib_Base.Fnc_LB_NumInputPress(TxtMM, e, 2)
        Catch ex As Exception
            prLib_Base.Sub_LM_Message("E005")
            Call prLib_Base.Sub_LF_LogOutPut(ex)
        End Try
    End Sub


    '
    ' 日付の Keypress イベント
    '   日付は 2 桁
    '
    Private Sub TxtDD_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDD.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            SendKeys.Send("{TAB}")
            e.Handled = False
            Exit Sub
        End If
        Try
            Call prLib_Base.Fnc_LB_NumInputPress(TxtDD, e, 2)
        Catch ex As Exception
            prLib_Base.Sub_LM_Message("E005")
            Call prLib_Base.Sub_LF_LogOutPut(ex)
        End Try

    End Sub

    '
    ' 年の LostFocus イベント処理
    '
    Private Sub TxtYYYY_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtYYYY.LostFocus

        Try
            ' Empty text with InputEscapeAllZero set stays empty; otherwise empty becomes "0000",
            ' and "7" becomes "0007".
            If (TxtYYYY.Text = "") And _InputEscapeAllZero = True Then
                Exit Sub
            ElseIf TxtYYYY.Text = "" Then
                TxtYYYY.Text = "0000"
                ' Text that CInt cannot convert throws, is logged, and stays as typed; a
                ' five-digit value keeps all five digits.
                TxtYYYY.Text = Format(CInt(TxtYYYY.Text), "0000")
            Else
                TxtYYYY.Text = Format(CInt(TxtYYYY.Text), "0000")
            End If
        Catch ex As Exception
            Call prLib_Base.Sub_LF_LogOutPut(ex)
        End Try

    End Sub

    '
    ' 月の LostFocus イベント処理
    '
    Private Sub TxtMM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtMM.LostFocus
        Try
            ' Same rule as the year at width two: empty stays empty or becomes "00", and "3"
            ' becomes "03".
            If (TxtMM.Text = "") And _InputEscapeAllZero = True Then
                Exit Sub
            ElseIf TxtMM.Text = "" Then
                TxtMM.Text = "00"
                TxtMM.Text = Format(CInt(TxtMM.Text), "00")
            Else
                TxtMM.Text = Format(CInt(TxtMM.Text), "00")
            End If
        Catch ex As Exception
            Call prLib_Base.Sub_LF_LogOutPut(ex)

        End Try
    End Sub

    '
    ' 日付の LostFocus イベント処理
    '
    Private Sub TxtDD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDD.LostFocus
        Try
            ' Day follows the month rule: "9" becomes "09", and an empty box becomes "00" unless
            ' InputEscapeAllZero is set.
            If (TxtDD.Text = "") And _InputEscapeAllZero = True Then
                Exit Sub
            ElseIf TxtDD.Text = "" Then
                TxtDD.Text = "00"
                TxtDD.Text = Format(CInt(TxtDD.Text), "00")
            Else
                TxtDD.Text = Format(CInt(TxtDD.Text), "00")
            End If
        Catch ex As Exception
            Call prLib_Base.Sub_LF_LogOutPut(ex)
        End Try
    End Sub

    '0値を空表示とする
    '初期値 false
    Private _InputEscapeAllZero As Boolean
    ''' <summary>
    ''' The backing field starts as False, so empty boxes are zero-filled on focus loss unless this
    ''' is set to True.
    ''' </summary>
    Public Property InputEscapeAllZero() As Boolean
        Get
            Return _InputEscapeAllZero
        End Get
        Set(ByVal Value As Boolean)
            _InputEscapeAllZero = Value
        End Set
    End Property
End Class
