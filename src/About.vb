Imports System.Net

Public Class About
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        CheckForUpdates()

    End Sub

    Public Sub CheckForUpdates()
        Dim request As HttpWebRequest = WebRequest.Create("https://orchid.vendor-updates.example/download/newestversion.txt")
        ' Throws on network failure or an HTTP error status.
        Dim response As HttpWebResponse = request.GetResponse()
        Dim reader As New IO.StreamReader(response.GetResponseStream())
        Dim NewestVersion As String = reader.ReadToEnd
        Dim CurrentVersion As String = Application.ProductVersion

        ' Counts as current whenever the running version appears anywhere in the fetched text, so
        ' trailing newlines or extra lines in the file do no harm.
        If NewestVersion.Contains(CurrentVersion) Then
        Else
            Process.Start("https://orchid.vendor-updates.example/download/Setup.msi")
        End If
    End Sub

    Private Sub About_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub Label7_Click(sender As Object, e As EventArgs)

    End Sub
End Class
