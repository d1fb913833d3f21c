Namespace My
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.FinestraPrincipale
        End Sub

    End Class
End Namespace
