<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form04
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        'Formを閉じる時にプロパティーセット
        prForm04_B.Dispose()
        grPara = Nothing
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Public WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Mnu_Peast As System.Windows.Forms.MenuItem
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Trns As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_Tran As System.Windows.Forms.TextBox
    Friend WithEvents Cmb_Tran As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_Tran05 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Tran04 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Tran03 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Tran02 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Tran01 As System.Windows.Forms.Label
    Private WithEvents Lbl_01 As System.Windows.Forms.Label
    Private WithEvents Lbl_02 As System.Windows.Forms.Label
    Private WithEvents Lbl_03 As System.Windows.Forms.Label
    Private WithEvents Lbl_04 As System.Windows.Forms.Label
    Friend WithEvents Cmb_Day01 As System.Windows.Forms.ComboBox
    Friend WithEvents Cmb_Day02 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar2 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Lbl_TrnsVc As System.Windows.Forms.Label
    Private WithEvents Lbl_05 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form04))
        Me.Btn_Ok = New System.Windows.Forms.Button
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.Mnu_Peast = New System.Windows.Forms.MenuItem
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.Txt_Tran = New System.Windows.Forms.TextBox
        Me.Cmb_Tran = New System.Windows.Forms.ComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Lbl_01 = New System.Windows.Forms.Label
        Me.Lbl_02 = New System.Windows.Forms.Label
        Me.Lbl_03 = New System.Windows.Forms.Label
        Me.Lbl_04 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Lbl_05 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Lbl_Trns = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Lbl_Tran05 = New System.Windows.Forms.Label
        Me.Lbl_Tran04 = New System.Windows.Forms.Label
        Me.Lbl_Tran03 = New System.Windows.Forms.Label
        Me.Lbl_Tran02 = New System.Windows.Forms.Label
        Me.Lbl_Tran01 = New System.Windows.Forms.Label
        Me.Cmb_Day01 = New System.Windows.Forms.ComboBox
        Me.Cmb_Day02 = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.HScrollBar2 = New System.Windows.Forms.HScrollBar
        Me.Label5 = New System.Windows.Forms.Label
        Me.Lbl_TrnsVc = New System.Windows.Forms.Label
        Me.Chk_Ararm = New System.Windows.Forms.CheckBox
        Me.Chk_Week = New System.Windows.Forms.CheckBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Ok
        '
        resources.ApplyResources(Me.Btn_Ok, "Btn_Ok")
        Me.Btn_Ok.Name = "Btn_Ok"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Mnu_Peast})
        '
        'Mnu_Peast
        '
        Me.Mnu_Peast.Index = 0
        resources.ApplyResources(Me.Mnu_Peast, "Mnu_Peast")
        '
        'HScrollBar1
        '
        resources.ApplyResources(Me.HScrollBar1, "HScrollBar1")
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.TabStop = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Txt_Tran
        '
        resources.ApplyResources(Me.Txt_Tran, "Txt_Tran")
        Me.Txt_Tran.Name = "Txt_Tran"
        '
        'Cmb_Tran
        '
        Me.Cmb_Tran.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Tran.Items.AddRange(New Object() {resources.GetString("Cmb_Tran.Items"), resources.GetString("Cmb_Tran.Items1"), resources.GetString("Cmb_Tran.Items2"), resources.GetString("Cmb_Tran.Items3"), resources.GetString("Cmb_Tran.Items4")})
        resources.ApplyResources(Me.Cmb_Tran, "Cmb_Tran")
        Me.Cmb_Tran.Name = "Cmb_Tran"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Beige
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Lbl_01
        '
        Me.Lbl_01.BackColor = System.Drawing.Color.IndianRed
        resources.ApplyResources(Me.Lbl_01, "Lbl_01")
        Me.Lbl_01.Name = "Lbl_01"
        '
        'Lbl_02
        '
        Me.Lbl_02.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.Lbl_02, "Lbl_02")
        Me.Lbl_02.Name = "Lbl_02"
        '
        'Lbl_03
        '
        Me.Lbl_03.BackColor = System.Drawing.Color.LightCoral
        resources.ApplyResources(Me.Lbl_03, "Lbl_03")
        Me.Lbl_03.Name = "Lbl_03"
        '
        'Lbl_04
        '
        Me.Lbl_04.BackColor = System.Drawing.Color.Firebrick
        resources.ApplyResources(Me.Lbl_04, "Lbl_04")
        Me.Lbl_04.Name = "Lbl_04"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Lbl_05
        '
        Me.Lbl_05.BackColor = System.Drawing.Color.LightCoral
        resources.ApplyResources(Me.Lbl_05, "Lbl_05")
        Me.Lbl_05.Name = "Lbl_05"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Lbl_Trns
        '
        Me.Lbl_Trns.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Trns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Lbl_Trns, "Lbl_Trns")
        Me.Lbl_Trns.Name = "Lbl_Trns"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Lbl_Tran05
        '
        Me.Lbl_Tran05.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Tran05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Lbl_Tran05, "Lbl_Tran05")
        Me.Lbl_Tran05.Name = "Lbl_Tran05"
        '
        'Lbl_Tran04
        '
        Me.Lbl_Tran04.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Tran04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Lbl_Tran04, "Lbl_Tran04")
        Me.Lbl_Tran04.Name = "Lbl_Tran04"
        '
        'Lbl_Tran03
        '
        Me.Lbl_Tran03.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Tran03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Lbl_Tran03, "Lbl_Tran03")
        Me.Lbl_Tran03.Name = "Lbl_Tran03"
        '
        'Lbl_Tran02
        '
        Me.Lbl_Tran02.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Tran02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Lbl_Tran02, "Lbl_Tran02")
        Me.Lbl_Tran02.Name = "Lbl_Tran02"
        '
        'Lbl_Tran01
        '
        Me.Lbl_Tran01.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Tran01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Lbl_Tran01, "Lbl_Tran01")
        Me.Lbl_Tran01.Name = "Lbl_Tran01"
        '
        'Cmb_Day01
        '
        Me.Cmb_Day01.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Day01.Items.AddRange(New Object() {resources.GetString("Cmb_Day01.Items"), resources.GetString("Cmb_Day01.Items1"), resources.GetString("Cmb_Day01.Items2"), resources.GetString("Cmb_Day01.Items3"), resources.GetString("Cmb_Day01.Items4"), resources.GetString("Cmb_Day01.Items5"), resources.GetString("Cmb_Day01.Items6")})
        resources.ApplyResources(Me.Cmb_Day01, "Cmb_Day01")
        Me.Cmb_Day01.Name = "Cmb_Day01"
        '
        'Cmb_Day02
        '
        Me.Cmb_Day02.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Day02.Items.AddRange(New Object() {resources.GetString("Cmb_Day02.Items"), resources.GetString("Cmb_Day02.Items1"), resources.GetString("Cmb_Day02.Items2"), resources.GetString("Cmb_Day02.Items3"), resources.GetString("Cmb_Day02.Items4"), resources.GetString("Cmb_Day02.Items5"), resources.GetString("Cmb_Day02.Items6")})
        resources.ApplyResources(Me.Cmb_Day02, "Cmb_Day02")
        Me.Cmb_Day02.Name = "Cmb_Day02"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'HScrollBar2
        '
        resources.ApplyResources(Me.HScrollBar2, "HScrollBar2")
        Me.HScrollBar2.Name = "HScrollBar2"
        Me.HScrollBar2.TabStop = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Lbl_TrnsVc
        '
        Me.Lbl_TrnsVc.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_TrnsVc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Lbl_TrnsVc, "Lbl_TrnsVc")
        Me.Lbl_TrnsVc.Name = "Lbl_TrnsVc"
        '
        'Chk_Ararm
        '
        resources.ApplyResources(Me.Chk_Ararm, "Chk_Ararm")
        Me.Chk_Ararm.Name = "Chk_Ararm"
        '
        'Chk_Week
        '
        resources.ApplyResources(Me.Chk_Week, "Chk_Week")
        Me.Chk_Week.Name = "Chk_Week"
        '
        'Form04
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Chk_Week)
        Me.Controls.Add(Me.Chk_Ararm)
        Me.Controls.Add(Me.Lbl_TrnsVc)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.HScrollBar2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Cmb_Day02)
        Me.Controls.Add(Me.Cmb_Day01)
        Me.Controls.Add(Me.Lbl_Tran05)
        Me.Controls.Add(Me.Lbl_Tran04)
        Me.Controls.Add(Me.Lbl_Tran03)
        Me.Controls.Add(Me.Lbl_Tran02)
        Me.Controls.Add(Me.Lbl_Tran01)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Lbl_Trns)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Lbl_05)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Lbl_04)
        Me.Controls.Add(Me.Lbl_03)
        Me.Controls.Add(Me.Lbl_02)
        Me.Controls.Add(Me.Lbl_01)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Cmb_Tran)
        Me.Controls.Add(Me.Txt_Tran)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.Btn_Ok)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Form04"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Chk_Ararm As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Week As System.Windows.Forms.CheckBox

End Class
