Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Timer.frm_timer
        End Sub
    End Class
End Namespace
