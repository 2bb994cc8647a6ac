' Stand-in for SQL Server's OLE DB provider. Mono's System.Data.OleDb is not implemented, so these
' classes are compiled into Orchid in its place, with only the members Orchid calls. They hand on to
' MariaDB through MySqlConnector, and translate the SQL Server dialect that Orchid's statements use.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports MySqlConnector

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Connection As New MySqlConnection
        Private text As String

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String
            Get
                Return text
            End Get
            Set(value As String)
                text = value
                ' MySqlConnector knows Data Source, Initial Catalog, User ID and Password, but
                ' refuses Provider, which only picks the OLE DB provider.
                Dim builder As New DbConnectionStringBuilder With {.ConnectionString = value}
                builder.Remove("Provider")
                Connection.ConnectionString = builder.ConnectionString
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return Connection.State
            End Get
        End Property

        Public Sub Open()
            Connection.Open()
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Friend ReadOnly Command As New MySqlCommand
        Private text As String

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Command.Connection = connection.Connection
            Parameters = New OleDbParameterCollection(Command.Parameters)
        End Sub

        Public ReadOnly Property Parameters As OleDbParameterCollection

        Public Property CommandText As String
            Get
                Return text
            End Get
            Set(value As String)
                text = value
                Command.CommandText = Translate(value)
            End Set
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return Command.ExecuteNonQuery()
        End Function

        ''' <summary>
        ''' getdate() becomes NOW(), "select top N ..." becomes "select ... LIMIT N", and
        ''' '%' + ? + '%' becomes CONCAT('%', ?, '%').
        ''' </summary>
        Private Shared Function Translate(sql As String) As String
            sql = Regex.Replace(sql, "getdate\(\)", "NOW()", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "'%'\s*\+\s*\?\s*\+\s*'%'", "CONCAT('%', ?, '%')")
            Dim top As Match = Regex.Match(sql, "^\s*select\s+top\s+(\d+)\s", RegexOptions.IgnoreCase)
            If top.Success Then
                sql = "SELECT " & sql.Substring(top.Length) & " LIMIT " & top.Groups(1).Value
            End If
            Return sql
        End Function
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly parameters As MySqlParameterCollection

        Friend Sub New(parameters As MySqlParameterCollection)
            Me.parameters = parameters
        End Sub

        ''' <summary>
        ''' OLE DB binds ? markers by position, so the name is not handed on.
        ''' </summary>
        Public Sub AddWithValue(parameterName As String, value As Object)
            parameters.Add(New MySqlParameter With {.Value = value})
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public ReadOnly Property SelectCommand As OleDbCommand

        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            Return New MySqlDataAdapter(SelectCommand.Command).Fill(dataSet, srcTable)
        End Function
    End Class
End Namespace
