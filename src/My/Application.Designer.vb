Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Mesh_Monitor_Utility.Form1
        End Sub
    End Class
End Namespace
