Imports Mono.Data.Sqlite

''' <summary>
''' The database files of the tests: copies of the empty version-8 database, and the reference
''' database that the tests' App.config names, made once from the shipped one with rows of the
''' tests' own. Rows are read and written here straight through SQLite.
''' </summary>
Public Module Db
    Private ReadOnly refDbMade As New Lazy(Of Boolean)(AddressOf MakeRefDb)

    Public Sub EnsureRefDb()
        Dim made As Boolean = refDbMade.Value
    End Sub

    Private Function MakeRefDb() As Boolean
        Dim file As String = Configuration.ConfigurationManager.AppSettings("refdbName")
        IO.File.Copy("spacerefdb.mdb", file, True)
        Execute(file, "insert into rf_stn_name values ('TOULOUSE', 1, 'E', 26, 40, 43, 'N', 36, 20, 'F')")
        Execute(file, "insert into rf_adm values ('F'), ('USA')")
        Execute(file, "insert into rf_ctry values ('F'), ('USA')")
        Execute(file, "insert into rf_sat_name values ('EUTELSAT 5', 5.5)")
        Execute(file, "insert into rf_ant_type values (11, 'REC-465', 32, 25, NULL, NULL, NULL, 'E', NULL, 'R'), " &
                      "(12, 'REC-580', 29, 25, NULL, NULL, 1, 'E', NULL, 'E'), (13, 'AP8', 29, 25, NULL, NULL, NULL, 'E', 'X', 'E')")
        Return True
    End Function

    ''' <summary>
    ''' A new copy of the empty version-8 database, under a name of its own.
    ''' </summary>
    Public Function NewDatabase() As String
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "ap7_" & Guid.NewGuid().ToString("N") & ".mdb")
        IO.File.Copy(Configuration.ConfigurationManager.AppSettings("EmptyDBV8"), file)
        Return file
    End Function

    Public Sub Execute(ByVal file As String, ByVal sql As String)
        Using connection As New SqliteConnection("Data Source=" & file)
            connection.Open()
            Using command As New SqliteCommand(sql, connection)
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Function Rows(ByVal file As String, ByVal sql As String) As DataRowCollection
        Dim table As New DataTable
        Using connection As New SqliteConnection("Data Source=" & file)
            connection.Open()
            Using adapter As New SqliteDataAdapter(sql, connection)
                adapter.Fill(table)
            End Using
        End Using
        Return table.Rows
    End Function
End Module
