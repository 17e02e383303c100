''' <summary>
''' Holds one station record with change tracking for data binding. The constructor copies database
''' values into the fields, mapping DBNull to Nothing, and leaves EntityState at its default of
''' Unchanged. Each setter that has a check validates first and throws a plain Exception before
''' touching the field or the state, so a rejected value changes nothing. Most setters report
''' accepted changes through DataStateChanged, which raises PropertyChanged and moves the state from
''' Unchanged to Modified. The IDataErrorInfo Error property reports missing required text fields.
''' </summary>
Public Class e_stn
    Implements System.ComponentModel.INotifyPropertyChanged, System.ComponentModel.IDataErrorInfo


    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Fields are written directly, bypassing the setters, so constructed values are neither
    ''' range-checked nor reported through PropertyChanged. Numeric arguments are Object so that
    ''' DBNull from a DataRow can be recognised and stored as Nothing, while most text fields and
    ''' d_rcv are copied as given.
    ''' </summary>
    Public Sub New(ByVal ntc_id As Integer, ByVal stn_name As String, ByVal ntc_type As String, ByVal ntf_rsn As String, ByVal adm As String, ByVal ntwk_org As String, ByVal sat_name As String, ByVal ctry As String, ByVal d_rcv As Date, ByVal long_nom As Object, ByVal long_deg As Object, ByVal long_ew As String, ByVal long_min As Object, ByVal long_sec As Object, ByVal lat_deg As Object, ByVal lat_ns As String, ByVal lat_min As Object, ByVal lat_sec As Object, ByVal elev_min As Object, ByVal azm_fr As Object, ByVal azm_to As Object, ByVal long_dec As Object, ByVal lat_dec As Object)
        _ntc_id = ntc_id
        _stn_name = stn_name
        _sat_name = sat_name
        _adm = adm
        _ntc_type = ntc_type
        _ntf_rsn = ntf_rsn
        _ntwk_org = ntwk_org
        If long_nom Is DBNull.Value Then
            _long_nom = Nothing
        Else
            _long_nom = long_nom
        End If
        If elev_min Is DBNull.Value Then
            _elev_min = Nothing
        Else
            _elev_min = elev_min
        End If
        If azm_fr Is DBNull.Value Then
            _azm_fr = Nothing
        Else
            _azm_fr = azm_fr
        End If
        If azm_to Is DBNull.Value Then
            _azm_to = Nothing
        Else
            _azm_to = azm_to
        End If
        _ctry = ctry
        _d_rcv = d_rcv
        If lat_dec Is DBNull.Value Then
            _lat_dec = Nothing
        Else
            _lat_dec = lat_dec
        End If
        If lat_deg Is DBNull.Value Then
            _lat_deg = Nothing
        Else
            _lat_deg = lat_deg
        End If
        If lat_min Is DBNull.Value Then
            _lat_min = Nothing
        Else
            _lat_min = lat_min
        End If
        If lat_ns Is DBNull.Value Then
            _lat_ns = Nothing
        Else
            _lat_ns = lat_ns
        End If
        If lat_sec Is DBNull.Value Then
            _lat_sec = Nothing
        Else
            _lat_sec = lat_sec
        End If
        If long_dec Is DBNull.Value Then
            _long_dec = Nothing
        Else
            _long_dec = long_dec
        End If
        If long_deg Is DBNull.Value Then
            _long_deg = Nothing
        Else
            _long_deg = long_deg
        End If
        If long_ew Is DBNull.Value Then
            _long_ew = Nothing
        Else
            _long_ew = long_ew
        End If
        If long_min Is DBNull.Value Then
            _long_min = Nothing
        Else
            _long_min = long_min
        End If
        If long_sec Is DBNull.Value Then
            _long_sec = Nothing
        Else
            _long_sec = long_sec
        End If
    End Sub
    Default Public ReadOnly Property Item(ByVal columnName As String) As String Implements System.ComponentModel.IDataErrorInfo.Item
        Get
        End Get
    End Property
    ''' <summary>
    ''' VB compares Nothing as equal to an empty string, so a field that was never set counts as
    ''' missing just like an empty one. All three fields must be non-empty for the empty message to
    ''' come back.
    ''' </summary>
    Private ReadOnly Property [Error]() As String Implements System.ComponentModel.IDataErrorInfo.Error
        Get
            If _stn_name = "" Or _adm = "" Or _sat_name = "" Then
                Return "Station name, adm and Satellite name required"
            End If
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Unchanged is the first member, value 0, which is why a new instance starts as Unchanged.
    ''' </summary>
    Enum EntityStateEnum
        Unchanged
        Added
        Deleted
        Modified
    End Enum
    ''' <summary>
    ''' Can be set from outside as well as by DataStateChanged, which itself never returns it to
    ''' Unchanged.
    ''' </summary>
    Public Property EntityState As EntityStateEnum
    ''' <summary>
    ''' Deleted always overwrites the current state, while any other state is taken only from
    ''' Unchanged, so an Added entity stays Added after edits and a Modified one stays Modified.
    ''' PropertyChanged is raised before the state update and, in most setters here, before the new
    ''' value is stored, so a handler reading the property may see the old value; lat_dec, long_dec
    ''' and the Short setters store first. An empty property name skips the event but still updates
    ''' the state.
    ''' </summary>
    Private Sub DataStateChanged(ByVal dataState As EntityStateEnum, ByVal propertyName As String)
        'check for property name 
        'allow "objrw.nom_name.length = 0" 
        If Not String.IsNullOrEmpty(propertyName) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
        If dataState = EntityStateEnum.Deleted Then
            Me.EntityState = dataState
        End If
        'check for Unchanged state 
        If Me.EntityState = EntityStateEnum.Unchanged Then
            Me.EntityState = dataState
        End If
        'check for Added state 
        If Me.EntityState = EntityStateEnum.Added Then
            'EntityState should always be Added 
        End If
    End Sub
    ''' <summary>
    ''' Changing ntc_id neither raises PropertyChanged nor changes EntityState.
    ''' </summary>
    Public Property ntc_id() As Integer
        Get
            Return _ntc_id
        End Get
        Set(ByVal Value As Integer)
            _ntc_id = Value
        End Set
    End Property
    Public Property stn_name() As String
        Get
            Return _stn_name
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and an empty string as equal, so replacing
            ' Nothing with an empty string is not reported; the field is assigned either way.
            If Value <> _stn_name Then
                DataStateChanged(EntityStateEnum.Modified, "stn_name")
            End If
            _stn_name = Value
        End Set
    End Property
    Public Property sat_name() As String
        Get
            Return _sat_name
        End Get
        Set(ByVal Value As String)
            ' sat_name is one of the fields Error requires, and a change is reported before the
            ' field is written.
            If Value <> _sat_name Then
                DataStateChanged(EntityStateEnum.Modified, "sat_name")
            End If
            _sat_name = Value
        End Set
    End Property
    Public Property ntc_type() As String
        Get
            Return _ntc_type
        End Get
        Set(ByVal Value As String)
            If Value <> _ntc_type Then
                ' Same change check as stn_name, though ntc_type is not among the fields Error
                ' requires.
                DataStateChanged(EntityStateEnum.Modified, "ntc_type")
            End If
            _ntc_type = Value
        End Set
    End Property

    Public Property ntf_rsn() As String
        Get
            Return _ntf_rsn
        End Get
        Set(ByVal Value As String)
            If Value <> _ntf_rsn Then
                DataStateChanged(EntityStateEnum.Modified, "ntf_rsn")
            End If
            _ntf_rsn = Value
        End Set
    End Property
    Public Property d_rcv() As Date
        Get
            Return _d_rcv
        End Get
        Set(ByVal Value As Date)
            ' There is no comparison here, so every assignment, even of the same date, raises
            ' PropertyChanged and marks an Unchanged entity as Modified.
            _d_rcv = Value
            DataStateChanged(EntityStateEnum.Modified, "d_rcv")
        End Set
    End Property
    Public Property long_nom() As System.Nullable(Of Single)
        Get
            Return _long_nom
        End Get
        Set(ByVal Value As System.Nullable(Of Single))
            If Value IsNot Nothing Then
                ' The accepted range is -180 through 180 inclusive, so -180 passes and -180.5
                ' throws. Any non-null value, even one equal to the current value, is reported as
                ' a change.
                If CType(Value, Single) < -180 Or CType(Value, Single) > 180 Then Throw New Exception("Must be between -179.99 (inclusive) to 180 (inclusive) degrees")
                DataStateChanged(EntityStateEnum.Modified, "long_nom")
                _long_nom = Value
            Else
                ' Clearing a value that is already empty is not a change and raises nothing.
                If _long_nom Is Nothing Then

                Else
                    DataStateChanged(EntityStateEnum.Modified, "long_nom")
                    _long_nom = Nothing
                End If
            End If
        End Set
    End Property

    Public Property lat_dec() As System.Nullable(Of Single)
        Get
            Return _lat_dec
        End Get
        Set(ByVal Value As System.Nullable(Of Single))
            If Value IsNot Nothing Then
                ' The Nothing test comes first because comparing against a null Nullable yields
                ' Nothing rather than True. Going from Nothing to a value always counts as a
                ' change, assigning the current value raises nothing, and no range check applies.
                If _lat_dec Is Nothing OrElse Value <> _lat_dec Then
                    _lat_dec = Value
                    DataStateChanged(EntityStateEnum.Modified, "lat_dec")
                End If
            Else
                If _lat_dec Is Nothing Then

                Else
                    _lat_dec = Nothing
                    DataStateChanged(EntityStateEnum.Modified, "lat_dec")
                End If
            End If
        End Set
    End Property

    Public Property elev_min() As System.Nullable(Of Single)
        Get
            Return _elev_min
        End Get
        Set(ByVal Value As System.Nullable(Of Single))
            If Value IsNot Nothing Then
                ' Accepts -90 through 90 inclusive; like long_nom, a valid value is reported even
                ' when it equals the current one.
                If CType(Value, Single) < -90 Or CType(Value, Single) > 90 Then Throw New Exception("must be a numeric value between -90 (inclusive) and 90 (inclusive)")
                DataStateChanged(EntityStateEnum.Modified, "elev_min")
                _elev_min = Value
            Else
                If _elev_min Is Nothing Then

                Else
                    DataStateChanged(EntityStateEnum.Modified, "elev_min")
                    ' Clearing reports the change before the field becomes Nothing, the reverse of
                    ' lat_dec's order.
                    _elev_min = Nothing
                End If
            End If
        End Set
    End Property

    Public Property azm_fr() As System.Nullable(Of Single)
        Get
            Return _azm_fr
        End Get
        Set(ByVal Value As System.Nullable(Of Single))
            If Value IsNot Nothing Then
                ' The lower bound is 0.1, so 0.05 throws while 0.1 and 360 are accepted.
                If CType(Value, Single) < 0.1 Or CType(Value, Single) > 360 Then Throw New Exception("must be a numeric value between 0 (exclusive) and 360 (inclusive)")
                DataStateChanged(EntityStateEnum.Modified, "azm_fr")
                _azm_fr = Value
            Else
                If _azm_fr Is Nothing Then

                Else
                    DataStateChanged(EntityStateEnum.Modified, "azm_fr")
                    _azm_fr = Nothing
                End If
            End If
        End Set
    End Property

    Public Property azm_to() As System.Nullable(Of Single)
        Get
            Return _azm_to
        End Get
        Set(ByVal Value As System.Nullable(Of Single))
            If Value IsNot Nothing Then
                ' Same bounds as azm_fr, and the two are checked independently, so azm_to may be
                ' smaller than azm_fr.
                If CType(Value, Single) < 0.1 Or CType(Value, Single) > 360 Then Throw New Exception("must be a numeric value between 0 (exclusive) and 360 (inclusive)")
                DataStateChanged(EntityStateEnum.Modified, "azm_to")
                _azm_to = Value
            Else
                If _azm_to Is Nothing Then

                Else
                    DataStateChanged(EntityStateEnum.Modified, "azm_to")
                    _azm_to = Nothing
                End If
            End If
        End Set
    End Property

    Public Property long_dec() As System.Nullable(Of Single)
        Get
            Return _long_dec
        End Get
        Set(ByVal Value As System.Nullable(Of Single))
            If Value IsNot Nothing Then
                ' Follows the lat_dec pattern: there is no range check, and an equal value raises
                ' nothing.
                If _long_dec Is Nothing OrElse Value <> _long_dec Then
                    _long_dec = Value
                    DataStateChanged(EntityStateEnum.Modified, "long_dec")
                End If
            Else
                If _long_dec Is Nothing Then

                Else
                    _long_dec = Nothing
                    DataStateChanged(EntityStateEnum.Modified, "long_dec")
                End If
            End If
        End Set
    End Property

    Public Property adm() As String
        Get
            Return _adm
        End Get
        Set(ByVal Value As String)
            ' Same change rule as stn_name; adm is one of the three fields Error requires.
            If Value <> _adm Then
                DataStateChanged(EntityStateEnum.Modified, "adm")
            End If
            _adm = Value
        End Set
    End Property
    Public Property ntwk_org() As String
        Get
            Return _ntwk_org
        End Get
        Set(ByVal Value As String)
            If Value <> _ntwk_org Then
                DataStateChanged(EntityStateEnum.Modified, "ntwk_org")
            End If
            _ntwk_org = Value
        End Set
    End Property

    Public Property ctry() As String
        Get
            Return _ctry
        End Get
        Set(ByVal Value As String)
            ' ctry follows the stn_name rule but is not required by Error.
            If Value <> _ctry Then
                DataStateChanged(EntityStateEnum.Modified, "ctry")
            End If
            _ctry = Value
        End Set
    End Property


    Public Property long_deg() As System.Nullable(Of Short)
        Get
            Return _long_deg
        End Get
        Set(ByVal Value As System.Nullable(Of Short))
            If Value IsNot Nothing Then
                ' The Nothing case is handled on its own because Value <> _long_deg with a null
                ' operand yields Nothing, which If treats as False. Without this branch, the first
                ' assignment would be skipped.
                If _long_deg Is Nothing Then
                    _long_deg = Value
                    DataStateChanged(EntityStateEnum.Modified, "long_deg")
                Else
                    If Value <> _long_deg Then
                        ' An equal value leaves both the field and the state untouched.
                        _long_deg = Value
                        DataStateChanged(EntityStateEnum.Modified, "long_deg")
                    End If
                End If
            Else
                If _long_deg Is Nothing Then

                Else
                    _long_deg = Nothing
                    DataStateChanged(EntityStateEnum.Modified, "long_deg")
                End If
            End If
        End Set
    End Property


    Public Property long_ew() As String
        Get
            Return _long_ew
        End Get
        Set(ByVal Value As String)
            ' Only an empty string, E or W pass, and Nothing passes too because VB compares it as
            ' an empty string. There is no equality test, so re-assigning the same letter still
            ' marks the entity Modified.
            If Value <> "" And Value <> "E" And Value <> "W" Then Throw New Exception("Error.  Must be either 'E' or 'W'")
            DataStateChanged(EntityStateEnum.Modified, "long_ew")
            _long_ew = Value
        End Set
    End Property

    Public Property long_min() As System.Nullable(Of Short)
        Get
            Return _long_min
        End Get
        Set(ByVal Value As System.Nullable(Of Short))
            ' There is no range check, so any Short is accepted as minutes, with the same Nothing
            ' handling as long_deg.
            If Value IsNot Nothing Then
                If _long_min Is Nothing Then
                    _long_min = Value
                    DataStateChanged(EntityStateEnum.Modified, "long_min")
                Else
                    If Value <> _long_min Then
                        _long_min = Value
                        DataStateChanged(EntityStateEnum.Modified, "long_min")
                    End If
                End If
            Else
                If _long_min Is Nothing Then

                Else
                    _long_min = Nothing
                    DataStateChanged(EntityStateEnum.Modified, "long_min")
                End If
            End If
        End Set
    End Property

    Public Property long_sec() As System.Nullable(Of Short)
        Get
            Return _long_sec
        End Get
        Set(ByVal Value As System.Nullable(Of Short))
            If Value IsNot Nothing Then
                ' Same pattern as long_min, with no limit on seconds.
                If _long_sec Is Nothing Then
                    _long_sec = Value
                    DataStateChanged(EntityStateEnum.Modified, "long_sec")
                Else
                    If Value <> _long_sec Then
                        _long_sec = Value
                        DataStateChanged(EntityStateEnum.Modified, "long_sec")
                    End If
                End If
            Else
                If _long_sec Is Nothing Then

                Else
                    _long_sec = Nothing
                    DataStateChanged(EntityStateEnum.Modified, "long_sec")
                End If
            End If
        End Set
    End Property

    Public Property lat_deg() As System.Nullable(Of Short)
        Get
            Return _lat_deg
        End Get
        Set(ByVal Value As System.Nullable(Of Short))
            If Value IsNot Nothing Then
                ' No latitude bound is checked here; lat_deg takes any Short value.
                If _lat_deg Is Nothing Then
                    _lat_deg = Value
                    DataStateChanged(EntityStateEnum.Modified, "lat_deg")
                Else
                    If Value <> _lat_deg Then
                        _lat_deg = Value
                        DataStateChanged(EntityStateEnum.Modified, "lat_deg")
                    End If
                End If

            Else
                If _lat_deg Is Nothing Then

                Else
                    _lat_deg = Nothing
                    DataStateChanged(EntityStateEnum.Modified, "lat_deg")
                End If
            End If
        End Set
    End Property

    Public Property lat_ns() As String
        Get
            Return _lat_ns
        End Get
        Set(ByVal Value As String)
            ' Accepts only an empty string (or Nothing), N or S, and like long_ew reports a change
            ' on every valid assignment.
            If Value <> "" And Value <> "N" And Value <> "S" Then Throw New Exception("Error.  Must be either 'N' or 'S'")
            DataStateChanged(EntityStateEnum.Modified, "lat_ns")
            _lat_ns = Value
        End Set
    End Property

    Public Property lat_min() As System.Nullable(Of Short)
        Get
            Return _lat_min
        End Get
        Set(ByVal Value As System.Nullable(Of Short))
            If Value IsNot Nothing Then
                ' Same Nothing-first handling as long_deg, for the reason given there.
                If _lat_min Is Nothing Then
                    _lat_min = Value
                    DataStateChanged(EntityStateEnum.Modified, "lat_min")
                Else
                    If Value <> _lat_min Then
                        _lat_min = Value
                        DataStateChanged(EntityStateEnum.Modified, "lat_min")
                    End If
                End If
            Else
                If _lat_min Is Nothing Then

                Else
                    _lat_min = Nothing
                    DataStateChanged(EntityStateEnum.Modified, "lat_min")
                End If
            End If

        End Set
    End Property

    Public Property lat_sec() As System.Nullable(Of Short)
        Get
            Return _lat_sec
        End Get
        Set(ByVal Value As System.Nullable(Of Short))
            If Value IsNot Nothing Then
                ' Same as lat_min; a value equal to the stored one raises nothing.
                If _lat_sec Is Nothing Then
                    _lat_sec = Value
                    DataStateChanged(EntityStateEnum.Modified, "lat_sec")
                Else
                    If Value <> _lat_sec Then
                        _lat_sec = Value
                        DataStateChanged(EntityStateEnum.Modified, "lat_sec")
                    End If
                End If

            Else
                If _lat_sec Is Nothing Then

                Else
                    _lat_sec = Nothing
                    DataStateChanged(EntityStateEnum.Modified, "lat_sec")
                End If
            End If
        End Set
    End Property

    Dim _ntc_id As Integer
    Dim _stn_name As String
    Dim _sat_name As String
    Dim _ntc_type As String
    Dim _ntf_rsn As String
    Dim _d_rcv As Date
    ''' <summary>
    ''' Fields declared without a type are Object. The constructor stores the raw argument, and each
    ''' getter converts it to the property's nullable type when read, so a database value is
    ''' converted only on access.
    ''' </summary>
    Dim _long_nom
    Dim _lat_dec
    Dim _elev_min
    Dim _azm_fr
    Dim _azm_to
    Dim _long_dec
    Dim _adm As String
    Dim _ntwk_org As String
    Dim _ctry As String
    Dim _long_deg
    Dim _long_ew As String
    Dim _long_min
    Dim _long_sec
    Dim _lat_deg
    Dim _lat_ns As String
    Dim _lat_min
    Dim _lat_sec

End Class
