Imports System.Net

Public Class About
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        CheckForUpdates()

    End Sub

    Public Sub CheckForUpdates()
        ' The update server's address, before newestversion.txt and Setup.msi, is the UpdateServer
        ' setting of App.config.
        Dim server As String = ConfigurationManager.AppSettings("UpdateServer")
        Dim request As HttpWebRequest = WebRequest.Create(server & "newestversion.txt")
        ' Throws on network failure or an HTTP error status.
        Dim response As HttpWebResponse = request.GetResponse()
        Dim reader As New IO.StreamReader(response.GetResponseStream())
        Dim NewestVersion As String = reader.ReadToEnd
        response.Close()
        Dim CurrentVersion As String = Application.ProductVersion

        ' Counts as current whenever the running version is a whole line of the fetched text, so
        ' trailing newlines or extra lines in the file do no harm.
        If Array.IndexOf(NewestVersion.Split({vbCr, vbLf}, StringSplitOptions.None), CurrentVersion) >= 0 Then
        Else
            Process.Start(server & "Setup.msi")
        End If
    End Sub

    Private Sub About_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub Label7_Click(sender As Object, e As EventArgs)

    End Sub
End Class
