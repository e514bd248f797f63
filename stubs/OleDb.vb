' Stand-in for Jet through System.Data.OleDb, which Mono does not implement: the program's
' OleDbConnection, OleDbCommand and OleDbDataAdapter do their work in SQLite (Mono.Data.Sqlite).
' Only what the program calls is here.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String
        Friend Sqlite As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ' The database file is the Data Source; Provider and the Jet options, a password among them, are ignored.
        Friend Shared Function DataSourceOf(ByVal connectionString As String) As String
            Dim m As Match = Regex.Match(connectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase)
            Return m.Groups(1).Value.Replace("\", "/")
        End Function

        Public Sub Open()
            Sqlite = New SqliteConnection("Data Source=" & DataSourceOf(ConnectionString))
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
            Sqlite = Nothing
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        ' ? parameters bind by position, whatever name they are given.
        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            Values.Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            CommandText = sql
            Me.Connection = connection
        End Sub

        ' Jet SQL in SQLite's words: an AUTOINCREMENT column is the integer key, a bare Case is bracketed.
        Friend Function ToSqlite() As SqliteCommand
            Dim sql As String = Regex.Replace(CommandText, "(\w+)\s+AUTOINCREMENT", "$1 INTEGER PRIMARY KEY AUTOINCREMENT")
            sql = Regex.Replace(sql, "(?<![\[\w])Case(?![\]\w])", "[Case]")
            Dim command As New SqliteCommand(sql, Connection.Sqlite)
            For Each value As Object In Parameters.Values
                command.Parameters.Add(New SqliteParameter() With {.Value = value})
            Next
            Return command
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = ToSqlite()
                Return command.ExecuteNonQuery()
            End Using
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            SelectCommand = New OleDbCommand(sql, connection)
        End Sub

        ' Like OleDb, Fill opens a closed connection and closes it again.
        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Dim connection As OleDbConnection = SelectCommand.Connection
            Dim wasClosed As Boolean = connection.Sqlite Is Nothing
            If wasClosed Then connection.Open()
            Try
                Using command As SqliteCommand = SelectCommand.ToSqlite()
                    Return New SqliteDataAdapter(command).Fill(dataSet)
                End Using
            Finally
                If wasClosed Then connection.Close()
            End Try
        End Function
    End Class
End Namespace
