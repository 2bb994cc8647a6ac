' Stand-in for the ReportViewer control (Microsoft.Reporting.WinForms), which no package serves. A
' renderer is not rebuilt: this holds the members Orchid calls, and Render draws one page with each
' parameter's value as a line of text and each image of the data sources below them, written as an
' EMF that libgdiplus can play.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml.Linq

Namespace Microsoft.Reporting.WinForms

    Public Enum DisplayMode
        Normal
        PrintLayout
    End Enum

    Public Enum ZoomMode
        FullPage
        PageWidth
        Percent
    End Enum

    Public Delegate Function CreateStreamCallback(name As String, extension As String, encoding As Encoding, mimeType As String, willSeek As Boolean) As Stream

    Public Class Warning
    End Class

    Public Class ReportParameter
        Public Sub New(name As String, value As String)
            Me.Name = name
            Me.Value = value
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As String
    End Class

    Public Class ReportDataSource
        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class ServerReport
        Public Property BearerToken As String
    End Class

    Public Class ReportViewer
        Inherits Control

        Public ReadOnly Property LocalReport As New LocalReport
        Public ReadOnly Property ServerReport As New ServerReport
        Public Property ShowBackButton As Boolean = True
        Public Property ShowExportButton As Boolean = True
        Public Property ShowFindControls As Boolean = True
        Public Property ShowPageNavigationControls As Boolean = True
        Public Property ZoomMode As ZoomMode

        Public Sub RefreshReport()
        End Sub

        Public Sub SetDisplayMode(mode As DisplayMode)
        End Sub
    End Class

    Public Class LocalReport
        Private Const Dpi As Integer = 200
        Private ReadOnly parameters As New List(Of ReportParameter)
        Private resourceName As String
        Private resourceAssembly As Assembly

        Public ReadOnly Property DataSources As New List(Of ReportDataSource)

        ''' <summary>
        ''' The report is looked up in the assembly that names it.
        ''' </summary>
        Public Property ReportEmbeddedResource As String
            Get
                Return resourceName
            End Get
            <MethodImpl(MethodImplOptions.NoInlining)>
            Set(value As String)
                resourceName = value
                resourceAssembly = Assembly.GetCallingAssembly()
            End Set
        End Property

        Public Sub SetParameters(parameter As ReportParameter)
            parameters.RemoveAll(Function(p) p.Name = parameter.Name)
            parameters.Add(parameter)
        End Sub

        Public Sub Render(format As String, deviceInfo As String, createStream As CreateStreamCallback, ByRef warnings As Warning())
            If resourceAssembly?.GetManifestResourceStream(resourceName) Is Nothing Then
                Throw New InvalidOperationException("The report definition '" & resourceName & "' is not embedded.")
            End If
            warnings = New Warning() {}
            Dim info As XElement = XElement.Parse(deviceInfo)
            Using page As New Bitmap(Inches(info, "PageWidth"), Inches(info, "PageHeight"))
                page.SetResolution(Dpi, Dpi)
                Using g As Graphics = Graphics.FromImage(page), font As New Font(FontFamily.GenericSansSerif, Dpi \ 7, GraphicsUnit.Pixel)
                    g.Clear(Color.White)
                    g.TextRenderingHint = TextRenderingHint.SingleBitPerPixelGridFit
                    g.InterpolationMode = InterpolationMode.NearestNeighbor
                    Dim y As Single = 0
                    For Each parameter As ReportParameter In parameters
                        g.DrawString(parameter.Value, font, Brushes.Black, 0, y)
                        y += font.GetHeight(g)
                    Next
                    For Each source As ReportDataSource In DataSources
                        For Each row As DataRow In CType(source.Value, DataTable).Rows
                            For Each bytes As Byte() In row.ItemArray.OfType(Of Byte())()
                                Using image As Image = Image.FromStream(New MemoryStream(bytes))
                                    Dim height As Single = image.Height * page.Width / image.Width
                                    g.DrawImage(image, 0, y, page.Width, height)
                                    y += height
                                End Using
                            Next
                        Next
                    Next
                End Using
                WriteEmf(page, createStream("Page1", "emf", Nothing, "image/x-emf", True))
            End Using
        End Sub

        Private Shared Function Inches(info As XElement, name As String) As Integer
            Return CInt(Double.Parse(info.Element(name).Value.Replace("in", ""), Globalization.CultureInfo.InvariantCulture) * Dpi)
        End Function

        ''' <summary>
        ''' libgdiplus plays only vector records, so each run of dark pixels in a row becomes one
        ''' rectangle of an EMR_POLYPOLYGON16, filled with a solid black brush and no pen.
        ''' </summary>
        Private Shared Sub WriteEmf(page As Bitmap, stream As Stream)
            Dim runs As New List(Of Rectangle)
            For y As Integer = 0 To page.Height - 1
                Dim start As Integer = -1
                For x As Integer = 0 To page.Width
                    Dim dark As Boolean = x < page.Width AndAlso page.GetPixel(x, y).GetBrightness() < 0.5
                    If dark AndAlso start < 0 Then start = x
                    If Not dark AndAlso start >= 0 Then
                        runs.Add(New Rectangle(start, y, x - start, 1))
                        start = -1
                    End If
                Next
            Next
            Dim records As New MemoryStream
            Dim w As New BinaryWriter(records)
            ' EMR_CREATEBRUSHINDIRECT: object 1, solid black; EMR_SELECTOBJECT it and the stock
            ' NULL_PEN.
            w.Write({39, 24, 1, 0, 0, 0, 37, 12, 1, 37, 12, &H80000008}.SelectMany(AddressOf BitConverter.GetBytes).ToArray())
            ' EMR_POLYPOLYGON16: the bounds, the polygon count, the point count, four points a
            ' polygon, then the points.
            w.Write({91, 32 + 20 * runs.Count, 0, 0, page.Width - 1, page.Height - 1, runs.Count, 4 * runs.Count}.SelectMany(AddressOf BitConverter.GetBytes).ToArray())
            For Each run As Rectangle In runs
                w.Write(4)
            Next
            For Each run As Rectangle In runs
                For Each point As Point In {run.Location, New Point(run.Right, run.Top), New Point(run.Right, run.Bottom), New Point(run.Left, run.Bottom)}
                    w.Write(CShort(point.X))
                    w.Write(CShort(point.Y))
                Next
            Next
            ' EMR_EOF
            w.Write({14, 20, 0, 16, 20}.SelectMany(AddressOf BitConverter.GetBytes).ToArray())
            ' EMR_HEADER: bounds in pixels, frame in hundredths of a millimetre, " EMF", version,
            ' size, six records, two handles, then a reference device of Dpi pixels an inch.
            Dim header As New BinaryWriter(stream)
            header.Write({1, 88, 0, 0, page.Width - 1, page.Height - 1, 0, 0, page.Width * 2540 \ Dpi, page.Height * 2540 \ Dpi,
                          &H464D4520, &H10000, 88 + CInt(records.Length), 6, 2, 0, 0, 0, Dpi * 10, Dpi * 10, 254, 254}.SelectMany(AddressOf BitConverter.GetBytes).ToArray())
            records.WriteTo(stream)
        End Sub
    End Class
End Namespace
