<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form03
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        If prForm03_B IsNot Nothing Then prForm03_B.Dispose()
        prForm03_B = Nothing
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_Serch As System.Windows.Forms.Button
    Friend WithEvents Txt_Pass As System.Windows.Forms.TextBox
    Friend WithEvents Lsb_List As System.Windows.Forms.ListBox
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Grp_Box As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form03))
        Me.Grp_Box = New System.Windows.Forms.GroupBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.Btn_OK = New System.Windows.Forms.Button
        Me.Txt_Pass = New System.Windows.Forms.TextBox
        Me.Btn_Serch = New System.Windows.Forms.Button
        Me.Lsb_List = New System.Windows.Forms.ListBox
        Me.Grp_Box.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grp_Box
        '
        Me.Grp_Box.AccessibleDescription = Nothing
        Me.Grp_Box.AccessibleName = Nothing
        resources.ApplyResources(Me.Grp_Box, "Grp_Box")
        Me.Grp_Box.BackgroundImage = Nothing
        Me.Grp_Box.Controls.Add(Me.RadioButton2)
        Me.Grp_Box.Controls.Add(Me.RadioButton1)
        Me.Grp_Box.Controls.Add(Me.RadioButton3)
        Me.Grp_Box.Font = Nothing
        Me.Grp_Box.Name = "Grp_Box"
        Me.Grp_Box.TabStop = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AccessibleDescription = Nothing
        Me.RadioButton2.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton2, "RadioButton2")
        Me.RadioButton2.BackgroundImage = Nothing
        Me.RadioButton2.Font = Nothing
        Me.RadioButton2.Name = "RadioButton2"
        '
        'RadioButton1
        '
        Me.RadioButton1.AccessibleDescription = Nothing
        Me.RadioButton1.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton1, "RadioButton1")
        Me.RadioButton1.BackgroundImage = Nothing
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Font = Nothing
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabStop = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AccessibleDescription = Nothing
        Me.RadioButton3.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButton3, "RadioButton3")
        Me.RadioButton3.BackgroundImage = Nothing
        Me.RadioButton3.Font = Nothing
        Me.RadioButton3.Name = "RadioButton3"
        '
        'Btn_OK
        '
        Me.Btn_OK.AccessibleDescription = Nothing
        Me.Btn_OK.AccessibleName = Nothing
        resources.ApplyResources(Me.Btn_OK, "Btn_OK")
        Me.Btn_OK.BackgroundImage = Nothing
        Me.Btn_OK.Font = Nothing
        Me.Btn_OK.Name = "Btn_OK"
        '
        'Txt_Pass
        '
        Me.Txt_Pass.AccessibleDescription = Nothing
        Me.Txt_Pass.AccessibleName = Nothing
        resources.ApplyResources(Me.Txt_Pass, "Txt_Pass")
        Me.Txt_Pass.BackgroundImage = Nothing
        Me.Txt_Pass.Font = Nothing
        Me.Txt_Pass.Name = "Txt_Pass"
        '
        'Btn_Serch
        '
        Me.Btn_Serch.AccessibleDescription = Nothing
        Me.Btn_Serch.AccessibleName = Nothing
        resources.ApplyResources(Me.Btn_Serch, "Btn_Serch")
        Me.Btn_Serch.BackgroundImage = Nothing
        Me.Btn_Serch.Font = Nothing
        Me.Btn_Serch.Name = "Btn_Serch"
        '
        'Lsb_List
        '
        Me.Lsb_List.AccessibleDescription = Nothing
        Me.Lsb_List.AccessibleName = Nothing
        resources.ApplyResources(Me.Lsb_List, "Lsb_List")
        Me.Lsb_List.BackgroundImage = Nothing
        Me.Lsb_List.Font = Nothing
        Me.Lsb_List.Name = "Lsb_List"
        '
        'Form03
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Lsb_List)
        Me.Controls.Add(Me.Btn_Serch)
        Me.Controls.Add(Me.Txt_Pass)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Grp_Box)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.Name = "Form03"
        Me.Grp_Box.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
