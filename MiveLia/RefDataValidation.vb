' Looks up a station class's station type in the reference Access database named by the refdbName
' app setting, opening and closing an msAccessDal connection on each call.
Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Data.OleDb
Public Class RefDataValidation

    Dim _refdbName As String
    Private Function GetrefdbName() As String
        Dim refdbName As String = ConfigurationManager.AppSettings.Get("refdbName").ToString
        Return refdbName
    End Function
    Public Function StnClsType(ByVal stn_cls As String) As String

        Dim mycommand As New OleDbCommand
        With mycommand
            .CommandType = CommandType.Text
            .CommandText = "select stn_type from rf_stn_cls " & _
            " where stn_cls = ?"
            ' OLE DB binds ? placeholders by position, and the class code is trimmed before
            ' binding.
            .Parameters.AddWithValue("@stn_cls", stn_cls.Trim)

        End With
        Dim mydal As New msAccessDal
        _refdbName = GetrefdbName()
        mydal.OpenConnection(_refdbName)

        Dim myData As DataSet
        Try
            myData = mydal.ExecuteQuery(mycommand, _refdbName)
        Finally
            mydal.CloseConnection()
        End Try

        Dim stn_type As String = ""
        'can return only 1 row
        For Each block As DataRow In myData.Tables(0).Rows
            stn_type = block("stn_type")

        Next


        Return stn_type



    End Function
End Class
