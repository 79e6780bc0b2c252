Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.VcForm.VisualCalendar
        End Sub

    End Class

End Namespace
