Imports System.Data
Imports System.Data.OleDb

Public Class AP7InputDataAccess

    ''' <summary>
    ''' Database name or path handed to msAccessDal.OpenConnection by every method here that opens
    ''' its own connection; it must be set before any select, update, insert, delete or version
    ''' check runs.
    ''' </summary>
    Public _dbName As String
    ''' <summary>
    ''' Key of the current notice: SelectOne filters on it, UpdateOne and InsertOne overwrite it,
    ''' and UpdateNotice and InsertNotice read it. The notice helpers therefore depend on it being
    ''' set by their caller just before they run.
    ''' </summary>
    Dim _ntc_id As Long
    Dim adate As Date
    Dim sant_alt As String
    ''' <summary>
    ''' sctry, sazm_fr, sazm_to, selev_min and the lat_/long_ fields hold ready-made SQL literals
    ''' (quoted text, dot-decimal numbers or Null) built by MoveDatatoStringVariables. The update
    ''' and insert statements read them afterwards, so they are scratch state shared between those
    ''' methods.
    ''' </summary>
    Dim sazm_fr As String
    Dim sazm_to As String
    Dim sctry As String
    Dim sdiag_hor As String = ""
    Dim selev_max As String = ""
    Dim selev_min As String = ""
    Dim sf_active As String = ""
    Dim sf_pfd_se As String = ""
    Dim slat_dec As String = ""
    Dim slat_deg As String = ""
    Dim slat_min As String = ""
    Dim slat_ns As String = ""
    Dim slat_sec As String = ""
    Dim slong_dec As String = ""
    Dim slong_deg As String = ""
    Dim slong_ew As String = ""
    Dim slong_min As String = ""
    Dim slong_nom As String = ""
    Dim slong_sec As String = ""
    Dim sntc_id As String = ""
    Dim ssat_name As String = ""
    Dim sstn_name As String = ""
    ''' <summary>
    ''' Optional filter for SelectAll. When it is not empty it must already start with a " where"
    ''' clause, because SelectAll appends further conditions to it with " and".
    ''' </summary>
    Dim _whereclause As String
    ''' <summary>
    ''' When True, InsertOne tries to reuse the current ntc_id for a new notice instead of always
    ''' taking the next free number.
    ''' </summary>
    Dim _keepNtc_id As Boolean

    Public Property ntc_id() As Long
        Get
            Return _ntc_id
        End Get
        Set(ByVal Value As Long)
            _ntc_id = Value
        End Set
    End Property

    Public Property whereclause() As String
        Get
            Return _whereclause
        End Get
        Set(ByVal Value As String)
            _whereclause = Value
        End Set
    End Property

    Public Property keepNtc_id() As Boolean
        Get
            Return _keepNtc_id
        End Get
        Set(value As Boolean)
            _keepNtc_id = value
        End Set
    End Property

    ''' <summary>
    ''' Loads every earth station joined to its com_el row, restricted to notice types S or T and
    ''' notification reasons N or D, and wraps each row in an e_stn. When whereclause is empty, only
    ''' these fixed conditions are used. Otherwise they are added to the caller's conditions.
    ''' </summary>
    Public Function SelectAll() As e_stns
        Dim thed_rcv As Date
        Dim iTU_stations As New e_stns
        Dim ntcrow As DataRow
        Dim thecommand As New OleDbCommand
        Dim thedal As msAccessDal
        Dim thedataset As DataSet

        If _whereclause = "" Then
            _whereclause = " where (com_el.ntc_type = 'S' or com_el.ntc_type = 'T') and (com_el.ntf_rsn = 'N' or com_el.ntf_rsn = 'D')"
        Else
            _whereclause = _whereclause & " and (com_el.ntc_type = 'S' or com_el.ntc_type = 'T') and (com_el.ntf_rsn = 'N' or com_el.ntf_rsn = 'D')"
        End If
        With thecommand
            .CommandType = CommandType.Text
            .CommandText = "SELECT e_stn.ntc_id, e_stn.stn_name, com_el.ntc_type, com_el.ntf_rsn, " & _
                           "e_stn.ctry, e_stn.long_deg,   e_stn.long_ew, e_stn.long_min, e_stn.long_sec, " & _
                           "e_stn.lat_deg, e_stn.lat_ns, e_stn.lat_min, e_stn.lat_sec, e_stn.sat_name, e_stn.long_nom, " & _
                           " e_stn.elev_min, e_stn.azm_fr, e_stn.azm_to,  e_stn.long_dec, e_stn.lat_dec, com_el.adm, com_el.ntwk_org, " & _
                           "com_el.d_rcv " & _
                           " FROM e_stn INNER JOIN com_el ON e_stn.ntc_id = com_el.ntc_id" & _
                           _whereclause
        End With
        ' The connection is opened here and closed in the Finally block, so it is released even
        ' when the query throws. The returned dataset is read only after the connection is closed.
        thedal = New msAccessDal
        thedal.OpenConnection(_dbName)
        Try
            'Run command and return a dataset with the results
            thedataset = thedal.ExecuteQuery(thecommand, _dbName)
        Finally
            thedal.CloseConnection()
        End Try

        For Each ntcrow In thedataset.Tables(0).Rows
            ' A missing receive date is replaced by today's date, so the e_stn constructor always
            ' gets a real Date.
            If ntcrow.Item("d_rcv") Is System.DBNull.Value Then
                thed_rcv = Today
            Else
                thed_rcv = CType(ntcrow.Item("d_rcv"), Date)
            End If

            ' Appending "" to a column turns a database null into an empty string before CStr.
            ' Numeric and coordinate columns are passed on as raw objects, which may be DBNull.
            iTU_stations.Add(New e_stn(CType(ntcrow.Item("ntc_id"), Int32),
                                       CStr(ntcrow.Item("stn_name") & ""),
                                       CStr(ntcrow.Item("ntc_type") & ""),
                                       CStr(ntcrow.Item("ntf_rsn") & ""),
                                       CStr(ntcrow.Item("adm") & ""),
                                       CStr(ntcrow.Item("ntwk_org") & ""),
                                       CStr(ntcrow.Item("sat_name") & ""),
                                       CStr(ntcrow.Item("ctry") & ""),
                                       thed_rcv, ntcrow.Item("long_nom"), ntcrow.Item("long_deg"),
                                       CStr(ntcrow.Item("long_ew") & ""), ntcrow.Item("long_min"),
                                       ntcrow.Item("long_sec"), ntcrow.Item("lat_deg"),
                                       CStr(ntcrow.Item("lat_ns") & ""),
                                       ntcrow.Item("lat_min"), ntcrow.Item("lat_sec"),
                                       ntcrow.Item("elev_min"), ntcrow.Item("azm_fr"),
                                       ntcrow.Item("azm_to"), ntcrow.Item("long_dec"),
                                       ntcrow.Item("lat_dec")))

        Next

        ' When the query returns no rows, AddNew is called on the collection instead of returning
        ' it empty.
        If iTU_stations.Count = 0 Then
            iTU_stations.AddNew()
        End If

        Return iTU_stations
    End Function

    ''' <summary>
    ''' Reads the station and com_el data for the single notice in _ntc_id, which must be set first.
    ''' No whereclause or type filter is applied. The result is built and padded the same way as in
    ''' SelectAll.
    ''' </summary>
    Public Function SelectOne() As e_stns
        Dim thed_rcv As Date
        Dim iTU_stations As New e_stns
        Dim ntcrow As DataRow
        Dim thecommand As New OleDbCommand
        Dim thedal As msAccessDal
        Dim thedataset As DataSet
        Dim thistable As New DataTable

        With thecommand
            .CommandType = CommandType.Text
            .CommandText = "SELECT e_stn.ntc_id, e_stn.stn_name, com_el.ntc_type, " & _
                           "com_el.ntf_rsn, e_stn.ctry, e_stn.long_deg,   e_stn.long_ew, " & _
                           "e_stn.long_min, e_stn.long_sec, e_stn.lat_deg, e_stn.lat_ns, " & _
                           "e_stn.lat_min, e_stn.lat_sec, " & _
                           "e_stn.sat_name, e_stn.long_nom,  " & _
                           "e_stn.elev_min, e_stn.azm_fr, e_stn.azm_to,  e_stn.long_dec, " & _
                           "e_stn.lat_dec, com_el.d_rcv, com_el.adm, com_el.ntwk_org " & _
                           "FROM e_stn " & _
                           "INNER JOIN com_el ON e_stn.ntc_id = com_el.ntc_id " & _
                           "where e_stn.ntc_id = " & _ntc_id
        End With
        thedal = New msAccessDal
        thedal.OpenConnection(_dbName)
        'Run command and return a dataset with the results
        thedataset = thedal.ExecuteQuery(thecommand, _dbName)
        thedal.CloseConnection()

        ' thed_rcv starts as today and is replaced only when a row carries a receive date.
        thed_rcv = Today
        For Each ntcrow In thedataset.Tables(0).Rows
            If ntcrow.Item("d_rcv") Is System.DBNull.Value Then
            Else
                thed_rcv = CType(ntcrow.Item("d_rcv"), Date)
            End If


            iTU_stations.Add(New e_stn(CType(ntcrow.Item("ntc_id"), Int32),
                                       CStr(ntcrow.Item("stn_name") & ""),
                                       CStr(ntcrow.Item("ntc_type") & ""),
                                       CStr(ntcrow.Item("ntf_rsn") & ""),
                                       CStr(ntcrow.Item("adm") & ""),
                                       CStr(ntcrow.Item("ntwk_org") & ""),
                                       CStr(ntcrow.Item("sat_name") & ""),
                                       CStr(ntcrow.Item("ctry") & ""),
                                       thed_rcv, ntcrow.Item("long_nom"), ntcrow.Item("long_deg"),
                                       CStr(ntcrow.Item("long_ew") & ""), ntcrow.Item("long_min"),
                                       ntcrow.Item("long_sec"), ntcrow.Item("lat_deg"),
                                       CStr(ntcrow.Item("lat_ns") & ""),
                                       ntcrow.Item("lat_min"), ntcrow.Item("lat_sec"),
                                       ntcrow.Item("elev_min"), ntcrow.Item("azm_fr"),
                                       ntcrow.Item("azm_to"), ntcrow.Item("long_dec"),
                                       ntcrow.Item("lat_dec")))

        Next
        If iTU_stations.Count = 0 Then
            iTU_stations.AddNew()
        End If

        Return iTU_stations
    End Function

    ''' <summary>
    ''' Writes one edited station to three tables on the caller's open connection: e_stn, then
    ''' notice through UpdateNotice, then com_el. All three use the item's ntc_id. Only the com_el
    ''' result is returned, so a failed e_stn or notice update is not visible in the return value.
    ''' </summary>
    Public Function UpdateOne(ByVal Item As e_stn, mydal As msAccessDal) As Boolean
        Dim ret As Boolean
        Dim comm As OleDbCommand
        Dim d_rcv As Date
        Dim sd_rcv As String

        ' _ntc_id must be set before UpdateNotice runs, because that helper takes its key from the
        ' field and not from the item.
        _ntc_id = Item.ntc_id
        ' This call must come before the SQL is built. It fills the literal fields read below and
        ' also recomputes Item.lat_dec and Item.long_dec from degrees, minutes and seconds.
        MoveDatatoStringVariables(Item)

        comm = New OleDbCommand
        With comm
            .CommandType = CommandType.Text
            .CommandText = "update e_stn set stn_name = '" & SqlText(Item.stn_name.Trim) & "', " &
                "ctry = " & sctry & ", " &
                "sat_name = '" & SqlText(Item.sat_name.Trim) & "', " &
                "long_nom = " & slong_nom & ", " &
                "long_deg = " & slong_deg & ", " &
                "long_ew = " & slong_ew & ", " &
                "long_min = " & slong_min & ", " &
                "long_sec = " & slong_sec & ", " &
                "lat_deg = " & slat_deg & ", " &
                "lat_ns = " & slat_ns & ", " &
                "lat_min = " & slat_min & ", " &
                "lat_sec = " & slat_sec & ", " &
                "long_dec = " & slong_dec & ", " &
                "lat_dec = " & slat_dec & ", " &
                "elev_min = " & selev_min & ", " &
                "azm_fr = " & sazm_fr & ", " &
                "azm_to = " & sazm_to &
            " where ntc_id = " & _ntc_id
        End With

        ret = mydal.ExecuteNonQuery(comm)
        UpdateNotice(Item, mydal)
        ' The date literal is written month/day/year between # signs, so it does not depend on the
        ' machine's regional settings. An item without a valid receive date gets today's date.
        If IsDate(Item.d_rcv) Then
            d_rcv = Item.d_rcv
            sd_rcv = "#" & d_rcv.Month & "/" & d_rcv.Day & "/" & d_rcv.Year & "#"
        Else
            sd_rcv = "#" & Date.Today.Month & "/" & Date.Today.Day & "/" & Date.Today.Year & "#"
        End If


        comm = New OleDbCommand
        With comm
            .CommandType = CommandType.Text
            ' com_el repeats the name, country, satellite, nominal longitude and decimal
            ' coordinates stored in e_stn, so both tables are kept in step in one call.
            .CommandText = "update com_el set stn_name = '" & SqlText(Item.stn_name.Trim) & "', " &
                "ctry = " & sctry & ", " &
                "ntc_type = '" & SqlText(Item.ntc_type) & "', " &
                "adm = '" & SqlText(Item.adm) & "', " &
                "sat_name = '" & SqlText(Item.sat_name.Trim) & "', " &
                "long_nom = " & slong_nom & ", " &
                "long_dec = " & slong_dec & ", " &
                "lat_dec = " & slat_dec & ", " &
                "d_rcv = " & sd_rcv &
            " where ntc_id = " & _ntc_id
        End With

        ret = mydal.ExecuteNonQuery(comm)

        Return ret
    End Function

    ''' <summary>
    ''' Copies the administration, notice type and receive date of the item into the notice row
    ''' keyed by _ntc_id. The date is formatted the same way as in UpdateOne.
    ''' </summary>
    Private Function UpdateNotice(ByVal item As e_stn, mydal As msAccessDal) As Boolean
        Dim comm As OleDbCommand
        Dim d_rcv As Date
        Dim sd_rcv As String

        If IsDate(item.d_rcv) Then
            d_rcv = item.d_rcv
            sd_rcv = "#" & d_rcv.Month & "/" & d_rcv.Day & "/" & d_rcv.Year & "#"
        Else
            sd_rcv = "#" & Date.Today.Month & "/" & Date.Today.Day & "/" & Date.Today.Year & "#"
        End If


        comm = New OleDbCommand
        With comm
            .CommandType = CommandType.Text
            .CommandText = "update notice set adm = '" & SqlText(item.adm.Trim) & "'" &
                ", ntc_type = '" & SqlText(item.ntc_type.Trim) & "'" &
                ", d_rcv = " & sd_rcv &
                " where ntc_id = " & _ntc_id
        End With
        Dim ret As Boolean
        ret = mydal.ExecuteNonQuery(comm)
        Return ret
    End Function

    ''' <summary>
    ''' Opens one connection and sends each item to UpdateOne or InsertOne according to its
    ''' EntityState. Items in any other state are skipped. The return value is the result of the
    ''' last write, or False when no item was Modified or Added.
    ''' </summary>
    Public Function UpdateAll(ByVal Items As e_stns) As Boolean
        Dim ret As Boolean
        Dim mydal As New msAccessDal
        mydal.OpenConnection(_dbName)

        For Each myitem As e_stn In Items
            If myitem.EntityState = e_stn.EntityStateEnum.Modified Then
                ret = UpdateOne(myitem, mydal)
            ElseIf myitem.EntityState = e_stn.EntityStateEnum.Added Then
                ret = InsertOne(myitem, mydal)
            End If
        Next
        mydal.CloseConnection()

        Return ret
    End Function

    ''' <summary>
    ''' Inserts every item in the collection whatever its EntityState. It uses one connection and
    ''' returns only the last insert's result.
    ''' </summary>
    Public Function InsertNew(Items As e_stns) As Boolean
        Dim ret As Boolean
        Dim mydal As New msAccessDal
        mydal.OpenConnection(_dbName)

        For Each myitem As e_stn In Items
            ret = InsertOne(myitem, mydal)
        Next
        mydal.CloseConnection()

        Return ret
    End Function

    ''' <summary>
    ''' Creates a new notice from one station by inserting rows into e_stn, notice and com_el under
    ''' a freshly chosen ntc_id. The fixed ntf_rsn 'D' and the default ntc_type 'S' satisfy
    ''' SelectAll's filter, so the new station appears in that list.
    ''' </summary>
    Public Function InsertOne(Item As e_stn, mydal As msAccessDal) As Boolean
        Dim ntc_type As String
        Dim thecomm As OleDbCommand
        Dim ret As Boolean
        Dim snormd_rcv As String
        Dim newntc_id As Integer
        Dim sorg As String

        ' With keepNtc_id set, the current _ntc_id is kept only if notice has no row with that id;
        ' otherwise, max(ntc_id)+1 is used. For example, if 500 already exists and the maximum is
        ' 812, the new id is 813.
        If _keepNtc_id Then
            If DoesNtcIdExist(mydal, _ntc_id) Then
                newntc_id = GetNewNtc_id(mydal)
            Else
                newntc_id = _ntc_id
            End If
        Else
            newntc_id = GetNewNtc_id(mydal)
        End If

        ' Storing the chosen id lets InsertNotice, which reads _ntc_id, use the same key as the
        ' e_stn and com_el rows.
        _ntc_id = newntc_id

        MoveDatatoStringVariables(Item)

        thecomm = New OleDbCommand
        With thecomm
            .CommandType = CommandType.Text
            .CommandText = "insert into e_stn (ntc_id, stn_name, ctry, long_deg, long_ew, long_min, " &
                "long_sec, lat_deg, lat_ns, lat_min, lat_sec, sat_name, long_nom, long_dec, " &
                "lat_dec,  elev_min, azm_fr, azm_to ) " &
                "values (" & newntc_id & ", '" & SqlText(Item.stn_name) & "', " & sctry & "," & slong_deg & ", " & slong_ew & ", " & slong_min & ", " &
                slong_sec & ", " & slat_deg & ", " & slat_ns & ", " & slat_min & ", " & slat_sec & ", '" & SqlText(Item.sat_name) & "', " & slong_nom & ", " &
                slong_dec & ", " & slat_dec & ", " & selev_min & ", " & sazm_fr & ", " & sazm_to & ")"
        End With
        ret = mydal.ExecuteNonQuery(thecomm)

        ' The notice row is inserted between e_stn and com_el. Its result is not included in the
        ' return value.
        InsertNotice(Item, mydal)

        ' An empty or missing notice type defaults to "S".
        ntc_type = Item.ntc_type & ""
        If ntc_type = "" Then
            ntc_type = "S"
        End If
        ' New com_el and notice rows always take today's date as the receive date; Item.d_rcv is
        ' not used on insert.
        snormd_rcv = "#" & Date.Today.Month & "/" & Date.Today.Day & "/" & Date.Today.Year & "#"
        ' An empty network organisation is stored as SQL NULL rather than as an empty string.
        If Item.ntwk_org = "" Then
            sorg = "NULL"
        Else
            sorg = "'" & SqlText(Item.ntwk_org) & "'"
        End If
        With thecomm
            .CommandType = CommandType.Text
            .CommandText = "insert into com_el (ntc_id, stn_name, ctry, d_rcv, act_code, " &
                " adm, ntwk_org, ntc_type, ntf_rsn, prov, st_cur, sat_name, long_nom, long_dec, lat_dec) " &
                "values (" & newntc_id & ", '" & SqlText(Item.stn_name) & "', " & sctry & ", " & snormd_rcv & ", 'A', '" & SqlText(Item.adm) & "', " &
                sorg & ", '" & SqlText(ntc_type) & "', 'D', '9.17', '01', '" & SqlText(Item.sat_name) & "', " & slong_nom & ", " & slong_dec & ", " & slat_dec & ")"
        End With
        ret = mydal.ExecuteNonQuery(thecomm)
        Return ret
    End Function

    ''' <summary>
    ''' Inserts the notice header for the id currently in _ntc_id. The notice type and organisation
    ''' defaults and today's date are applied as in InsertOne. Both d_rcv and d_st_cur receive
    ''' today's date.
    ''' </summary>
    Private Function InsertNotice(Item As e_stn, mydal As msAccessDal) As Boolean
        Dim snormd_rcv As String
        Dim thecomm As OleDbCommand
        Dim ntc_type As String
        Dim ret As Boolean
        Dim sorg As String

        ntc_type = Item.ntc_type & ""
        If ntc_type = "" Then
            ntc_type = "S"
        End If
        snormd_rcv = "#" & Date.Today.Month & "/" & Date.Today.Day & "/" & Date.Today.Year & "#"
        If Item.ntwk_org = "" Then
            sorg = "NULL"
        Else
            sorg = "'" & SqlText(Item.ntwk_org) & "'"
        End If
        thecomm = New OleDbCommand
        With thecomm
            .CommandType = CommandType.Text
            .CommandText = "insert into notice (ntc_id, adm, ntwk_org, ntc_type, ntf_rsn, prov, st_cur, " &
                " d_rcv, d_st_cur, act_code, ntf_occurs, f_int_ext) " &
                "values (" & _ntc_id & ", '" & SqlText(Item.adm) & "', " & sorg & ", '" & SqlText(ntc_type) & "', 'D', '9.17', '01', " & snormd_rcv & ", " & snormd_rcv & ", 'A', 'F', 'E')"
        End With
        ret = mydal.ExecuteNonQuery(thecomm)
        Return ret

    End Function

    ''' <summary>
    ''' Turns degrees, minutes and seconds into signed decimal degrees, with negative values for "W"
    ''' and "S". For example, W 10° 30' 36" gives (10 + 30/60 + 36/3600) × -1 = -10.51. The /
    ''' operator divides in floating point, so minutes and seconds are not truncated.
    ''' </summary>
    Public Function Convertdeg(ByVal Direction As String, ByVal Deg As Integer, ByVal Min As Integer, ByVal Sec As Integer) As Single
        Dim direc As Integer

        ' The comparison is exact and case-sensitive. Any other value, including "N", "E",
        ' lowercase letters or an empty string, gives a positive result.
        If Direction = "W" Or Direction = "S" Then
            direc = -1
        Else
            direc = 1
        End If
        Convertdeg = (Deg + (Min / 60) + (Sec / 3600)) * direc

        Return Convertdeg
    End Function

    ''' <summary>
    ''' Returns one more than the largest ntc_id in notice. New ids are therefore chosen from notice
    ''' even though rows are also written to e_stn and com_el.
    ''' </summary>
    Private Function GetNewNtc_id(ByVal mydal As msAccessDal) As Integer
        Dim acommand As String
        Dim ret As Integer

        acommand = "select max(ntc_id) from notice"

        ret = mydal.ExecuteScalarCommand(acommand)

        ret = ret + 1

        GetNewNtc_id = ret
    End Function

    ''' <summary>
    ''' Returns True only when srs_ooak.version_no equals 8. Any other number returns False. The
    ''' connection is closed even when the query throws.
    ''' </summary>
    Public Function ValidateDBVersion() As Boolean

        Dim thedal As msAccessDal
        Dim comm As String
        Dim vers_no As Int32 = 0
        Dim ret As Boolean = False

        thedal = New msAccessDal
        thedal.OpenConnection(_dbName)

        comm = "select version_no from srs_ooak"
        Try
            vers_no = CInt(thedal.ExecuteScalarCommand(comm))
        Finally
            thedal.CloseConnection()
        End Try
        If vers_no = 8 Then
            ret = True
        Else
            ret = False
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Counts notice rows with the given id and reports whether there is at least one.
    ''' </summary>
    Private Function DoesNtcIdExist(ByVal mydal As msAccessDal, ByVal thentc_id As Integer) As Boolean

        Dim comm As String
        Dim ret As Boolean = False
        Dim reccount As Integer

        comm = "select count(ntc_id) from notice where ntc_id = " & thentc_id
        reccount = mydal.ExecuteScalarCommand(comm)
        If reccount > 0 Then
            ret = True
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Removes a notice and every dependent row on its own connection. The result returned is that
    ''' of the last delete, on e_stn.
    ''' </summary>
    Public Function DeleteOne(ByVal item As e_stn) As Boolean
        Dim mydal As New msAccessDal
        mydal.OpenConnection(_dbName)

        Dim anid As Integer = item.ntc_id
        Dim comm As New OleDbCommand
        Dim ret As Boolean

        With comm
            .CommandType = CommandType.Text
            ' Tables keyed by grp_id are cleared first, through a subquery on grp. If grp were
            ' deleted first, these subqueries would find no group ids and the rows would be left
            ' behind.
            .CommandText = "delete from srv_cls  where grp_id in (select grp_id from grp where  " &
                            "ntc_id = " & anid & ")"
        End With
        ret = mydal.ExecuteNonQuery(comm)

        With comm
            .CommandType = CommandType.Text
            .CommandText = "delete from provn  where grp_id in (select grp_id from grp where  " &
                "ntc_id = " & anid & ")"
        End With
        ret = mydal.ExecuteNonQuery(comm)

        With comm
            .CommandType = CommandType.Text
            .CommandText = "delete from emiss  where grp_id in (select grp_id from grp where  " &
                "ntc_id = " & anid & ")"
        End With
        ret = mydal.ExecuteNonQuery(comm)

        With comm
            .CommandType = CommandType.Text
            .CommandText = "delete from assgn  where grp_id in (select grp_id from grp where  " &
                "ntc_id = " & anid & ")"
        End With
        ret = mydal.ExecuteNonQuery(comm)

        With comm
            .CommandType = CommandType.Text
            .CommandText = "delete from gpub  where grp_id in (select grp_id from grp where  " &
                "ntc_id = " & anid & ")"
        End With
        ret = mydal.ExecuteNonQuery(comm)

        With comm
            .CommandType = CommandType.Text
            ' Once its dependent rows are gone, grp itself can be deleted. After that come the
            ' tables keyed directly by ntc_id.
            .CommandText = "delete from grp where  " &
                "ntc_id = " & anid
        End With
        ret = mydal.ExecuteNonQuery(comm)

        With comm
            .CommandType = CommandType.Text
            .CommandText = "delete from e_ant where  " &
                "ntc_id = " & anid
        End With
        ret = mydal.ExecuteNonQuery(comm)

        With comm
            .CommandType = CommandType.Text
            .CommandText = "delete from freq where  " &
                "ntc_id = " & anid
        End With
        ret = mydal.ExecuteNonQuery(comm)

        With comm
            .CommandType = CommandType.Text
            .CommandText = "delete from grp_lnk where  " &
                "ntc_id = " & anid
        End With
        ret = mydal.ExecuteNonQuery(comm)

        With comm
            .CommandType = CommandType.Text
            .CommandText = "delete from history where  " &
                "ntc_id = " & anid
        End With
        ret = mydal.ExecuteNonQuery(comm)

        With comm
            .CommandType = CommandType.Text
            .CommandText = "delete from pub_ssn where  " &
                "ntc_id = " & anid
        End With
        ret = mydal.ExecuteNonQuery(comm)

        With comm
            .CommandType = CommandType.Text
            .CommandText = "delete from attch where  " &
                "ntc_id = " & anid
        End With
        ret = mydal.ExecuteNonQuery(comm)

        With comm
            .CommandType = CommandType.Text
            .CommandText = "delete from ntc_lnk where  " &
                "ntc_id = " & anid
        End With
        ret = mydal.ExecuteNonQuery(comm)

        With comm
            .CommandType = CommandType.Text
            .CommandText = "delete from com_el where  " &
                "ntc_id = " & anid
        End With
        ret = mydal.ExecuteNonQuery(comm)

        With comm
            .CommandType = CommandType.Text
            .CommandText = "delete from notice where  " &
                "ntc_id = " & anid
        End With
        ret = mydal.ExecuteNonQuery(comm)

        With comm
            .CommandType = CommandType.Text
            .CommandText = "delete from hor_elev where  " & _
                "ntc_id = " & anid
        End With
        ret = mydal.ExecuteNonQuery(comm)

        With comm
            .CommandType = CommandType.Text
            .CommandText = "delete from e_ant_elev where  " & _
                "ntc_id = " & anid
        End With
        ret = mydal.ExecuteNonQuery(comm)


        With comm
            .CommandType = CommandType.Text
            .CommandText = "delete from e_stn where  " & _
                "ntc_id = " & anid
        End With
        ret = mydal.ExecuteNonQuery(comm)

        mydal.CloseConnection()
        Return ret
    End Function

    ''' <summary>
    ''' Converts the item's fields into SQL literal text in the shared fields. A value of Nothing
    ''' becomes Null, and text is trimmed, quoted and has its apostrophes doubled. Numbers use
    ''' ToString with commas replaced by dots. The method also changes the item itself by
    ''' recomputing lat_dec and long_dec.
    ''' </summary>
    Private Sub MoveDatatoStringVariables(Item As e_stn)
        If Item.azm_fr Is Nothing Then
            sazm_fr = "Null"
        Else
            sazm_fr = Item.azm_fr.ToString
            ' On a system where the decimal separator is a comma, 12,5 would be read by SQL as two
            ' values; it is turned into 12.5.
            sazm_fr = sazm_fr.Replace(",", ".")
        End If

        If Item.azm_to Is Nothing Then
            sazm_to = "Null"
        Else
            sazm_to = Item.azm_to.ToString
            sazm_to = sazm_to.Replace(",", ".")
        End If

        ' Blank text is stored as Null, not as an empty quoted string. The same rule applies to
        ' lat_ns and long_ew.
        If Item.ctry.ToString.Trim = "" Then
            sctry = "Null"
        Else
            sctry = "'" & SqlText(Item.ctry.ToString.Trim) & "'"
        End If

        If Item.elev_min Is Nothing Then
            selev_min = "Null"
        Else
            selev_min = Item.elev_min.ToString
            selev_min = selev_min.Replace(",", ".")
        End If

        If Item.lat_deg Is Nothing Then
            slat_deg = "Null"
        Else
            slat_deg = Item.lat_deg.ToString
        End If

        If Item.lat_min Is Nothing Then
            slat_min = "Null"
        Else
            slat_min = Item.lat_min.ToString
        End If

        If Item.lat_ns.ToString.Trim = "" Then
            slat_ns = "Null"
        Else
            slat_ns = "'" & SqlText(Item.lat_ns.ToString.Trim) & "'"
        End If

        If Item.lat_sec Is Nothing Then
            slat_sec = "Null"
        Else
            slat_sec = Item.lat_sec.ToString
        End If

        ' The decimal latitude is derived from degrees, minutes, seconds and lat_ns whenever
        ' degrees are present. Any lat_dec already on the item is overwritten. Without degrees,
        ' lat_dec is cleared and written as Null.
        If Not Item.lat_deg Is Nothing Then
            Item.lat_dec = Convertdeg(Item.lat_ns.ToString, Item.lat_deg, Item.lat_min, Item.lat_sec)
        Else
            Item.lat_dec = Nothing
        End If

        If Item.lat_dec Is Nothing Then
            slat_dec = "Null"
        Else
            slat_dec = Item.lat_dec.ToString
            slat_dec = slat_dec.Replace(",", ".")
        End If

        If Item.long_deg Is Nothing Then
            slong_deg = "Null"
        Else
            slong_deg = Item.long_deg.ToString
        End If

        If Item.long_ew.ToString.Trim = "" Then
            slong_ew = "Null"
        Else
            slong_ew = "'" & SqlText(Item.long_ew.ToString.Trim) & "'"
        End If

        If Item.long_min Is Nothing Then
            slong_min = "Null"
        Else
            slong_min = Item.long_min.ToString
        End If

        If Item.long_nom Is Nothing Then
            slong_nom = "Null"
        Else
            slong_nom = Item.long_nom.ToString
            slong_nom = slong_nom.Replace(",", ".")
        End If

        If Item.long_sec Is Nothing Then
            slong_sec = "Null"
        Else
            slong_sec = Item.long_sec.ToString
        End If

        If Not Item.long_deg Is Nothing Then
            Item.long_dec = Convertdeg(Item.long_ew.ToString, Item.long_deg, Item.long_min, Item.long_sec)
        Else
            Item.long_dec = Nothing
        End If

        If Item.long_dec Is Nothing Then
            slong_dec = "Null"
        Else
            slong_dec = Item.long_dec.ToString
            slong_dec = slong_dec.Replace(",", ".")
        End If

        If Item.sat_name.ToString.Trim = "" Then
            ssat_name = "Null"
        Else
            ssat_name = "'" & Item.sat_name.ToString.Trim & "'"
        End If

        If Item.stn_name.ToString.Trim = "" Then
            sstn_name = "Null"
        Else
            sstn_name = "'" & Item.stn_name.ToString.Trim & "'"
        End If
    End Sub

    ''' <summary>
    ''' Doubles each single quote so text can sit inside a '...' literal. For example, O'Hare
    ''' becomes O''Hare.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function
End Class
