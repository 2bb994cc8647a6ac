''' <summary>
''' Lists, searches, adds and ends key card rows for one company, keeping DataGridView1 in step with
''' the key card table. Each query method opens its own OLE DB connection, fills a fresh DataSet
''' table named "modelist" and rebinds the grid, so the grid always shows the last query run.
''' RadioButton5 lists every card, while RadioButton3 and RadioButton4 make Enter in TextBox1 run a
''' free-text or a 'Monthly'-only search. Button1 inserts the code typed into TextBox3. A
''' double-click on a 'Monthly' row asks for confirmation before SaveDelCard stamps its EndDate, and
''' both paths then return the grid to the ten newest cards.
''' </summary>
Public Class KEYCARD
    ''' <summary>
    ''' Copied from Form1 when this form is constructed, so a later change to Form1's value is not
    ''' seen by this instance.
    ''' </summary>
    Dim strconnection As String = Form1.strconnection
    ''' <summary>
    ''' Bound into every query, insert and update; the list and search queries also return rows
    ''' owned by 'ADMIN'.
    ''' </summary>
    Dim IDCompany As String = Form1.IDCompany
    ''' <summary>
    ''' Card code from the last double-clicked row, set by DataGridView1_CellDoubleClick and read by
    ''' SaveDelCard, so it must be set before SaveDelCard runs.
    ''' </summary>
    Dim idcard As String

    Private Sub KEYCARD_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ShowNewestCards()
        ' Defaults the monthly end date to 30 days ahead, keeping the current time of day; loaded
        ' on day 5 of a 31-day month, it shows day 4 of the next month.
        DateTimePicker1.Value = Date.Now() + TimeSpan.FromDays(30)

    End Sub

    ''' <summary>
    ''' Binds the ten highest-id non-deleted cards of this company or 'ADMIN'; runs on load and
    ''' after every insert or cancel, so the latest change is on screen.
    ''' </summary>
    Sub ShowNewestCards()

        Dim objConnect As New OleDb.OleDbConnection(strconnection)
        With objConnect
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strconnection
            .Open()
        End With
        Dim dsShowData As New DataSet
        Dim strSql As String

        ' OLE DB placeholders are positional, so the single ? takes the first parameter added
        ' below; ordering by id desc puts the newest rows first.
        strSql = "SELECT top 10 IDCompany, IDGenCode, Status,EndDate  FROM OrchidKeyCard where (IDCompany =? or IDCompany  ='ADMIN') and Status <> 'DELETE' order by id desc"

        Dim Adapter1 As New System.Data.OleDb.OleDbDataAdapter(strSql, objConnect)
        Adapter1.SelectCommand.Parameters.AddWithValue("?", IDCompany)
        Adapter1.Fill(dsShowData, "modelist")
        objConnect.Close()
        ' An empty result unbinds the grid instead of binding an empty table, so no stale rows or
        ' columns remain.
        If (dsShowData.Tables("modelist").Rows.Count <> 0) Then
            With DataGridView1
                .ReadOnly = True
                .DataSource = dsShowData.Tables("modelist")
                .RowHeadersVisible = False
                ' Headers are set by column position and rely on the SELECT listing IDCompany,
                ' IDGenCode and Status first; EndDate keeps its field name as its header.
                .Columns(0).HeaderCell.Value = "รหัสบริษัท"
                .Columns(1).HeaderCell.Value = "Key Card"
                .Columns(2).HeaderCell.Value = "สถานะ"
            End With
        Else
            DataGridView1.DataSource = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Runs when RadioButton5 is checked and shows every matching row instead of ten.
    ''' </summary>
    Sub ShowAllCards()

        Dim objConnect As New OleDb.OleDbConnection(strconnection)
        With objConnect
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strconnection
            .Open()
        End With
        Dim dsShowData As New DataSet
        Dim strSql As String

        ' Same as ShowNewestCards but with no top 10 limit.
        strSql = "SELECT  IDCompany, IDGenCode, Status,EndDate  FROM OrchidKeyCard where (IDCompany =? or IDCompany  ='ADMIN') and Status <> 'DELETE'   " & _
    " order by id desc"

        Dim Adapter1 As New System.Data.OleDb.OleDbDataAdapter(strSql, objConnect)
        Adapter1.SelectCommand.Parameters.AddWithValue("?", IDCompany)
        Adapter1.Fill(dsShowData, "modelist")
        objConnect.Close()
        If (dsShowData.Tables("modelist").Rows.Count <> 0) Then
            With DataGridView1
                .ReadOnly = True
                .DataSource = dsShowData.Tables("modelist")
                .RowHeadersVisible = False
                .Columns(0).HeaderCell.Value = "รหัสบริษัท"
                .Columns(1).HeaderCell.Value = "Key Card"
                .Columns(2).HeaderCell.Value = "สถานะ"
            End With
        Else
            DataGridView1.DataSource = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Matches cards whose IDGenCode contains TextBox1's text; an empty box gives the pattern '%%'
    ''' and so matches every non-deleted card.
    ''' </summary>
    Sub SearchCards()

        Dim objConnect As New OleDb.OleDbConnection(strconnection)
        With objConnect
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strconnection
            .Open()
        End With
        Dim dsShowData As New DataSet
        Dim strSql As String

        strSql = "SELECT  IDCompany, IDGenCode, Status,EndDate  FROM OrchidKeyCard where ((IDCompany =? or IDCompany  ='ADMIN') and Status <> 'DELETE' ) and IDGenCode like '%' + ? + '%'" & _
    "    order by id desc"

        Dim Adapter1 As New System.Data.OleDb.OleDbDataAdapter(strSql, objConnect)
        ' Parameters must be added in the order the ? marks appear: company first, then the search
        ' text.
        Adapter1.SelectCommand.Parameters.AddWithValue("?", IDCompany)
        Adapter1.SelectCommand.Parameters.AddWithValue("?", TextBox1.Text)
        Adapter1.Fill(dsShowData, "modelist")
        objConnect.Close()
        ' Label2 shows the match count, including 0. SearchMonthlyCards does not update it.
        Label2.Text = dsShowData.Tables("modelist").Rows.Count
        If (dsShowData.Tables("modelist").Rows.Count <> 0) Then
            With DataGridView1
                .ReadOnly = True
                .DataSource = dsShowData.Tables("modelist")
                .RowHeadersVisible = False
                .Columns(0).HeaderCell.Value = "รหัสบริษัท"
                .Columns(1).HeaderCell.Value = "Key Card"
                .Columns(2).HeaderCell.Value = "สถานะ"
            End With
        Else
            DataGridView1.DataSource = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Runs when RadioButton4 becomes checked and on Enter while it stays checked.
    ''' </summary>
    Sub SearchMonthlyCards()

        Dim objConnect As New OleDb.OleDbConnection(strconnection)
        With objConnect
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strconnection
            .Open()
        End With
        Dim dsShowData As New DataSet
        Dim strSql As String

        ' Same search as SearchCards, limited to rows with Status 'Monthly'.
        strSql = "SELECT  IDCompany, IDGenCode, Status,EndDate  FROM OrchidKeyCard where ((IDCompany =? or IDCompany  ='ADMIN') and Status <> 'DELETE' and Status ='Monthly' ) and IDGenCode like '%' + ? + '%'" & _
    "    order by id desc"
        Dim Adapter1 As New System.Data.OleDb.OleDbDataAdapter(strSql, objConnect)
        Adapter1.SelectCommand.Parameters.AddWithValue("?", IDCompany)
        Adapter1.SelectCommand.Parameters.AddWithValue("?", TextBox1.Text)
        Adapter1.Fill(dsShowData, "modelist")
        objConnect.Close()
        If (dsShowData.Tables("modelist").Rows.Count <> 0) Then
            With DataGridView1
                .ReadOnly = True
                .DataSource = dsShowData.Tables("modelist")
                .RowHeadersVisible = False
                .Columns(0).HeaderCell.Value = "รหัสบริษัท"
                .Columns(1).HeaderCell.Value = "Key Card"
                .Columns(2).HeaderCell.Value = "สถานะ"
            End With
        Else
            DataGridView1.DataSource = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Inserts TextBox3's code as a new card. A checked RadioButton2 makes it 'Monthly' with an
    ''' EndDate from the picker; otherwise it is 'Daily' with no EndDate. SaveDate always comes from
    ''' the database's getdate().
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim objConnect As New OleDb.OleDbConnection(strconnection)
        With objConnect
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strconnection
            .Open()
        End With

        Dim objCommand As OleDb.OleDbCommand
        If RadioButton2.Checked Then
            ' Built as year/month/day without zero padding, so month 3 and day 5 give year/3/5;
            ' the time part of the picker is dropped.
            Dim endDate As String = DateTimePicker1.Value.Year.ToString & "/" _
               & DateTimePicker1.Value.Month.ToString & "/" _
               & DateTimePicker1.Value.Day.ToString
            objCommand = New OleDb.OleDbCommand("INSERT INTO OrchidKeyCard (IDCompany,IDGenCode,Status, SaveDate,EndDate)  VALUES (?,?,'Monthly',getdate(),? )", objConnect)
            objCommand.Parameters.AddWithValue("?", IDCompany)
            objCommand.Parameters.AddWithValue("?", TextBox3.Text)
            objCommand.Parameters.AddWithValue("?", endDate)
        Else
            objCommand = New OleDb.OleDbCommand("INSERT INTO OrchidKeyCard (IDCompany,IDGenCode,Status, SaveDate)  VALUES (?,?,'Daily',getdate())", objConnect)
            objCommand.Parameters.AddWithValue("?", IDCompany)
            objCommand.Parameters.AddWithValue("?", TextBox3.Text)
        End If
        Try
            ' A failed insert only shows an error box with the SQL text; the box is still cleared
            ' and the grid still refreshed afterwards.
            objCommand.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("ไม่สามารถเพิ่มข้อมูลในระบบได้ " & "-3451" & " : " & objCommand.CommandText, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        objConnect.Close()
        TextBox3.Text = ""
        TextBox3.Focus()
        ShowNewestCards()


    End Sub


    ''' <summary>
    ''' Keeps Button1 disabled while TextBox3 is empty, so the button cannot submit an empty code.
    ''' </summary>
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        If Not TextBox3.Text = "" Then
            Button1.Enabled = True
        Else
            Button1.Enabled = False
        End If
    End Sub

    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        ' Only digit keys and backspace are accepted while typing.
        If Not IsNumeric(e.KeyChar) And Not e.KeyChar = ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The picker is disabled for daily cards, whose insert ignores its value.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            DateTimePicker1.Enabled = False
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked Then
            DateTimePicker1.Enabled = True
        End If
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged


    End Sub



    ''' <summary>
    ''' Enter runs the search for whichever search mode is checked; while RadioButton5 is checked
    ''' the box is disabled, so no search runs.
    ''' </summary>
    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyData = Keys.Enter Then
            If RadioButton3.Checked Then
                SearchCards()
            End If
            If RadioButton4.Checked Then
                SearchMonthlyCards()
            End If

        End If
    End Sub

    ''' <summary>
    ''' The search box is disabled because the full list takes no filter text.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged
        If RadioButton5.Checked Then
            TextBox1.Enabled = False
            ShowAllCards()

        End If
    End Sub

    ''' <summary>
    ''' Checking RadioButton4 searches straight away with the current text.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        If RadioButton4.Checked Then
            TextBox1.Enabled = True
            SearchMonthlyCards()
        End If
    End Sub

    ''' <summary>
    ''' Checking RadioButton3 only enables the box; its search waits for Enter.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked Then
            TextBox1.Enabled = True
        End If
    End Sub

    Private Sub TextBox1_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox1.MouseWheel

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Rows whose company cell is DBNull are ignored before any value is read.
        If DataGridView1.Item(0, DataGridView1.CurrentRow.Index).Value Is DBNull.Value Then Exit Sub
        ' Reads by column position, matching the SELECT order: column 1 is IDGenCode and column 2
        ' is Status.
        idcard = DataGridView1.Item(1, DataGridView1.CurrentRow.Index).Value
        Dim status As String = DataGridView1.Item(2, DataGridView1.CurrentRow.Index).Value
        Label2.Text = status
        ' Only 'Monthly' cards can be cancelled; for any other status the status is shown in
        ' Label2 and nothing else happens.
        If status = "Monthly" Then
            Dim result As DialogResult = MessageBox.Show("การยกเลิกคีย์การ์ดจะไม่สามารถกู้ข้อมูลกลับมาได้" & vbCrLf & "คุณต้องการยกเลิกคีย์การ์ด  ** " + idcard + " **  ใช่หรือไม่ ?", "ยกเลิกคีย์การ์ด", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If result = DialogResult.Yes Then


                ' Updates the row first, then reloads the grid so the new EndDate shows.
                SaveDelCard()

                ShowNewestCards()

            End If

        End If
    End Sub
    ''' <summary>
    ''' Sets EndDate to the database's current time on the card in idcard for this company. Status
    ''' is left as it is, so the row still passes the Status &lt;&gt; 'DELETE' filter in the lists.
    ''' </summary>
    Public Sub SaveDelCard()
        Dim objConnect As New OleDb.OleDbConnection(strconnection)
        With objConnect
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strconnection
            .Open()
        End With
        Dim objCommand As OleDb.OleDbCommand

        objCommand = New OleDb.OleDbCommand("UPDATE OrchidKeyCard SET  EndDate = getdate() WHERE (IDCompany = ? and IDGenCode  =?) ", objConnect)
        objCommand.Parameters.AddWithValue("?", IDCompany)
        objCommand.Parameters.AddWithValue("?", idcard)
        Try
            ' A failed update only shows an error box; the caller still reloads the grid.
            objCommand.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("ไม่สามารถเพิ่มข้อมูลในระบบได้ : " & "-7030", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        objConnect.Close()
    End Sub
End Class
