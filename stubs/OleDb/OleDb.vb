' Stand-in for System.Data.OleDb with the Microsoft.ACE.OLEDB.12.0 provider (an Access .accdb
' file): the connection, transaction, command, reader, data adapter and command builder members
' the program calls, handed on to SQLite through Mono.Data.Sqlite. The SQL stays as the program
' writes it except where Access and SQLite differ for its statements: #M/d/yyyy HH:mm:ss# date
' literals and a table-qualified column in UPDATE ... SET. [Names], ? marks by position and
' True/False are SQLite's too.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As New Mono.Data.Sqlite.SqliteConnection
        Private connectionText As String = ""

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ' Only the file of "PROVIDER=...;Data Source = C:\folder\PQM.accdb" is used: backslashes
        ' become slashes and a drive letter is dropped. A missing file fails to open, as in Access.
        Public Property ConnectionString As String
            Get
                Return connectionText
            End Get
            Set(value As String)
                connectionText = value
                Dim file As String = Text.RegularExpressions.Regex.Match(value, "Data Source\s*=\s*([^;]*)", Text.RegularExpressions.RegexOptions.IgnoreCase).Groups(1).Value.Trim
                file = Text.RegularExpressions.Regex.Replace(file.Replace("\", "/"), "^[A-Za-z]:", "")
                Sqlite.ConnectionString = "Data Source=" & file & ";FailIfMissing=True"
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return Sqlite.State
            End Get
        End Property

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(Sqlite.BeginTransaction())
        End Function
    End Class

    Public Class OleDbTransaction
        Friend ReadOnly Sqlite As Mono.Data.Sqlite.SqliteTransaction

        Friend Sub New(transaction As Mono.Data.Sqlite.SqliteTransaction)
            Sqlite = transaction
        End Sub

        Public Sub Commit()
            Sqlite.Commit()
        End Sub

        Public Sub Rollback()
            Sqlite.Rollback()
        End Sub
    End Class

    Public Class OleDbCommand
        Friend ReadOnly Sqlite As Mono.Data.Sqlite.SqliteCommand
        Public ReadOnly Property Parameters As OleDbParameterCollection

        Public Sub New(cmdText As String, connection As OleDbConnection)
            Sqlite = New Mono.Data.Sqlite.SqliteCommand(ToSqlite(cmdText), connection.Sqlite)
            Parameters = New OleDbParameterCollection(Sqlite.Parameters)
        End Sub

        ' As in OleDb, a command on a connection with a transaction must name it.
        Public WriteOnly Property Transaction As OleDbTransaction
            Set(value As OleDbTransaction)
                Sqlite.Transaction = value.Sqlite
            End Set
        End Property

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Sqlite.ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Sqlite.ExecuteNonQuery()
        End Function

        Public Sub Dispose()
            Sqlite.Dispose()
        End Sub

        ' A date literal becomes the text Mono.Data.Sqlite stores for a DateTime, so it matches
        ' stored times; "UPDATE T SET T.Col=" loses the "T." that SQLite refuses.
        Private Shared Function ToSqlite(sql As String) As String
            sql = Text.RegularExpressions.Regex.Replace(sql, "#(\d{1,2}/\d{1,2}/\d{4} \d{1,2}:\d{2}:\d{2})#",
                Function(m) "'" & Date.ParseExact(m.Groups(1).Value, "M/d/yyyy H:mm:ss", Globalization.CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss") & "'")
            Dim update = Text.RegularExpressions.Regex.Match(sql, "^\s*UPDATE\s+(\w+)\s+SET\s", Text.RegularExpressions.RegexOptions.IgnoreCase)
            If update.Success Then sql = Text.RegularExpressions.Regex.Replace(sql, "\b" & update.Groups(1).Value & "\.", "", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Return sql
        End Function
    End Class

    ' OleDb ignores parameter names and binds the values to the ? marks in order, so they go on
    ' unnamed.
    Public Class OleDbParameterCollection
        Private ReadOnly list As Mono.Data.Sqlite.SqliteParameterCollection

        Friend Sub New(list As Mono.Data.Sqlite.SqliteParameterCollection)
            Me.list = list
        End Sub

        Public Sub AddWithValue(parameterName As String, value As Object)
            list.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = value})
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly reader As Mono.Data.Sqlite.SqliteDataReader

        Friend Sub New(reader As Mono.Data.Sqlite.SqliteDataReader)
            Me.reader = reader
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return reader.HasRows
            End Get
        End Property

        Public Sub Close()
            reader.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Friend ReadOnly Sqlite As Mono.Data.Sqlite.SqliteDataAdapter
        Public ReadOnly Property SelectCommand As OleDbCommand

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
            Sqlite = New Mono.Data.Sqlite.SqliteDataAdapter(SelectCommand.Sqlite)
        End Sub

        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            Return Sqlite.Fill(dataSet, srcTable)
        End Function

        Public Function Fill(dataTable As DataTable) As Integer
            Return Sqlite.Fill(dataTable)
        End Function

        Public Function Update(dataSet As DataSet, srcTable As String) As Integer
            Return Sqlite.Update(dataSet, srcTable)
        End Function

        Public Sub Dispose()
            Sqlite.Dispose()
        End Sub
    End Class

    ' Derives the INSERT, UPDATE and DELETE of the adapter from its SELECT when Update runs.
    Public Class OleDbCommandBuilder
        Private ReadOnly builder As Mono.Data.Sqlite.SqliteCommandBuilder

        Public Sub New(adapter As OleDbDataAdapter)
            builder = New Mono.Data.Sqlite.SqliteCommandBuilder(adapter.Sqlite)
        End Sub

        Public Property ConflictOption As ConflictOption
            Get
                Return builder.ConflictOption
            End Get
            Set(value As ConflictOption)
                builder.ConflictOption = value
            End Set
        End Property
    End Class

End Namespace
