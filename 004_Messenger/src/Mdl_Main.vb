' Entry point that splits a pipe-separated command-line argument into the shared
' grObjCalendarIndex array. It then opens Form07 as a modal dialog only when no other process with
' the same name is running. The single Lib_DB created here is used for logging and is handed to
' the form, which disposes it.
Imports Cls

Module Mdl_Main

#Region "変数定数定義"
    ''' <summary>
    ''' Element 0 is the application name and element 1 the opacity value; the later elements are
    ''' calendar INDEX values read by Form07.
    ''' </summary>
    Public grObjCalendarIndex As Array '引き渡されたパラメータを処理する

    Private prStrProcName As String                                 'プロセス名

    Private prObjForm07 As Form07 = New Form07

#End Region

    <STAThread()> _
    Public Sub Main(ByVal CmdArgs() As String)

        Dim ObjLib_DB As New Lib_DB

        Try

            Dim MyStr As String = ""
            prStrProcName = Diagnostics.Process.GetCurrentProcess.ProcessName

            If CmdArgs.Length.CompareTo(0) = 1 Then

                ' Each argument must contain a pipe, and the first one without a pipe is logged
                ' and ends the program; when several arguments qualify, the last split replaces
                ' the earlier ones.
                For Each MyStr In CmdArgs
                    '「|」で分割された引数を持っている場合　の処理
                    If InStr(MyStr, "|") >= 1 Then
                        grObjCalendarIndex = Split(MyStr, "|")

                    Else
                        '引数が存在しない場合はエラー
                        Call ObjLib_DB.Sub_LF_LogOutPut(Nothing, String.Format("{0} :Imput Paramater Err", MyStr))
                        Exit Sub
                    End If
                Next MyStr

            Else
                Call ObjLib_DB.Sub_LF_LogOutPut(Nothing, String.Format("{0} :Nothing Calendar Paramater Command", MyStr))

                Exit Sub            '起動日数の指定がない場合はエラー
            End If

            '既に起動されているかどうか判断(既にあれば新しい分は起動しない)
            If UBound(Diagnostics.Process.GetProcessesByName(prStrProcName)) = 0 Then

                ' Opacity is derived from element 1: for 100, 100 / 2.64 = 37.88, which formats to
                ' "38" and gives 0.38 + 0.18 = 0.56.
                prObjForm07.Opacity = CDbl(Format(CInt(grObjCalendarIndex(1)) / 2.64, "0")) / 100 + 0.18
                ' The form is placed at fixed offsets from the right and bottom edges of the
                ' working area.
                prObjForm07.Location = New System.Drawing.Point( _
                                        System.Windows.Forms.SystemInformation.WorkingArea.Width - 436 _
                                       , System.Windows.Forms.SystemInformation.WorkingArea.Height - 230)

                If prObjForm07.WindowState <> FormWindowState.Minimized Then


                    prObjForm07.frLib_DB(ObjLib_DB)

                    prObjForm07.ShowDialog()

                End If

            End If

            prObjForm07.Refresh()

        Catch ex As Exception
            Call ObjLib_DB.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

End Module
