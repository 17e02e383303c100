' Runs SqlCommand objects against SQL Server: ExecuteQuery returns the filled DataSet, and
' ExecuteNonQuery reports whether any row was affected.
Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Data.OleDb
''' <summary>
''' Each call opens its own SQL Server connection from the PrilatroDataAccessConnectionString entry
''' and closes it before returning.
''' </summary>
Public Class SqlDal

    Public Function ExecuteQuery(ByVal CommandToExecute As SqlCommand) As DataSet

        Dim myDataSet As New DataSet
        ' The command's connection is replaced with a new one on every call.
        Dim myConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("PrilatroDataAccessConnectionString").ConnectionString)

        With CommandToExecute
            .Connection = myConnection
        End With

        Dim myDataAdapter As New SqlDataAdapter(CommandToExecute)
        myConnection.Open()
        Try
            myDataAdapter.Fill(myDataSet)
        Finally
            ' Closing in Finally releases the connection even when Fill throws.
            myConnection.Close()
        End Try
        Return myDataSet
    End Function
    Public Function ExecuteNonQuery(ByVal CommandToExecute As SqlCommand) As Boolean

        Dim myConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("PrilatroDataAccessConnectionString").ConnectionString)

        With CommandToExecute
            .Connection = myConnection
        End With

        myConnection.Open()

        Dim recordCount As Boolean
        Try
            ' 0 affected rows gives False, and any other count, such as 2, gives True.
            recordCount = Convert.ToBoolean(CommandToExecute.ExecuteNonQuery())
        Finally
            myConnection.Close()
        End Try
        Return recordCount
    End Function
End Class
