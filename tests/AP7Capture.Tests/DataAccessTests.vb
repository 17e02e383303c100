Imports MiveLia

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The data work through MiveLia's own classes, as the program calls them, on copies of the
''' empty version-8 database and on the tests' reference database.
''' </summary>
Public Class DataAccessTests
    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test works on its own
    ''' fresh copy of the empty version-8 database and never sees another test's rows.
    ''' </summary>
    Private ReadOnly file As String = Db.NewDatabase()

    ''' <summary>
    ''' This runs before every test, but the reference database is built only on the first call. The
    ''' pattern and pick-list rows that later tests read are therefore present whatever order the
    ''' tests run in.
    ''' </summary>
    Public Sub New()
        Db.EnsureRefDb()
    End Sub

    <Fact>
    Public Sub NewStationIsInsertedAndReadBack()
        ' Db.AddStation inserts station 1 with one emitting beam B1. The reads below check values
        ' set there: longitude degrees 12, nominal longitude 13.5, gain 40, power -40, and 14000
        ' to 14500 MHz.
        Dim id As Integer = Db.AddStation(file, "ALPHA")
        Dim horizon As New hor_elevs
        With CType(horizon.AddNew(), hor_elev)
            .azm = 90 : .elev_ang = 3.5F : .hor_dist = 1.5F
        End With
        ' Each data-access object is tied to one file and one notice through _dbName and ntc_id,
        ' and InsertAll writes the rows added to the list under that notice.
        Call New HorElevDataAccess With {._dbName = file, .ntc_id = id}.InsertAll(horizon)
        Dim minimum As New e_ant_elevs
        With CType(minimum.AddNew(), e_ant_elev)
            .azm = 180 : .elev_ang = 5
        End With
        Call New EantElevDataAccess With {._dbName = file, .ntc_id = id}.InsertAll(minimum)

        Dim station As e_stn = New AP7InputDataAccess With {._dbName = file, .ntc_id = id}.SelectOne()(0)
        Assert.Equal("ALPHA", station.stn_name)
        Assert.Equal(CShort(12), station.long_deg)
        ' AddStation never sets d_rcv, yet the stored station carries today's date, so the insert
        ' fills in the receipt date itself.
        Assert.Equal(Today, station.d_rcv)
        Assert.Equal(13.5F, station.long_nom)
        Dim beam As e_ant = New e_antDataAccess With {._dbName = file, .ntc_id = id}.SelectAll()(0)
        Assert.Equal({"B1", "E", "EP"}, {beam.beam_name, beam.emi_rcp, beam.stn_cls})
        Assert.Equal({40.0F, -40.0F}, {beam.gain.Value, beam.pwr_ds_max.Value})
        Assert.Equal({14000.0, 14500.0}, {beam.freq_min, beam.freq_max})
        Dim point As hor_elev = New HorElevDataAccess With {._dbName = file, .ntc_id = id}.SelectAll()(0)
        Assert.Equal({90.0F, 3.5F, 1.5F}, {point.azm.Value, point.elev_ang.Value, point.hor_dist.Value})
        Dim least As e_ant_elev = New EantElevDataAccess With {._dbName = file, .ntc_id = id}.SelectAll()(0)
        Assert.Equal(180.0, least.azm.Value)
        ' The notice and com_el rows are joined on ntc_id: the notice has id 1 and type S, and
        ' com_el carries reason D.
        Assert.Equal("1 S D", Db.Value(file, "select n.ntc_id || ' ' || n.ntc_type || ' ' || c.ntf_rsn from notice n, com_el c where c.ntc_id = n.ntc_id"))
    End Sub

    <Fact>
    Public Sub NextStationTakesTheNextNoticeIdUnlessOneIsKept()
        Db.AddStation(file, "ALPHA")
        ' Without keepNtc_id, each new station takes the id after the last one, so ALPHA gets 1
        ' and BETA gets 2.
        Assert.Equal(2, Db.AddStation(file, "BETA"))
        ' With keepNtc_id set, InsertNew tries the id already in ntc_id and reports the id it
        ' actually used back through the same property.
        Dim keeping As New AP7InputDataAccess With {._dbName = file, .ntc_id = 40, .keepNtc_id = True}
        ' The copy is station 1's data, and it is inserted twice below under other notice ids.
        Dim copy As e_stns = New AP7InputDataAccess With {._dbName = file, .ntc_id = 1}.SelectOne()
        keeping.InsertNew(copy)
        Assert.Equal(40L, keeping.ntc_id)
        Dim taken As New AP7InputDataAccess With {._dbName = file, .ntc_id = 40, .keepNtc_id = True}
        ' Id 40 is now held by the first copy, so this insert does not reuse it and ends at 41.
        taken.InsertNew(copy)
        Assert.Equal(41L, taken.ntc_id)
    End Sub

    <Fact>
    Public Sub StationAndBeamUpdatesAreWritten()
        Dim id As Integer = Db.AddStation(file, "ALPHA")
        Dim stations As New AP7InputDataAccess With {._dbName = file, .ntc_id = id}
        Dim list As e_stns = stations.SelectOne()
        list(0).stn_name = "ALPHA2"
        list(0).lat_ns = "S"
        Assert.True(stations.UpdateAll(list))
        Dim beams As New e_antDataAccess With {._dbName = file, .ntc_id = id}
        Dim ants As e_ants = beams.SelectAll()
        ants(0).gain = 45
        ants(0).stn_cls = "ET,EC"
        ants(0).pwr_ds_max = -30
        beams.UpdateAll(ants)

        ' lat_dec is worked out again from the stored degrees, minutes and seconds with the new
        ' hemisphere: 45 + 10/60 + 5/3600 = 45.16806, made negative for S.
        Assert.Equal("ALPHA2 S -45.16806", Db.Value(file, "select stn_name || ' ' || lat_ns || ' ' || round(lat_dec, 5) from e_stn"))
        ' UpdateAll writes the name to com_el as well as to e_stn, so both tables stay in step.
        Assert.Equal("ALPHA2", Db.Value(file, "select stn_name from com_el"))
        Dim beam As e_ant = New e_antDataAccess With {._dbName = file, .ntc_id = id}.SelectAll()(0)
        Assert.Equal({45.0F, -30.0F}, {beam.gain.Value, beam.pwr_ds_max.Value})
        Assert.Equal("ET,EC", beam.stn_cls)
    End Sub

    <Fact>
    Public Sub DeletingAStationClearsEveryTableOfItsNotice()
        Dim id As Integer = Db.AddStation(file, "ALPHA")
        Db.AddBeam(file, id, "B2", "R")
        Dim other As Integer = Db.AddStation(file, "BETA")
        ' The group ids are saved before the delete. RowsOf finds group-keyed rows only through
        ' the notice's grp rows, which the delete removes, so afterwards those counts would read 0
        ' whether or not srv_cls, assgn and emiss rows were left.
        Dim groups As String = Db.Value(file, "select group_concat(grp_id) from grp where ntc_id = " & id)
        Dim before As String = Db.RowsOf(file, other)

        Dim stations As New AP7InputDataAccess With {._dbName = file, .ntc_id = id}
        Assert.True(stations.DeleteOne(stations.SelectOne()(0)))

        ' "=[1-9]" matches any count that does not start with 0, so this assertion needs every
        ' table's count for the notice to be 0.
        Assert.DoesNotMatch("=[1-9]", Db.RowsOf(file, id))
        Assert.Equal("0", Db.Value(file, "select (select count(*) from srv_cls where grp_id in (" & groups & ")) + (select count(*) from assgn where grp_id in (" & groups & ")) + (select count(*) from emiss where grp_id in (" & groups & "))"))
        ' The other station's counts must be exactly what they were before the delete.
        Assert.Equal(before, Db.RowsOf(file, other))
    End Sub

    <Fact>
    Public Sub VersionCheckAcceptsOnlyVersion8()
        Assert.True(New AP7InputDataAccess With {._dbName = file}.ValidateDBVersion())
        ' Only the version number changes, so an otherwise valid database is refused solely for
        ' being version 7.
        Db.Execute(file, "update srs_ooak set version_no = 7")
        Assert.False(New AP7InputDataAccess With {._dbName = file}.ValidateDBVersion())
        Dim text As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(text, "This is a text file and not a database, long enough to have a header.")
        ' A file that is not a database makes the check throw rather than return False.
        Assert.ThrowsAny(Of Exception)(Function() New AP7InputDataAccess With {._dbName = text}.ValidateDBVersion())
        Dim missing As String = Db.NewName() & ".mdb"
        Assert.ThrowsAny(Of Exception)(Function() New AP7InputDataAccess With {._dbName = missing}.ValidateDBVersion())
        ' The failed check of a missing name must leave no file behind at that name.
        Assert.False(IO.File.Exists(missing))
    End Sub

    <Fact>
    Public Sub StationsAreFoundByTrimmedNameOrByNoticeId()
        Db.AddStation(file, "ALPHA")
        Dim id As Integer = Db.AddStation(file, "BETA ")
        ' The where clause is raw SQL added to the query. trim drops BETA's trailing space, and
        ' SQLite's like ignores ASCII case, so 'beta' matches BETA and nothing else.
        Dim byName As New AP7InputDataAccess With {._dbName = file, .whereclause = " where trim(com_el.stn_name) like 'beta'"}
        Assert.Equal({id}, byName.SelectAll().Select(Function(s) s.ntc_id))
        Db.Execute(file, "update com_el set d_rcv = '2020-01-02' where ntc_id = 1")
        Db.Execute(file, "update com_el set d_rcv = NULL where ntc_id = " & id)
        ' Stations come back in notice order. A stored date is read as it is, while a NULL receipt
        ' date is read as today's date.
        Assert.Equal({New Date(2020, 1, 2), Today}, New AP7InputDataAccess With {._dbName = file}.SelectAll().Select(Function(s) s.d_rcv))
        ' The name is returned untrimmed, with its trailing space.
        Assert.Equal("BETA ", New AP7InputDataAccess With {._dbName = file, .ntc_id = id}.SelectOne()(0).stn_name)
        Dim none As e_stns = New AP7InputDataAccess With {._dbName = file, .whereclause = " where com_el.stn_name like 'GAMMA'"}.SelectAll()
        ' A search with no match still returns one station: a blank with notice id 0.
        Assert.Equal(0, none.Single().ntc_id)
    End Sub

    <Fact>
    Public Sub PatternsAreReadByIdAndFilteredByTypeSubTypeAndDirection()
        ' No _dbName is set here. The patterns come from the reference database built by
        ' Db.MakeRefDb, whose rows are 11 (REC-465, direction R), 12 (REC-580, phi1 1, direction
        ' E) and 13 (AP8, subtype X, direction E).
        Dim patterns As New AntPatternDataAccess
        Dim found As AntPattern = patterns.SelectOne(12)
        Assert.Equal({"REC-580", "29", "1"}, {found.pattern, CStr(found.coefa), CStr(found.phi1)})
        ' An unknown id gives a blank pattern with id 0 rather than an error.
        Assert.Equal(0, patterns.SelectOne(99).pattern_id)
        ' An empty argument does not filter. Type E with direction E matches 12 and 13; adding
        ' subtype X keeps only 13; direction R on its own picks 11.
        Assert.Equal({12, 13}, patterns.SelectAll("E", "", "E").Select(Function(p) p.pattern_id))
        Assert.Equal({13}, patterns.SelectAll("E", "X", "E").Select(Function(p) p.pattern_id))
        Assert.Equal({11}, patterns.SelectAll("", "", "R").Select(Function(p) p.pattern_id))
    End Sub

    <Fact>
    Public Sub DeletingABeamRemovesAllItsGroups()
        Dim id As Integer = Db.AddStation(file, "ALPHA")
        Db.AddBeam(file, id, "B1", "E")
        Db.AddBeam(file, id, "B2", "R")
        ' AddStation's beam and the beam added after it are both B1 emitting, so two B1 groups
        ' exist before the delete.
        Assert.Equal("2", Db.Value(file, "select count(*) from grp where beam_name = 'B1'"))

        ' DeleteOne takes a beam name and a direction and removes every group of that beam, not
        ' just one.
        Assert.True(New e_antDataAccess With {._dbName = file, .ntc_id = id}.DeleteOne("B1", "E"))

        Assert.Equal("B2", Db.Value(file, "select group_concat(beam_name) from e_ant"))
        Assert.Equal("B2", Db.Value(file, "select group_concat(beam_name) from grp"))
        ' What remains is one srv_cls row and one assgn row, both belonging to B2's group.
        Assert.Equal("1 2", Db.Value(file, "select count(*) || ' ' || (select count(*) from assgn) from srv_cls"))
    End Sub

    <Fact>
    Public Sub ClassOfStationMustBeAnEarthStationClassOfTheReferenceDatabase()
        ' StnClsType trims its argument and ignores case. It returns E for an earth station class
        ' and an empty string for SN, which is not one.
        Assert.Equal("E", New RefDataValidation().StnClsType("EP "))
        Assert.Equal("E", New RefDataValidation().StnClsType("ep"))
        Assert.Equal("", New RefDataValidation().StnClsType("SN"))
        Dim beam As e_ant = CType(New e_ants().AddNew(), e_ant)
        beam.stn_cls = "EP,ET,EC"
        Assert.Equal("EP,ET,EC", beam.stn_cls)
        ' A class list is refused if any entry is invalid, including a trailing empty entry. Each
        ' refusal throws a plain Exception and leaves the earlier value in place.
        Assert.Throws(Of Exception)(Sub() beam.stn_cls = "EP,SN")
        Assert.Throws(Of Exception)(Sub() beam.stn_cls = "XX")
        Assert.Throws(Of Exception)(Sub() beam.stn_cls = "EP,ET,EC,EM,")
        Assert.Equal("EP,ET,EC", beam.stn_cls)
    End Sub

    <Fact>
    Public Sub AStationAtZeroDegreesKeepsItsDecimalCoordinatesAndClearingAnEmptyFieldChangesNothing()
        Dim stations As New AP7InputDataAccess With {._dbName = file}
        ' SelectOne without a notice id gives a list whose first item is a blank station, ready to
        ' fill in and insert.
        Dim list As e_stns = stations.SelectOne()
        With list(0)
            .stn_name = "ZERO" : .adm = "F" : .sat_name = "SAT1"
            .long_deg = 0 : .long_ew = "E" : .long_min = 0 : .long_sec = 0
            .lat_deg = 0 : .lat_ns = "N" : .lat_min = 0 : .lat_sec = 0
        End With
        Assert.True(stations.InsertNew(list))
        ' quote shows NULL as the word NULL, so "0.0 0.0" proves that zero coordinates are stored
        ' as 0 and not left empty.
        Assert.Equal("0.0 0.0", Db.Value(file, "select quote(long_dec) || ' ' || quote(lat_dec) from e_stn"))
        Dim station As e_stn = New AP7InputDataAccess With {._dbName = file, .ntc_id = stations.ntc_id}.SelectOne()(0)
        ' These fields are already empty, so clearing them must not mark the station as changed.
        station.elev_min = Nothing : station.azm_fr = Nothing : station.azm_to = Nothing
        Assert.Equal(e_stn.EntityStateEnum.Unchanged, station.EntityState)
    End Sub

    <Fact>
    Public Sub RejectedBeamValuesAreNotKept()
        ' This is a stored emitting beam with gain 40, power -40, class EP and no dgso value.
        Dim beam As New e_ant(1, "E", "B1", 1, 1, 40.0F, DBNull.Value, DBNull.Value, -40.0F, 14000, 14500, 0, "EP", 0, "", DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value)
        ' 99 lies outside the gain range of -6 to 70 stated in the program's message. Each refused
        ' set must leave the old value in place.
        Assert.ThrowsAny(Of Exception)(Sub() beam.gain = 99)
        Assert.ThrowsAny(Of Exception)(Sub() beam.pwr_ds_max = -200)
        Assert.ThrowsAny(Of Exception)(Sub() beam.dgso = 1000)
        Assert.ThrowsAny(Of Exception)(Sub() beam.stn_cls = "XX")
        ' dgso already has no value, so setting it to Nothing is no change.
        beam.dgso = Nothing
        Assert.Equal(e_ant.EntityStateEnum.Unchanged, beam.EntityState)
        Assert.Equal({"40", "-40", "False", "EP"}, {CStr(beam.gain), CStr(beam.pwr_ds_max), CStr(beam.dgso.HasValue), beam.stn_cls})
        ' A value within range must be accepted without an exception.
        beam.pwr_ds_max = -99.9F
        Dim receiving As New e_ant(1, "R", "B2", 2, 0, 40.0F, DBNull.Value, 100, DBNull.Value, 11000, 11500, 0, "EP", 0, "", DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value)
        ' This receiving beam has a noise temperature of 100, and the refused 5000 must leave it
        ' unchanged.
        Assert.ThrowsAny(Of Exception)(Sub() receiving.noise_t = 5000)
        Assert.Equal(100, receiving.noise_t)
    End Sub

    <Fact>
    Public Sub ElevationRowsNeedBothValuesAndAnnounceTheirNewValues()
        Dim point As hor_elev = CType(New hor_elevs().AddNew(), hor_elev)
        Dim least As e_ant_elev = CType(New e_ant_elevs().AddNew(), e_ant_elev)
        ' A new row reports this error until both azimuth and elevation angle are set; hor_dist is
        ' not required.
        Assert.Equal("Azimuth and elevation angle required", CType(point, ComponentModel.IDataErrorInfo).Error)
        Assert.Equal("Azimuth and elevation angle required", CType(least, ComponentModel.IDataErrorInfo).Error)
        Dim seen As New List(Of String)
        ' The handler reads the property back when the event fires. The recorded text therefore
        ' shows that each event comes after the new value is stored, and in the order the
        ' properties are set.
        AddHandler point.PropertyChanged, Sub(sender, e) seen.Add(e.PropertyName & "=" & CStr(CallByName(sender, e.PropertyName, CallType.Get)))
        AddHandler least.PropertyChanged, Sub(sender, e) seen.Add(e.PropertyName & "=" & CStr(CallByName(sender, e.PropertyName, CallType.Get)))
        point.azm = 90 : point.elev_ang = 3 : point.hor_dist = 99.9F
        least.azm = 180 : least.elev_ang = 5
        Assert.Equal({"azm=90", "elev_ang=3", "hor_dist=99.9", "azm=180", "elev_ang=5"}, seen)
        Assert.Equal("", CType(point, ComponentModel.IDataErrorInfo).Error)
        ' These rows are built from stored values with some columns DBNull. Clearing those empty
        ' columns must leave the rows Unchanged.
        Dim stored As New hor_elev(1, 10.0F, DBNull.Value, DBNull.Value)
        stored.elev_ang = Nothing : stored.hor_dist = Nothing
        Dim storedLeast As New e_ant_elev(1, DBNull.Value, 5.0F)
        storedLeast.azm = Nothing
        Assert.Equal({"Unchanged", "Unchanged"}, {stored.EntityState.ToString(), storedLeast.EntityState.ToString()})
    End Sub

    <Fact>
    Public Sub UpdatingOneElevationRowLeavesTheOthers()
        Dim id As Integer = Db.AddStation(file, "ALPHA")
        Db.Execute(file, "insert into hor_elev values (" & id & ", 10, 1, 1), (" & id & ", 20, 2, 2)")
        Db.Execute(file, "insert into e_ant_elev values (" & id & ", 30, 3), (" & id & ", 40, 4)")
        Dim horizon As New HorElevDataAccess With {._dbName = file, .ntc_id = id}
        ' Only the second of the notice's two rows is edited, and only that row may change in the
        ' database.
        Dim point As hor_elev = horizon.SelectAll()(1)
        point.elev_ang = 7
        Dim minimum As New EantElevDataAccess With {._dbName = file, .ntc_id = id}
        Dim least As e_ant_elev = minimum.SelectAll()(1)
        least.elev_ang = 8
        ' UpdateOne writes through a connection that the caller opens and closes, so both updates
        ' share this one connection.
        Dim dal As New msAccessDal
        dal.OpenConnection(file)
        Assert.True(horizon.UpdateOne(point, dal))
        Assert.True(minimum.UpdateOne(least, dal))
        dal.CloseConnection()
        ' group_concat joins the rows in order. The first row of each table keeps its elevation
        ' angle, 1 and 3 respectively.
        Assert.Equal("10.0 1.0,20.0 7.0", Db.Value(file, "select group_concat(azm || ' ' || elev_ang) from hor_elev"))
        Assert.Equal("30.0 3.0,40.0 8.0", Db.Value(file, "select group_concat(azm || ' ' || elev_ang) from e_ant_elev"))
    End Sub

    <Fact>
    Public Sub BeamsWithoutGroupsKeepTheirValuesAndStrayGroupsAreSkipped()
        Dim id As Integer = Db.AddStation(file, "ALPHA")
        ' This inserts a beam row with no grp row (gain 33, dgso 2, pattern 11). The next
        ' statement inserts a group for beam B9, which has no e_ant row.
        Db.Execute(file, "insert into e_ant values (" & id & ", 'B5', 'R', 33, 2, 11)")
        Db.Execute(file, "insert into grp (ntc_id, grp_id, beam_name, emi_rcp) values (" & id & ", 99, 'B9', 'E')")
        Dim access As New e_antDataAccess With {._dbName = file, .ntc_id = id}
        Dim beams As e_ants = access.SelectAll()
        ' The beam without groups is still listed, and the group for B9, which has no beam, is
        ' skipped.
        Assert.Equal({"B1", "B5"}, beams.Select(Function(b) b.beam_name))
        Dim lone As e_ant = beams(1)
        ' The pattern name REC-465 is taken from reference pattern 11.
        Assert.Equal({"33", "2", "11", "REC-465"}, {CStr(lone.gain), CStr(lone.dgso), CStr(lone.pattern_id), lone.pattern})
        Dim dal As New msAccessDal
        dal.OpenConnection(file)
        ' InsertGroup gives the lone beam a group through the caller's open connection and returns
        ' True.
        Assert.True(access.InsertGroup(lone, dal))
        dal.CloseConnection()
    End Sub
End Class
