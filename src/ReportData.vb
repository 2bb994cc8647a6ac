''' <summary>
''' The data set of the ticket report: one QRCode table whose Image column holds the QR code's BMP
''' bytes.
''' </summary>
Public Class ReportData
    Inherits DataSet

    Public ReadOnly QRCode As New QRCodeDataTable

    Public Sub New()
        DataSetName = "ReportData"
        ' Adding the table ties it to this data set, so any code that walks the set's tables finds
        ' it under the name QRCode.
        Tables.Add(QRCode)
    End Sub

    Public Class QRCodeDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("QRCode")
            Columns.Add("Image", GetType(Byte()))
        End Sub

        Public Function NewQRCodeRow() As QRCodeRow
            Return CType(NewRow(), QRCodeRow)
        End Function

        Public Sub AddQRCodeRow(row As QRCodeRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Overriding this makes every NewRow call build a QRCodeRow, which is what lets
        ''' NewQRCodeRow cast its result; without it NewRow gives a plain DataRow and that cast
        ''' throws.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return New QRCodeRow(builder)
        End Function
    End Class

    Public Class QRCodeRow
        Inherits DataRow

        Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Image As Byte()
            Get
                Return CType(Me("Image"), Byte())
            End Get
            Set(value As Byte())
                Me("Image") = value
            End Set
        End Property
    End Class
End Class
