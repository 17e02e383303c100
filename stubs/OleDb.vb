' Stand-in for the Jet OLE DB provider (System.Data.OleDb), which Mono does not implement: only the members that AP7Capture and MiveLia call, handing the work to SQLite through Mono.Data.Sqlite, so an .mdb file here is a SQLite file. Compiled into each project that names OleDb types, on non-Windows builds only.
Imports System.Data
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend Sqlite As SqliteConnection

        Public Property ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                If Sqlite Is Nothing Then Return ConnectionState.Closed
                Return Sqlite.State
            End Get
        End Property

        ''' <summary>
        ''' Opens the file named by "Data source". As with Jet, a file that does not exist is an
        ''' error, and no empty file is made.
        ''' </summary>
        Public Sub Open()
            Dim file As String = ""
            For Each part As String In ConnectionString.Split(";"c)
                Dim pos As Integer = part.IndexOf("="c)
                If pos > 0 AndAlso part.Substring(0, pos).Trim().ToLowerInvariant() = "data source" Then
                    file = part.Substring(pos + 1).Trim()
                End If
            Next
            If Not IO.File.Exists(file) Then
                Throw New IO.FileNotFoundException("Could not find file '" & file & "'.", file)
            End If
            Dim builder As New SqliteConnectionStringBuilder()
            builder.DataSource = file
            Sqlite = New SqliteConnection(builder.ConnectionString)
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        ''' <summary>
        ''' Jet binds parameters by position, so only the order of the values counts, not the name.
        ''' </summary>
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Values.Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Private Shared ReadOnly JetDate As New Regex("#(\d{1,2})/(\d{1,2})/(\d{4})#")

        Public Property CommandText As String
        Public Property CommandType As CommandType = CommandType.Text
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = ToSqlite()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using command As SqliteCommand = ToSqlite()
                Return command.ExecuteScalar()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ToSqlite().ExecuteReader())
        End Function

        ''' <summary>
        ''' The Jet SQL that SQLite does not take as is: a #m/d/yyyy# date becomes 'yyyy-mm-dd',
        ''' which a DATETIME column reads back as a date, and each ? takes the next parameter
        ''' value in the order they were added.
        ''' </summary>
        Friend Function ToSqlite() As SqliteCommand
            Dim sql As String = JetDate.Replace(CommandText, Function(m) String.Format("'{0}-{1:00}-{2:00}'", m.Groups(3).Value, CInt(m.Groups(1).Value), CInt(m.Groups(2).Value)))
            Dim command As New SqliteCommand(sql, Connection.Sqlite)
            For Each value As Object In Parameters.Values
                Dim parameter As New SqliteParameter()
                parameter.Value = value
                command.Parameters.Add(parameter)
            Next
            Return command
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly reader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            Me.reader = reader
        End Sub

        Public Function Read() As Boolean
            Return reader.Read()
        End Function

        Public Function GetValue(ByVal ordinal As Integer) As Object
            Return reader.GetValue(ordinal)
        End Function

        Public Sub Close()
            reader.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly command As OleDbCommand

        Public Sub New(ByVal selectCommand As OleDbCommand)
            command = selectCommand
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            command = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Fill(dataSet, "Table")
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Using adapter As New SqliteDataAdapter(command.ToSqlite())
                Return adapter.Fill(dataSet, srcTable)
            End Using
        End Function
    End Class
End Namespace
