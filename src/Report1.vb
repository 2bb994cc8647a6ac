' Shows a parking history report for one company from the OrchidHistory table. It has a grid of
' vehicle records and labels for the money collected, the vehicles that left and the vehicles that
' entered on one day. The date button turns the picker value into day, month and year strings held
' in shared fields, then runs the grid query and the three totals, each of which reads those
' fields as query parameters. Every query opens its own OLE DB connection, fills a DataSet table
' named modelist and closes the connection before touching the form. The export button copies
' whatever the grid currently shows into a new Excel workbook.
Imports System.Data.OleDb
Imports System.Globalization
Public Class Report1
    ''' <summary>
    ''' These values are copied from Form1 when this form is created, so later changes on Form1 are
    ''' not seen here.
    ''' </summary>
    Dim strconnection As String = Form1.strconnection
    Dim IDCompany As String = Form1.IDCompany
    Dim IDUSER As String = Form1.IDCompany
    Dim UserLogin As String = Form1.NameLogin
    Dim AmountMoney As Integer
    Dim AmountHour As Integer
    ''' <summary>
    ''' Day, month and year of the chosen date as zero-padded text, set only by the date button.
    ''' </summary>
    Dim dayselect As String
    Dim monthselect As String
    Dim yearselect As String
    Dim dateEng As Date
    Dim IDGenCode As String
    Private Sub Report1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Runs before any date is chosen, so the date fields are still Nothing and the income
        ' query receives empty strings for them.
        incometoday()

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        ShowRecent()

    End Sub
    Sub ShowRecent()
        Dim connection As New OleDbConnection(strconnection)
        With connection
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strconnection
            .Open()
        End With
        Dim datas As New DataSet
        ' Newest 100 records for the company, ordered by entry time, with no date filter.
        Dim strSql As String = "select top 100  IDGenCode, LicensePlate, InputDateTime, OutputDateTime, PayMoney, Discount, DiscountCode,TypeCard, BillNumber FROM OrchidHistory WHERE  (IDCompany = ? ) order by InputDateTime  desc"
        Dim adapters As New OleDbDataAdapter(strSql, connection)
        ' OLE DB binds ? placeholders by position, not by name; a null company id is sent as an
        ' empty string.
        adapters.SelectCommand.Parameters.AddWithValue("?", If(IDCompany, ""))
        adapters.Fill(datas, "modelist")
        connection.Close()
        ' With no rows the grid is cleared rather than left showing an earlier result.
        If datas.Tables("modelist").Rows.Count <> 0 Then
            With DataGridView1
                .ReadOnly = True
                .DataSource = datas.Tables("modelist")
                .RowHeadersVisible = False
                ' Headers are set by index, so they depend on the column order of the SELECT list.
                .Columns(0).HeaderCell.Value = "รหัส"
                .Columns(1).HeaderCell.Value = "ทะเบียนรถ"
                .Columns(2).HeaderCell.Value = "เวลาเข้า"
                .Columns(3).HeaderCell.Value = "เวลาออก"
                .Columns(4).HeaderCell.Value = "จ่ายเงิน"
                .Columns(5).HeaderCell.Value = "ส่วนลด"
                .Columns(6).HeaderCell.Value = "รหัสส่วนลด"
                .Columns(8).HeaderCell.Value = "เลขที่ใบเสร็จ"


            End With
        Else
            DataGridView1.DataSource = Nothing

        End If

    End Sub
    Sub ShowDay()
        Dim connection As New OleDbConnection(strconnection)
        With connection
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strconnection
            .Open()
        End With
        Dim datas As New DataSet
        ' A record is listed when either its entry time or its exit time falls on the chosen day,
        ' so a car that entered the day before and left on it appears too.
        Dim strsql As String = "select IDGenCode, LicensePlate, InputDateTime, OutputDateTime, PayMoney, Discount, DiscountCode,TypeCard, BillNumber FROM OrchidHistory WHERE  (IDCompany = ? )
        and( (DAY(InputDateTime)=? and month(InputDateTime)=? and YEAR(InputDateTime)=?) 
        or (DAY(OutputDateTime)=? and month(OutputDateTime)=? and YEAR(OutputDateTime)=?) )order by InputDateTime  desc"
        Dim adapters As New OleDbDataAdapter(strSql, connection)
        ' Seven values in placeholder order: company, then day, month and year for the entry test,
        ' then the same three for the exit test. Reordering them would compare against the wrong
        ' fields.
        adapters.SelectCommand.Parameters.AddWithValue("?", If(IDCompany, ""))
        adapters.SelectCommand.Parameters.AddWithValue("?", If(dayselect, ""))
        adapters.SelectCommand.Parameters.AddWithValue("?", If(monthselect, ""))
        adapters.SelectCommand.Parameters.AddWithValue("?", If(yearselect, ""))
        adapters.SelectCommand.Parameters.AddWithValue("?", If(dayselect, ""))
        adapters.SelectCommand.Parameters.AddWithValue("?", If(monthselect, ""))
        adapters.SelectCommand.Parameters.AddWithValue("?", If(yearselect, ""))
        adapters.Fill(datas, "modelist")
        connection.Close()
        If datas.Tables("modelist").Rows.Count <> 0 Then
            With DataGridView1
                .ReadOnly = True
                .DataSource = datas.Tables("modelist")
                .RowHeadersVisible = False
                .Columns(0).HeaderCell.Value = "รหัส"
                .Columns(1).HeaderCell.Value = "ทะเบียนรถ"
                .Columns(2).HeaderCell.Value = "เวลาเข้า"
                .Columns(3).HeaderCell.Value = "เวลาออก"
                .Columns(4).HeaderCell.Value = "จ่ายเงิน"
                .Columns(5).HeaderCell.Value = "ส่วนลด"
                .Columns(6).HeaderCell.Value = "รหัสส่วนลด"
                .Columns(8).HeaderCell.Value = "เลขที่ใบเสร็จ"


            End With
        Else
            DataGridView1.DataSource = Nothing

        End If


    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        ' The en-US culture uses the Gregorian calendar, so the query parts are Gregorian digits;
        ' for example, day five becomes "05".
        Dim cultureInfo As New CultureInfo("en-US")
        dateEng = DateTimePicker1.Value
        dayselect = dateEng.ToString("dd", cultureInfo)
        monthselect = dateEng.ToString("MM", cultureInfo)
        yearselect = dateEng.ToString("yyyy", cultureInfo)
        ' th-TH formats with the Thai Buddhist calendar by default, so the label year reads 543
        ' above the Gregorian year sent to the queries.
        Dim cultureInfo1 As New CultureInfo("th-TH")
        Label7.Text = DateTimePicker1.Value.ToString("dd MMM yyyy", cultureInfo1)
        ' The date fields must be set before these calls, since each query reads them.
        ShowDay()
        incometoday()
        outcar()
        incar()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim save As New SaveFileDialog
        save.Filter = "Excel workbook|*.xlsx"
        If save.ShowDialog = Windows.Forms.DialogResult.OK Then

            save.Title = "Save File Dialog"
            save.InitialDirectory = save.FileName
            save.Filter = "Excel file (*.xlsx)|*.xlsx|All files (*.*)|*.*"
            save.FilterIndex = 1
            Dim path As String = save.FileName

            Dim excel As New Microsoft.Office.Interop.Excel.Application
            If excel Is Nothing Then
                MessageBox.Show("Excel is not Install.")

                Return
            End If
            Dim missing = System.Reflection.Missing.Value
            Dim workbook As Microsoft.Office.Interop.Excel.Workbook = excel.Workbooks.Add(missing)
            ' The new workbook's default sheet is looked up by the name sheet1.
            Dim worksheet As Microsoft.Office.Interop.Excel.Worksheet = workbook.Sheets("sheet1")

            Dim ColumnsCount As Integer


            ColumnsCount = Me.DataGridView1.Columns.Count


            For Each col In Me.DataGridView1.Columns

                ' Row 1 gets the grid column names, which for columns generated from the DataTable
                ' are the field names, not the Thai header text.
                worksheet.Cells(1, col.Index + 1).Value = col.Name

            Next
            ' Data starts in row 2. Grid row i and column j go to Excel row i+2 and column j+1,
            ' because Excel cells are 1-based.
            For i As Integer = 0 To DataGridView1.Rows.Count - 1


                ' The bound reaches ColumnsCount but the loop exits there, so only column indices
                ' 0 to ColumnsCount-1 are read.
                For j As Integer = 0 To ColumnsCount
                    If j = ColumnsCount Then
                        Exit For
                    End If
                    worksheet.Cells(i + 2, j + 1).Value = Me.DataGridView1(j, i).Value
                Next

            Next
            ' Excel is closed and quit even when saving fails.
            Try
                workbook.SaveAs(path)
            Finally
                workbook.Close()
                excel.Quit()
            End Try

            ' Reached only when SaveAs returns; an exception skips this message after the Finally
            ' block has run.
            MessageBox.Show("Export to Excel Complete")

        End If

    End Sub
    Sub incometoday()

        Dim connection As New OleDbConnection(strconnection)
        With connection
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strconnection
            .Open()
        End With
        Dim datas As New DataSet
        ' Totals the payment of the company's records whose exit time falls on the chosen day;
        ' vehicles that only entered that day add nothing.
        Dim strSql As String = "select SUM(PayMoney) AS summoney FROM OrchidHistory WHERE  (IDCompany = ? ) AND ((DAY(OutputDateTime)=? and month(OutputDateTime)=? and YEAR(OutputDateTime)=?))"
        Dim adapters As New OleDbDataAdapter(strSql, connection)
        adapters.SelectCommand.Parameters.AddWithValue("?", If(IDCompany, ""))
        adapters.SelectCommand.Parameters.AddWithValue("?", If(dayselect, ""))
        adapters.SelectCommand.Parameters.AddWithValue("?", If(monthselect, ""))
        adapters.SelectCommand.Parameters.AddWithValue("?", If(yearselect, ""))

        adapters.Fill(datas, "modelist")
        connection.Close()
        If datas.Tables("modelist").Rows.Count <> 0 Then
            ' SUM gives NULL when no record matches, and that case shows a no-data text instead of
            ' an amount.
            If IsDBNull(datas.Tables("modelist").Rows(0)("summoney")) Then
                Label2.Text = "  ไม่มีข้อมูล  "
            Else
                ' Concatenation turns the sum into text followed by the baht unit.
                Label2.Text = datas.Tables("modelist").Rows(0)("summoney") & " บาท"
            End If

        Else
            Label2.Text = "ไม่มีข้อมูล"

        End If
    End Sub
    Sub outcar()

        Dim connection As New OleDbConnection(strconnection)
        With connection
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strconnection
            .Open()
        End With
        Dim datas As New DataSet
        ' Counts the records that exited on the chosen day, reusing the column alias from the
        ' income query.
        Dim strSql As String = "select count(*) AS summoney FROM OrchidHistory WHERE  (IDCompany = ? ) AND ((DAY(OutputDateTime)=? and month(OutputDateTime)=? and YEAR(OutputDateTime)=?))"
        Dim adapters As New OleDbDataAdapter(strSql, connection)
        adapters.SelectCommand.Parameters.AddWithValue("?", If(IDCompany, ""))
        adapters.SelectCommand.Parameters.AddWithValue("?", If(dayselect, ""))
        adapters.SelectCommand.Parameters.AddWithValue("?", If(monthselect, ""))
        adapters.SelectCommand.Parameters.AddWithValue("?", If(yearselect, ""))

        adapters.Fill(datas, "modelist")
        connection.Close()
        If datas.Tables("modelist").Rows.Count <> 0 Then
            If IsDBNull(datas.Tables("modelist").Rows(0)("summoney")) Then
                Label9.Text = "  ไม่มีข้อมูล  "
            Else
                Label9.Text = datas.Tables("modelist").Rows(0)("summoney") & " คัน"
            End If

        Else
            Label2.Text = "ไม่มีข้อมูล"

        End If
    End Sub
    Sub incar()
        Dim connection As New OleDbConnection(strconnection)
        With connection
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strconnection
            .Open()
        End With
        Dim datas As New DataSet
        ' Counts the records that entered on the chosen day, matching on InputDateTime instead of
        ' OutputDateTime.
        Dim strSql As String = "select count(*) AS summoney FROM OrchidHistory WHERE  (IDCompany = ? ) AND ((DAY(InputDateTime)=? and month(InputDateTime)=? and YEAR(InputDateTime)=?))"
        Dim adapters As New OleDbDataAdapter(strSql, connection)
        adapters.SelectCommand.Parameters.AddWithValue("?", If(IDCompany, ""))
        adapters.SelectCommand.Parameters.AddWithValue("?", If(dayselect, ""))
        adapters.SelectCommand.Parameters.AddWithValue("?", If(monthselect, ""))
        adapters.SelectCommand.Parameters.AddWithValue("?", If(yearselect, ""))

        adapters.Fill(datas, "modelist")
        connection.Close()
        If datas.Tables("modelist").Rows.Count <> 0 Then
            If IsDBNull(datas.Tables("modelist").Rows(0)("summoney")) Then
                Label8.Text = "  ไม่มีข้อมูล  "
            Else
                Label8.Text = datas.Tables("modelist").Rows(0)("summoney") & " คัน"
            End If

        Else
            Label2.Text = "ไม่มีข้อมูล"

        End If
    End Sub
End Class
