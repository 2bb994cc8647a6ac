''' <summary>
''' Drives the entry-station window through its controls against the database that
''' Form1.strconnection names, with a fresh station for each test. Each test starts from Reset's
''' empty entry and key-card tables and 50 places, records the session count, and opens the station
''' from a new main window's first button. Teardown closes every window and checks the sessions
''' again. Tests set text boxes and raise key events through Raise, answer dialogs through
''' Answering, and read results from OrchidHistory through Entries and from the station's list box
''' through Log.
''' </summary>
Public Class EntryStationTests
    Private main As Form1
    Private station As InputChan
    ''' <summary>
    ''' Session count taken before the station opens, the baseline teardown compares against.
    ''' </summary>
    Private held As Integer

    <SetUp>
    Public Sub OpenStation()
        Reset()
        held = Connections()
        main = New Form1
        main.Show()
        station = Open(Of InputChan)(main.Button1)
    End Sub

    <TearDown>
    Public Sub CloseWindows()
        ' LockCard is Shared, so a value one test sets would carry into later tests unless it is
        ' reset from App.config here.
        Form1.LockCard = ConfigurationManager.AppSettings("LockCard")
        CloseAll()
        ' Each step closes its connection again: at most the one a save holds beside it stays pooled.
        Assert.LessOrEqual(Connections(), held + 1, "connections left open")
    End Sub

    Private Function Entries() As DataTable
        Return Query("SELECT * FROM OrchidHistory ORDER BY id")
    End Function

    Private Function Log() As String
        Return String.Join(vbLf, station.ListBox1.Items.Cast(Of String)())
    End Function

    ''' <summary>
    ''' Enter in the code box with a card's code, answering each message with OK; returns how
    ''' many there were.
    ''' </summary>
    Private Function EnterCard(code As String) As Integer
        station.TextBox2.Text = code
        ' Return goes through OnKeyDown as the keyboard would send it, and Answering counts the
        ' message boxes that the entry raises.
        Return Answering(Sub() Raise(station.TextBox2, "OnKeyDown", New KeyEventArgs(Keys.Return)))
    End Function

    <Test>
    Public Sub OpeningStartsTheClockAndDrawsAFreeSixDigitCode()
        Wait(200)
        Dim clock As String = station.TextBox1.Text
        Wait(1100)
        Assert.AreNotEqual(clock, station.TextBox1.Text)
        StringAssert.IsMatch("^[1-9][0-9]{5}$", station.TextBox2.Text)
    End Sub

    <Test>
    Public Sub WithoutASettingRowTheStationSaysSoAndCloses()
        ' The station SetUp opened is closed first, so the new one reads the emptied setting table
        ' and must show one message and end up disposed.
        CloseAll()
        Query("DELETE FROM OrchidSetting")
        main = New Form1
        main.Show()
        Assert.AreEqual(1, Answering(Sub() main.Button1.PerformClick()))
        Assert.IsTrue(Application.OpenForms.OfType(Of InputChan)().All(Function(f) f.IsDisposed))
    End Sub

    <Test>
    Public Sub ThePlateTakesDigitsAndBackspaceOnly()
        For Each key As Char In "a-7" & ControlChars.Back
            Dim e As New KeyPressEventArgs(key)
            Raise(station.TextBox3, "OnKeyPress", e)
            ' Worked cases: 'a' and '-' are Handled (blocked), while '7' and Backspace pass
            ' through with Handled False.
            Assert.AreEqual(Not Char.IsDigit(key) And key <> ControlChars.Back, e.Handled, "key " & AscW(key))
        Next
    End Sub

    <Test>
    Public Sub ACarEntryIsSavedCountedLoggedAndItsTicketPrinted()
        Dim code As String = station.TextBox2.Text
        ' Read before entering, because a save draws a new code, as the later check on TextBox2
        ' shows.
        Dim keylong As String = station.keylong
        Dim before As Date = Now
        Wait(200)
        station.TextBox3.Text = "1234"
        Raise(station.TextBox3, "OnKeyDown", New KeyEventArgs(Keys.Return))

        Dim entry As DataRow = Entries().Rows.Cast(Of DataRow)().Single()
        Assert.AreEqual({Form1.IDCompany, Form1.IDCompany, code, "1234", "", keylong, "START"},
                        {entry("IDCompany"), entry("IDUSER"), entry("IDGenCode"), entry("LicensePlate"), entry("TypeCard"), entry("QRGenkeyLong"), entry("Status")})
        Assert.That(CDate(entry("InputDateTime")), [Is].EqualTo(Now).Within(1).Minutes)
        ' Reset gives 50 places and no reservations, so one entry shows 1 taken and 49 left.
        Assert.AreEqual({"1", "49"}, {station.Label4.Text, station.Label5.Text})
        StringAssert.Contains(code, Log())
        StringAssert.Contains("1234", Log())
        StringAssert.Contains("บันทึกสำเร็จ", Log())
        Assert.IsNotNull(station.Pic.Image)
        Assert.AreNotEqual(code, station.TextBox2.Text)
        StringAssert.EndsWith(vbFormFeed, NewPdf(before))
    End Sub

    <Test>
    Public Sub AnEntryThatFailsPrintsNoTicketAndFreesThePlateBox()
        station.TextBox3.Text = New String("1"c, 51)
        Assert.AreEqual(1, Answering(Sub() Raise(station.TextBox3, "OnKeyDown", New KeyEventArgs(Keys.Return))))
        Assert.IsEmpty(Entries().Rows)
        Assert.IsNull(station.Pic.Image)
        ' The private instance field is overwritten so that opening the connection fails. The
        ' error surfaces through Invoke as TargetInvocationException, and the plate box must still
        ' end up writable.
        GetType(InputChan).GetField("strconnection", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(station, Form1.strconnection & ";Password=wrong")
        Assert.Throws(Of Reflection.TargetInvocationException)(Sub() Raise(station.TextBox3, "OnKeyDown", New KeyEventArgs(Keys.Return)))
        Assert.IsFalse(station.TextBox3.ReadOnly)
    End Sub

    <Test>
    Public Sub ADailyCardOfTheCompanyOrAdminEntersWithoutATicket()
        ' 111111 belongs to the station's company and 222222 to ADMIN, both Daily. The second card
        ' is entered by calling keydown1 directly rather than through a key event.
        Query("INSERT INTO OrchidKeyCard (IDCompany, IDGenCode, Status) VALUES (?, '111111', 'Daily'), ('ADMIN', '222222', 'Daily')", Form1.IDCompany)
        Assert.AreEqual(0, EnterCard("111111"))
        station.TextBox2.Text = "222222"
        station.keydown1()
        Assert.AreEqual({"111111", "222222"}, Entries().Rows.Cast(Of DataRow)().Select(Function(r) r("IDGenCode")))
        Assert.AreEqual({"Daily", "Daily"}, Entries().Rows.Cast(Of DataRow)().Select(Function(r) r("TypeCard")))
        Assert.IsNull(station.Pic.Image)
    End Sub

    <Test>
    Public Sub AMonthlyCardEndingWithinFiveDaysWarnsAndEnters()
        Query("INSERT INTO OrchidKeyCard (IDCompany, IDGenCode, Status, EndDate) VALUES (?, '333333', 'Monthly', NOW() + INTERVAL 5 DAY)", Form1.IDCompany)
        Assert.AreEqual(1, EnterCard("333333"))
        StringAssert.Contains("ใกล้หมดอายุ", Log())
        Assert.AreEqual("Monthly", Entries().Rows(0)("TypeCard"))
    End Sub

    <Test>
    Public Sub AnExpiredDeletedUnknownOrInUseCardIsRefused()
        ' 444444 expired yesterday, 555555 has status DELETE, 666666 already has an open history
        ' row, and 777777 exists nowhere. The expired card alone raises two messages.
        Query("INSERT INTO OrchidKeyCard (IDCompany, IDGenCode, Status, EndDate) VALUES (?, '444444', 'Monthly', NOW() - INTERVAL 1 DAY), (?, '555555', 'DELETE', NULL), (?, '666666', 'Daily', NULL)", Form1.IDCompany, Form1.IDCompany, Form1.IDCompany)
        Query("INSERT INTO OrchidHistory (IDCompany, IDGenCode) VALUES (?, '666666')", Form1.IDCompany)
        Assert.AreEqual(2, EnterCard("444444"))
        StringAssert.Contains("หมดอายุ", Log())
        For Each code As String In {"555555", "777777"}
            Assert.AreEqual(1, EnterCard(code))
            StringAssert.EndsWith("ไม่พบคีย์การ์ด" & vbLf, Log())
        Next
        Assert.AreEqual(1, EnterCard("666666"))
        StringAssert.EndsWith("คีย์การ์ดถูกใช้แล้ว" & vbLf, Log())
        Assert.AreEqual(1, Entries().Rows.Count)
        Assert.AreNotEqual("666666", station.TextBox2.Text)
    End Sub

    <Test>
    Public Sub TheKeyCardScreenOpensBehindTheLockPassword()
        Form1.LockCard = "Y"
        ' With LockCard set to Y, the button asks for a password through an input box. A wrong
        ' answer is the only dialog, and no KEYCARD window opens.
        Assert.AreEqual(1, Answering(Sub() station.ToolStripButton2.PerformClick(), input:="wrong"))
        Assert.IsEmpty(Application.OpenForms.OfType(Of KEYCARD)())
        Answering(Sub() station.ToolStripButton2.PerformClick(), input:=Form1.LockPassword)
        Assert.IsNotEmpty(Application.OpenForms.OfType(Of KEYCARD)())
    End Sub
End Class
