Imports MiveLia

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The data jobs through MiveLia's own classes, as the program calls them, on copies of the
''' empty version-8 database and on the tests' reference database.
''' </summary>
Public Class DataAccessTests
    Private ReadOnly file As String = Db.NewDatabase()

    Public Sub New()
        Db.EnsureRefDb()
    End Sub

    <Fact>
    Public Sub NewStationIsInsertedAndReadBack()
        Dim id As Integer = Db.AddStation(file, "ALPHA")
        Dim horizon As New hor_elevs
        With CType(horizon.AddNew(), hor_elev)
            .azm = 90 : .elev_ang = 3.5F : .hor_dist = 1.5F
        End With
        Call New HorElevDataAccess With {._dbName = file, .ntc_id = id}.InsertAll(horizon)
        Dim minimum As New e_ant_elevs
        With CType(minimum.AddNew(), e_ant_elev)
            .azm = 180 : .elev_ang = 5
        End With
        Call New EantElevDataAccess With {._dbName = file, .ntc_id = id}.InsertAll(minimum)

        Dim station As e_stn = New AP7InputDataAccess With {._dbName = file, .ntc_id = id}.SelectOne()(0)
        Assert.Equal("ALPHA", station.stn_name)
        Assert.Equal(CShort(12), station.long_deg)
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
        Assert.Equal("1 S D", Db.Value(file, "select n.ntc_id || ' ' || n.ntc_type || ' ' || c.ntf_rsn from notice n, com_el c where c.ntc_id = n.ntc_id"))
    End Sub

    <Fact>
    Public Sub NextStationTakesTheNextNoticeIdUnlessOneIsKept()
        Db.AddStation(file, "ALPHA")
        Assert.Equal(2, Db.AddStation(file, "BETA"))
        Dim keeping As New AP7InputDataAccess With {._dbName = file, .ntc_id = 40, .keepNtc_id = True}
        Dim copy As e_stns = New AP7InputDataAccess With {._dbName = file, .ntc_id = 1}.SelectOne()
        keeping.InsertNew(copy)
        Assert.Equal(40L, keeping.ntc_id)
        Dim taken As New AP7InputDataAccess With {._dbName = file, .ntc_id = 40, .keepNtc_id = True}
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
        stations.UpdateAll(list)
        Dim beams As New e_antDataAccess With {._dbName = file, .ntc_id = id}
        Dim ants As e_ants = beams.SelectAll()
        ants(0).gain = 45
        ants(0).stn_cls = "ET,EC"
        ants(0).pwr_ds_max = -30
        beams.UpdateAll(ants)

        Assert.Equal("ALPHA2 S -45.16806", Db.Value(file, "select stn_name || ' ' || lat_ns || ' ' || round(lat_dec, 5) from e_stn"))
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
        Dim groups As String = Db.Value(file, "select group_concat(grp_id) from grp where ntc_id = " & id)
        Dim before As String = Db.RowsOf(file, other)

        Dim stations As New AP7InputDataAccess With {._dbName = file, .ntc_id = id}
        stations.DeleteOne(stations.SelectOne()(0))

        Assert.DoesNotMatch("=[1-9]", Db.RowsOf(file, id))
        Assert.Equal("0", Db.Value(file, "select (select count(*) from srv_cls where grp_id in (" & groups & ")) + (select count(*) from assgn where grp_id in (" & groups & ")) + (select count(*) from emiss where grp_id in (" & groups & "))"))
        Assert.Equal(before, Db.RowsOf(file, other))
    End Sub

    <Fact>
    Public Sub VersionCheckAcceptsOnlyVersion8()
        Assert.True(New AP7InputDataAccess With {._dbName = file}.ValidateDBVersion())
        Db.Execute(file, "update srs_ooak set version_no = 7")
        Assert.False(New AP7InputDataAccess With {._dbName = file}.ValidateDBVersion())
        Dim text As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(text, "This is a text file and not a database, long enough to have a header.")
        Assert.ThrowsAny(Of Exception)(Function() New AP7InputDataAccess With {._dbName = text}.ValidateDBVersion())
        Dim missing As String = Db.NewName() & ".mdb"
        Assert.ThrowsAny(Of Exception)(Function() New AP7InputDataAccess With {._dbName = missing}.ValidateDBVersion())
        Assert.False(IO.File.Exists(missing))
    End Sub

    <Fact>
    Public Sub StationsAreFoundByTrimmedNameOrByNoticeId()
        Db.AddStation(file, "ALPHA")
        Dim id As Integer = Db.AddStation(file, "BETA ")
        Dim byName As New AP7InputDataAccess With {._dbName = file, .whereclause = " where trim(com_el.stn_name) like 'beta'"}
        Assert.Equal({id}, byName.SelectAll().Select(Function(s) s.ntc_id))
        Assert.Equal(2, New AP7InputDataAccess With {._dbName = file}.SelectAll().Count)
        Assert.Equal("BETA ", New AP7InputDataAccess With {._dbName = file, .ntc_id = id}.SelectOne()(0).stn_name)
        Dim none As e_stns = New AP7InputDataAccess With {._dbName = file, .whereclause = " where com_el.stn_name like 'GAMMA'"}.SelectAll()
        Assert.Equal(0, none.Single().ntc_id)
    End Sub

    <Fact>
    Public Sub PatternsAreReadByIdAndFilteredByTypeSubTypeAndDirection()
        Dim patterns As New AntPatternDataAccess
        Dim found As AntPattern = patterns.SelectOne(12)
        Assert.Equal({"REC-580", "29", "1"}, {found.pattern, CStr(found.coefa), CStr(found.phi1)})
        Assert.Equal(0, patterns.SelectOne(99).pattern_id)
        Assert.Equal({12, 13}, patterns.SelectAll("E", "", "E").Select(Function(p) p.pattern_id))
        Assert.Equal({13}, patterns.SelectAll("E", "X", "E").Select(Function(p) p.pattern_id))
        Assert.Equal({11}, patterns.SelectAll("", "", "R").Select(Function(p) p.pattern_id))
    End Sub

    <Fact>
    Public Sub DeletingABeamRemovesAllItsGroups()
        Dim id As Integer = Db.AddStation(file, "ALPHA")
        Db.AddBeam(file, id, "B1", "E")
        Db.AddBeam(file, id, "B2", "R")
        Assert.Equal("2", Db.Value(file, "select count(*) from grp where beam_name = 'B1'"))

        Call New e_antDataAccess With {._dbName = file, .ntc_id = id}.DeleteOne("B1", "E")

        Assert.Equal("B2", Db.Value(file, "select group_concat(beam_name) from e_ant"))
        Assert.Equal("B2", Db.Value(file, "select group_concat(beam_name) from grp"))
        Assert.Equal("1 2", Db.Value(file, "select count(*) || ' ' || (select count(*) from assgn) from srv_cls"))
    End Sub

    <Fact>
    Public Sub ClassOfStationMustBeAnEarthStationClassOfTheReferenceDatabase()
        Assert.Equal("E", New RefDataValidation().StnClsType("EP "))
        Assert.Equal("E", New RefDataValidation().StnClsType("ep"))
        Assert.Equal("", New RefDataValidation().StnClsType("SN"))
        Dim beam As e_ant = CType(New e_ants().AddNew(), e_ant)
        beam.stn_cls = "EP,ET,EC"
        Assert.Equal("EP,ET,EC", beam.stn_cls)
        Assert.Throws(Of Exception)(Sub() beam.stn_cls = "EP,SN")
        Assert.Throws(Of Exception)(Sub() beam.stn_cls = "XX")
    End Sub
End Class
