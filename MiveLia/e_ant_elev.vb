Imports System.ComponentModel

''' <summary>
''' One elevation pattern point, an azimuth with an elevation angle, for a notice.
''' </summary>
Public Class e_ant_elev
    Implements INotifyPropertyChanged
    Implements IDataErrorInfo


#Region " Data Binding Support "
    'Include properties within type
    ' Implement INotifyPropertyChanged.PropertyChanged Event
    Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

#End Region

#Region " EntityStateEnum "
    ' The EntityStateEnum is used to track the entity's lifetime status
    ' so that the proper update, insert and delete statements are 
    ' generated when the data is saved.
    Private _EntityState As EntityStateEnum
    Enum EntityStateEnum
        Unchanged
        Added
        Deleted
        Modified
    End Enum
    ' Maps the _EntityState class data field to a public EntityState property. 
    Public Property EntityState() As EntityStateEnum
        Get
            Return _EntityState
        End Get
        Set(ByVal value As EntityStateEnum)
            _EntityState = value
        End Set
    End Property
#End Region

#Region " DataStateChanged "
    ' Use a custom representation of data.
    ' Truncated for clarity on other property defs
    Private Sub DataStateChanged(ByVal dataState As EntityStateEnum, ByVal propertyName As String)
        If Not String.IsNullOrEmpty(propertyName) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
        'Once data is changed, its either added or modified
        'Unless its marked for delete
        If dataState = EntityStateEnum.Deleted Then
            EntityState = dataState
        End If
        ' State moves only out of Unchanged, so Added and Deleted records keep their state through
        ' later edits. Deleted always takes over.
        If EntityState = EntityStateEnum.Unchanged Then
            EntityState = dataState
        End If
        'Never set EntityStatus to unchanged here. 

        If EntityState = EntityStateEnum.Added Then

        End If


    End Sub
#End Region

#Region " Constructor - all fields "
    ''' <summary>
    ''' DBNull becomes Nothing so the getters report no value. Fields are set directly, and
    ''' EntityState stays Unchanged.
    ''' </summary>
    Public Sub New(ByVal ntc_id As Int32, ByVal azm As Object, ByVal elev_ang As Object)
        _ntc_id = ntc_id

        If azm Is DBNull.Value Then
            _azm = Nothing
        Else
            _azm = azm
        End If

        If elev_ang Is DBNull.Value Then
            _elev_ang = Nothing
        Else
            _elev_ang = elev_ang
        End If

        If elev_ang Is DBNull.Value Then
            _elev_ang = Nothing
        Else
            _elev_ang = elev_ang
        End If

    End Sub
#End Region

#Region " Defined Fields "
    Private _ntc_id As Int32
    Private _azm As Object
    Private _elev_ang As Object


#End Region

    Default Public ReadOnly Property Item(ByVal columnName As String) As String Implements System.ComponentModel.IDataErrorInfo.Item
        Get

        End Get
    End Property

    ' Error handling provides feedback to the user when validation
    'and other errors occur during the update of the database.

    Private ReadOnly Property [Error]() As String Implements System.ComponentModel.IDataErrorInfo.Error
        Get
            ' Error handling omitted for clarity. 
            If _azm Is Nothing Or _elev_ang Is Nothing Then
                Return "Azimuth and elevation angle required"

            End If

            Return ""

        End Get
    End Property

    ''' <summary>
    ''' Changing the notice id changes neither EntityState nor PropertyChanged.
    ''' </summary>
    Public Property ntc_id() As Int32
        Get
            Return _ntc_id
        End Get
        Set(ByVal Value As Int32)
            _ntc_id = Value
        End Set
    End Property

    Public Property azm() As Nullable(Of Double)
        Get

            Dim value As Nullable(Of Double)
            Dim obj As Object = _azm
            If obj Is Nothing Then
                Return value
            Else
                Return CType(obj, Double)
            End If

        End Get
        Set(ByVal Value As Nullable(Of Double))

            'Nullable
            If Value.HasValue Then
                Dim bval As Single = CType(Value, Single)

                ' The range is 0 to 360 inclusive. The value is stored and marked only after it
                ' passes, so a rejected azimuth leaves the record untouched.
                If bval < 0 Or bval > 360.0 Then
                    Throw New Exception("Must be between 0 (inclusive) to 360 (inclusive) degrees")

                Else
                    _azm = Value
                    DataStateChanged(EntityStateEnum.Modified, "azm")
                End If
            Else
                If _azm Is Nothing Then Return 'Don't make changes
                _azm = Nothing 'Add validation to be sure this field  is optional.
                DataStateChanged(EntityStateEnum.Modified, "azm")
            End If

        End Set

    End Property

    ''' <summary>
    ''' The getter returns no value when the field holds Nothing.
    ''' </summary>
    Public Property elev_ang() As Nullable(Of Single)
        Get
            Dim value As Nullable(Of Single)
            Dim obj As Object = _elev_ang
            If obj Is Nothing Then
                Return value
            Else
                Return CType(obj, Single)
            End If

        End Get
        Set(ByVal Value As Nullable(Of Single))


            ' The code accepts -90 through 90 with both ends included. The value and its change
            ' are recorded only after the check.
            If Value.HasValue Then

                'handle auto rounding and rejecting out of range values
                Dim num As Single = CType(Value, Single)
                'If not valid number then throw exception
                If num < -90.0 Or num > 90 Then
                    Throw New Exception("must be a numeric value between -90 (exclusive) and 90 (inclusive)")

                End If

                _elev_ang = Value
                DataStateChanged(EntityStateEnum.Modified, "elev_ang")

            Else 'Empty string or 'null' means delete the record
                If _elev_ang Is Nothing Then Return 'Don't make changes
                ' Clearing stores Nothing and marks the record modified.
                _elev_ang = Nothing
                DataStateChanged(EntityStateEnum.Modified, "elev_ang") 'Add validation to be sure this field  is optional.
            End If

        End Set

    End Property

End Class
