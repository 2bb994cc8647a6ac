''' <summary>
''' The main window. The station's settings are read once from App.config, and the buttons open the
''' entry station, the report and About.
''' </summary>
Public Class Form1
    Public Shared strconnection As String = ConfigurationManager.AppSettings("strconnection")
    Public Shared IDCompany As String = ConfigurationManager.AppSettings("IDCompany")
    Public Shared NameLogin As String = ConfigurationManager.AppSettings("NameLogin")
    Public Shared LockCard As String = ConfigurationManager.AppSettings("LockCard")
    Public Shared LockPassword As String = ConfigurationManager.AppSettings("LockPassword")

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        InputChan.Show()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Report1.Show()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        About.Show()
    End Sub
End Class
