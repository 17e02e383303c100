Imports Mono.Data.Sqlite
Imports MiveLia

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
        Execute(file, "insert into rf_stn_name values ('TOULOUSE', 1, 'E', 26, 40, 43, 'N', 6, 20, 'F')")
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
        Dim file As String = NewName() & ".mdb"
        IO.File.Copy(Configuration.ConfigurationManager.AppSettings("EmptyDBV8"), file)
        Return file
    End Function

    ''' <summary>
    ''' A file name in the temporary folder that no file has yet, without an extension.
    ''' </summary>
    Public Function NewName() As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), "ap7_" & Guid.NewGuid().ToString("N"))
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

    Public Function Value(ByVal file As String, ByVal sql As String) As String
        Dim found As DataRowCollection = Rows(file, sql)
        Return If(found.Count = 0, Nothing, CStr(found(0)(0) & ""))
    End Function

    ''' <summary>
    ''' Inserts a station through MiveLia as a new station's Save does: the station, then one
    ''' beam (class EP, 14000 to 14500 MHz) of the given direction. Returns its notice id.
    ''' </summary>
    Public Function AddStation(ByVal file As String, ByVal name As String, Optional ByVal beam As String = "B1", Optional ByVal emi_rcp As String = "E") As Integer
        Dim stations As New AP7InputDataAccess With {._dbName = file}
        Dim list As e_stns = stations.SelectOne()
        With list(0)
            .stn_name = name : .adm = "F" : .sat_name = "SAT1" : .ctry = "F" : .long_nom = 13.5F
            .long_deg = 12 : .long_ew = "E" : .long_min = 30 : .long_sec = 15
            .lat_deg = 45 : .lat_ns = "N" : .lat_min = 10 : .lat_sec = 5
        End With
        stations.InsertNew(list)
        AddBeam(file, CInt(stations.ntc_id), beam, emi_rcp)
        Return CInt(stations.ntc_id)
    End Function

    Public Sub AddBeam(ByVal file As String, ByVal ntc_id As Integer, ByVal beam As String, ByVal emi_rcp As String)
        Dim beams As New e_ants
        Dim item As e_ant = CType(beams.AddNew(), e_ant)
        item.beam_name = beam : item.emi_rcp = emi_rcp : item.gain = 40 : item.stn_cls = "EP"
        item.freq_min = 14000 : item.freq_max = 14500 : item.bdwdth = 36000
        If emi_rcp = "E" Then item.pwr_ds_max = -40 Else item.noise_t = 100
        Dim access As New e_antDataAccess With {._dbName = file, .ntc_id = ntc_id}
        access.InsertAllNew(beams)
    End Sub

    ''' <summary>
    ''' How many rows of the notice each table of the SNS database holds, as "table=count".
    ''' </summary>
    Public Function RowsOf(ByVal file As String, ByVal ntc_id As Integer) As String
        Dim byNotice As String() = {"notice", "com_el", "e_stn", "e_ant", "grp", "freq", "grp_lnk", "history", "pub_ssn", "attch", "ntc_lnk", "hor_elev", "e_ant_elev"}
        Dim byGroup As String() = {"srv_cls", "provn", "emiss", "assgn", "gpub"}
        Dim counts = byNotice.Select(Function(t) t & "=" & Value(file, "select count(*) from " & t & " where ntc_id = " & ntc_id)).ToList()
        counts.AddRange(byGroup.Select(Function(t) t & "=" & Value(file, "select count(*) from " & t & " where grp_id in (select grp_id from grp where ntc_id = " & ntc_id & ")")))
        Return String.Join(" ", counts)
    End Function
End Module
