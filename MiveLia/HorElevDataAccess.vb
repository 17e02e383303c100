' Loads and saves the horizon elevation rows (azimuth, elevation angle, horizon distance) of one
' notice in an Access database. Callers set _dbName and ntc_id first, because every query is built
' from them. SelectAll reads the rows into an hor_elevs list. Saving replaces the notice's rows
' wholesale: it deletes them, then reinserts each item through InsertOne on one shared msAccessDal
' connection.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Public Class HorElevDataAccess

    ''' <summary>
    ''' Path of the Access database file, passed to msAccessDal.OpenConnection by SelectAll,
    ''' UpdateAll and InsertAll.
    ''' </summary>
    Public _dbName As String

    Dim _ntc_id As Long
    ''' <summary>
    ''' Notice id used in every WHERE clause and as the ntc_id of every inserted row; the items' own
    ''' ntc_id values are never written.
    ''' </summary>
    Public Property ntc_id() As Long

        Get
            Return _ntc_id
        End Get
        Set(ByVal Value As Long)
            _ntc_id = value

        End Set
    End Property

    Public Function SelectAll() As hor_elevs
        Dim myitems As New hor_elevs
        Dim block As DataRow
        Dim mycommand As New OleDbCommand

        With mycommand
            .CommandType = CommandType.Text
            ' Rows come back sorted by azimuth, and the notice id is concatenated into the SQL
            ' text as a number.
            .CommandText = "SELECT hor_elev.ntc_id, hor_elev.elev_ang, hor_elev.azm, hor_elev.hor_dist " & _
                           "  FROM hor_elev " & _
                          "where ntc_id = " & _ntc_id & " order by azm "

        End With
        Dim mydal As New msAccessDal
        mydal.OpenConnection(_dbName)

        Dim myData As DataSet
        myData = mydal.ExecuteQuery(mycommand, _dbName)
        mydal.CloseConnection()

        For Each block In myData.Tables(0).Rows
            ' The constructor order is id, azm, elev_ang, hor_dist; DBNull columns become empty
            ' values, and loaded items stay Unchanged.
            myitems.Add(New hor_elev(CInt(block("ntc_id")), block("azm"), block("elev_ang"), block("hor_dist")))
        Next

        ' A notice with no rows still yields one blank item in Added state, so a bound grid has a
        ' row to edit.
        If myitems.Count = 0 Then
            myitems.AddNew()

        End If

        Return myitems

    End Function

    ''' <summary>
    ''' Writes these values to the notice's row of the same azimuth, which the grid keeps unique
    ''' within a notice. It uses this class's ntc_id, not Item.ntc_id.
    ''' </summary>
    Public Function UpdateOne(ByVal Item As hor_elev, ByVal mydal As msAccessDal) As Boolean

        ' Each Nothing value becomes SQL null; otherwise commas become dots, so a culture that
        ' prints 12.5 as "12,5" still puts 12.5 in the SQL.
        Dim azm As String
        If Item.azm Is Nothing Then
            azm = "null"
        Else
            azm = Item.azm.ToString
            azm = azm.Replace(",", ".")
        End If
        Dim elev_ang As String
        If Item.elev_ang Is Nothing Then
            elev_ang = "null"
        Else
            elev_ang = Item.elev_ang.ToString
            elev_ang = elev_ang.Replace(",", ".")
        End If
        Dim hor_dist As String
        If Item.hor_dist Is Nothing Then
            hor_dist = "null"
        Else
            hor_dist = Item.hor_dist.ToString
            hor_dist = hor_dist.Replace(",", ".")
        End If

        Dim mycommand As New OleDbCommand
        With mycommand
            .CommandType = CommandType.Text
            .CommandText = "update hor_elev set azm = " & azm _
                & ", elev_ang = " & elev_ang _
                & ", hor_dist = " & hor_dist _
                & " where ntc_id = " & _ntc_id & " and azm = " & azm
        End With


        Dim myreturn As Boolean
        ' mydal must already be open; the result is True only when some row matched both the
        ' notice and the azimuth.
        myreturn = mydal.ExecuteNonQuery(mycommand)

        Return myreturn
    End Function
    ''' <summary>
    ''' Inserts one row for this notice; an item without an azimuth is skipped and reports False, so
    ''' blank grid rows are not stored.
    ''' </summary>
    Private Function InsertOne(ByVal Item As hor_elev, ByVal mydal As msAccessDal) As Boolean
        If Item.azm Is Nothing Then
            Return False
        End If

        Dim azm As String = Item.azm.ToString
        azm = azm.Replace(",", ".")

        Dim elev_ang As String
        If Item.elev_ang Is Nothing Then
            elev_ang = "null"
        Else
            elev_ang = Item.elev_ang.ToString
            elev_ang = elev_ang.Replace(",", ".")
        End If
        Dim hor_dist As String
        If Item.hor_dist Is Nothing Then
            hor_dist = "null"
        Else
            hor_dist = Item.hor_dist.ToString
            hor_dist = hor_dist.Replace(",", ".")
        End If

        Dim mycommand As New OleDbCommand
        With mycommand
            .CommandType = CommandType.Text
            .CommandText = "insert into hor_elev (" & _
                "ntc_id, azm, elev_ang, hor_dist) values (" _
                & _ntc_id & ", " & azm & ", " & elev_ang & ", " & hor_dist & ")"
        End With


        Dim myreturn As Boolean
        myreturn = mydal.ExecuteNonQuery(mycommand)

        Return myreturn
    End Function
    ''' <summary>
    ''' Rewrites the notice's rows only when some item is Modified or Added; otherwise nothing is
    ''' written. For example, if one of three loaded rows is edited, all three rows are deleted and
    ''' all three are inserted again. The value returned is CloseConnection's, not the outcome of
    ''' the delete or the inserts.
    ''' </summary>
    Public Function UpdateAll(ByVal Items As hor_elevs) As Boolean
        Dim item As hor_elev
        Dim mydal As New msAccessDal
        mydal.OpenConnection(_dbName)
        'force updates and ignore sql record state
        Dim success As Boolean
        Dim updatethem As Boolean

        For Each item In Items
            'update when any item is modified or added
            If item.EntityState = hor_elev.EntityStateEnum.Modified Or item.EntityState = hor_elev.EntityStateEnum.Added Then
                updatethem = True
            End If
        Next

        'delete all then insert all
        If updatethem = True Then
            success = DeleteALL(mydal)

            For Each item In Items

                ' Unchanged items are inserted too, because the delete removed every row of the
                ' notice.
                InsertOne(item, mydal)

            Next

        End If
        success = mydal.CloseConnection()
        Return success

    End Function
    ''' <summary>
    ''' Replaces the notice's rows with the items whatever their state; items without an azimuth are
    ''' dropped.
    ''' </summary>
    Public Function InsertAll(ByVal Items As hor_elevs) As Boolean
        Dim item As hor_elev
        Dim mydal As New msAccessDal
        mydal.OpenConnection(_dbName)

        Dim success As Boolean = DeleteALL(mydal)


        For Each item In Items

            InsertOne(item, mydal)

        Next

        success = mydal.CloseConnection()
        Return success

    End Function
    ''' <summary>
    ''' Deletes every hor_elev row of this notice on the caller's open connection; returns True when
    ''' at least one row was removed.
    ''' </summary>
    Public Function DeleteALL(ByVal mydal As msAccessDal) As Boolean

        Dim mycommand As New OleDbCommand
        With mycommand
            .CommandType = CommandType.Text
            .CommandText = "delete from hor_elev  where ntc_id = " & _ntc_id
        End With

        Dim myreturn As Boolean
        myreturn = mydal.ExecuteNonQuery(mycommand)

        Return myreturn
    End Function


End Class
