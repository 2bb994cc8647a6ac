Namespace My
    ' The program starts from Form1, the main window, and ends when it closes.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Orchid.Form1
        End Sub
    End Class
End Namespace
