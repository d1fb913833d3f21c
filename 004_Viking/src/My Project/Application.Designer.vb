Namespace My
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.dg
        End Sub

    End Class
End Namespace
