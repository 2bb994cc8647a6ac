Imports System.IO
Imports MySqlConnector

''' <summary>
''' Steps the tests share: Orchid's database, the windows Form1 opens, the dialogs they raise and
''' the PDF files that the CUPS-PDF printer writes.
''' </summary>
Module Helpers
    ReadOnly PdfFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")

    ''' <summary>
    ''' Runs SQL on Orchid's database, the ? markers bound in order, and returns what it selects.
    ''' </summary>
    Function Query(sql As String, ParamArray values() As Object) As DataTable
        Dim builder As New Common.DbConnectionStringBuilder With {.ConnectionString = Form1.strconnection}
        builder.Remove("Provider")
        Using connection As New MySqlConnection(builder.ConnectionString), command As New MySqlCommand(sql, connection)
            For Each value As Object In values
                command.Parameters.Add(New MySqlParameter With {.Value = value})
            Next
            connection.Open()
            Dim table As New DataTable
            table.Load(command.ExecuteReader())
            Return table
        End Using
    End Function

    ''' <summary>
    ''' Empties the entries and key cards, and gives the company 50 places with the reservations
    ''' given.
    ''' </summary>
    Sub Reset(Optional reservations As Integer = 0)
        Query("DELETE FROM OrchidHistory; DELETE FROM OrchidKeyCard; REPLACE INTO OrchidSetting (IDCompany, TotalNumber, Reservations) VALUES (?, 50, ?)", Form1.IDCompany, reservations)
    End Sub

    ''' <summary>
    ''' Clicks a button and returns the window of the type given that it opened. (Mono leaves a
    ''' window closed while it loads among the open forms, disposed.)
    ''' </summary>
    Function Open(Of T As Form)(button As Button) As T
        button.PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of T)().Single(Function(f) Not f.IsDisposed)
    End Function

    ''' <summary>
    ''' Raises a control's event as the keyboard or mouse does, through its On... method.
    ''' </summary>
    Sub Raise(control As Control, method As String, e As EventArgs)
        control.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {e})
    End Sub

    ''' <summary>
    ''' Lets the windows' timers and messages run for the time given.
    ''' </summary>
    Sub Wait(milliseconds As Integer)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' The sessions Orchid's database user holds on the server (a user without the PROCESS privilege
    ''' sees its own alone): the pool's idle ones, and one for each connection left open.
    ''' </summary>
    Function Connections() As Integer
        Return CInt(Query("SELECT COUNT(*) FROM information_schema.PROCESSLIST").Rows(0)(0))
    End Function

    Sub CloseAll()
        For Each window As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) Not f.IsDisposed).ToList()
            window.Close()
        Next
    End Sub

    ''' <summary>
    ''' Runs the action and answers each modal dialog it raises: a message box with the result
    ''' given, an input box or file dialog with the text given. Returns how many dialogs were answered.
    ''' </summary>
    Function Answering(action As Action, Optional result As DialogResult = DialogResult.OK, Optional input As String = "") As Integer
        Dim answered As New List(Of Form)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal And Not answered.Contains(f)).ToList()
                        answered.Add(dialog)
                        Dim box As Control = dialog.Controls.Cast(Of Control)().FirstOrDefault(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)
                        If box Is Nothing Then
                            dialog.DialogResult = result
                        Else
                            box.Text = input
                            CType(dialog.AcceptButton, Button).PerformClick()
                        End If
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return answered.Count
    End Function

    ''' <summary>
    ''' Waits for a PDF written whole after the time given (CUPS-PDF names a file after its job's
    ''' title, so a later job may write over it), and returns its text, a form feed ending each page.
    ''' </summary>
    Function NewPdf(since As Date) As String
        For attempt As Integer = 1 To 120
            For Each pdf As String In If(Directory.Exists(PdfFolder), Directory.GetFiles(PdfFolder), {}).Where(Function(f) File.GetLastWriteTime(f) >= since)
                Using poppler As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
                    Dim output As String = poppler.StandardOutput.ReadToEnd()
                    poppler.WaitForExit()
                    If poppler.ExitCode = 0 Then Return output
                End Using
            Next
            Threading.Thread.Sleep(500)
        Next
        Throw New TimeoutException("No PDF was printed.")
    End Function
End Module
