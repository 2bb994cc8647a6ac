' Runs a car-entry screen. It draws a six-digit code and a 15-character key, records each entry
' with its license plate in OrchidHistory, keeps a per-company counter in OrchidSetting, and
' prints a ticket that carries a QR code. On load the counters are read and a first code is drawn.
' Pressing Enter in the plate box saves the row with Inputcar, prints with PrintTicket only when
' saving succeeded, and then draws the next code with RandomCard. Pressing Enter in the code box
' instead checks the typed code against OrchidKeyCard and OrchidHistory before saving, and prints
' nothing. Form-level fields carry state between these steps: the current codes, the plate, the
' card type, the PASS/FAIL check results, and the page streams that Export fills and PrintPage
' reads.
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.IO
Imports QRCoder
Imports System.Text
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports System
Imports System.Collections
Imports System.Collections.Generic

Public Class InputChan
    ''' <summary>
    ''' These values are copied from Form1 when this form instance is created, so later changes on
    ''' Form1 are not seen here.
    ''' </summary>
    Dim strconnection As String = Form1.strconnection
    Dim IDCompany As String = Form1.IDCompany
    Dim IDUSER As String = Form1.IDCompany
    Dim IDGenCode As String
    Dim UserLogin As String = Form1.NameLogin
    ''' <summary>
    ''' Holds "PASS" or "FAIL" from CheckKeyCard: FAIL means the code already has a START row in
    ''' OrchidHistory.
    ''' </summary>
    Dim CKKeyCard As String
    ''' <summary>
    ''' Holds "PASS" or "FAIL" from CheckKeyCardValid, which the code-box Enter handler reads before
    ''' calling CheckKeyCard.
    ''' </summary>
    Dim CKKeyCardValid As String
    ''' <summary>
    ''' Set only by CheckKeyCardValid from the card's Status column, and saved by Inputcar as
    ''' TypeCard; until a check runs it stays Nothing, which Inputcar stores as "".
    ''' </summary>
    Dim CardType As String
    ''' <summary>
    ''' Index of the next rendered page to draw; Print resets it to 0 and PrintPage advances it.
    ''' </summary>
    Dim m_currentPageIndex As Integer
    ''' <summary>
    ''' One in-memory page per rendered report page; CreateStream adds to it during Export, and
    ''' PrintPage reads it back.
    ''' </summary>
    Dim m_streams As IList(Of Stream)
    Dim deviceInfo As String
    Dim urlweb As String
    ''' <summary>
    ''' Set by Inputcar from the plate box before that box is cleared, so PrintTicket can still put
    ''' the plate on the ticket.
    ''' </summary>
    Dim LicensePlate As String
    ''' <summary>
    ''' Used only for the six-digit short code; the long key uses a cryptographic generator instead.
    ''' </summary>
    Private shortCodeGenerator As New Random
    Public keyshort As String
    Public keylong As String
    Public TableNumber As String
    Public CustomersNumber As String

    Private Sub Button1_Click(sender As Object, e As EventArgs)


    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The en-US culture keeps the month abbreviation in English whatever the machine's culture
        ' is; this TextBox1 text is later printed as the CustomersNumber report parameter.
        TextBox1.Text = DateTime.Now.ToString("dd-MMM-yyyy HH:mm:ss", New System.Globalization.CultureInfo("en-US"))
        ToolStripLabel1.Text = DateTime.Now.ToString("dd-MMM-yyyy HH:mm:ss", New System.Globalization.CultureInfo("en-US"))
    End Sub

    Private Sub InputChan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Timer1.Start()
        ' Counters are loaded before the first code is drawn, and GetsettingNumber closes the form
        ' if the company has no setting row.
        GetsettingNumber()
        RandomCard()
        TextBox3.Focus()
    End Sub

    ''' <summary>
    ''' Saves the entry, and returns whether it was saved.
    ''' </summary>
    Function Inputcar() As Boolean
        ' Each database method opens its own connection and closes it before returning.
        Dim Connect As New OleDbConnection(strconnection)
        If Connect.State = ConnectionState.Open Then Connect.Close()
        Connect.ConnectionString = strconnection
        Connect.Open()
        IDGenCode = TextBox2.Text
        LicensePlate = TextBox3.Text
        ' OleDb binds the ? placeholders by position, not by name, so the AddWithValue calls below
        ' must stay in the same order as the columns; getdate() stamps the entry with the database
        ' server's clock.
        Dim Command As OleDbCommand = New OleDbCommand("INSERT INTO OrchidHistory (IDCompany,IDUSER,IDGenCode,LicensePlate,InputDateTime,TypeCard,QRGenkeyLong) " & _
            " VALUES (?,?,?,?,getdate(),?,?)", Connect)
        ' If(x, "") stores an empty string in place of Nothing for any field that was never set.
        Command.Parameters.AddWithValue("@IDCompany", If(IDCompany, ""))
        Command.Parameters.AddWithValue("@IDUSER", If(IDUSER, ""))
        Command.Parameters.AddWithValue("@IDGenCode", If(IDGenCode, ""))
        Command.Parameters.AddWithValue("@LicensePlate", If(LicensePlate, ""))
        Command.Parameters.AddWithValue("@TypeCard", If(CardType, ""))
        Command.Parameters.AddWithValue("@QRGenkeyLong", If(keylong, ""))
        Try
            Command.ExecuteNonQuery()
            ' The reservation counter is raised only after the insert has succeeded, so a failed
            ' insert leaves the count unchanged.
            Call SaveSettingNumber()
            ListBox1.Items.Add(Now.ToLongTimeString & " > บันทึกสำเร็จ")
            ListBox1.Items.Add("")
            ListBox1.TopIndex = ListBox1.Items.Count() - 1

            TextBox3.Text = ""
            TextBox3.Focus()
            ' Only this path returns True; on an exception the function falls through with the
            ' default False, and the caller then skips printing.
            Inputcar = True
        Catch ex As Exception
            MessageBox.Show("ไม่สามารถเพิ่มข้อมูลในระบบได้ -1", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ListBox1.Items.Add(Now.ToLongTimeString & " >> Error : Key Card ถูกใช้แล้ว")
            ListBox1.TopIndex = ListBox1.Items.Count() - 1


            ' A new code is drawn so that the next Enter does not retry the same rejected code.
            RandomCard()
        End Try
        Connect.Close()
    End Function
    ''' <summary>
    ''' Repeats the steps of the code-box Enter handler: validate the card, check it is not in use,
    ''' then save without printing.
    ''' </summary>
    Sub keydown1()
        ListBox1.Items.Add(Now.ToLongTimeString & " : Key CARD = " & TextBox2.Text)
        ListBox1.TopIndex = ListBox1.Items.Count() - 1
        Call CheckKeyCardValid()
        If CKKeyCardValid = "PASS" Then
            Call CheckKeyCard()
            If CKKeyCard = "PASS" Then
                Inputcar()
            Else
                ListBox1.Items.Add(Now.ToLongTimeString & " >> Error : คีย์การ์ดถูกใช้แล้ว")
                ListBox1.Items.Add("")
                ListBox1.TopIndex = ListBox1.Items.Count() - 1
                MessageBox.Show("ERROR : คีย์การ์ดถูกใช้แล้ว", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                RandomCard()
            End If
        Else
            ListBox1.Items.Add(Now.ToLongTimeString & " >> Error : ไม่พบคีย์การ์ด")
            ListBox1.Items.Add("")
            ListBox1.TopIndex = ListBox1.Items.Count() - 1
            MessageBox.Show("ERROR : ไม่พบคีย์การ์ด กรุณาเพิ่มคีย์การ์ดในระบบจากเมนู คีย์การ์ด", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            RandomCard()
        End If
    End Sub

    Sub SaveSettingNumber()
        Dim Connect As New OleDbConnection(strconnection)
        If Connect.State = ConnectionState.Open Then Connect.Close()
        Connect.ConnectionString = strconnection
        Connect.Open()

        ' The increment is done in SQL, so the database adds one to whatever value it holds; for
        ' example, Reservations 150 becomes 151.
        Dim Command As OleDbCommand = New OleDbCommand("UPDATE OrchidSetting SET  Reservations = Reservations + 1 WHERE (IDCompany = ?) ", Connect)
        Command.Parameters.AddWithValue("@IDCompany", If(IDCompany, ""))

        Try
            Command.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("ไม่สามารถเพิ่มข้อมูลในระบบได้ : -7030", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Connect.Close()

        ' The labels are reloaded even when the update failed, so they show what the database
        ' actually holds.
        Call GetsettingNumber()
    End Sub
    Sub GetsettingNumber()
        Dim Connect As New OleDbConnection(strconnection)
        If Connect.State = ConnectionState.Open Then Connect.Close()
        Connect.ConnectionString = strconnection
        Connect.Open()
        Dim Ds As New DataSet
        ' BalanceNumber is worked out in the query; for example, TotalNumber 200 and Reservations
        ' 151 give 49.
        Dim sql As String = "select *,TotalNumber - Reservations AS BalanceNumber from  OrchidSetting where IDCompany =? "
        Dim Da As New OleDbDataAdapter(sql, Connect)
        Da.SelectCommand.Parameters.AddWithValue("@IDCompany", If(IDCompany, ""))
        Da.Fill(Ds, "sqloutput")
        Connect.Close()


        ' Only the first matching row is shown.
        If Ds.Tables("sqloutput").Rows.Count <> 0 Then
            Label1.Text = Ds.Tables("sqloutput").Rows(0).Item("TotalNumber")
            Label4.Text = Ds.Tables("sqloutput").Rows(0).Item("Reservations")
            Label5.Text = Ds.Tables("sqloutput").Rows(0).Item("BalanceNumber")
        Else
            MessageBox.Show("*** พบข้อผิดพลาด ดึงข้อมูล setting ไม่สำเร็จ : -1045 ***" & vbCrLf & "ระบบจะปิดตัวเองเพื่อป้องกันความผิดพลาดของ" & vbCrLf & "กรุณาตรวจสอบการเชื่อมต่อ Internet อีกครั้ง", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Without a setting row there are no counters to update, so the screen is closed.
            Me.Close()
        End If

    End Sub

    Sub PrintTicket()
        ReportViewer1.RefreshReport()
        ' The long key goes into the link that the QR code encodes, while the short code is
        ' printed as text.
        urlweb = "https://www.parking.example/orchid/checkid.php?GoldKey=" & keylong
        ' The ticket's time comes from the clock text in TextBox1, and the plate comes from the
        ' LicensePlate field, because Inputcar has already cleared the plate box.
        Dim p1 As New ReportParameter("CustomersNumber", TextBox1.Text)
        Dim p2 As New ReportParameter("TableNumber", LicensePlate)
        Dim p3 As New ReportParameter("keyShort", keyshort)
        ReportViewer1.LocalReport.SetParameters(p1)
        ReportViewer1.LocalReport.SetParameters(p2)
        ReportViewer1.LocalReport.SetParameters(p3)

        'Gen QRCODE
        Dim qrGenerator As New QRCodeGenerator()
        ' ECC level Q lets the code still be read with part of it damaged; GetGraphic(5) draws 5
        ' pixels per module.
        Dim qrCodeData As QRCodeData = qrGenerator.CreateQrCode(urlweb, QRCodeGenerator.ECCLevel.Q)
        Dim qrCode As New QRCode(qrCodeData)
        ' The previous preview image is disposed before it is replaced, so its bitmap is released.
        Pic.Image?.Dispose()
        Pic.Image = qrCode.GetGraphic(5)
        Dim qrCodeImage As Bitmap = qrCode.GetGraphic(5)
        Dim stream As New IO.MemoryStream
        ' The image is passed to the report as BMP bytes in a row of the typed dataset, because
        ' the report reads it from a data source rather than from a parameter.
        qrCodeImage.Save(stream, Imaging.ImageFormat.Bmp)
        qrCodeImage.Dispose()

        ' Export QRCODE
        Dim ReportData As New ReportData
        Dim row As ReportData.QRCodeRow = ReportData.QRCode.NewQRCodeRow()
        row.Image = stream.ToArray
        ReportData.QRCode.AddQRCodeRow(row)
        Dim ReportDataSource As New ReportDataSource
        ' This name has to match the dataset name the report definition uses, or the report cannot
        ' find the image row.
        ReportDataSource.Name = "ReportData"
        ReportDataSource.Value = ReportData.QRCode
        ReportViewer1.LocalReport.DataSources.Clear()
        ReportViewer1.LocalReport.DataSources.Add(ReportDataSource)

        ReportViewer1.RefreshReport()
        ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
        ReportViewer1.ZoomMode = ZoomMode.PageWidth
        ReportViewer1.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.FullPage
        ' Of the three zoom settings only this last one stays in effect.
        ReportViewer1.ZoomMode = ZoomMode.Percent
        ' Export must run before Print, because Print works only from the streams that Export
        ' fills.
        Call Export(ReportViewer1.LocalReport)
        Call Print()
    End Sub
    Sub CheckKeyCard()
        Dim Connect As New OleDbConnection(strconnection)
        If Connect.State = ConnectionState.Open Then Connect.Close()
        Connect.ConnectionString = strconnection
        Connect.Open()
        Dim Ds As New DataSet
        ' A START row with this code means the code is already in use.
        Dim sql As String = "select * from OrchidHistory where IDCompany =? and IDGenCode =? and Status = 'START' "
        Dim Da As New OleDbDataAdapter(sql, Connect)
        Da.SelectCommand.Parameters.AddWithValue("@IDCompany", If(IDCompany, ""))
        ' The code is read from the code box, so this checks whatever RandomCard or the user last
        ' put there.
        Da.SelectCommand.Parameters.AddWithValue("@IDGenCode", TextBox2.Text)
        Da.Fill(Ds, "sqloutput")
        Connect.Close()

        ' When a match is found, RandomCard keeps drawing and re-checking until it reaches an
        ' unused code.
        If Ds.Tables("sqloutput").Rows.Count <> 0 Then
            ' RandomCard runs this check again for the new code, so FAIL is set after it.
            RandomCard()
            CKKeyCard = "FAIL"
        Else
            CKKeyCard = "PASS"
        End If
        TextBox3.Focus()
    End Sub
    Sub CheckKeyCardValid()
        Dim Connect As New OleDbConnection(strconnection)
        If Connect.State = ConnectionState.Open Then Connect.Close()
        Connect.ConnectionString = strconnection
        Connect.Open()
        Dim Ds As New DataSet
        ' Cards stored under the company or under ADMIN both count, and a card whose Status is
        ' DELETE is never found.
        Dim sql As String = "select *,getdate() as datenow1 from  OrchidKeyCard where (IDCompany =? or IDCompany  ='ADMIN') and Status <> 'DELETE' and IDGenCode =? "
        Dim Da As New OleDbDataAdapter(sql, Connect)
        Da.SelectCommand.Parameters.AddWithValue("@IDCompany", If(IDCompany, ""))
        Da.SelectCommand.Parameters.AddWithValue("@IDGenCode", TextBox2.Text)
        Da.Fill(Ds, "sqloutput")
        Connect.Close()

        ' If several cards match, only the first row's Status and EndDate are used.
        If Ds.Tables("sqloutput").Rows.Count <> 0 Then
            CardType = Ds.Tables("sqloutput").Rows(0).Item("Status")
            CKKeyCardValid = "PASS"
            If CardType = "Monthly" Then
                Dim date1, date2 As Date
                Dim counter As Integer
                date1 = CDate(Ds.Tables("sqloutput").Rows(0).Item("datenow1"))
                date2 = CDate(Ds.Tables("sqloutput").Rows(0).Item("EndDate"))
                ' Days from the server's current time to EndDate. For example, an EndDate three
                ' days ahead gives 3, which warns but keeps PASS, while an EndDate one day past
                ' gives -1, which sets FAIL.
                counter = DateDiff(DateInterval.Day, date1, date2)

                ' A card with 0 to 5 days left still passes after the warning.
                If counter >= 0 And counter <= 5 Then
                    MessageBox.Show("แจ้งเตือน : คีย์การ์ดรายเดือนใกล้จะหมดอายุ", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ListBox1.Items.Add(Now.ToLongTimeString & " >> แจ้งเตือน : คีย์การ์ดรายเดือนใกล้หมดอายุ ในวันที่ : " & date2.ToString)
                End If
                If counter < 0 Then
                    MessageBox.Show("ERROR : คีย์การ์ดรายเดือนหมดอายุ", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ListBox1.Items.Add(Now.ToLongTimeString & " >> Error : คีย์การ์ดรายเดือนหมดอายุ : " & date2.ToString)
                    CKKeyCardValid = "FAIL"
                End If
            End If
        Else
            CKKeyCardValid = "FAIL"
        End If
    End Sub

    Sub RandomCard()
        ' Next excludes its upper bound, so the short code runs from 100000 to 999999 and always
        ' has six digits.
        keyshort = shortCodeGenerator.Next(100000, 1000000).ToString()
        Dim input As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
        ' Only the 15-character key uses this generator; it ends up in the QR link.
        Dim rand As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
        Dim randomBytes(3) As Byte
        Dim builder As New StringBuilder()
        For i As Integer = 1 To 15
            rand.GetBytes(randomBytes)
            ' Four random bytes read as UInt32, Mod 36, give an index from 0 to 35, so Substring
            ' always stays inside input. Example: a value of 100 gives 100 Mod 36 = 28, which
            ' picks "2".
            Dim pos As Integer = CInt(BitConverter.ToUInt32(randomBytes, 0) Mod 36UI)
            builder.Append(input.Substring(pos, 1))
        Next
        keylong = builder.ToString

        ' Putting the code in the code box makes it the value that Inputcar saves as IDGenCode and
        ' that CheckKeyCard checks next.
        TextBox2.Text = keyshort
        Call CheckKeyCard()
        TextBox3.Focus()
    End Sub

    Sub CheckKeyCardMonth()

    End Sub

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged

    End Sub

    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        ' Only digits and backspace are let through from the keyboard.
        If Not IsNumeric(e.KeyChar) And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged

    End Sub

    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        ' The same filter as on the plate box; drawn codes are all digits, so they pass it.
        If Not IsNumeric(e.KeyChar) And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub


    Private Sub TextBox3_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox3.KeyDown
        ' KeyData equals Return only when Enter is pressed with no modifier keys.
        If e.KeyData = Keys.Return Then
            ' The plate box is locked while saving and printing run, so its text cannot change
            ' partway through.
            TextBox3.ReadOnly = True
            ' Both branches save, print and then draw a fresh code; an entry that is not saved gets
            ' no ticket. An empty code box gets a code first. The plate box is freed again even when
            ' saving or printing throws.
            Try
                If TextBox2.Text <> "" Then
                    ListBox1.Items.Add(Now.ToLongTimeString & " > รหัส : " & TextBox2.Text)
                    ListBox1.TopIndex = ListBox1.Items.Count() - 1
                    ListBox1.Items.Add(Now.ToLongTimeString & " > ทะเบียนรถ : " & TextBox3.Text)
                    ListBox1.TopIndex = ListBox1.Items.Count() - 1
                    If Inputcar() Then
                        Call PrintTicket()
                    End If

                    RandomCard()
                Else
                    RandomCard()
                    ListBox1.Items.Add(Now.ToLongTimeString & " > รหัส : " & TextBox2.Text)
                    ListBox1.TopIndex = ListBox1.Items.Count() - 1
                    ListBox1.Items.Add(Now.ToLongTimeString & " > ทะเบียนรถ : " & TextBox3.Text)
                    ListBox1.TopIndex = ListBox1.Items.Count() - 1
                    If Inputcar() Then
                        Call PrintTicket()
                    End If

                    RandomCard()
                End If
            Finally
                TextBox3.ReadOnly = False
            End Try
            TextBox3.Focus()
        End If
    End Sub
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        ' When the lock is on, the card screen opens only if the typed text equals
        ' Form1.LockPassword; otherwise nothing happens.
        If Form1.LockCard = "Y" Then
            Dim strInput As String = InputBox("กรุณาใส่รหัสเพื่อเข้าถึงข้อมูล", "ความปลอดภัย")
            If strInput = Form1.LockPassword Then
                KEYCARD.Show()
            End If
        Else
            KEYCARD.Show()
        End If

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs)
        TextBox3.ReadOnly = False
        TextBox2.Enabled = False
        TextBox3.Text = ""
        TextBox3.Focus()
    End Sub
    ''' <summary>
    ''' Saves a typed code only after both checks pass; this path does not print a ticket, and every
    ''' failure draws a fresh code.
    ''' </summary>
    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox2.KeyDown
        If e.KeyData = Keys.Return Then
            ListBox1.Items.Add(Now.ToLongTimeString & " : Key CARD = " & TextBox2.Text)
            ListBox1.TopIndex = ListBox1.Items.Count() - 1
            Call CheckKeyCardValid()
            If CKKeyCardValid = "PASS" Then
                Call CheckKeyCard()
                If CKKeyCard = "PASS" Then
                    Inputcar()
                Else
                    ListBox1.Items.Add(Now.ToLongTimeString & " >> Error : คีย์การ์ดถูกใช้แล้ว")
                    ListBox1.Items.Add("")
                    ListBox1.TopIndex = ListBox1.Items.Count() - 1
                    MessageBox.Show("ERROR : คีย์การ์ดถูกใช้แล้ว", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    RandomCard()
                End If
            Else
                ListBox1.Items.Add(Now.ToLongTimeString & " >> Error : ไม่พบคีย์การ์ด")
                ListBox1.Items.Add("")
                ListBox1.TopIndex = ListBox1.Items.Count() - 1
                MessageBox.Show("ERROR : ไม่พบคีย์การ์ด กรุณาเพิ่มคีย์การ์ดในระบบจากเมนู คีย์การ์ด", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                RandomCard()
            End If

        End If
    End Sub

    Private Sub Export(ByVal report As LocalReport)
        ' EMF output on a page 2 inches wide and 9 inches tall with zero margins gives one
        ' metafile per page, sized for a narrow ticket roll.
        deviceInfo = "<DeviceInfo><OutputFormat>EMF</OutputFormat><PageWidth>2in</PageWidth><PageHeight>9in</PageHeight><MarginTop>0in</MarginTop><MarginLeft>0in</MarginLeft><MarginRight>0in</MarginRight><MarginBottom>0in</MarginBottom></DeviceInfo>"
        m_streams = New List(Of Stream)()
        Dim warnings As Warning()
        ' Render calls CreateStream once for each page, and each call adds a stream to m_streams.
        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)

        For Each stream As Stream In m_streams
            ' Each stream is rewound after rendering so that PrintPage reads the metafile from its
            ' start.
            stream.Position = 0
        Next
    End Sub
    Private Sub Print()
        If m_streams Is Nothing OrElse m_streams.Count = 0 Then
            ' With no streams, PrintPage would index an empty list, so the print is stopped here.
            Throw New Exception("Error: no stream to print.")
        End If
        Dim printDoc As New PrintDocument()
        ' An invalid PrinterSettings means there is no usable default printer.
        If Not printDoc.PrinterSettings.IsValid Then
            Throw New Exception("Error: cannot find the default printer.")
        Else
            AddHandler printDoc.PrintPage, AddressOf PrintPage
            m_currentPageIndex = 0
            printDoc.Print()
        End If
    End Sub

    Private Sub PrintPage(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        Dim pageImage As New Imaging.Metafile(m_streams(m_currentPageIndex))
        ' Shifting by the printer's hard margins places the image at the physical corner of the
        ' page rather than at the start of the printable area.
        Dim adjustedRect As New Rectangle(ev.PageBounds.Left - CInt(ev.PageSettings.HardMarginX), _
                                          ev.PageBounds.Top - CInt(ev.PageSettings.HardMarginY), _
                                          ev.PageBounds.Width, _
                                          ev.PageBounds.Height)
        ev.Graphics.FillRectangle(Brushes.White, adjustedRect)
        ev.Graphics.DrawImage(pageImage, adjustedRect)
        pageImage.Dispose()
        m_currentPageIndex += 1
        ' The handler is called again while pages remain; for example, with one stream the index
        ' becomes 1 and printing stops.
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub
    ''' <summary>
    ''' Its parameters match the callback that LocalReport.Render expects; the stream it returns is
    ''' kept in m_streams so that it can be printed later.
    ''' </summary>
    Private Function CreateStream(ByVal name As String, ByVal fileNameExtension As String, ByVal encoding As Encoding, ByVal mimeType As String, ByVal willSeek As Boolean) As Stream
        Dim stream As Stream = New MemoryStream()
        m_streams.Add(stream)
        return stream
    End Function

End Class
