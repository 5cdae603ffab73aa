Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Winning_Eleven_Archive_Explorer.Form1
        End Sub
    End Class
End Namespace
