<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form06
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form06))
        Me.Lbl_Date = New System.Windows.Forms.Label
        Me.Btn_Ok = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Rtb_Memo = New System.Windows.Forms.RichTextBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.Mnu_Copy = New System.Windows.Forms.MenuItem
        Me.Mnu_Cut = New System.Windows.Forms.MenuItem
        Me.Mnu_Paste = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.Mnu_AllClectin = New System.Windows.Forms.MenuItem
        Me.Lsb_Topic = New System.Windows.Forms.ListBox
        Me.Rtb_Title = New System.Windows.Forms.RichTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Lbl_Date
        '
        resources.ApplyResources(Me.Lbl_Date, "Lbl_Date")
        Me.Lbl_Date.Name = "Lbl_Date"
        '
        'Btn_Ok
        '
        resources.ApplyResources(Me.Btn_Ok, "Btn_Ok")
        Me.Btn_Ok.Name = "Btn_Ok"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Rtb_Memo
        '
        Me.Rtb_Memo.ContextMenu = Me.ContextMenu1
        resources.ApplyResources(Me.Rtb_Memo, "Rtb_Memo")
        Me.Rtb_Memo.Name = "Rtb_Memo"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Mnu_Copy, Me.Mnu_Cut, Me.Mnu_Paste, Me.MenuItem4, Me.Mnu_AllClectin})
        '
        'Mnu_Copy
        '
        Me.Mnu_Copy.Index = 0
        resources.ApplyResources(Me.Mnu_Copy, "Mnu_Copy")
        '
        'Mnu_Cut
        '
        Me.Mnu_Cut.Index = 1
        resources.ApplyResources(Me.Mnu_Cut, "Mnu_Cut")
        '
        'Mnu_Paste
        '
        Me.Mnu_Paste.Index = 2
        resources.ApplyResources(Me.Mnu_Paste, "Mnu_Paste")
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        resources.ApplyResources(Me.MenuItem4, "MenuItem4")
        '
        'Mnu_AllClectin
        '
        Me.Mnu_AllClectin.Index = 4
        resources.ApplyResources(Me.Mnu_AllClectin, "Mnu_AllClectin")
        '
        'Lsb_Topic
        '
        Me.Lsb_Topic.FormattingEnabled = True
        resources.ApplyResources(Me.Lsb_Topic, "Lsb_Topic")
        Me.Lsb_Topic.Name = "Lsb_Topic"
        '
        'Rtb_Title
        '
        Me.Rtb_Title.ContextMenu = Me.ContextMenu1
        resources.ApplyResources(Me.Rtb_Title, "Rtb_Title")
        Me.Rtb_Title.Name = "Rtb_Title"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Form06
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.SystemColors.Menu
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Rtb_Title)
        Me.Controls.Add(Me.Lsb_Topic)
        Me.Controls.Add(Me.Rtb_Memo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Lbl_Date)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Form06"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Rtb_Memo As System.Windows.Forms.RichTextBox
    Friend WithEvents Lsb_Topic As System.Windows.Forms.ListBox
    Friend WithEvents Rtb_Title As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Mnu_Copy As System.Windows.Forms.MenuItem
    Friend WithEvents Mnu_Cut As System.Windows.Forms.MenuItem
    Friend WithEvents Mnu_Paste As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents Mnu_AllClectin As System.Windows.Forms.MenuItem
    Friend WithEvents Lbl_Date As System.Windows.Forms.Label
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
