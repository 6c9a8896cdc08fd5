Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.LONG_SMPL.Form1
        End Sub
    End Class
End Namespace
