Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MK_clo_Arc1.Form_cloA
        End Sub
    End Class
End Namespace
