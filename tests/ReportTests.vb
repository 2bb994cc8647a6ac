Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

''' <summary>
''' Checks the report window against OrchidHistory rows. On 2027-01-05, A enters and leaves, B
''' leaves after entering the day before, and C is still inside. D belongs to another company, and E
''' lies wholly on earlier days.
''' </summary>
Public Class ReportTests
    Private report As Report1

    <SetUp>
    Public Sub OpenReport()
        Reset()
        Query("INSERT INTO OrchidHistory (IDCompany, IDGenCode, InputDateTime, OutputDateTime, PayMoney, BillNumber) VALUES " &
              "(?, 'A', '2027-01-05 08:00', '2027-01-05 10:00', 40, 'B1'), (?, 'B', '2027-01-04 20:00', '2027-01-05 09:00', 60, 'B2'), " &
              "(?, 'C', '2027-01-05 12:00', NULL, NULL, NULL), ('OTHER', 'D', '2027-01-05 11:00', '2027-01-05 11:30', 1000, 'B3'), " &
              "(?, 'E', '2027-01-03 08:00', '2027-01-04 08:00', 500, 'B4')", Form1.IDCompany, Form1.IDCompany, Form1.IDCompany, Form1.IDCompany)
        Dim main As New Form1
        main.Show()
        report = Open(Of Report1)(main.Button2)
    End Sub

    <TearDown>
    Public Sub CloseWindows()
        CloseAll()
    End Sub

    <Test>
    Public Sub ADayListsItsEntriesAndExitsWithIncomeAndCounts()
        report.DateTimePicker1.Value = New Date(2027, 1, 5)
        report.Button1.PerformClick()
        ' The year is shown in the Thai Buddhist era: 2027 + 543 = 2570.
        StringAssert.IsMatch("^05 .+ 2570$", report.Label7.Text)
        Assert.AreEqual({"C", "A", "B"}, report.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(0).Value))
        Assert.AreEqual({"TypeCard", "เลขที่ใบเสร็จ"}, {report.DataGridView1.Columns(7).HeaderText, report.DataGridView1.Columns(8).HeaderText})
        ' Income is 40 + 60 = 100, leaving out D's 1000 and E's 500. A and C entered that day, and
        ' A and B left.
        Assert.AreEqual({"100 บาท", "2 คัน", "2 คัน"}, {report.Label2.Text, report.Label8.Text, report.Label9.Text})
    End Sub

    <Test>
    Public Sub WithNoExitsTheIncomeSaysThereIsNoData()
        ' Before any search, the income label already reads "no data".
        Assert.AreEqual("ไม่มีข้อมูล", report.Label2.Text.Trim())
        report.DateTimePicker1.Value = New Date(2027, 1, 3)
        report.Button1.PerformClick()
        ' On 2027-01-03 only E entered and nothing left, so income shows "no data" rather than 0.
        Assert.AreEqual({"ไม่มีข้อมูล", "1 คัน", "0 คัน"}, {report.Label2.Text.Trim(), report.Label8.Text, report.Label9.Text})
    End Sub

    <Test>
    Public Sub TheGridIsExportedToAnExcelWorkbook()
        report.DateTimePicker1.Value = New Date(2027, 1, 5)
        report.Button1.PerformClick()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "report.xlsx")
        ' Deleting first ensures the workbook read is the one just written; File.Delete does
        ' nothing when the file is absent.
        IO.File.Delete(path)
        Assert.AreEqual(2, Answering(Sub() Raise(report.Button2, "OnClick", EventArgs.Empty), input:=path))
        Using workbook As SpreadsheetDocument = SpreadsheetDocument.Open(path, False)
            Dim rows As String()() = workbook.WorkbookPart.WorksheetParts.Single().Worksheet.Descendants(Of Row)().Select(Function(r) r.Elements(Of Cell)().Select(Function(c) c.InnerText).ToArray()).ToArray()
            ' The first row holds the column names, and the rows after it follow the grid's order.
            ' rows(2) is card A, with PayMoney 40 and BillNumber B1.
            Assert.AreEqual({"IDGenCode", "LicensePlate", "InputDateTime", "OutputDateTime", "PayMoney", "Discount", "DiscountCode", "TypeCard", "BillNumber"}, rows(0))
            Assert.AreEqual({"C", "A", "B"}, rows.Skip(1).Select(Function(r) r(0)))
            Assert.AreEqual({"40", "B1"}, {rows(2)(4), rows(2)(8)})
        End Using
    End Sub
End Class
