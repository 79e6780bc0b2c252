''' <summary>
''' One short example of the Cls library: a form with its three input controls, and Lib_Base (a
''' Lib_File and Lib_Message in turn) writing and reading an ini value, writing a log entry and
''' showing a message by its code.
''' </summary>
Public Class Example
    Inherits Form

    Private ReadOnly Base As New Cls.Lib_Base With {.grStrApricationName = "ClsExample"}
    Private ReadOnly Ymd As New Cls.CtlYMD With {.Location = New Point(12, 12)}
    ' Input kind 3: digits only, grouped with commas on leaving.
    Private ReadOnly Amount As New Cls.CmpTextBox With {.InputCheckValue = 3, .Location = New Point(12, 48), .Width = 120}
    Private ReadOnly Choice As New Cls.CmpComboBox With {.Location = New Point(12, 80)}
    Private ReadOnly Save As New Button With {.Text = "Save", .Location = New Point(12, 116)}

    Public Sub New()
        Text = "Cls example"
        ClientSize = New Size(240, 152)
        Choice.Items.AddRange({"Red", "Green", "Blue"})
        Controls.AddRange({Ymd, Amount, Choice, Save})
        IO.Directory.CreateDirectory(Base.Fnc_LF_GetAppDataPath())
        Amount.Text = Base.Fnc_LF_GetPrivateProfileString("Example", "Amount", "", IniFile)
        AddHandler Save.Click, AddressOf Save_Click
    End Sub

    Private ReadOnly Property IniFile As String
        Get
            Return Base.Fnc_LF_GetAppDataPath() & "\ClsExample.ini"
        End Get
    End Property

    ' Saves the amount to the ini file, logs what was read back, and shows A001 (done).
    Private Sub Save_Click(ByVal sender As Object, ByVal e As EventArgs)
        Base.Fnc_LF_WritePrivateProfileString("Example", "Amount", Amount.Text, IniFile)
        Dim Saved As String = Base.Fnc_LF_GetPrivateProfileString("Example", "Amount", "", IniFile)
        Base.Sub_LF_LogOutPut(, "Amount " & Saved)
        Base.Sub_LM_Message("A001", "Save", Saved)
    End Sub

    <STAThread>
    Public Shared Sub Main()
        Application.Run(New Example())
    End Sub
End Class
