Imports System.IO
Imports Xunit

Public Class Form03Test
    <Fact>
    Public Sub PictureFromGrfFolderIsSaved()
        Dim Data As String = TestDb.NewDataFolder()
        Using Picture As New Bitmap(40, 30)
            Picture.Save(Path.Combine(Data, "grf", "sky.png"), Imaging.ImageFormat.Png)
        End Using
        Dim Db As New TestVcDb("Temp")
        ' OK closes the dialog, which disposes it after Show.
        Dim Form As New VcForm.Form03(Db.PpObjPara)
        Form.frLib_DB(Db)
        Form.Tag = "0"
        Form.Show()
        Form.Lsb_List.SelectedItem = "sky.png"
        Form.Btn_OK.PerformClick()
        Assert.True(Form.IsDisposed)
        Db.PpObjPara = Form.grPara
        Assert.Equal({"A001"}, Db.Codes)
        Assert.Equal("sky.png", Db.PpObjPara.StrBackGrfFileName)
        Assert.Equal("sky.png", TestDb.Sql("SELECT FILE_PASS FROM DAT_USER WHERE USER_NAME = 'Temp'"))
    End Sub
End Class
