<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlYMD
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタで変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TxtYYYY = New System.Windows.Forms.TextBox()
        Me.LblYY = New System.Windows.Forms.Label()
        Me.LblMM = New System.Windows.Forms.Label()
        Me.TxtMM = New System.Windows.Forms.TextBox()
        Me.TxtDD = New System.Windows.Forms.TextBox()
        Me.LblDD = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TxtYYYY
        '
        Me.TxtYYYY.Location = New System.Drawing.Point(0, 3)
        Me.TxtYYYY.MaxLength = 4
        Me.TxtYYYY.Name = "TxtYYYY"
        Me.TxtYYYY.Size = New System.Drawing.Size(36, 19)
        Me.TxtYYYY.TabIndex = 14
        '
        'LblYY
        '
        Me.LblYY.Location = New System.Drawing.Point(40, 7)
        Me.LblYY.Name = "LblYY"
        Me.LblYY.Size = New System.Drawing.Size(21, 16)
        Me.LblYY.TabIndex = 17
        Me.LblYY.Text = "年"
        '
        'LblMM
        '
        Me.LblMM.Location = New System.Drawing.Point(96, 7)
        Me.LblMM.Name = "LblMM"
        Me.LblMM.Size = New System.Drawing.Size(19, 16)
        Me.LblMM.TabIndex = 18
        Me.LblMM.Text = "月"
        '
        'TxtMM
        '
        Me.TxtMM.Location = New System.Drawing.Point(64, 3)
        Me.TxtMM.MaxLength = 2
        Me.TxtMM.Name = "TxtMM"
        Me.TxtMM.Size = New System.Drawing.Size(28, 19)
        Me.TxtMM.TabIndex = 15
        '
        'TxtDD
        '
        Me.TxtDD.Location = New System.Drawing.Point(120, 3)
        Me.TxtDD.MaxLength = 2
        Me.TxtDD.Name = "TxtDD"
        Me.TxtDD.Size = New System.Drawing.Size(28, 19)
        Me.TxtDD.TabIndex = 16
        '
        'LblDD
        '
        Me.LblDD.Location = New System.Drawing.Point(152, 7)
        Me.LblDD.Name = "LblDD"
        Me.LblDD.Size = New System.Drawing.Size(17, 16)
        Me.LblDD.TabIndex = 19
        Me.LblDD.Text = "日"
        '
        'CtlYMD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TxtYYYY)
        Me.Controls.Add(Me.LblYY)
        Me.Controls.Add(Me.LblMM)
        Me.Controls.Add(Me.TxtMM)
        Me.Controls.Add(Me.TxtDD)
        Me.Controls.Add(Me.LblDD)
        Me.Name = "CtlYMD"
        Me.Size = New System.Drawing.Size(181, 28)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblYY As System.Windows.Forms.Label
    Friend WithEvents LblMM As System.Windows.Forms.Label
    Friend WithEvents LblDD As System.Windows.Forms.Label
    Public WithEvents TxtYYYY As System.Windows.Forms.TextBox
    Public WithEvents TxtMM As System.Windows.Forms.TextBox
    Public WithEvents TxtDD As System.Windows.Forms.TextBox

End Class
