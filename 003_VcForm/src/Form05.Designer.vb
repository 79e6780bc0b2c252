<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form05
    Inherits System.Windows.Forms.Form

    Friend WithEvents CtlYMD1 As Cls.CtlYMD
    Friend WithEvents CtlYMDMemo As Cls.CtlYMD
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        prVcDb.Dispose()
        grPara = Nothing
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form05))
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Grp_InputMnu = New System.Windows.Forms.GroupBox()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.Grp_InOut = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Btn_RunBakup = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.CtlYMDMemo = New Cls.CtlYMD()
        Me.Lsb_List_Memo = New System.Windows.Forms.ListView()
        Me.Btn_Serch_Memo = New System.Windows.Forms.Button()
        Me.Btn_OK_Memo = New System.Windows.Forms.Button()
        Me.スケジュール設定 = New System.Windows.Forms.TabPage()
        Me.CtlYMD1 = New Cls.CtlYMD()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.Lsb_List = New System.Windows.Forms.ListView()
        Me.CmbWeek = New System.Windows.Forms.ComboBox()
        Me.TxtWeek = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Btn_Serch = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Grp_Box = New System.Windows.Forms.GroupBox()
        Me.Rdb2 = New System.Windows.Forms.RadioButton()
        Me.Rdb1 = New System.Windows.Forms.RadioButton()
        Me.TxtComment = New System.Windows.Forms.TextBox()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TabPage1.SuspendLayout()
        Me.Grp_InputMnu.SuspendLayout()
        Me.Grp_InOut.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.スケジュール設定.SuspendLayout()
        Me.Grp_Box.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Grp_InputMnu)
        Me.TabPage1.Controls.Add(Me.Grp_InOut)
        Me.TabPage1.Controls.Add(Me.Btn_RunBakup)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Grp_InputMnu
        '
        Me.Grp_InputMnu.Controls.Add(Me.RadioButton9)
        Me.Grp_InputMnu.Controls.Add(Me.RadioButton5)
        Me.Grp_InputMnu.Controls.Add(Me.RadioButton8)
        Me.Grp_InputMnu.Controls.Add(Me.RadioButton7)
        Me.Grp_InputMnu.Controls.Add(Me.RadioButton6)
        resources.ApplyResources(Me.Grp_InputMnu, "Grp_InputMnu")
        Me.Grp_InputMnu.Name = "Grp_InputMnu"
        Me.Grp_InputMnu.TabStop = False
        '
        'RadioButton9
        '
        resources.ApplyResources(Me.RadioButton9, "RadioButton9")
        Me.RadioButton9.Name = "RadioButton9"
        '
        'RadioButton5
        '
        Me.RadioButton5.Checked = True
        resources.ApplyResources(Me.RadioButton5, "RadioButton5")
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.TabStop = True
        '
        'RadioButton8
        '
        resources.ApplyResources(Me.RadioButton8, "RadioButton8")
        Me.RadioButton8.Name = "RadioButton8"
        '
        'RadioButton7
        '
        resources.ApplyResources(Me.RadioButton7, "RadioButton7")
        Me.RadioButton7.Name = "RadioButton7"
        '
        'RadioButton6
        '
        resources.ApplyResources(Me.RadioButton6, "RadioButton6")
        Me.RadioButton6.Name = "RadioButton6"
        '
        'Grp_InOut
        '
        Me.Grp_InOut.Controls.Add(Me.Label7)
        Me.Grp_InOut.Controls.Add(Me.Label6)
        Me.Grp_InOut.Controls.Add(Me.RadioButton3)
        Me.Grp_InOut.Controls.Add(Me.RadioButton4)
        resources.ApplyResources(Me.Grp_InOut, "Grp_InOut")
        Me.Grp_InOut.Name = "Grp_InOut"
        Me.Grp_InOut.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'RadioButton3
        '
        Me.RadioButton3.Checked = True
        resources.ApplyResources(Me.RadioButton3, "RadioButton3")
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.TabStop = True
        '
        'RadioButton4
        '
        resources.ApplyResources(Me.RadioButton4, "RadioButton4")
        Me.RadioButton4.Name = "RadioButton4"
        '
        'Btn_RunBakup
        '
        resources.ApplyResources(Me.Btn_RunBakup, "Btn_RunBakup")
        Me.Btn_RunBakup.Name = "Btn_RunBakup"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CtlYMDMemo)
        Me.TabPage2.Controls.Add(Me.Lsb_List_Memo)
        Me.TabPage2.Controls.Add(Me.Btn_Serch_Memo)
        Me.TabPage2.Controls.Add(Me.Btn_OK_Memo)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'CtlYMDMemo
        '
        resources.ApplyResources(Me.CtlYMDMemo, "CtlYMDMemo")
        Me.CtlYMDMemo.Name = "CtlYMDMemo"
        '
        'Lsb_List_Memo
        '
        Me.Lsb_List_Memo.AutoArrange = False
        Me.Lsb_List_Memo.CheckBoxes = True
        Me.Lsb_List_Memo.FullRowSelect = True
        Me.Lsb_List_Memo.HideSelection = False
        resources.ApplyResources(Me.Lsb_List_Memo, "Lsb_List_Memo")
        Me.Lsb_List_Memo.Name = "Lsb_List_Memo"
        Me.Lsb_List_Memo.UseCompatibleStateImageBehavior = False
        '
        'Btn_Serch_Memo
        '
        resources.ApplyResources(Me.Btn_Serch_Memo, "Btn_Serch_Memo")
        Me.Btn_Serch_Memo.Name = "Btn_Serch_Memo"
        '
        'Btn_OK_Memo
        '
        resources.ApplyResources(Me.Btn_OK_Memo, "Btn_OK_Memo")
        Me.Btn_OK_Memo.Name = "Btn_OK_Memo"
        '
        'スケジュール設定
        '
        Me.スケジュール設定.Controls.Add(Me.CtlYMD1)
        Me.スケジュール設定.Controls.Add(Me.CheckBox8)
        Me.スケジュール設定.Controls.Add(Me.CheckBox7)
        Me.スケジュール設定.Controls.Add(Me.CheckBox3)
        Me.スケジュール設定.Controls.Add(Me.Lsb_List)
        Me.スケジュール設定.Controls.Add(Me.CmbWeek)
        Me.スケジュール設定.Controls.Add(Me.TxtWeek)
        Me.スケジュール設定.Controls.Add(Me.Label5)
        Me.スケジュール設定.Controls.Add(Me.CheckBox2)
        Me.スケジュール設定.Controls.Add(Me.CheckBox1)
        Me.スケジュール設定.Controls.Add(Me.Btn_Serch)
        Me.スケジュール設定.Controls.Add(Me.Label4)
        Me.スケジュール設定.Controls.Add(Me.Grp_Box)
        Me.スケジュール設定.Controls.Add(Me.TxtComment)
        Me.スケジュール設定.Controls.Add(Me.Btn_OK)
        resources.ApplyResources(Me.スケジュール設定, "スケジュール設定")
        Me.スケジュール設定.Name = "スケジュール設定"
        '
        'CtlYMD1
        '
        resources.ApplyResources(Me.CtlYMD1, "CtlYMD1")
        Me.CtlYMD1.Name = "CtlYMD1"
        '
        'CheckBox8
        '
        resources.ApplyResources(Me.CheckBox8, "CheckBox8")
        Me.CheckBox8.Name = "CheckBox8"
        '
        'CheckBox7
        '
        resources.ApplyResources(Me.CheckBox7, "CheckBox7")
        Me.CheckBox7.Name = "CheckBox7"
        '
        'CheckBox3
        '
        resources.ApplyResources(Me.CheckBox3, "CheckBox3")
        Me.CheckBox3.Name = "CheckBox3"
        '
        'Lsb_List
        '
        Me.Lsb_List.AutoArrange = False
        Me.Lsb_List.CheckBoxes = True
        Me.Lsb_List.FullRowSelect = True
        Me.Lsb_List.HideSelection = False
        resources.ApplyResources(Me.Lsb_List, "Lsb_List")
        Me.Lsb_List.Name = "Lsb_List"
        Me.Lsb_List.UseCompatibleStateImageBehavior = False
        '
        'CmbWeek
        '
        resources.ApplyResources(Me.CmbWeek, "CmbWeek")
        Me.CmbWeek.Items.AddRange(New Object() {resources.GetString("CmbWeek.Items"), resources.GetString("CmbWeek.Items1"), resources.GetString("CmbWeek.Items2"), resources.GetString("CmbWeek.Items3"), resources.GetString("CmbWeek.Items4"), resources.GetString("CmbWeek.Items5"), resources.GetString("CmbWeek.Items6")})
        Me.CmbWeek.Name = "CmbWeek"
        '
        'TxtWeek
        '
        resources.ApplyResources(Me.TxtWeek, "TxtWeek")
        Me.TxtWeek.Name = "TxtWeek"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'CheckBox2
        '
        resources.ApplyResources(Me.CheckBox2, "CheckBox2")
        Me.CheckBox2.Name = "CheckBox2"
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        '
        'Btn_Serch
        '
        resources.ApplyResources(Me.Btn_Serch, "Btn_Serch")
        Me.Btn_Serch.Name = "Btn_Serch"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Grp_Box
        '
        Me.Grp_Box.Controls.Add(Me.Rdb2)
        Me.Grp_Box.Controls.Add(Me.Rdb1)
        resources.ApplyResources(Me.Grp_Box, "Grp_Box")
        Me.Grp_Box.Name = "Grp_Box"
        Me.Grp_Box.TabStop = False
        '
        'Rdb2
        '
        resources.ApplyResources(Me.Rdb2, "Rdb2")
        Me.Rdb2.Name = "Rdb2"
        '
        'Rdb1
        '
        Me.Rdb1.Checked = True
        resources.ApplyResources(Me.Rdb1, "Rdb1")
        Me.Rdb1.Name = "Rdb1"
        Me.Rdb1.TabStop = True
        '
        'TxtComment
        '
        resources.ApplyResources(Me.TxtComment, "TxtComment")
        Me.TxtComment.Name = "TxtComment"
        '
        'Btn_OK
        '
        resources.ApplyResources(Me.Btn_OK, "Btn_OK")
        Me.Btn_OK.Name = "Btn_OK"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.スケジュール設定)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'ListView1
        '
        Me.ListView1.AutoArrange = False
        Me.ListView1.CheckBoxes = True
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        resources.ApplyResources(Me.ListView1, "ListView1")
        Me.ListView1.Name = "ListView1"
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        '
        'CheckBox6
        '
        resources.ApplyResources(Me.CheckBox6, "CheckBox6")
        Me.CheckBox6.Name = "CheckBox6"
        '
        'TextBox2
        '
        resources.ApplyResources(Me.TextBox2, "TextBox2")
        Me.TextBox2.Name = "TextBox2"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'RadioButton1
        '
        resources.ApplyResources(Me.RadioButton1, "RadioButton1")
        Me.RadioButton1.Name = "RadioButton1"
        '
        'RadioButton2
        '
        Me.RadioButton2.Checked = True
        resources.ApplyResources(Me.RadioButton2, "RadioButton2")
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabStop = True
        '
        'TextBox3
        '
        resources.ApplyResources(Me.TextBox3, "TextBox3")
        Me.TextBox3.Name = "TextBox3"
        '
        'TextBox4
        '
        resources.ApplyResources(Me.TextBox4, "TextBox4")
        Me.TextBox4.Name = "TextBox4"
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        '
        'TextBox5
        '
        resources.ApplyResources(Me.TextBox5, "TextBox5")
        Me.TextBox5.Name = "TextBox5"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Form05
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Form05"
        Me.TabPage1.ResumeLayout(False)
        Me.Grp_InputMnu.ResumeLayout(False)
        Me.Grp_InOut.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.スケジュール設定.ResumeLayout(False)
        Me.スケジュール設定.PerformLayout()
        Me.Grp_Box.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Grp_InputMnu As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_InOut As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_RunBakup As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents スケジュール設定 As System.Windows.Forms.TabPage

    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Lsb_List As System.Windows.Forms.ListView
    Friend WithEvents CmbWeek As System.Windows.Forms.ComboBox
    Friend WithEvents TxtWeek As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Serch As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Grp_Box As System.Windows.Forms.GroupBox
    Friend WithEvents Rdb2 As System.Windows.Forms.RadioButton
    Friend WithEvents Rdb1 As System.Windows.Forms.RadioButton
    Friend WithEvents TxtComment As System.Windows.Forms.TextBox
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl

    Friend WithEvents Lsb_List_Memo As System.Windows.Forms.ListView
    Friend WithEvents Btn_Serch_Memo As System.Windows.Forms.Button
    Friend WithEvents Btn_OK_Memo As System.Windows.Forms.Button
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
