' Extends the standard text box so that entering it selects all its text. Each key press is
' filtered by the shared library according to InputCheckValue and the current text. On losing
' focus, the text is reformatted for mode 2 (decimal padding) and mode 3 (comma grouping); the
' other modes leave it as typed. Formatting errors are logged, and the text stays as it was.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Runtime.InteropServices

<ToolboxItem(True)>
<ToolboxBitmap(GetType(TextBox))>
Public Class CmpTextBox
    Inherits System.Windows.Forms.TextBox

    'コンポーネントデザイナで必要です。
    Private components As System.ComponentModel.IContainer

    '注意: 以下のプロシージャはコンポーネント デザイナで必要です。
    'コンポーネント デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As IContainer)
        MyClass.New()

        If container IsNot Nothing Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'この呼び出しは、コンポーネント デザイナで必要です。
        InitializeComponent()

    End Sub

    'コンポーネントをクリーンアップする時に使うオーバーライドは dispose です。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "プロパティ"
    ''' <summary>
    ''' Mode selector used by both the key filter and LostFocus: 1 integer, 2 decimal, 3
    ''' comma-grouped, 4 date; any other value gets no LostFocus formatting.
    ''' </summary>
    Private _InputCheckValue As Integer

    Public Property InputCheckValue() As Integer
        Get
            Return _InputCheckValue
        End Get
        Set(ByVal Value As Integer)
            _InputCheckValue = Value
        End Set
    End Property
#End Region
    ' テキストボックスにフォーカスがある時の制御
    Private prLib_Base As New Lib_Base
    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        ' Selecting everything on entry means the first keystroke replaces the whole existing
        ' value.
        MyBase.SelectAll()
        MyBase.OnEnter(e)
    End Sub

    Private Sub CmpTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' The library receives the mode and the text as it is before this key is applied.
            Call prLib_Base.Sub_LB_Txt_KeyPress(e, _InputCheckValue, Me.Text)
        Catch ex As Exception
            Call prLib_Base.Sub_LF_LogOutPut(ex)
        End Try

    End Sub

    Private Sub CmpTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        Dim intReturn As Integer
        Select Case _InputCheckValue
            Case 1
                '整数入力
                '何もしない
            Case 2
                '小数入力
                Try

                    If prLib_Base.Fnc_LB_IsNull(Me.Text) Then Exit Select
                    ' InStr gives the 1-based position of the first point, or 0 if there is none;
                    ' that position selects the padding case below.
                    intReturn = InStr(Me.Text, ".")

                    If intReturn = 0 Then
                        ' Without a point: "5" becomes "5.00"; "05" becomes "0.50" and "12"
                        ' becomes "12.0"; a three-character value starting with zero, such as
                        ' "012", becomes "0.12"; every other length is left unchanged.
                        Select Case Len(Me.Text)
                            Case 1
                                Me.Text = Me.Text & ".00"

                            Case 2
                                If Strings.Left(Me.Text, 1) = "0" Then
                                    Me.Text = "0." & Strings.Right(Me.Text, 1) & "0"
                                Else
                                    Me.Text = Me.Text & ".0"
                                End If

                            Case 3
                                If Strings.Left(Me.Text, 1) = "0" Then _
                                    Me.Text = Strings.Left(Me.Text, 1) & "." & Mid(Me.Text, 2)
                        End Select
                    Else
                        ' With a point, only text of up to three characters is padded: ".5"
                        ' becomes "0.50", "5." becomes "5.00", "5.5" becomes "5.50", "12." becomes
                        ' "12.0". A lone "." makes CInt throw, which is logged.
                        If Len(Me.Text) <= 3 Then
                            Select Case intReturn
                                Case 1
                                    ' ".5" is first extended to ".50" so that Mid yields "50",
                                    ' which Format renders as "50", giving "0.50".
                                    If Len(Me.Text) = 2 Then Me.Text = Me.Text & "0"
                                    Me.Text = "0." & Format(CInt(Mid(Me.Text, 2)), "00")

                                Case 2
                                    If Len(Me.Text) = 2 Then
                                        Me.Text = Me.Text & "00"
                                    Else
                                        Me.Text = Me.Text & "0"
                                    End If

                                Case 3
                                    Me.Text = Me.Text & "0"

                            End Select
                        End If
                    End If

                Catch ex As Exception
                    Call prLib_Base.Sub_LF_LogOutPut(ex)
                End Try

            Case 3
                'コンマ編集
                Try
                    If prLib_Base.Fnc_LB_IsNull(Me.Text) Then Exit Select
                    ' Commas are removed before conversion so that re-formatting already grouped
                    ' text is stable: "1234567" and "1,234,567" both give "1,234,567", and "0"
                    ' stays "0" because of the final 0 placeholder; CLng rounds fractions, and
                    ' non-numeric text throws and is logged.
                    Me.Text = Format(CLng(Replace(Me.Text, ",", "")), "###,###,###,##0")
                Catch ex As Exception
                    Call prLib_Base.Sub_LF_LogOutPut(ex)
                End Try


            ' Date mode performs no formatting on focus loss.
            Case 4
                'YYYY/MM/DD チェック
                '未チェック

        End Select
    End Sub
End Class
