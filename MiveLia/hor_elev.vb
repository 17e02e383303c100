' Holds one horizon elevation point of a notice: azimuth, elevation angle and horizon distance,
' each optional. Each setter checks the range, stores the value, raises PropertyChanged and moves
' EntityState through DataStateChanged. HorElevDataAccess.UpdateAll reads that state to decide
' whether to rewrite the notice's rows. IDataErrorInfo.Error reports a missing azimuth or
' elevation angle to bound controls.
Imports System.ComponentModel

Public Class hor_elev

    Implements INotifyPropertyChanged
    Implements IDataErrorInfo

    ''' <summary>
    ''' Starts as Unchanged, the enum's zero member, until a setter or the owning list changes it.
    ''' </summary>
    Private _EntityState As EntityStateEnum
    Public Enum EntityStateEnum
        Unchanged
        Added
        Deleted
        Modified
    End Enum


    ''' <summary>
    ''' Database DBNull becomes Nothing so the getters return an empty Nullable; the constructor
    ''' raises no events and leaves the state Unchanged.
    ''' </summary>
    Public Sub New(ByVal ntc_id As Integer _
                   , ByVal azm As Object _
                   , ByVal elev_ang As Object _
                   , ByVal hor_dist As Object _
                   )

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


        If hor_dist Is DBNull.Value Then
            _hor_dist = Nothing
        Else
            _hor_dist = hor_dist
        End If

    End Sub
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Public ReadOnly Property Item(ByVal columnName As String) As String Implements System.ComponentModel.IDataErrorInfo.Item
        Get

        End Get
    End Property
    Private ReadOnly Property [Error]() As String Implements System.ComponentModel.IDataErrorInfo.Error

        Get

            ' Or evaluates both checks, so a row missing either value gets the message, for
            ' example azm 45 with no elevation angle.
            If _azm Is Nothing Or _elev_ang Is Nothing Then
                Return "Azimuth and elevation angle required"
            Else

                Return ""

            End If


        End Get

    End Property
    Public Property EntityState() As EntityStateEnum

        Get
            Return _EntityState
        End Get

        Set(ByVal value As EntityStateEnum)
            _EntityState = value
        End Set

    End Property
    ''' <summary>
    ''' Deleted always wins, an Unchanged item takes the passed state, and Added or Modified items
    ''' keep theirs. For example, an Unchanged item whose azm is set becomes Modified, while a row
    ''' added in a grid stays Added after edits.
    ''' </summary>
    Private Sub DataStateChanged(ByVal dataState As EntityStateEnum, ByVal propertyName As String)

        ' The event fires only for a non-empty property name.
        If Not String.IsNullOrEmpty(propertyName) = True Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

        If dataState = EntityStateEnum.Deleted Then
            EntityState = dataState
        End If
        If EntityState = EntityStateEnum.Unchanged Then
            EntityState = dataState

        End If

        If EntityState = EntityStateEnum.Added Then
           'do not change state because this entity has been added by the programmer
            Exit Sub
        End If

    End Sub

    Dim _ntc_id As Integer
    Public Property ntc_id() As Integer
        Set(ByVal Value As Integer)
            _ntc_id = value
        End Set
        Get
            Return _ntc_id
        End Get
    End Property
    Dim _azm As Object
    ''' <summary>
    ''' Values are held as Object so the constructor can store column values straight from a
    ''' DataRow; the getter unboxes them to Nullable(Of Single).
    ''' </summary>
    Public Property azm() As System.Nullable(Of Single)
        Get
            If _azm Is Nothing Then
                Return Nothing
            Else
                Return DirectCast(_azm, System.Nullable(Of Single))

            End If

        End Get
        Set(ByVal Value As System.Nullable(Of Single))
            If value.HasValue Then
                Dim number As Single = Value
                ' Both ends are accepted: 0 and 360 pass, while 360.5 throws before the field or
                ' the state changes.
                If number < 0.0F Or number > 360.0F Then
                    Throw New System.Exception("Must be between 0 (inclusive) to 360 (inclusive) degrees")
                End If
                ' The field is stored before PropertyChanged fires, so handlers reading azm at
                ' that moment see the new value.
                _azm = Value
                DataStateChanged(EntityStateEnum.Modified, "azm")
            Else
                ' Clearing a value that is already empty raises no event and leaves the state
                ' alone.
                If _azm Is Nothing Then
                    'do nothing
                Else
                    _azm = Nothing
                    DataStateChanged(EntityStateEnum.Modified, "azm")

                End If

            End If

        End Set
    End Property
    Dim _elev_ang As Object
    Public Property elev_ang() As System.Nullable(Of Single)
        Get
            If _elev_ang Is Nothing Then
                Return Nothing
            Else
                Return DirectCast(_elev_ang, System.Nullable(Of Single))

            End If
        End Get
        Set(ByVal Value As System.Nullable(Of Single))
            If value.HasValue Then
                Dim number As Single = Value
                ' Only values below -90 or above 90 are rejected, so -90 and 90 are both accepted
                ' and -91 throws.
                If number < -90.0F Or number > 90.0F Then
                    Throw New System.Exception("must be a numeric value between -90 (exclusive) and 90 (inclusive)")
                End If
                ' As with azm, handlers see the new value because the field is stored before
                ' the event.
                _elev_ang = Value
                DataStateChanged(EntityStateEnum.Modified, "elev_ang")
            Else
                If _elev_ang Is Nothing Then
                    'do nothing
                Else
                    _elev_ang = Nothing
                    DataStateChanged(EntityStateEnum.Modified, "elev_ang")

                End If


            End If
        End Set
    End Property
    Dim _hor_dist As Object
    Public Property hor_dist() As System.Nullable(Of Single)
        Get
            If _hor_dist Is Nothing Then
                Return Nothing
            Else
                Return DirectCast(_hor_dist, System.Nullable(Of Single))

            End If
        End Get
        Set(ByVal Value As System.Nullable(Of Single))
            If value.HasValue Then
                Dim number As Single = Value
                ' The lower bound is compared as a Double: 0.05 throws, 0.1 and 99.9 pass, and 100
                ' throws.
                If number < 0.1 Or number > 99.9F Then
                    Throw New System.Exception("must be a numeric value between 0 (exclusive) and 99.9 (inclusive)")
                End If
                _hor_dist = Value
                DataStateChanged(EntityStateEnum.Modified, "hor_dist")
            Else
                If _hor_dist Is Nothing Then
                    'do nothing
                Else
                    _hor_dist = Nothing
                    DataStateChanged(EntityStateEnum.Modified, "hor_dist")

                End If


            End If

        End Set
    End Property

End Class
