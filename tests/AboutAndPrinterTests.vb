Imports System.Drawing.Printing
Imports System.IO
Imports System.Net

Public Class AboutAndPrinterTests
    Private ReadOnly Served As String = Path.Combine(Path.GetTempPath(), "orchid-updates")
    Private ReadOnly Browser As String = Path.Combine(Path.GetTempPath(), "orchid-browser")
    Private server As Process
    Private about As About

    ''' <summary>
    ''' Serves a copy of the stand-in update server's folder on the address the tests' config names,
    ''' and opens About from the main window.
    ''' </summary>
    <SetUp>
    Public Sub StartUpdateServer()
        Dim folder As String = Path.Combine(TestContext.CurrentContext.TestDirectory, "..", "..", "..", "..", "stubs", "updates", "download")
        Directory.CreateDirectory(Path.Combine(Served, "download"))
        File.Copy(Path.Combine(folder, "newestversion.txt"), Path.Combine(Served, "download", "newestversion.txt"), True)
        server = Process.Start(New ProcessStartInfo("python3", "-m http.server 8765 --bind 127.0.0.1 --directory " & Served) With {.UseShellExecute = False, .RedirectStandardError = True})
        Dim address As New Uri(ConfigurationManager.AppSettings("UpdateServer"))
        For attempt As Integer = 1 To 100
            Try
                Using New Sockets.TcpClient(address.Host, address.Port)
                End Using
                Exit For
            Catch ex As Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Dim main As New Form1
        main.Show()
        about = Open(Of About)(main.Button3)
    End Sub

    <TearDown>
    Public Sub StopUpdateServer()
        If Not server.HasExited Then server.Kill()
        CloseAll()
    End Sub

    ''' <summary>
    ''' Checks for updates with the newest version given on the server, and tells whether the
    ''' download was opened. Mono opens a URL as a path under the working folder when a program is
    ''' there, so a program at that path stands in for the browser and leaves a mark when it runs.
    ''' </summary>
    Private Function DownloadOpened(newest As String) As Boolean
        File.WriteAllText(Path.Combine(Served, "download", "newestversion.txt"), newest & vbLf)
        Dim download As String = Path.Combine(Browser, ConfigurationManager.AppSettings("UpdateServer") & "Setup.msi")
        Directory.CreateDirectory(Path.GetDirectoryName(download))
        File.WriteAllText(download, "#!/bin/sh" & vbLf & "touch ""$0.opened""" & vbLf)
        Process.Start("chmod", "+x """ & download & """").WaitForExit()
        File.Delete(download & ".opened")
        Dim folder As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = Browser
        Try
            about.Button1.PerformClick()
        Finally
            Environment.CurrentDirectory = folder
        End Try
        Threading.Thread.Sleep(1000)
        Return File.Exists(download & ".opened")
    End Function

    <Test>
    Public Sub OnlyAnOlderNewestVersionOpensTheDownload()
        ' Orchid's own version: Mono reads Application.ProductVersion off the assembly that asks.
        Assert.IsFalse(DownloadOpened("0.9.0" & vbLf & FileVersionInfo.GetVersionInfo(GetType(About).Assembly.Location).ProductVersion))
        Assert.IsTrue(DownloadOpened("0.9.0"))
    End Sub

    <Test>
    Public Sub AnUnreachableUpdateServerThrows()
        server.Kill()
        server.WaitForExit()
        Assert.Throws(Of WebException)(Sub() about.CheckForUpdates())
    End Sub

    <Test>
    Public Sub PrintedTextRunsOverPagesReadably()
        Dim since As Date = Now
        Dim lines As String = String.Join(Environment.NewLine, Enumerable.Range(1, 150).Select(Function(i) "line " & i))
        Printer.Print(lines)
        Dim text As String = NewPdf(since)
        ' libgdiplus places printed text in points where Windows uses hundredths of an inch, so here
        ' the lines near each full page's foot fall off the paper; the first and last lines stay.
        Assert.AreEqual(2, text.Count(Function(c) c = vbFormFeed))
        StringAssert.Contains("line 1" & vbLf, text)
        StringAssert.Contains("line 150" & vbLf, text)

        ' On preview pages, drawn in one unit, page 1 holds only the lines that fit whole above its foot.
        Dim document As PrintDocument = CType(GetType(Printer).GetField("prn", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), PrintDocument)
        Dim printing As PrintController = document.PrintController
        Dim preview As New PreviewPrintController
        document.PrintController = preview
        Try
            Printer.Print(lines)
        Finally
            document.PrintController = printing
        End Try
        Dim page As Bitmap = CType(preview.GetPreviewPageInfo()(0).Image, Bitmap)
        Dim inked As Boolean() = Enumerable.Range(0, page.Height).Select(Function(y) Enumerable.Range(0, page.Width).Any(Function(x) page.GetPixel(x, y).R < 255)).ToArray()
        Dim tops As Integer() = Enumerable.Range(0, page.Height).Where(Function(y) inked(y) AndAlso (y = 0 OrElse Not inked(y - 1))).ToArray()
        Dim settings As PageSettings = document.DefaultPageSettings
        Assert.LessOrEqual(settings.HardMarginY + tops.Length * (tops(1) - tops(0)), settings.Bounds.Height - settings.HardMarginY * 2)
    End Sub
End Class
