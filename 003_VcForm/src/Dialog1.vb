''' <summary>
''' A dialog that returns OK or Cancel through DialogResult and can be dragged with the left button.
''' MouseDown records the negated press point, and MouseMove adds it to each new pointer position to
''' move the form.
''' </summary>
Public Class Dialog1

    ''' <summary>
    ''' Offset used by the drag: the negated point of the last left-button press.
    ''' </summary>
    Private mousePoint As Point

    Public Sub New()
        InitializeComponent()
        AddHandler Me.MouseDown, AddressOf Dialog1_MouseDown
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            mousePoint = New Point(-e.X, -e.Y)
        End If
    End Sub

    Private Sub Dialog1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            ' Example: the form is at (100,50) and was pressed at (10,5), so mousePoint is
            ' (-10,-5); when the pointer reaches (30,20), the form moves to (120,65), keeping the
            ' grabbed spot under the cursor.
            Me.SetDesktopLocation(Me.Left + mousePoint.X + e.X, Me.Top + mousePoint.Y + e.Y)
        End If
    End Sub
End Class
