Partial Class VisualCalendar
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        prVcDb.Fnc_LD_DbConnDispose(prVcDb.PpObjDbConnPara)
        prVcDb.Fnc_LD_DbConnLD(prVcDb.PpObjDbConnPara, True)
        Timer1.Dispose()
        prVcDb.PpObjDbConnPara = Nothing
        prForm01_B = Nothing
        System.GC.Collect()
        MyBase.Dispose(disposing)
        Application.Exit()

    End Sub
    Friend WithEvents Mnu_Oshirase As System.Windows.Forms.MenuItem
    Friend WithEvents Lbl_YYYYMM As System.Windows.Forms.Label
    '備考関連の宣言
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'Visual Basic フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Public WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_07 As System.Windows.Forms.Label
    Friend WithEvents Lbl_06 As System.Windows.Forms.Label
    Friend WithEvents Lbl_05 As System.Windows.Forms.Label
    Friend WithEvents Lbl_04 As System.Windows.Forms.Label
    Friend WithEvents Lbl_03 As System.Windows.Forms.Label
    Friend WithEvents Lbl_02 As System.Windows.Forms.Label
    Friend WithEvents Lbl_01 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Lbl_Title01 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Title02 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Name As System.Windows.Forms.Label
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents Lbl_Sakana As System.Windows.Forms.Label
    Friend WithEvents Btn_Up As System.Windows.Forms.Button
    Friend WithEvents Btn_Down As System.Windows.Forms.Button
    Friend WithEvents Mnu_BackPaint As System.Windows.Forms.MenuItem
    Friend WithEvents Mnu_BaseSet As System.Windows.Forms.MenuItem
    Friend WithEvents Mnu_CommentSet As System.Windows.Forms.MenuItem
    Friend WithEvents Mnu_DbOptimiz As System.Windows.Forms.MenuItem
    Friend WithEvents Mnu_Var As System.Windows.Forms.MenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Mnu_Explorer As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VisualCalendar))
        Me.Lbl_Title01 = New System.Windows.Forms.Label()
        Me.Lbl_Title02 = New System.Windows.Forms.Label()
        Me.Lbl_07 = New System.Windows.Forms.Label()
        Me.Lbl_06 = New System.Windows.Forms.Label()
        Me.Lbl_05 = New System.Windows.Forms.Label()
        Me.Lbl_04 = New System.Windows.Forms.Label()
        Me.Lbl_03 = New System.Windows.Forms.Label()
        Me.Lbl_02 = New System.Windows.Forms.Label()
        Me.Lbl_01 = New System.Windows.Forms.Label()
        Me.Lbl_YYYYMM = New System.Windows.Forms.Label()
        Me.Btn_Up = New System.Windows.Forms.Button()
        Me.Btn_Down = New System.Windows.Forms.Button()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.Mnu_BackPaint = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.Mnu_BaseSet = New System.Windows.Forms.MenuItem()
        Me.Mnu_CommentSet = New System.Windows.Forms.MenuItem()
        Me.Mnu_DbOptimiz = New System.Windows.Forms.MenuItem()
        Me.Mnu_Explorer = New System.Windows.Forms.MenuItem()
        Me.Mnu_Var = New System.Windows.Forms.MenuItem()
        Me.Mnu_Oshirase = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Lbl_Name = New System.Windows.Forms.Label()
        Me.Lbl_Sakana = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lbl_Title01
        '
        Me.Lbl_Title01.AccessibleDescription = Nothing
        Me.Lbl_Title01.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Title01, "Lbl_Title01")
        Me.Lbl_Title01.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Title01.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Lbl_Title01.ForeColor = System.Drawing.Color.Orange
        Me.Lbl_Title01.Name = "Lbl_Title01"
        Me.ToolTip1.SetToolTip(Me.Lbl_Title01, resources.GetString("Lbl_Title01.ToolTip"))
        '
        'Lbl_Title02
        '
        Me.Lbl_Title02.AccessibleDescription = Nothing
        Me.Lbl_Title02.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Title02, "Lbl_Title02")
        Me.Lbl_Title02.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Title02.ForeColor = System.Drawing.Color.DarkTurquoise
        Me.Lbl_Title02.Name = "Lbl_Title02"
        Me.ToolTip1.SetToolTip(Me.Lbl_Title02, resources.GetString("Lbl_Title02.ToolTip"))
        '
        'Lbl_07
        '
        Me.Lbl_07.AccessibleDescription = Nothing
        Me.Lbl_07.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_07, "Lbl_07")
        Me.Lbl_07.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Lbl_07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_07.ForeColor = System.Drawing.Color.LightSalmon
        Me.Lbl_07.Name = "Lbl_07"
        Me.ToolTip1.SetToolTip(Me.Lbl_07, resources.GetString("Lbl_07.ToolTip"))
        '
        'Lbl_06
        '
        Me.Lbl_06.AccessibleDescription = Nothing
        Me.Lbl_06.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_06, "Lbl_06")
        Me.Lbl_06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_06.ForeColor = System.Drawing.Color.OliveDrab
        Me.Lbl_06.Name = "Lbl_06"
        Me.ToolTip1.SetToolTip(Me.Lbl_06, resources.GetString("Lbl_06.ToolTip"))
        '
        'Lbl_05
        '
        Me.Lbl_05.AccessibleDescription = Nothing
        Me.Lbl_05.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_05, "Lbl_05")
        Me.Lbl_05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_05.Name = "Lbl_05"
        Me.ToolTip1.SetToolTip(Me.Lbl_05, resources.GetString("Lbl_05.ToolTip"))
        '
        'Lbl_04
        '
        Me.Lbl_04.AccessibleDescription = Nothing
        Me.Lbl_04.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_04, "Lbl_04")
        Me.Lbl_04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_04.Name = "Lbl_04"
        Me.ToolTip1.SetToolTip(Me.Lbl_04, resources.GetString("Lbl_04.ToolTip"))
        '
        'Lbl_03
        '
        Me.Lbl_03.AccessibleDescription = Nothing
        Me.Lbl_03.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_03, "Lbl_03")
        Me.Lbl_03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_03.Name = "Lbl_03"
        Me.ToolTip1.SetToolTip(Me.Lbl_03, resources.GetString("Lbl_03.ToolTip"))
        '
        'Lbl_02
        '
        Me.Lbl_02.AccessibleDescription = Nothing
        Me.Lbl_02.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_02, "Lbl_02")
        Me.Lbl_02.BackColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Lbl_02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_02.Name = "Lbl_02"
        Me.ToolTip1.SetToolTip(Me.Lbl_02, resources.GetString("Lbl_02.ToolTip"))
        '
        'Lbl_01
        '
        Me.Lbl_01.AccessibleDescription = Nothing
        Me.Lbl_01.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_01, "Lbl_01")
        Me.Lbl_01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_01.Name = "Lbl_01"
        Me.ToolTip1.SetToolTip(Me.Lbl_01, resources.GetString("Lbl_01.ToolTip"))
        '
        'Lbl_YYYYMM
        '
        Me.Lbl_YYYYMM.AccessibleDescription = Nothing
        Me.Lbl_YYYYMM.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_YYYYMM, "Lbl_YYYYMM")
        Me.Lbl_YYYYMM.Name = "Lbl_YYYYMM"
        Me.ToolTip1.SetToolTip(Me.Lbl_YYYYMM, resources.GetString("Lbl_YYYYMM.ToolTip"))
        '
        'Btn_Up
        '
        Me.Btn_Up.AccessibleDescription = Nothing
        Me.Btn_Up.AccessibleName = Nothing
        resources.ApplyResources(Me.Btn_Up, "Btn_Up")
        Me.Btn_Up.BackgroundImage = Nothing
        Me.Btn_Up.Name = "Btn_Up"
        Me.ToolTip1.SetToolTip(Me.Btn_Up, resources.GetString("Btn_Up.ToolTip"))
        '
        'Btn_Down
        '
        Me.Btn_Down.AccessibleDescription = Nothing
        Me.Btn_Down.AccessibleName = Nothing
        resources.ApplyResources(Me.Btn_Down, "Btn_Down")
        Me.Btn_Down.BackgroundImage = Nothing
        Me.Btn_Down.Name = "Btn_Down"
        Me.ToolTip1.SetToolTip(Me.Btn_Down, resources.GetString("Btn_Down.ToolTip"))
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Mnu_BackPaint, Me.MenuItem3, Me.Mnu_BaseSet, Me.Mnu_CommentSet, Me.Mnu_DbOptimiz, Me.Mnu_Explorer, Me.Mnu_Var, Me.Mnu_Oshirase})
        resources.ApplyResources(Me.ContextMenu1, "ContextMenu1")
        '
        'Mnu_BackPaint
        '
        resources.ApplyResources(Me.Mnu_BackPaint, "Mnu_BackPaint")
        Me.Mnu_BackPaint.Index = 0
        '
        'MenuItem3
        '
        resources.ApplyResources(Me.MenuItem3, "MenuItem3")
        Me.MenuItem3.Index = 1
        '
        'Mnu_BaseSet
        '
        resources.ApplyResources(Me.Mnu_BaseSet, "Mnu_BaseSet")
        Me.Mnu_BaseSet.Index = 2
        '
        'Mnu_CommentSet
        '
        resources.ApplyResources(Me.Mnu_CommentSet, "Mnu_CommentSet")
        Me.Mnu_CommentSet.Index = 3
        '
        'Mnu_DbOptimiz
        '
        resources.ApplyResources(Me.Mnu_DbOptimiz, "Mnu_DbOptimiz")
        Me.Mnu_DbOptimiz.Index = 4
        '
        'Mnu_Explorer
        '
        resources.ApplyResources(Me.Mnu_Explorer, "Mnu_Explorer")
        Me.Mnu_Explorer.Index = 5
        '
        'Mnu_Var
        '
        resources.ApplyResources(Me.Mnu_Var, "Mnu_Var")
        Me.Mnu_Var.Index = 6
        '
        'Mnu_Oshirase
        '
        resources.ApplyResources(Me.Mnu_Oshirase, "Mnu_Oshirase")
        Me.Mnu_Oshirase.Index = 7
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 0
        Me.ToolTip1.ReshowDelay = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.AccessibleDescription = Nothing
        Me.PictureBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = Nothing
        Me.PictureBox1.Font = Nothing
        Me.PictureBox1.ImageLocation = Nothing
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'ComboBox1
        '
        Me.ComboBox1.AccessibleDescription = Nothing
        Me.ComboBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.BackgroundImage = Nothing
        Me.ComboBox1.Items.AddRange(New Object() {resources.GetString("ComboBox1.Items"), resources.GetString("ComboBox1.Items1"), resources.GetString("ComboBox1.Items2"), resources.GetString("ComboBox1.Items3"), resources.GetString("ComboBox1.Items4"), resources.GetString("ComboBox1.Items5"), resources.GetString("ComboBox1.Items6"), resources.GetString("ComboBox1.Items7"), resources.GetString("ComboBox1.Items8"), resources.GetString("ComboBox1.Items9"), resources.GetString("ComboBox1.Items10"), resources.GetString("ComboBox1.Items11")})
        Me.ComboBox1.Name = "ComboBox1"
        Me.ToolTip1.SetToolTip(Me.ComboBox1, resources.GetString("ComboBox1.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'Lbl_Name
        '
        Me.Lbl_Name.AccessibleDescription = Nothing
        Me.Lbl_Name.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Name, "Lbl_Name")
        Me.Lbl_Name.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Name.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Lbl_Name.Name = "Lbl_Name"
        Me.ToolTip1.SetToolTip(Me.Lbl_Name, resources.GetString("Lbl_Name.ToolTip"))
        '
        'Lbl_Sakana
        '
        Me.Lbl_Sakana.AccessibleDescription = Nothing
        Me.Lbl_Sakana.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Sakana, "Lbl_Sakana")
        Me.Lbl_Sakana.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Sakana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Sakana.Font = Nothing
        Me.Lbl_Sakana.Name = "Lbl_Sakana"
        Me.ToolTip1.SetToolTip(Me.Lbl_Sakana, resources.GetString("Lbl_Sakana.ToolTip"))
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'VisualCalendar
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.Beige
        Me.BackgroundImage = Nothing
        Me.ContextMenu = Me.ContextMenu1
        Me.Controls.Add(Me.Lbl_Sakana)
        Me.Controls.Add(Me.Lbl_Name)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Btn_Down)
        Me.Controls.Add(Me.Btn_Up)
        Me.Controls.Add(Me.Lbl_YYYYMM)
        Me.Controls.Add(Me.Lbl_07)
        Me.Controls.Add(Me.Lbl_06)
        Me.Controls.Add(Me.Lbl_05)
        Me.Controls.Add(Me.Lbl_04)
        Me.Controls.Add(Me.Lbl_03)
        Me.Controls.Add(Me.Lbl_02)
        Me.Controls.Add(Me.Lbl_01)
        Me.Controls.Add(Me.Lbl_Title02)
        Me.Controls.Add(Me.Lbl_Title01)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "VisualCalendar"
        Me.Tag = "0"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
