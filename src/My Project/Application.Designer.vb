Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CS700_Contact_Manager.Form1
        End Sub
    End Class
End Namespace
