<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form02
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        prForm02_B.Dispose()
        prForm02_B = Nothing
        prStrDoublClickDate = Nothing
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Lbl_Date As System.Windows.Forms.Label

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Rtb_Memo As System.Windows.Forms.RichTextBox
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents Mnu_Paste As System.Windows.Forms.MenuItem
    Friend WithEvents Mnu_Cut As System.Windows.Forms.MenuItem
    Friend WithEvents Mnu_Copy As System.Windows.Forms.MenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Mnu_AllClectin As System.Windows.Forms.MenuItem

    'メモ:  以下のプロシージャは、Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form02))
        Me.Rtb_Memo = New System.Windows.Forms.RichTextBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.Mnu_Copy = New System.Windows.Forms.MenuItem
        Me.Mnu_Cut = New System.Windows.Forms.MenuItem
        Me.Mnu_Paste = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.Mnu_AllClectin = New System.Windows.Forms.MenuItem
        Me.Lbl_Date = New System.Windows.Forms.Label
        Me.Btn_Ok = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Rtb_Memo
        '
        Me.Rtb_Memo.AccessibleDescription = Nothing
        Me.Rtb_Memo.AccessibleName = Nothing
        resources.ApplyResources(Me.Rtb_Memo, "Rtb_Memo")
        Me.Rtb_Memo.BackgroundImage = Nothing
        Me.Rtb_Memo.ContextMenu = Me.ContextMenu1
        Me.Rtb_Memo.Name = "Rtb_Memo"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Mnu_Copy, Me.Mnu_Cut, Me.Mnu_Paste, Me.MenuItem4, Me.Mnu_AllClectin})
        resources.ApplyResources(Me.ContextMenu1, "ContextMenu1")
        '
        'Mnu_Copy
        '
        resources.ApplyResources(Me.Mnu_Copy, "Mnu_Copy")
        Me.Mnu_Copy.Index = 0
        '
        'Mnu_Cut
        '
        resources.ApplyResources(Me.Mnu_Cut, "Mnu_Cut")
        Me.Mnu_Cut.Index = 1
        '
        'Mnu_Paste
        '
        resources.ApplyResources(Me.Mnu_Paste, "Mnu_Paste")
        Me.Mnu_Paste.Index = 2
        '
        'MenuItem4
        '
        resources.ApplyResources(Me.MenuItem4, "MenuItem4")
        Me.MenuItem4.Index = 3
        '
        'Mnu_AllClectin
        '
        resources.ApplyResources(Me.Mnu_AllClectin, "Mnu_AllClectin")
        Me.Mnu_AllClectin.Index = 4
        '
        'Lbl_Date
        '
        Me.Lbl_Date.AccessibleDescription = Nothing
        Me.Lbl_Date.AccessibleName = Nothing
        resources.ApplyResources(Me.Lbl_Date, "Lbl_Date")
        Me.Lbl_Date.Name = "Lbl_Date"
        '
        'Btn_Ok
        '
        Me.Btn_Ok.AccessibleDescription = Nothing
        Me.Btn_Ok.AccessibleName = Nothing
        resources.ApplyResources(Me.Btn_Ok, "Btn_Ok")
        Me.Btn_Ok.BackgroundImage = Nothing
        Me.Btn_Ok.Font = Nothing
        Me.Btn_Ok.Name = "Btn_Ok"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AccessibleDescription = Nothing
        Me.TableLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackgroundImage = Nothing
        Me.TableLayoutPanel1.Controls.Add(Me.Btn_Ok, 0, 0)
        Me.TableLayoutPanel1.Font = Nothing
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Form02
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.SystemColors.Menu
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Lbl_Date)
        Me.Controls.Add(Me.Rtb_Memo)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = Nothing
        Me.Icon = Nothing
        Me.Name = "Form02"
        Me.ShowIcon = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
