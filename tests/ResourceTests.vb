Imports Xunit

Public Class ResourceTests
    <Fact>
    Public Sub MessagesAndLogStampComeFromTheResources()
        ' The E006 text only needs to contain 日付, while the VCE007 text is compared in full.
        Assert.Contains("日付", New Cls.Lib_DB().Fnc_LM_Err("E006"))
        Assert.Equal("カレンダーのバックアップファイルが見つかりません。", New VcForm.VcDb().Fnc_LM_Err("VCE007"))

        ' A GUID in the application name gives the log a folder of its own, which Finally deletes
        ' with everything in it.
        Dim Name As String = "ResourceTests" & Guid.NewGuid().ToString("N")
        Dim Folder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Name)
        Try
            Dim Db As New Cls.Lib_DB()
            Db.grStrApricationName = Name
            ' Err is cleared so no error left by earlier code is present when the log line is
            ' written.
            Err.Clear()
            Db.Sub_LF_LogOutPut(Nothing, "test")
            Dim Log As String = IO.File.ReadAllText(IO.Path.Combine(Folder, "ERR_LOG.txt"))
            Assert.Matches("\d{4}年\d{2}月\d{2}日 \d{2}:\d{2}:\d{2}", Log)
            Assert.Contains("システムメッセージ", Log)
        Finally
            IO.Directory.Delete(Folder, True)
        End Try
    End Sub
End Class
