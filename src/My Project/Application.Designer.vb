Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.PROTE.My.MyProject.Forms.Operativa
        End Sub
    End Class
End Namespace
