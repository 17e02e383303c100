''' <summary>
''' Reads and writes the antenna beams of one notice (the one whose key is in ntc_id) in the Access
''' database named by _dbName, together with the grp, assgn, emiss, srv_cls and other group rows
''' linked to each beam. SelectAll loads the e_ant and grp rows of the notice and pairs them on
''' ntc_id, beam_name and emi_rcp. It returns one e_ant object per beam-and-group pair, filled with
''' pattern data, station classes and the largest pwr_ds_max. UpdateAll and InsertAllNew open one
''' msAccessDal and pass it down to UpdateOne or InsertOne, which then update or insert group,
''' assgn, srv_cls and emiss rows in a fixed order. All SQL is built as text, with SqlText doubling
''' quotes and decimal commas turned into points. DeleteOne and DeleteGrp remove the rows keyed by
''' grp_id before the grp row, because those deletes find their rows through grp.
''' </summary>
Public Class e_antDataAccess

 #Region " properties "

    ''' <summary>
    ''' Notice key that is concatenated into every WHERE clause and insert; it must be set before
    ''' SelectAll or any delete, and UpdateOne overwrites it from the item it writes.
    ''' </summary>
    Private _ntc_id As Long
    Public Property ntc_id() As Long
        Get
            Return _ntc_id
        End Get
        Set(value As Long)
            _ntc_id = value
        End Set
    End Property

    ''' <summary>
    ''' Database name passed to OpenConnection and also to ExecuteQuery in GetGrpSrvCls and
    ''' GetWorseCasePwrDsMax, so it must be set before any read or write.
    ''' </summary>
    Public _dbName As String

#End Region

#Region " Read data methods "
    '-------------------------------------------------------------------------------------
    Public Function SelectAll() As e_ants
        ' Result collection: one entry per (beam, group) pair, plus one entry for each beam
        ' without groups; if the notice has no e_ant rows, a single AddNew entry is returned, so
        ' callers always get at least one item.
        Dim mye_ant As New e_ants()
        ' Beam rows sorted by emi_rcp then beam_name; the second query fetches the grp rows of the
        ' same notice, with the three columns the relation below needs.
        Dim sCmd1 As String = "SELECT e_ant.ntc_id, e_ant.emi_rcp, e_ant.beam_name, e_ant.gain, e_ant.dgso,   " & _
                              "e_ant.pattern_id " & _
                              " FROM e_ant where ntc_id = " & _ntc_id & " order by emi_rcp, beam_name "

        Dim sCmd2 = " Select ntc_id, grp.grp_id, beam_name, emi_rcp, noise_t, freq_min, freq_max, " & _
                    " grp.bdwdth " & _
                    "  from grp  " & _
                    "where ntc_id = " & _ntc_id & " order by emi_rcp, beam_name, freq_min "

        ' The connection opened here is closed in the Finally block, which also runs for the early
        ' Return when the notice has no beams.
        Dim mydal As New msAccessDal
        mydal.OpenConnection(_dbName)
        Try

            ' The code below reaches the two result tables by the names "e_ant" and "group", so
            ' ExecuteMultipleQuery must give them those names.
            Dim myDs As DataSet = mydal.ExecuteMultipleQuery(sCmd1, sCmd2)

            ' A notice with no beams yields one blank item from AddNew rather than an empty
            ' collection.
            If myDs.Tables(0).Rows.Count = 0 Then
                mye_ant.AddNew()

                Return mye_ant
            End If

            Dim beam_name As String = ""
            Dim emi_rcp As String = ""
            Dim bdwdth As Integer

            Dim freq_max As Double
            Dim freq_min As Double
            Dim grp_id As Long
            Dim pattern_id As Integer
            Dim service As String

            ' Dim x(2) gives three elements, one per key column: ntc_id, beam_name and emi_rcp, in
            ' matching order in both arrays.
            Dim relate(2) As DataColumn
            Dim column(2) As DataColumn

            relate(0) = myDs.Tables("e_ant").Columns("ntc_id")
            relate(1) = myDs.Tables("e_ant").Columns("beam_name")
            relate(2) = myDs.Tables("e_ant").Columns("emi_rcp")
            column(0) = myDs.Tables("group").Columns("ntc_id")
            column(1) = myDs.Tables("group").Columns("beam_name")
            column(2) = myDs.Tables("group").Columns("emi_rcp")

            Dim MyDr As DataRelation
            ' createConstraints is False, so no unique constraint is required on the e_ant key and
            ' grp rows without a matching beam do not raise an error; they are simply never
            ' reached by GetChildRows.
            MyDr = New DataRelation("e_antGroups", relate, column, False)
            myDs.Relations.Add(MyDr)

            Dim myRow, childRow As DataRow
            Dim myPattern As AntPattern
            Dim myTotalants As Integer = 0
            Dim pwr_ds_max As Object
            Dim seq_no As Integer
            '---------------------------------------
            For Each myRow In myDs.Tables("e_ant").Rows
                ' Counts the groups of this beam, so that a beam with none still gets one
                ' placeholder entry after the inner loop.
                myTotalants = 0
                service = ""
                emi_rcp = myRow("emi_rcp")
                beam_name = myRow("beam_name")

                ' A null pattern_id is kept as 0, which UpdateOne and InsertOne later write back
                ' as NULL; the pattern lookup still runs with 0.
                If IsDBNull(myRow("pattern_id")) Then
                    pattern_id = 0
                Else
                    pattern_id = myRow("pattern_id")
                End If

                '#### New per 2018/02/07
                Dim myAntPatternDAL As New AntPatternDataAccess
                ' One pattern lookup per beam; every group entry of the beam copies the same
                ' pattern, coefa to coefd and phi1 values.
                myPattern = myAntPatternDAL.SelectOne(pattern_id)

                For Each childRow In myRow.GetChildRows("e_antGroups")
                    myTotalants = myTotalants + 1
                    ' seq_no and pwr_ds_max are reset for each group, so a group without emission
                    ' power does not take over the values of the previous group.
                    seq_no = 0
                    pwr_ds_max = DBNull.Value
                    If IsDBNull(childRow("grp_id")) Then
                        grp_id = 0
                    Else
                        grp_id = childRow("grp_id")
                        ' Station classes come back as one comma-joined string in seq_no order,
                        ' e.g. "AB,CD".
                        service = GetGrpSrvCls(grp_id, mydal)
                        ' Only emitting beams ("E") look up emission power; seq_no 1 marks that an
                        ' emiss row with a non-null power exists, which later makes UpdateOne pick
                        ' UpdateEmiss instead of InsertEmiss.
                        If emi_rcp = "E" Then
                            pwr_ds_max = GetWorseCasePwrDsMax(grp_id, mydal)

                            If pwr_ds_max IsNot DBNull.Value Then
                                seq_no = 1
                            End If

                        End If
                    End If

                    ' Null bdwdth, freq_min and freq_max become 0; UpdateGroup and InsertGroup
                    ' turn a bdwdth of 0 back into NULL, but freq values of 0 are written as 0.
                    If IsDBNull(childRow("bdwdth")) Then
                        bdwdth = 0
                    Else
                        bdwdth = childRow("bdwdth")
                    End If

                    If IsDBNull(childRow("freq_min")) Then
                        freq_min = 0
                    Else
                        freq_min = childRow("freq_min")
                    End If

                    If IsDBNull(childRow("freq_max")) Then
                        freq_max = 0
                    Else
                        freq_max = childRow("freq_max")
                    End If
                    ' Set pattern from pattern_id of this beam
                    With myPattern
                        ' gain, dgso and noise_t are passed as raw column values, so they can be
                        ' DBNull; grp_id and seq_no are those worked out above.
                        mye_ant.Add(New e_ant(_ntc_id, emi_rcp & "", beam_name & "", grp_id, seq_no, myRow("gain"), _
                                          myRow("dgso"), childRow("noise_t"), pwr_ds_max, freq_min, freq_max, bdwdth,
                                          service, pattern_id, .pattern, .coefa, .coefb, .coefc, .coefd, .phi1))
                    End With
                Next

                ' A beam with no grp rows is still returned, with grp_id 0 and seq_no 0, so that
                ' saving it makes UpdateOne take the InsertGroup and InsertEmiss branches.
                If myTotalants = 0 Then

                    mye_ant.Add(New e_ant(_ntc_id, emi_rcp & "", beam_name, 0, 0, _
                                          myRow("gain"), myRow("dgso"), DBNull.Value, DBNull.Value, 0, 0, _
                                          0, "", pattern_id, myPattern.pattern, myPattern.coefa, myPattern.coefb, myPattern.coefc, myPattern.coefd, myPattern.phi1))
                End If
            Next
            '------------------------------------------------------
            If mye_ant.Count = 0 Then
                mye_ant.AddNew()
            End If

            Return mye_ant
        Finally
            ' Runs on every exit path, including the empty-notice return and any exception from
            ' the queries.
            mydal.CloseConnection()
        End Try
    End Function

    '-----------------------------------------------------------
    Private Function GetGrpSrvCls(ByVal grp_id As Integer, ByVal mydal As msAccessDal) As String
        ' Joins the station classes of a group into one string in seq_no order, skipping null and
        ' empty ones; rows "AB", "", "CD" give "AB,CD", and no rows give "". IsSrvClsModified
        ' compares against this exact format.
        Dim myCmd As New OleDb.OleDbCommand
        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "select stn_cls, seq_no from srv_cls  where grp_id = " & grp_id & " order by seq_no "
        End With

        Dim sClass As String = ""
        Dim myDs As DataSet = mydal.ExecuteQuery(myCmd, _dbName)
        Dim myRow As DataRow
        For Each myRow In myDs.Tables(0).Rows
            ' OrElse stops at a null, so the comparison with "" is never made on DBNull.
            If myRow("stn_cls") Is DBNull.Value OrElse myRow("stn_cls") = "" Then
                Continue For
            End If

            ' A comma is added only between classes, never before the first one or after the last
            ' one.
            If sClass <> "" Then
                sClass = sClass & ","
            End If
            sClass = sClass & myRow("stn_cls")
        Next
        myDs.Dispose()
        Return sClass
    End Function
    '------------------------------------------------------------------
    Private Function GetWorseCasePwrDsMax(ByVal grp_id As Integer, ByVal mydal As msAccessDal) As Object

        ' Sorts the group's emission powers from highest to lowest, so the first non-null value
        ' read is the largest.
        Dim myCmd As New OleDb.OleDbCommand
        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "select pwr_ds_max, seq_no from emiss  where " & _
                           "grp_id = " & grp_id & " order by pwr_ds_max desc "
        End With

        Dim myDs As DataSet = mydal.ExecuteQuery(myCmd, _dbName)
        Dim myRow As DataRow

        ' #### New edited 2018/02/13

        Dim pwr_ds_max As Object = DBNull.Value

        If myDs.Tables(0).Rows.Count = 0 Then
            pwr_ds_max = DBNull.Value
        Else
            ' Null powers are skipped wherever the sort puts them; for rows 3.5, null and 7 the
            ' result is 7, and a group with only nulls or no rows gives DBNull.
            For Each myRow In myDs.Tables(0).Rows
                pwr_ds_max = myRow("pwr_ds_max")
                If pwr_ds_max IsNot DBNull.Value Then
                    Exit For
                End If
            Next
        End If
        myDs.Dispose()
        Return pwr_ds_max

    End Function

#End Region

#Region " Write data methods "

    '---------------------------------------------------------------------------------------

    '----------------------------------DELETE-----------------------------------------
    Public Function DeleteOne(ByVal beam_name As String, ByVal emi_rcp As String) As Boolean

        ' Deletes one beam of the notice with everything under it: first the rows of each table
        ' keyed by the grp_id of the beam's groups, then the grp rows, then the e_ant row. Only
        ' the result of the last delete is returned.
        Dim mydal As New msAccessDal
        mydal.OpenConnection(_dbName)

        ' CInt throws an OverflowException if _ntc_id is outside the Integer range.
        Dim ntc_id = CInt(_ntc_id)

        ' One command object is reused; each step replaces CommandText before it runs.
        Dim myCmd As New OleDb.OleDbCommand

        ' Delete emiss records --------
        With myCmd
            .CommandType = CommandType.Text
            ' The subquery picks the grp_id of every group of this beam; the name and direction
            ' are matched exactly, without trimming.
            .CommandText = "delete from emiss  where " & _
                           "grp_id in (select grp_id from grp where ntc_id = " & ntc_id & " and beam_name = '" & SqlText(beam_name) & _
                           "' and emi_rcp = '" & SqlText(emi_rcp) & "')"
        End With

        ' Each step overwrites bDeleted, so the return value reflects only the final e_ant delete.
        Dim bDeleted As Boolean = mydal.ExecuteNonQuery(myCmd)
        '-------------------------------
        ' Delete assign records------------
        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from assgn  where " & _
                          "grp_id in (select grp_id from grp where ntc_id = " & ntc_id & " and beam_name = '" & SqlText(beam_name) & _
                           "' and emi_rcp = '" & SqlText(emi_rcp) & "')"
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)
        ' delete freq

        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from freq  where " & _
                          "grp_id in (select grp_id from grp where ntc_id = " & ntc_id & " and beam_name = '" & SqlText(beam_name) & _
                           "' and emi_rcp = '" & SqlText(emi_rcp) & "')"
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)

        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from gpub  where " & _
                          "grp_id in (select grp_id from grp where ntc_id = " & ntc_id & " and beam_name = '" & SqlText(beam_name) & _
                           "' and emi_rcp = '" & SqlText(emi_rcp) & "')"
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)

        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from srv_cls  where " & _
                          "grp_id in (select grp_id from grp where ntc_id = " & ntc_id & " and beam_name = '" & SqlText(beam_name) & _
                           "' and emi_rcp = '" & SqlText(emi_rcp) & "')"
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)


        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from fdg_ref  where " & _
                          "grp_id in (select grp_id from grp where ntc_id = " & ntc_id & " and beam_name = '" & SqlText(beam_name) & _
                           "' and emi_rcp = '" & SqlText(emi_rcp) & "')"
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)

        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from grp_lnk  where " & _
                          "grp_id in (select grp_id from grp where ntc_id = " & ntc_id & " and beam_name = '" & SqlText(beam_name) & _
                           "' and emi_rcp = '" & SqlText(emi_rcp) & "')"
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)

        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from provn  where " & _
                          "grp_id in (select grp_id from grp where ntc_id = " & ntc_id & " and beam_name = '" & SqlText(beam_name) & _
                           "' and emi_rcp = '" & SqlText(emi_rcp) & "')"
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)

        With myCmd
            .CommandType = CommandType.Text
            ' The grp rows must go only after the eight deletes above, because each of them finds
            ' its rows through a subquery on grp.
            .CommandText = "delete from grp  where ntc_id = " & ntc_id & " and beam_name = '" & SqlText(beam_name) & _
                           "' and emi_rcp = '" & SqlText(emi_rcp) & "'"
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)

        With myCmd
            .CommandType = CommandType.Text
            ' The beam row itself is removed last, once nothing refers to it.
            .CommandText = "delete from e_ant  where ntc_id = " & ntc_id & " and beam_name = '" & SqlText(beam_name) & _
                           "' and emi_rcp = '" & SqlText(emi_rcp) & "'"
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)
        mydal.CloseConnection()
        Return bDeleted
    End Function
    'DeleteEmptyEAnt()
    Public Function DeleteEmptyEAnt(ByVal beam_name As String, ByVal emi_rcp As String) As Boolean

        ' Removes a beam only when it has no groups. True is returned both when groups exist (and
        ' nothing is deleted) and when the delete reports success.
        Dim myCmd As New OleDb.OleDbCommand

        Dim mydal As New msAccessDal
        mydal.OpenConnection(_dbName)

        Dim ntc_id = CInt(_ntc_id)

        ' DoesBeamHaveGrps trims the beam names on both sides, so "B1 " and "B1" count as the same
        ' beam.
        Dim bDeleted As Boolean = DoesBeamHaveGrps(mydal, beam_name, emi_rcp)

        ' The connection is closed on this early path too, since no Try block surrounds this
        ' method.
        If bDeleted Then
            mydal.CloseConnection()
            Return bDeleted
        End If

        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from e_ant  where ntc_id = " & ntc_id & " and beam_name = '" & SqlText(beam_name) & _
                           "' and emi_rcp = '" & SqlText(emi_rcp) & "'"
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)
        mydal.CloseConnection()

        Return bDeleted

    End Function
    ' end of DeleteEmptyEAnt
    '---------------------------------------------------------------------------------------
    Public Function DeleteGrp(ByVal beam_name As String, ByVal emi_rcp As String, ByVal grp_id As Integer) As Boolean

        ' Deletes one group by grp_id alone: its rows in emiss, assgn, freq, gpub, srv_cls,
        ' fdg_ref, grp_lnk and provn first, then the grp row. The e_ant row of the beam stays,
        ' even when this was its last group.
        Dim mydal As New msAccessDal
        mydal.OpenConnection(_dbName)

        Dim ntc_id = CInt(_ntc_id)

        Dim myCmd As New OleDb.OleDbCommand

        ' Delete emiss records --------
        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from emiss  where grp_id  = " & grp_id
        End With

        Dim bDeleted As Boolean = mydal.ExecuteNonQuery(myCmd)
        '-------------------------------
        ' Delete assign records------------
        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from assgn  where grp_id  = " & grp_id
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)
        ' delete freq

        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from freq  where grp_id  = " & grp_id
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)

        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from gpub  where grp_id  = " & grp_id
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)

        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from srv_cls  where grp_id  = " & grp_id
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)


        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from fdg_ref  where grp_id  = " & grp_id
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)

        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from grp_lnk  where grp_id  = " & grp_id
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)

        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from provn  where grp_id  = " & grp_id
        End With

        bDeleted = mydal.ExecuteNonQuery(myCmd)

        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "delete from grp  where grp_id  = " & grp_id
        End With

        ' Only this final grp delete decides the returned value.
        bDeleted = mydal.ExecuteNonQuery(myCmd)

        mydal.CloseConnection()

        Return bDeleted
    End Function
    ' end of deletegrp

    '--- Update a single e_ant object -----
    '------------------------------------------------------------------------
    Public Function UpdateOne(ByVal Item As e_ant, mydal As msAccessDal) As Boolean

        ' Saves one edited item on the caller's open connection in this order: e_ant values, group
        ' (update or insert), assgn frequencies, station classes, then emission power. Only the
        ' e_ant update's result is returned.
        Dim beam_name As String

        Dim emi_rcp As String = Item.emi_rcp
        beam_name = Item.beam_name
        beam_name = beam_name.Trim

        ' Overwrites the shared notice key, so InsertGroup and later calls on this instance use
        ' the item's notice.
        _ntc_id = Item.ntc_id

        ' A decimal comma from the current culture is turned into the point SQL needs, e.g. "12,5"
        ' becomes "12.5"; an empty text becomes NULL.
        Dim sGain As String = Item.gain.ToString & ""

        If sGain <> "" Then
            sGain = sGain.ToString().Replace(",", ".")
        Else
            sGain = "NULL"
        End If
        Dim sDgso As String = Item.dgso.ToString & ""

        If sDgso <> "" Then
            sDgso = sDgso.ToString().Replace(",", ".")
        Else
            sDgso = "NULL"
        End If

        Dim pattern_id As String
        ' pattern_id 0 means no pattern and is stored as NULL, the reverse of how SelectAll reads
        ' it.
        If Item.pattern_id = 0 Then
            pattern_id = "NULL"
        Else
            pattern_id = Item.pattern_id
        End If

        ' Update main record -----------------------------------
        Dim myCmd As New OleDb.OleDbCommand

        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "update e_ant set gain = " & sGain & ", " & _
                           "dgso = " & sDgso & ", pattern_id = " & pattern_id & _
                           " where ntc_id = " & _ntc_id & " and beam_name = '" & SqlText(beam_name) & _
                           "' and emi_rcp = '" & SqlText(emi_rcp) & "'"
        End With

        Dim bUpdated As Boolean = mydal.ExecuteNonQuery(myCmd)

        '-------------------------------------------------------

        If Item.grp_id > 0 Then
            UpdateGroup(Item, mydal)
        Else
            InsertGroup(Item, mydal)
        End If

        ' After InsertGroup, assgn rows 1 and 2 already exist, so UpdateFreq updates them instead
        ' of adding more.
        UpdateFreq(Item, mydal)

        ' The class list is rewritten only when its comma-joined text differs from what is stored
        ' for the group.
        If IsSrvClsModified(Item.grp_id, Item.stn_cls, mydal) Then
            UpdateSrvClsAll(Item.grp_id, Item.stn_cls, mydal)
        End If
        ' seq_no above 0 means SelectAll found a non-null power; otherwise InsertEmiss adds a row
        ' only when the item now has one.
        If Item.seq_no > 0 Then
            UpdateEmiss(Item, mydal)
        Else
            InsertEmiss(Item, mydal)
        End If

        Return bUpdated
    End Function
    '--------------------------------------------
    '------------------------------------------------------------------------
    Public Function UpdateGroup(ByVal Item As e_ant, mydal As msAccessDal) As Boolean

        ' Frequencies go into the SQL as numbers with a decimal point, e.g. 11,7 becomes 11.7.
        Dim sFOld As String = Item.freq_min.ToString
        Dim sF As String = sFOld.Replace(",", ".")

        Dim sToOld As String = Item.freq_max.ToString
        Dim sTo As String = sToOld.Replace(",", ".")

        Dim bdwdth As String
        ' A bandwidth of 0 is stored as NULL, matching the 0 that SelectAll gives for a null.
        If Item.bdwdth = 0 Then
            bdwdth = "null"
        Else
            bdwdth = Item.bdwdth
        End If

        Dim noise_t As Object = Item.noise_t
        ' Only Nothing becomes NULL here; any other value is concatenated as its text.
        If noise_t Is Nothing Then
            noise_t = "NULL"
        End If
        Dim grp_id = Item.grp_id

        Dim myCmd As New OleDb.OleDbCommand

        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "update grp set freq_min = " & sF & ", freq_max = " & sTo & ", noise_t = " & noise_t & _
                           ", bdwdth = " & bdwdth & " where grp_id = " & grp_id
        End With

        Dim bUPdated As Boolean = mydal.ExecuteNonQuery(myCmd)

        Return bUPdated

    End Function
    '-----------------------------------------------------------------------
    Public Function UpdateEmiss(ByVal Item As e_ant, mydal As msAccessDal) As Boolean

        Dim grp_id As Integer

        Dim myCmd As New OleDb.OleDbCommand

        grp_id = Item.grp_id

        ' DBNull.Value.ToString() is "", so a power that SelectAll read as DBNull is written as
        ' NULL.
        Dim so As String = Item.pwr_ds_max.ToString & ""

        If so = "" Then
            so = "NULL"
        Else
            so = Item.pwr_ds_max.ToString()
            so = so.Replace(",", ".")
        End If

        ' Update main record -----------------------------------
        With myCmd
            .CommandType = CommandType.Text
            ' The WHERE clause has only grp_id, so every emiss row of the group receives the same
            ' power.
            .CommandText = "update emiss set pwr_ds_max = " & so & " where grp_id = " & grp_id
        End With

        Dim bUpd As Boolean = mydal.ExecuteNonQuery(myCmd)

        Return bUpd

    End Function
    '-----------------------------------------------------------------------
    Public Sub UpdateFreq(ByVal Item As e_ant, mydal As msAccessDal)

        ' First, check if there are assign records----

        Dim sF As String = Item.freq_min.ToString
        ' Decimal commas are replaced so the values can go into SQL unquoted.
        sF = sF.Replace(",", ".")

        Dim sT As String = Item.freq_max.ToString
        sT = sT.Replace(",", ".")

        Dim grp_id As Integer = Item.grp_id

        ' GetNewseq_no returns the largest assgn seq_no plus one, so subtracting 1 gives the
        ' largest existing seq_no; a result of 0 is taken to mean the group has no assgn rows.
        Dim seq_no As Integer = GetNewseq_no("assgn", mydal, grp_id) - 1
        ' Row 1 always holds freq_min and the row with the highest seq_no holds freq_max; e.g.
        ' with rows 1 to 3, row 1 gets freq_min, row 3 gets freq_max and row 2 is left unchanged.
        If seq_no = 0 Then ' no assign records. Insert a new one
            InsertAssgn(mydal, grp_id, 1, sF)
            InsertAssgn(mydal, grp_id, 2, sT)
        Else
            UpdateAssgn(mydal, grp_id, 1, sF)
            ' With only row 1 present, freq_max goes into a new row 2.
            If seq_no = 1 Then
                InsertAssgn(mydal, grp_id, 2, sT)
            Else
                UpdateAssgn(mydal, grp_id, seq_no, sT)
            End If
        End If

    End Sub
    '--------------------------------------------------------------------------
    Private Function UpdateAssgn(mydal As msAccessDal, grp_id As Integer, seq_no As Integer, freq As String) _
        As Boolean
        ' Writes the same frequency into freq_assgn and freq_mhz and sets freq_sym to 'M'; freq
        ' must already use a decimal point, since it is not quoted.
        Dim myCmd As New OleDb.OleDbCommand
        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "update assgn set freq_assgn = " & freq & ", freq_mhz = " & freq & _
                           ", freq_sym = 'M' " & _
                           " where grp_id = " & grp_id & " and seq_no = " & seq_no
        End With

        Dim bUp As Boolean = mydal.ExecuteNonQuery(myCmd)
        Return bUp
    End Function
    '-------------------
    Private Function InsertAssgn(mydal As msAccessDal, grp_id As Integer, seq_no As Integer, freq As String) _
        As Boolean


        ' Adds one assgn row with the same values UpdateAssgn writes; the caller picks the seq_no.
        Dim myCmd As New OleDb.OleDbCommand
        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "insert into assgn (grp_id, seq_no, freq_assgn, freq_mhz, freq_sym )values (" & grp_id & ", " &
                            seq_no & ", " & freq & ",  " & freq & ", 'M') "
        End With

        Dim bInsert As Boolean = mydal.ExecuteNonQuery(myCmd)
        Return bInsert
    End Function
    '------------------------------------------------------------------------
    Private Function InsertSrvCls(mydal As msAccessDal, grp_id As Integer, seq_no As Integer, stn_cls As String) _
        As Boolean
        ' Only two-character class codes are written; "ABC", "" or " CD" return False and insert
        ' nothing.
        If stn_cls.Length <> 2 Then
            Return False
        End If
        Dim myCmd As New OleDb.OleDbCommand
        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "insert into srv_cls (grp_id, seq_no, stn_cls) values (" & grp_id & ", " &
                            seq_no & ", '" & SqlText(stn_cls) & "') "
        End With

        Dim bInsert As Boolean = mydal.ExecuteNonQuery(myCmd)
        Return bInsert
    End Function
    '-----------------------------------------------------------------------
    Private Function UpdateStnCls(mydal As msAccessDal, grp_id As Integer, seq_no As Integer, stn_cls As String) _
        As Boolean
        ' Changes the class code of one existing srv_cls row found by grp_id and seq_no.
        Dim myCmd As New OleDb.OleDbCommand
        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "update srv_cls set stn_cls = '" & SqlText(stn_cls) & "' where grp_id = " & grp_id & " and seq_no = " & seq_no
        End With

        Dim bUp As Boolean = mydal.ExecuteNonQuery(myCmd)
        Return bUp
    End Function
    '-----------------------------------------------------------------------------
    Private Function IsSrvClsModified(ByVal grp_id As Integer, ByVal stn_cls As String, mydal As msAccessDal) As Boolean

        ' Exact text comparison, so "AB, CD" against a stored "AB,CD" counts as modified and
        ' causes a full rewrite.
        Dim temp As String = GetGrpSrvCls(grp_id, mydal)
        If stn_cls = temp Then
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Replaces all station classes of a group: it deletes the existing srv_cls rows, then splits
    ''' the comma list and inserts the first four classes as seq_no 1 to 4. The result is that of
    ''' the last insert, and an empty list returns False after the delete.
    ''' </summary>
    Private Function UpdateSrvClsAll(ByVal grp_id As Integer, ByVal stn_cls As String, mydal As msAccessDal) As Boolean
        Dim srv_cls As String
        grp_id = grp_id
        srv_cls = stn_cls
        ' first delete current srv_cls
        Dim myCmd As New OleDb.OleDbCommand

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = "delete from srv_cls  where grp_id  = " & grp_id
            End With

        Dim bDeleted As Boolean = mydal.ExecuteNonQuery(myCmd)

        If srv_cls = "" Then
            Exit Function
        End If
        Dim myDataValidation As New RefDataValidation
        ' InStr is 1-based, so Substring(0, mypos - 1) takes the text before the comma and
        ' Substring(mypos) the text after it; for "AB,CD,EF" mypos is 3, giving "AB" and "CD,EF".
        Dim mypos As Integer = InStr(stn_cls, ",")
        Dim len As Integer
        Dim [class] As String
        If mypos > 0 Then
            [class] = srv_cls.Substring(0, mypos - 1)
            len = srv_cls.Length
            srv_cls = srv_cls.Substring(mypos)
            ' Insert first class
            bDeleted = InsertSrvCls(mydal, grp_id, 1, [class])
        Else
            ' A single class with no comma is written as seq_no 1 and the method stops.
            [class] = srv_cls
            bDeleted = InsertSrvCls(mydal, grp_id, 1, [class])
            Return bDeleted
        End If

        ' Each later block repeats the split on what is left; "AB,CD,EF" ends in the third block
        ' with "EF" as seq_no 3.
        mypos = InStr(srv_cls, ",")
        If mypos > 0 Then
            [class] = srv_cls.Substring(0, mypos - 1)
            len = stn_cls.Length
            srv_cls = srv_cls.Substring(mypos)
            bDeleted = InsertSrvCls(mydal, grp_id, 2, [class])
        Else
            [class] = srv_cls
            bDeleted = InsertSrvCls(mydal, grp_id, 2, [class])
            Return bDeleted
        End If

        mypos = InStr(srv_cls, ",")
        If mypos > 0 Then
            [class] = srv_cls.Substring(0, mypos - 1)
            len = srv_cls.Length
            srv_cls = srv_cls.Substring(mypos)
            bDeleted = InsertSrvCls(mydal, grp_id, 3, [class])
        Else
            [class] = srv_cls
            bDeleted = InsertSrvCls(mydal, grp_id, 3, [class])
            Return bDeleted
        End If

        ' The fourth block writes either the last class or the text before the next comma;
        ' anything after a fourth comma is not inserted.
        mypos = InStr(srv_cls, ",")
        If mypos > 0 Then
            [class] = srv_cls.Substring(0, mypos - 1)
            len = stn_cls.Length
            srv_cls = srv_cls.Substring(mypos)
            bDeleted = InsertSrvCls(mydal, grp_id, 4, [class])
        Else
            [class] = srv_cls
            bDeleted = InsertSrvCls(mydal, grp_id, 4, [class])
            Return bDeleted
        End If

        Return bDeleted
    End Function
    ''' <summary>
    ''' Writes a single class at seq_no 1: insert when seq_no is 0, otherwise update row 1. An empty
    ''' class returns False and writes nothing.
    ''' </summary>
    Private Function UpdateSrvClsone(ByVal grp_id As Integer, ByVal seq_no As Integer, ByVal stn_cls As String, mydal As msAccessDal) As Boolean
        If stn_cls = "" Then
            Exit Function
        End If
        Dim bUp As Boolean
        If seq_no = 0 Then
            bUp = InsertSrvCls(mydal, grp_id, 1, stn_cls)
        Else
            bUp = UpdateStnCls(mydal, grp_id, 1, stn_cls)
        End If
        Return bUp
    End Function
    'End update all srv_cls
    '-----------------------------------------------------------
    Public Function UpdateAll(ByVal Items As e_ants) As Boolean
        ' Saves a collection over one shared connection: Modified items go to UpdateOne, Added
        ' items to InsertOne, and items in any other state are skipped. The return value is the
        ' close result, not the write results.
        Dim mydal As New msAccessDal
        mydal.OpenConnection(_dbName)

        For Each Item As e_ant In Items
            If Item.EntityState = e_ant.EntityStateEnum.Modified Then
                '----- Update Item Here -----
                UpdateOne(Item, mydal)
            ElseIf Item.EntityState = e_ant.EntityStateEnum.Added Then
                '----- Add Item Here -----
                InsertOne(Item, mydal)
            End If

        Next
        Dim bClose As Boolean = mydal.CloseConnection()

        Return bClose
    End Function

    Public Function InsertAllNew(ByVal Items As e_ants) As Boolean
        ' Inserts every item whatever its EntityState, over one connection; the return value is
        ' the close result.
        Dim mydal As New msAccessDal
        mydal.OpenConnection(_dbName)

        For Each Item As e_ant In Items
            InsertOne(Item, mydal)
        Next
        Dim bClose As Boolean = mydal.CloseConnection()

        Return bClose
    End Function
    '-----------------------------------------------------------
    Public Function InsertOne(ByVal Item As e_ant, mydal As msAccessDal) As Boolean

        ' Adds an item; a blank trimmed beam name or an empty emi_rcp returns False and writes
        ' nothing.
        Dim emi_rcp As String
        Dim beam_name As String
        Dim bInsert As Boolean

        emi_rcp = Item.emi_rcp
        beam_name = Item.beam_name.Trim

        If beam_name = "" Or emi_rcp = "" Then
            Return False
        End If
        ' If the beam already exists (compared after trimming), only a new group and emission row
        ' are added under it and the e_ant row is left unchanged.
        Dim bExists As Boolean = DoesBeamExist(mydal, beam_name, emi_rcp)
        If bExists Then
            bInsert = Insertmykids(Item, mydal)
            Return bInsert
        End If

        '---  gain
        Dim sGain As String
        ' IsNothing is true only for Nothing, so a gain of DBNull goes on to ToString, which gives
        ' "".
        If IsNothing(Item.gain) Then
            sGain = "null"
        Else
            sGain = Item.gain.ToString()
            sGain = sGain.Replace(",", ".")
        End If

        '--- dgso
        Dim sdgso As String
        If IsNothing(Item.dgso) Then
            sdgso = "null"
        Else
            sdgso = Item.dgso.ToString()
            sdgso = sdgso.Replace(",", ".")
        End If

        '--- pattern_id

        Dim Spattern_id As String
        ' pattern_id 0 is stored as NULL, the same mapping UpdateOne uses.
        If Item.pattern_id = 0 Or Item.pattern_id.ToString Is DBNull.Value Then
            Spattern_id = "null"
        Else
            Spattern_id = Item.pattern_id.ToString()
        End If

        '--------
        Dim myCmd As New OleDb.OleDbCommand

        With myCmd
            .CommandType = CommandType.Text
            ' The trimmed beam name is stored, so later exact-match deletes must use the trimmed
            ' form.
            .CommandText = "insert into e_ant (ntc_id, beam_name, emi_rcp, gain, dgso, pattern_id" & _
                           ") values (" & _ntc_id & ", '" & SqlText(beam_name) & "', " & "'" & SqlText(emi_rcp) & "'" & _
                           "," & sGain & ", " & sdgso & ", " & Spattern_id & _
                           ")"
        End With

        bInsert = mydal.ExecuteNonQuery(myCmd)

        ' The e_ant insert's result is overwritten; the caller sees only the result of
        ' Insertmykids.
        bInsert = Insertmykids(Item, mydal)

        Return bInsert

    End Function
    '--------------------------
    Private Function DoesBeamHaveGrps(mydal As msAccessDal, beam_name As String, emi_rcp As String) As Boolean

        ' Counts groups of this beam in the notice, trimming stored and given names, so that
        ' trailing spaces do not stop a match.
        Dim sCommand As String = "select count(grp_id) from grp where " & _
                                 " ntc_id = " & _ntc_id & _
                                 " and trim(beam_name) = '" & SqlText(beam_name.Trim) & "'" & _
                                 " and emi_rcp = '" & SqlText(emi_rcp) & "'"

        Dim beams As Long = CLng(mydal.ExecuteScalarCommand(sCommand))

        If beams > 0 Then
            Return True
        End If
        Return False
    End Function
    Private Function DoesBeamExist(mydal As msAccessDal, beam_name As String, emi_rcp As String) As Boolean

        ' Same trimmed match as DoesBeamHaveGrps, but against the e_ant table.
        Dim sCommand As String = "select count(ntc_id) from e_ant where " & _
                                 " ntc_id = " & _ntc_id & _
                                 " and trim(beam_name) = '" & SqlText(beam_name.Trim) & "'" & _
                                 " and emi_rcp = '" & SqlText(emi_rcp) & "'"

        Dim beams As Long = CLng(mydal.ExecuteScalarCommand(sCommand))

        If beams > 0 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' InsertGroup has to run first because it stores the new grp_id on the item, and InsertEmiss
    ''' reads that id; only InsertEmiss's result is returned.
    ''' </summary>
    Public Function Insertmykids(ByVal item As e_ant, mydal As msAccessDal) As Boolean
        ' Add GRP record ------------------------
        Dim temp As Boolean = InsertGroup(item, mydal)
        ' Add EMISS record ------------------------
        temp = InsertEmiss(item, mydal)

        Return temp
    End Function

    '--- Insert groupr when new e_ant record is created -----------------------
    Public Function InsertGroup(ByVal Item As e_ant, myDal As msAccessDal) As Boolean

        ' Creates a group for the item: it takes a new grp_id, inserts the grp row, rewrites its
        ' station classes, then adds assgn rows 1 (freq_min) and 2 (freq_max). The id is stored on
        ' the item for later steps.
        Dim beam_name As String

        beam_name = Item.beam_name
        beam_name = beam_name.Trim

        Dim emi_rcp As String = Item.emi_rcp

        Dim bdwdth As String
        If Item.bdwdth = 0 Then
            bdwdth = "NULL"
        Else
            bdwdth = Item.bdwdth
        End If

        Dim sF As String = Item.freq_min.ToString
        sF = sF.Replace(",", ".")
        Dim sT As String = Item.freq_max.ToString
        sT = sT.Replace(",", ".")

        Dim noise_t As Object
        noise_t = Item.noise_t
        If IsNothing(noise_t) Then
            noise_t = "NULL"
        End If

        ' The new id is the largest grp_id in the whole table plus one, e.g. 41 gives 42, not a
        ' number local to this notice.
        Dim grp_id As Integer = CInt(GetNewGrp_id(myDal))
        Item.grp_id = grp_id
        ' First insert grp record --------------------------------------------------
        Dim myCmd As New OleDb.OleDbCommand


        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "insert into grp (ntc_id, grp_id, beam_name, emi_rcp, bdwdth, noise_t, freq_min, freq_max" & _
                           ")values (" & _ntc_id & ", " & grp_id & ", '" & SqlText(beam_name) & "', '" & SqlText(emi_rcp) & "', " & bdwdth & ", " & _
                           noise_t & ", " & sF & ", " & sT & ")"
        End With

        Dim bInsert As Boolean = myDal.ExecuteNonQuery(myCmd)

        ' then inset srv_ccl.
        If (Item.stn_cls <> "") Then
            bInsert = UpdateSrvClsAll(grp_id, Item.stn_cls, myDal)
        End If

        ' then add freq ranges
        bInsert = InsertAssgn(myDal, grp_id, 1, sF)
        bInsert = InsertAssgn(myDal, grp_id, 2, sT)
        Return bInsert

    End Function
    '-----------------------------------------------------------------
    Public Function InsertEmiss(ByVal Item As e_ant, ByVal myDal As msAccessDal) As Boolean

        ' Adds an emission row only when the item has a power value. seq_no is the group's next
        ' free number and is stored back on the item, so a later UpdateOne picks UpdateEmiss.
        Dim grp_id As Integer

        grp_id = Item.grp_id

        Dim myCmd As New OleDb.OleDbCommand

        ' DBNull and empty values give "", which becomes NULL below.
        Dim pwr_ds_max As String = Item.pwr_ds_max.ToString & ""

        Dim seq_no As Integer
        If pwr_ds_max <> "" Then
            pwr_ds_max = Item.pwr_ds_max.ToString()
            pwr_ds_max = pwr_ds_max.Replace(",", ".")
        Else
            pwr_ds_max = "NULL"
        End If

        ' With no power, no row is added and the function returns the Boolean default, False.
        If pwr_ds_max <> "NULL" Then
            seq_no = Me.GetNewseq_no("emiss", myDal, grp_id)
            Item.seq_no = seq_no

            With myCmd
                .CommandType = CommandType.Text
                .CommandText = "insert into emiss (grp_id, seq_no, pwr_ds_max ) values (" & grp_id & _
                               ", " & seq_no & ", " & pwr_ds_max & ")"
            End With
            Return myDal.ExecuteNonQuery(myCmd)
        End If

    End Function

    ''' <summary>
    ''' Counts over the whole grp table, so ids are unique across notices.
    ''' </summary>
    Private Function GetNewGrp_id(mydal As msAccessDal) As Long

        ' Get max grp_id of table grp --------------------------------
        Dim sCommand As String = "select max(grp_id) from grp"
        Dim grp_id As Long = CLng(mydal.ExecuteScalarCommand(sCommand))
        grp_id = grp_id + 1
        Return grp_id
    End Function
    '----------------------------------------------
    Private Function GetNewseq_no(tablename As String, mydal As msAccessDal, grp_id As Integer) As Integer

        ' Get max seq_no of the table for this grp_id --------------------------------
        Dim sCommand As String = "select max(seq_no) from " & tablename & " where grp_id = " & grp_id
        ' Largest seq_no of the given table for one group, plus one; UpdateFreq subtracts 1 to get
        ' the current largest.
        Dim seq_no As Integer = CInt(mydal.ExecuteScalarCommand(sCommand))
        seq_no = seq_no + 1
        Return seq_no
    End Function
    '-----------------------------------------------------------------

    '##########################################################################################
    Private Function BuildFreq(mydal As msAccessDal, grp_id As Long) As Boolean

        ' Builds freq rows for one group from its assgn rows joined with grp and notice, keeping
        ' only rows with both frequencies set and bdwdth above 0. Each band runs from freq_mhz -
        ' bdwdth/2000 to freq_mhz + bdwdth/2000, so freq_mhz 11700 and bdwdth 36000 give 11682 to
        ' 11718.
        Dim myCmd As New OleDb.OleDbCommand

        ' Insert freq records ----------------------

        myCmd.CommandText = "Delete from freq where grp_id = " & grp_id

        With myCmd
            .CommandType = CommandType.Text
            .CommandText = "INSERT INTO freq  " & _
                            "SELECT DISTINCT g.ntc_id AS ntc_id, emi_rcp AS emi_rcp, beam_name AS beam_name, " & _
                            "a.grp_id AS grp_id, seq_no AS seq_no, freq_sym AS freq_sym, " & _
                            "freq_assgn AS freq_assgn, freq_mhz AS freq_mhz, freq_mhz-(bdwdth)/2000 " & _
                            "AS freq_min, freq_mhz+(bdwdth)/2000 AS freq_max, bdwdth AS bdwdth, " & _
                            "fdg_reg AS fdg_reg, d_prot_eff AS d_prot_eff, g.wic_no AS wic_no, " & _
                            "n.ntc_type AS ntc_type " & _
                            " FROM assgn AS a, grp AS g, notice AS n " & _
                            " WHERE a.grp_id = " & grp_id & " and a.grp_id = g.grp_id " & _
                            " AND g.ntc_id=n.ntc_id and a.freq_assgn Is Not Null and a.freq_mhz Is Not Null " & _
                            "and g.bdwdth > 0"
        End With


        Dim bFreq As Boolean = mydal.ExecuteNonQuery(myCmd)

        Return bFreq
    End Function

    ' Doubles single quotes so a value can stand inside a quoted SQL literal
    Private Shared Function SqlText(ByVal value As String) As String
        ' Nothing is returned unchanged; otherwise "it's" becomes "it''s", which the database
        ' reads back as a single quote inside the literal.
        If value Is Nothing Then
            Return value
        End If
        Return value.Replace("'", "''")
    End Function

#End Region

End Class
