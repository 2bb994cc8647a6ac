' Stand-in for Excel through COM (Microsoft.Office.Interop.Excel), which no package serves. A host
' program is not rebuilt: this holds the members Orchid calls, and SaveAs writes the cells that were
' set as a real .xlsx workbook through DocumentFormat.OpenXml.
Imports DocumentFormat.OpenXml.Packaging
Imports X = DocumentFormat.OpenXml.Spreadsheet

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Public Function Add(Optional template As Object = Nothing) As Workbook
            Return New Workbook
        End Function
    End Class

    ''' <summary>
    ''' A new workbook, as Excel makes it, with one sheet named Sheet1.
    ''' </summary>
    Public Class Workbook
        Private ReadOnly sheet As New Worksheet

        Public ReadOnly Property Sheets(index As Object) As Worksheet
            Get
                ' Only the name Sheet1 is accepted, in any case; a numeric index such as 1, which
                ' Excel takes as the first sheet, throws here.
                If Not String.Equals(CStr(index), "Sheet1", StringComparison.OrdinalIgnoreCase) Then
                    Throw New ArgumentException("No sheet is named " & CStr(index) & ".")
                End If
                Return sheet
            End Get
        End Property

        Public Sub SaveAs(fileName As Object)
            Using document As SpreadsheetDocument = SpreadsheetDocument.Create(CStr(fileName), DocumentFormat.OpenXml.SpreadsheetDocumentType.Workbook)
                Dim book As WorkbookPart = document.AddWorkbookPart()
                Dim part As WorksheetPart = book.AddNewPart(Of WorksheetPart)()
                Dim data As New X.SheetData
                For Each row In sheet.Values
                    Dim line As New X.Row With {.RowIndex = CUInt(row.Key)}
                    For Each cell In row.Value
                        ' Every value is written as inline text through Convert.ToString, so
                        ' numbers and dates land as strings, unlike Excel, which keeps them as
                        ' numbers.
                        line.Append(New X.Cell(New X.InlineString(New X.Text(Convert.ToString(cell.Value)))) With {
                            .CellReference = ColumnName(cell.Key) & row.Key, .DataType = X.CellValues.InlineString})
                    Next
                    data.Append(line)
                Next
                part.Worksheet = New X.Worksheet(data)
                book.Workbook = New X.Workbook(New X.Sheets(New X.Sheet With {.Id = book.GetIdOfPart(part), .SheetId = 1, .Name = "Sheet1"}))
            End Using
        End Sub

        Public Sub Close()
        End Sub

        Private Shared Function ColumnName(column As Integer) As String
            Return If(column > 26, ColumnName((column - 1) \ 26), "") & ChrW(AscW("A"c) + (column - 1) Mod 26)
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Values As New SortedDictionary(Of Integer, SortedDictionary(Of Integer, Object))

        Public ReadOnly Property Cells(row As Integer, column As Integer) As Range
            Get
                Return New Range(Me, row, column)
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly sheet As Worksheet
        Private ReadOnly row As Integer
        Private ReadOnly column As Integer

        Friend Sub New(sheet As Worksheet, row As Integer, column As Integer)
            Me.sheet = sheet
            Me.row = row
            Me.column = column
        End Sub

        Public WriteOnly Property Value As Object
            Set(value As Object)
                If Not sheet.Values.ContainsKey(row) Then sheet.Values(row) = New SortedDictionary(Of Integer, Object)
                sheet.Values(row)(column) = value
            End Set
        End Property
    End Class
End Namespace
