Imports System.Drawing.Printing


Public Class Printer
    Private Shared Lines As New Queue(Of String)()
    Private Shared _myfont As Font = New System.Drawing.Font("Courier New", 8, FontStyle.Regular, GraphicsUnit.Point)
    Private Shared prn As New System.Drawing.Printing.PrintDocument
    Shared Sub New()
        AddHandler prn.PrintPage, New PrintPageEventHandler(AddressOf PrintPageHandler)
    End Sub
    Public Shared Sub Print(text As String)
        ' Only Environment.NewLine separates lines, so a lone line feed stays inside one line, and
        ' empty text still queues one empty line.
        For Each line As String In text.Split({Environment.NewLine}, StringSplitOptions.None)
            Lines.Enqueue(line)
        Next
        prn.Print()
    End Sub
    Private Shared Sub PrintPageHandler(sender As Object, e As PrintPageEventArgs)
        Dim stringFormat As New StringFormat()
        Dim yPos As Single = e.PageSettings.HardMarginY

        While Lines.Count > 0
            Dim text As String = Lines.Peek()
            Dim rect As New RectangleF(e.PageSettings.HardMarginX, yPos, e.PageBounds.Width - (e.PageSettings.HardMarginX * 2), e.PageBounds.Height - (e.PageSettings.HardMarginY * 2))
            Dim rectSize As SizeF = e.Graphics.MeasureString(text, _myfont, rect.Size, stringFormat)

            ' A line that would cross the foot of a page that already holds lines stays first in the
            ' shared queue: setting HasMorePages and returning starts a new page with it at the top.
            If yPos + rectSize.Height > e.PageSettings.Bounds.Height - e.PageSettings.HardMarginY * 2 AndAlso yPos > e.PageSettings.HardMarginY Then
                e.HasMorePages = True
                Return
            End If

            Lines.Dequeue()
            e.Graphics.DrawString(text, _myfont, Brushes.Black, rect)

            yPos += rectSize.Height
        End While

    End Sub
End Class
