Imports System.Data
Imports System.Data.OleDb
Imports System.Configuration
Imports System.Threading.Thread
Imports System.Math

Public Class AntPatternDataAccess

#Region "Class Members"

    Private _pattern_id As Int64
    Private _refdbName As String

#End Region

#Region "Class Properties"

    Public Property pattern_id() As Integer
        Get
            Return _pattern_id
        End Get
        Set(ByVal Value As Integer)
            _pattern_id = Value
        End Set
    End Property

#End Region

#Region "Default Constructor"


#End Region

#Region "Functions"

    ''' <summary>
    ''' Reads the refdbName key from appSettings. When the key is absent, Get returns Nothing and
    ''' the ToString call throws.
    ''' </summary>
    Private Function GetrefdbName() As String
        Dim refdbName As String
        'Read the reference db name value from web/app.config into string variable
        refdbName = System.Configuration.ConfigurationManager.AppSettings.Get("refdbName").ToString()

        Return refdbName
    End Function

    ''' <summary>
    ''' An empty string for a filter drops that condition, and a Nothing argument compares equal to
    ''' "" and is treated the same way. With all three empty, every row is returned. Rows always
    ''' come back ordered by pattern_id.
    ''' </summary>
    Public Function SelectAll(ByVal f_ant_type As String, ByVal f_sub_type As String, ByVal emi_rcp As String) As antpatterns
        Dim antpatterns As New antpatterns
        Dim MyCommand As New OleDbCommand()
        Dim MyDal As msAccessDal
        Dim MyDs As DataSet
        Dim whereClause As String = ""

        ' OleDb ignores parameter names and binds by position. Parameters must therefore be added
        ' in the order their "?" placeholders appear in the text: f_ant_type, then emi_rcp, then
        ' f_sub_type. This differs from the argument order.
        If f_ant_type <> "" Then
            whereClause = whereClause & " where f_ant_type = ?"
            MyCommand.Parameters.AddWithValue("@f_ant_type", f_ant_type)
        End If
        If emi_rcp <> "" Then
            ' Only the first condition present opens with " where". Later ones are appended with "
            ' and".
            If whereClause <> "" Then
                whereClause = whereClause & " and emi_rcp = ?"
            Else
                whereClause = " where emi_rcp = ?"
            End If
            MyCommand.Parameters.AddWithValue("@emi_rcp", emi_rcp)
        End If
        If f_sub_type <> "" Then
            If whereClause <> "" Then
                whereClause = whereClause & " and f_sub_type = ?"
            Else
                whereClause = " where f_sub_type = ?"
            End If
            MyCommand.Parameters.AddWithValue("@f_sub_type", f_sub_type)
        End If

        With MyCommand
            .CommandType = CommandType.Text
            .CommandText = "SELECT pattern_id, pattern, coefa, coefb, coefc, coefd, phi1  FROM rf_ant_type " & whereClause & " order by pattern_id"
        End With
        'Create antpattern Data Layer Object
        MyDal = New msAccessDal
        'Read the reference db name from config file into class data member
        _refdbName = GetrefdbName()
        'open connection to database before fetching data
        MyDal.OpenConnection(_refdbName)
        Try
            'Execute the database query and populate the dataset object with the data returned from the dB
            MyDs = MyDal.ExecuteQuery(MyCommand, _refdbName)
        Finally
            'close the database connection
            MyDal.CloseConnection()
        End Try

        'For each row returning populate Antpattern instance and add to antpattern collection
        For Each MyRow As DataRow In MyDs.Tables(0).Rows
            Dim coefa As Object
            Dim coefb As Object
            Dim coefc As Object
            Dim coefd As Object
            Dim phi1 As Object
            If MyRow("coefa") Is DBNull.Value Then
                coefa = Nothing
            Else
                coefa = MyRow("coefa")
            End If
            If MyRow("coefb") Is DBNull.Value Then
                coefb = Nothing
            Else
                coefb = MyRow("coefb")
            End If
            If MyRow("coefc") Is DBNull.Value Then
                coefc = Nothing
            Else
                coefc = MyRow("coefc")
            End If
            If MyRow("coefd") Is DBNull.Value Then
                coefd = Nothing
            Else
                coefd = MyRow("coefd")
            End If
            If MyRow("phi1") Is DBNull.Value Then
                phi1 = Nothing
            Else
                phi1 = MyRow("phi1")
            End If

            ' Concatenating with "" turns a DBNull pattern name into an empty string. CInt needs
            ' pattern_id to hold a value.
            antpatterns.Add(New AntPattern(CInt(MyRow("pattern_id")), MyRow("pattern") & "", coefa, coefb, coefc, coefd, phi1))
        Next MyRow

        If antpatterns Is Nothing Then antpatterns.AddNew()

        Return antpatterns
    End Function
    ''' <summary>
    ''' Returns the matching pattern, or a default with id 0, an empty name and no coefficients when
    ''' no row matches. If several rows match, the last one read wins.
    ''' </summary>
    Public Function SelectOne(ByVal pattern_id As Integer) As AntPattern
        Dim foundPattern As AntPattern
        Dim MyCommand As New OleDbCommand()
        Dim MyDal As msAccessDal
        Dim MyDs As DataSet

        With MyCommand
            .CommandType = CommandType.Text
            .CommandText = "SELECT pattern_id, pattern, coefa, coefb, coefc, coefd, phi1  FROM rf_ant_type where pattern_id = " & pattern_id
        End With

        'Create antpattern Data Layer Object
        MyDal = New msAccessDal
        'Read the reference db name from config file into class data member
        _refdbName = GetrefdbName()
        'open connection to database before fetching data
        MyDal.OpenConnection(_refdbName)
        Try
            'Execute the database query and populate the dataset object with the data returned from the dB
            MyDs = MyDal.ExecuteQuery(MyCommand, _refdbName)
        Finally
            'close the database connection
            MyDal.CloseConnection()
        End Try

        For Each MyRow As DataRow In MyDs.Tables(0).Rows
            Dim coefa As Object
            Dim coefb As Object
            Dim coefc As Object
            Dim coefd As Object
            Dim phi1 As Object
            If MyRow("coefa") Is DBNull.Value Then
                coefa = Nothing
            Else
                coefa = MyRow("coefa")
            End If
            If MyRow("coefb") Is DBNull.Value Then
                coefb = Nothing
            Else
                coefb = MyRow("coefb")
            End If
            If MyRow("coefc") Is DBNull.Value Then
                coefc = Nothing
            Else
                coefc = MyRow("coefc")
            End If
            If MyRow("coefd") Is DBNull.Value Then
                coefd = Nothing
            Else
                coefd = MyRow("coefd")
            End If
            If MyRow("phi1") Is DBNull.Value Then
                phi1 = Nothing
            Else
                phi1 = MyRow("phi1")
            End If

            ' The argument is used as the id instead of the column, which the where clause makes
            ' equal.
            foundPattern = New AntPattern(pattern_id, MyRow("pattern") & "", coefa, coefb, coefc, coefd, phi1)
        Next MyRow

        ' Could not find the required antenna pattern. Populate object with default values.
        If foundPattern Is Nothing Then
            ' Passing DBNull makes the constructor store Nothing, so every coefficient and phi1 of
            ' the default reads as no value.
            foundPattern = New AntPattern(0, "", DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value)
        End If

        Return foundPattern
    End Function


#End Region
End Class
