''' <summary>
''' Tests the key-card screen against seeded OrchidKeyCard rows. Setup adds eleven Daily cards
''' (100001–100011) for Form1.IDCompany, a DELETE card 100097, a Monthly card 100096 ending
''' 2027-01-05, and one card each for OTHER and ADMIN. It then opens a fresh KEYCARD window. Tests
''' drive its controls and check both the grid, through Listed, and the table, through Query and
''' EndOf. Teardown closes every window and compares the connection count with the one held before
''' the screen opened.
''' </summary>
Public Class KeyCardTests
    Private screen As KEYCARD
    ''' <summary>
    ''' The connection count is taken after seeding but before the screen exists, so teardown
    ''' measures only what the screen and tests leave open.
    ''' </summary>
    Private held As Integer

    <SetUp>
    Public Sub OpenScreen()
        Reset()
        ' Each extra card tells a filter apart: 100099 belongs to another company, 100098 is
        ' ADMIN's, 100097 has status DELETE, and 100096 is the only Monthly card.
        Query("INSERT INTO OrchidKeyCard (IDCompany, IDGenCode, Status, EndDate) VALUES ('OTHER', '100099', 'Daily', NULL), ('ADMIN', '100098', 'Daily', NULL), (?, '100097', 'DELETE', NULL), (?, '100096', 'Monthly', '2027-01-05')", Form1.IDCompany, Form1.IDCompany)
        For code As Integer = 100001 To 100011
            Query("INSERT INTO OrchidKeyCard (IDCompany, IDGenCode, Status) VALUES (?, ?, 'Daily')", Form1.IDCompany, code)
        Next
        held = Connections()
        screen = New KEYCARD
        screen.Show()
    End Sub

    <TearDown>
    Public Sub CloseWindows()
        CloseAll()
        ' Teardown tolerates one connection above the count held in setup.
        Assert.LessOrEqual(Connections(), held + 1, "connections left open")
    End Sub

    Private Function Listed() As String()
        Dim table As DataTable = CType(screen.DataGridView1.DataSource, DataTable)
        ' A grid with no DataTable source, as after a search that matches nothing, yields an empty
        ' array instead of failing.
        Return If(table Is Nothing, {}, table.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("IDGenCode"))).ToArray())
    End Function

    Private Function EndOf(code As String) As Object
        ' Takes the first row, so the code must exist; a NULL EndDate comes back as DBNull.
        Return Query("SELECT EndDate FROM OrchidKeyCard WHERE IDGenCode = ?", code).Rows(0)(0)
    End Function

    <Test>
    Public Sub AddedCardsAreDailyOrMonthlyAndTheStationAcceptsThem()
        ' Button1 stays disabled until a code is typed, and the date picker enables only with
        ' RadioButton2 (Monthly).
        Assert.IsFalse(screen.Button1.Enabled)
        screen.TextBox3.Text = "200001"
        Assert.IsTrue(screen.Button1.Enabled)
        screen.Button1.PerformClick()
        Assert.IsFalse(screen.Button1.Enabled)
        Assert.IsFalse(screen.DateTimePicker1.Enabled)
        screen.RadioButton2.Checked = True
        Assert.IsTrue(screen.DateTimePicker1.Enabled)
        screen.DateTimePicker1.Value = New Date(2027, 1, 5)
        screen.TextBox3.Text = "200002"
        screen.Button1.PerformClick()

        ' LIKE '2%' selects just the two added cards, because every seeded code starts with 1.
        Dim cards As DataTable = Query("SELECT IDCompany, Status, EndDate FROM OrchidKeyCard WHERE IDGenCode LIKE '2%' ORDER BY IDGenCode")
        Assert.AreEqual({Form1.IDCompany, "Daily", DBNull.Value}, cards.Rows(0).ItemArray)
        Assert.AreEqual({Form1.IDCompany, "Monthly", New Date(2027, 1, 5)}, cards.Rows(1).ItemArray)
        ' Added cards head the list newest first, so 200002 precedes 200001.
        Assert.AreEqual({"200002", "200001"}, Listed().Take(2))

        Dim main As New Form1
        main.Show()
        Dim station As InputChan = Open(Of InputChan)(main.Button1)
        station.TextBox2.Text = "200001"
        station.keydown1()
        ' The station records the card's status as its TypeCard.
        Assert.AreEqual("Daily", Query("SELECT TypeCard FROM OrchidHistory WHERE IDGenCode = '200001'").Rows(0)(0))
    End Sub

    <Test>
    Public Sub OpeningListsTheTenNewestCardsOfTheCompanyAndAdmin()
        ' The default list holds ten codes, 100011 down to 100002, so 100001 drops off.
        Assert.AreEqual({"100011", "100010", "100009", "100008", "100007", "100006", "100005", "100004", "100003", "100002"}, Listed())
        Assert.AreEqual({"รหัสบริษัท", "Key Card", "สถานะ"}, screen.DataGridView1.Columns.Cast(Of DataGridViewColumn)().Take(3).Select(Function(c) c.HeaderText))
        screen.RadioButton5.Checked = True
        Assert.IsFalse(screen.TextBox1.Enabled)
        ' Thirteen rows means the eleven Daily cards plus 100096 and 100098, leaving out OTHER's
        ' 100099 and the DELETE card 100097.
        Assert.AreEqual(13, Listed().Length)
        CollectionAssert.Contains(Listed(), "100098")
        CollectionAssert.IsNotSubsetOf({"100099"}, Listed())
        CollectionAssert.IsNotSubsetOf({"100097"}, Listed())
    End Sub

    <Test>
    Public Sub SearchListsAndCountsTheMatchingCodesAndMonthlyListsMonthlyCards()
        screen.TextBox1.Text = "01"
        Raise(screen.TextBox1, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        ' "01" occurs only in 100001, 100010 and 100011, and Label2 counts them as 3.
        Assert.AreEqual({"100011", "100010", "100001"}, Listed())
        Assert.AreEqual("3", screen.Label2.Text)
        screen.TextBox1.Text = "9"
        ' 100099, 100098, 100097 and 100009 also contain 9, but only 100096 is a listed Monthly
        ' card.
        screen.RadioButton4.Checked = True
        Assert.AreEqual({"100096"}, Listed())
        screen.TextBox1.Text = "none"
        Raise(screen.TextBox1, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        ' With no match, the grid's source is cleared to Nothing.
        Assert.IsNull(screen.DataGridView1.DataSource)
    End Sub

    <Test>
    Public Sub DoubleClickingAMonthlyCardEndsItNowOnceConfirmed()
        screen.RadioButton5.Checked = True
        ' Selects the row holding the code, raises a double click on it and returns what Answering
        ' gives for the chosen answer. The tests expect 0 for a Daily card and 1 for the Monthly
        ' card.
        Dim doubleClickOn As Func(Of String, DialogResult, Integer) =
            Function(code, answer)
                screen.DataGridView1.CurrentCell = screen.DataGridView1(0, Array.IndexOf(Listed(), code))
                Return Answering(Sub() Raise(screen.DataGridView1, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, screen.DataGridView1.CurrentRow.Index)), answer)
            End Function
        Assert.AreEqual(0, doubleClickOn("100001", DialogResult.Yes))
        Assert.AreEqual(1, doubleClickOn("100096", DialogResult.No))
        ' Answering No leaves the end date unchanged.
        Assert.AreEqual(New Date(2027, 1, 5), EndOf("100096"))
        Assert.AreEqual(1, doubleClickOn("100096", DialogResult.Yes))
        Assert.That(CDate(EndOf("100096")), [Is].EqualTo(Now).Within(1).Minutes)
        ' The Daily card's EndDate stays NULL.
        Assert.IsInstanceOf(Of DBNull)(EndOf("100001"))
    End Sub
End Class
