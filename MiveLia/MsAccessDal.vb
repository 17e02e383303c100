' Wraps one OLE DB connection to an Access file through the Jet provider. OpenConnection must run
' first, because it creates the shared connection that every other method attaches commands to.
' Each Execute method checks IsOpen and, when the connection is closed, returns an empty result
' instead of running the command.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Public Class msAccessDal
    ''' <summary>
    ''' Replaced on each OpenConnection call and Nothing before the first one, so IsOpen needs
    ''' OpenConnection to have run.
    ''' </summary>
    Private _mycn As OleDbConnection
    ''' <summary>
    ''' Open failures propagate to the caller, so any value that is returned is True.
    ''' </summary>
    Public Function OpenConnection(ByVal adbName As String) As Boolean

        Dim connStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data source=" & adbName
        _mycn = New OleDbConnection(connStr)
        Try
            _mycn.Open()

        Catch ex As Exception
            Throw ex
        End Try
        If _mycn Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function
    Public Function CloseConnection() As Boolean
        _mycn.Close()
        Return True
    End Function
    Public Function ExecuteQuery(ByVal CommandToExecute As OleDbCommand, ByVal adbName As String) As DataSet

        Dim myDataSet As New DataSet

        With CommandToExecute
            .Connection = _mycn
        End With
        ' A closed connection yields a DataSet with no tables.
        If Me.IsOpen() = False Then
            Return myDataSet
        End If

        Dim myDataAdapter As New OleDbDataAdapter(CommandToExecute)
        myDataAdapter.Fill(myDataSet)

        Return myDataSet
    End Function

    Public Function ExecuteScalarCommand(ByVal queryString As String) As Object
        Dim mycommand As New OleDbCommand(queryString, _mycn)

            'just get 0 and no message if the database was not opened

        If Me.IsOpen() = False Then
            ' A closed connection and a DBNull result both give 0, so callers cannot tell them
            ' apart.
            Return 0
        End If
        Dim result As Object = mycommand.ExecuteScalar()
        If result Is DBNull.Value Then
            result = 0
        End If


        Return result
    End Function

    Public Function ExecuteNonQuery(ByVal CommandToExecute As OleDbCommand) As Boolean

        With CommandToExecute
            .Connection = _mycn
        End With
        If Me.IsOpen() = False Then
            Return False
        End If

        Dim recordCount As Boolean
        ' The affected-row count becomes a Boolean: 0 gives False, and any other count, such as 3,
        ' gives True.
        recordCount = Convert.ToBoolean(CommandToExecute.ExecuteNonQuery())


        Return recordCount
    End Function


    Public Function ExecuteQueryString(ByVal CommandToExecute As String, ByVal aDBName As String) As DataSet
        Dim myDataSet As New DataSet
        'Return DataSet if the database is not open
        If Me.IsOpen() = False Then
            Return myDataSet
        End If

        Dim myDataAdapter As New OleDbDataAdapter(CommandToExecute, _mycn)
        myDataAdapter.Fill(myDataSet)
        ' This closes the shared connection, so later calls on this instance see IsOpen as False
        ' until OpenConnection runs again.
        _mycn.Close()
        Return myDataSet
    End Function

    Public Function ExecuteMultipleQuery(ByVal sqlstring1 As String, ByVal sqlstring2 As String) As DataSet

        Dim myDataSet As New DataSet

        'Return DataSet if the database is not open

        If Me.IsOpen() = False Then
            Return myDataSet
        End If

        Dim eantAdapter = New OleDbDataAdapter(sqlstring1, _mycn)
        Dim groupAdapter = New OleDbDataAdapter(sqlstring2, _mycn)


        ' The tables are named "e_ant" and "group", and the connection stays open afterwards.
        eantAdapter.Fill(myDataSet, "e_ant")
        groupAdapter.Fill(myDataSet, "group")
        Return myDataSet

    End Function
    Public Function IsOpen() As Boolean
        Dim result As Boolean = False
        If _mycn.State.Equals(ConnectionState.Open) Then
            result = True
        End If

        Return result
    End Function

End Class
