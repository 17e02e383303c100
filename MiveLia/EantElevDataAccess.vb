''' <summary>
''' Reads and rewrites the elevation-by-azimuth rows of one notice in the e_ant_elev table through
''' msAccessDal. The caller sets _dbName and ntc_id first, because every statement filters on the
''' current ntc_id. SelectAll opens and closes its own connection. UpdateAll and InsertAll open one
''' connection, clear the notice's rows with DeleteAll, re-insert the items through InsertOne on
''' that same connection, and then close it. Numbers are written straight into the SQL text, with
''' missing values written as null.
''' </summary>
Public Class EantElevDataAccess

    Public _dbName As String

    Public Sub New()
    End Sub
    Private _ntc_id As Long
    Public Property ntc_id() As Long
        Get
            Return _ntc_id
        End Get
        Set(ByVal Value As Long)
            _ntc_id = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads the notice's rows sorted by azimuth and closes the connection before building items.
    ''' Columns are read by name, so the select order does not matter, and each e_ant_elev receives
    ''' ntc_id, azm and elev_ang in that order.
    ''' </summary>
    Public Function SelectAll() As e_ant_elevs
        Dim myItems As New e_ant_elevs
        Dim myCommand As New OleDb.OleDbCommand
        With myCommand
            .CommandType = CommandType.Text
            .CommandText = "SELECT e_ant_elev.ntc_id, e_ant_elev.elev_ang, e_ant_elev.azm " & _
            " FROM e_ant_elev where ntc_id = " & _ntc_id & " order by e_ant_elev.azm "
        End With
        Dim dal As New msAccessDal
        dal.OpenConnection(_dbName)
        Dim ds As DataSet = dal.ExecuteQuery(myCommand, _dbName)
        dal.CloseConnection()
        For Each dr As DataRow In ds.Tables(0).Rows
            myItems.Add(New e_ant_elev(dr.Item("ntc_id"), dr.Item("azm"), dr.Item("elev_ang")))
        Next
        ' The empty result is the only case where AddNew is called on the collection before it is
        ' returned.
        If myItems.Count = 0 Then myItems.AddNew()

        Return myItems
    End Function
    ''' <summary>
    ''' Runs on a connection the caller has already opened and leaves it open; the Boolean is what
    ''' ExecuteNonQuery returns.
    ''' </summary>
    Public Function UpdateOne(ByVal Item As e_ant_elev, ByVal mydal As msAccessDal) As Boolean

        Dim l_azm As String
        If Item.azm Is Nothing Then
            l_azm = "null"
        Else
            ' A value printed as 12,5 becomes 12.5, so the statement always uses a point as its
            ' decimal separator.
            l_azm = Item.azm.ToString()
            l_azm = l_azm.Replace(",", ".")
        End If

        Dim l_elev_ang As String
        If Item.elev_ang Is Nothing Then
            l_elev_ang = "null"
        Else
            l_elev_ang = Item.elev_ang.ToString()
            l_elev_ang = l_elev_ang.Replace(",", ".")
        End If


        Dim myCommand As New OleDb.OleDbCommand
        With myCommand
            .CommandType = CommandType.Text
            ' The row is the one of this azimuth, which the grid keeps unique within a notice.
            .CommandText = "update e_ant_elev set azm = " & l_azm & ", elev_ang = " & l_elev_ang _
                & " where ntc_id = " & _ntc_id & " and azm = " & l_azm
        End With
        Dim output As Boolean = mydal.ExecuteNonQuery(myCommand)
        Return output
    End Function

    Private Function InsertOne(ByVal Item As e_ant_elev, ByVal mydal As msAccessDal) As Boolean

        ' An item without an azimuth returns False without touching the table, so a
        ' delete-and-reinsert drops it from storage.
        If Item.azm Is Nothing Then Return False

        Dim l_azm As String = Item.azm.ToString()
        l_azm = l_azm.Replace(",", ".")


        Dim l_elev_ang As String
        If Item.elev_ang Is Nothing Then
            l_elev_ang = "null"
        Else
            l_elev_ang = Item.elev_ang.ToString()
            l_elev_ang = l_elev_ang.Replace(",", ".")
        End If


        Dim myCommand As New OleDb.OleDbCommand
        With myCommand
            .CommandType = CommandType.Text
            .CommandText = "insert into e_ant_elev (ntc_id, azm, elev_ang) values (" _
                & _ntc_id & ", " & l_azm & ", " & l_elev_ang & ")"

        End With
        Dim output As Boolean = mydal.ExecuteNonQuery(myCommand)
        Return output
    End Function
    Public Function UpdateAll(ByVal Items As e_ant_elevs) As Boolean

        Dim dal As New msAccessDal()
        dal.OpenConnection(_dbName)

        ' delete everything and re-insert
        Dim dataChanged As Boolean
        For Each itm As e_ant_elev In Items
            ' One Modified or Added item is enough to trigger the rewrite; if every item is
            ' Unchanged or Deleted, the table is left as it is.
            If itm.EntityState = e_ant_elev.EntityStateEnum.Modified Or itm.EntityState = e_ant_elev.EntityStateEnum.Added Then
                dataChanged = True
            End If
        Next

        If dataChanged Then
            ' The rewrite removes every row of the notice and inserts each item whatever its
            ' state. The results of DeleteAll and InsertOne are discarded, and the method returns
            ' CloseConnection's result.
            Dim blah = DeleteAll(dal)
            For Each itm As e_ant_elev In Items
                InsertOne(itm, dal)
            Next
        End If
        Dim result = dal.CloseConnection
        Return result
    End Function

    ''' <summary>
    ''' Unlike UpdateAll, deletes and re-inserts without looking at entity states.
    ''' </summary>
    Public Function InsertAll(ByVal Items As e_ant_elevs) As Boolean
        Dim dal As New msAccessDal
        dal.OpenConnection(_dbName)
        Dim dal_call = DeleteAll(dal)
        For Each itm As e_ant_elev In Items
            InsertOne(itm, dal)
        Next
        Dim result = dal.CloseConnection
        Return result
    End Function

    ''' <summary>
    ''' Uses the caller's open connection and removes every row with the current ntc_id.
    ''' </summary>
    Public Function DeleteAll(ByVal mydal As msAccessDal) As Boolean
        Dim myCommand As New OleDb.OleDbCommand
        With myCommand
            .CommandType = CommandType.Text
            .CommandText = "delete from e_ant_elev  where ntc_id = " & _ntc_id

        End With
        Dim output As Boolean = mydal.ExecuteNonQuery(myCommand)
        Return output

    End Function


End Class
