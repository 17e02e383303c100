' Holds one antenna record built from database columns and checks each field's rules as values are
' edited through bound controls. The all-fields constructor turns DBNull into Nothing and writes
' the fields directly, so a new instance starts Unchanged and skips every setter rule. After that,
' the validating setters raise PropertyChanged and move EntityState through DataStateChanged, so a
' save step can pick insert, update or delete. Nullable numbers are kept in Object fields and
' exposed as Nullable properties. Some rules read other fields: noise_t and pwr_ds_max check the
' emission/reception indicator, and the two frequencies check each other, so set emi_rcp first.
Imports System.ComponentModel

''' <summary>
''' Raises PropertyChanged and tracks an EntityState so a binding layer can show edits and a save
''' step can tell what changed.
''' </summary>
Public Class e_ant
    Implements INotifyPropertyChanged
    Implements IDataErrorInfo


#Region " Data Binding Support "
    'Include properties within type
    ' Implement INotifyPropertyChanged.PropertyChanged Event
    Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Default Public ReadOnly Property Item(ByVal columnName As String) As String Implements System.ComponentModel.IDataErrorInfo.Item
        Get

        End Get
    End Property
    ' Error handling provides feedback to the user when validation
    'and other errors occur during the update of the database.

    Private ReadOnly Property [Error]() As String Implements System.ComponentModel.IDataErrorInfo.Error
        Get
            ' Error handling omitted for clarity. 
            If _beam_name = "" Or emi_rcp = "" Then
                ' The beam name is read from its backing field and emi_rcp through its property,
                ' which returns the same field. A Nothing value compares equal to "" in Visual
                ' Basic, so a missing value also produces this message.
                Return "Beam name and emi_rcp required"

            End If

            ' An empty string reports the record as having no error.
            Return ""

        End Get
    End Property
#End Region

#Region " EntityStateEnum "
    ' The EntityStateEnum is used to track the entity's lifetime status
    ' so that the proper update, insert and delete statements are 
    ' generated when the data is saved.
    Private _EntityState As EntityStateEnum
    ''' <summary>
    ''' Unchanged is the first member and so the default value. A freshly constructed instance is
    ''' Unchanged until a setter calls DataStateChanged.
    ''' </summary>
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
            ' Writes the state directly, bypassing the transition rules in DataStateChanged, so
            ' callers can set any state, including Unchanged, which DataStateChanged never
            ' assigns.
            _EntityState = value
        End Set
    End Property
#End Region

#Region " DataStateChanged "
    ' Use a custom representation of data.
    ' Truncated for clarity on other property defs  
    Private Sub DataStateChanged(ByVal dataState As EntityStateEnum, ByVal propertyName As String)
        ' The change event is raised before the state is updated, and an empty or Nothing name
        ' raises no event at all.
        If Not String.IsNullOrEmpty(propertyName) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
        'Once data is changed, its either added or modified
        'Unless its marked for delete
        If dataState = EntityStateEnum.Deleted Then
            ' Deleted overrides whatever state the entity had, including Added.
            EntityState = dataState
        End If
        ' Only an Unchanged entity takes the new state. For example, an Added entity that is then
        ' edited stays Added, so it is still inserted rather than updated.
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
    ''' Stores database values as given, without running the property rules and without raising
    ''' events or changing EntityState.
    ''' </summary>
    Public Sub New(ByVal ntc_id As Int32, ByVal emi_rcp As String, ByVal beam_name As String, ByVal grp_id As Int32, ByVal seq_no As Integer, ByVal gain As Object, ByVal dgso As Object, ByVal noise_t As Object, ByVal pwr_ds_max As Object, ByVal freq_min As Double, ByVal freq_max As Double, ByVal bdwdth As Int32, ByVal stn_cls As String, ByVal pattern_id As Integer, ByVal pattern As String, ByVal coefa As Object, ByVal coefb As Object, ByVal coefc As Object, ByVal coefd As Object, ByVal phi1 As Object)
        _ntc_id = ntc_id
        _emi_rcp = emi_rcp
        _beam_name = beam_name
        _grp_id = grp_id
        _seq_no = seq_no

        'Nullable Fields
        If gain Is DBNull.Value Then
            ' Storing Nothing makes the gain getter return an empty Nullable instead of failing to
            ' cast DBNull.
            _gain = Nothing
        Else
            ' Any other value is kept boxed as received; the getter later casts it to Single, so
            ' it must be convertible.
            _gain = gain
        End If


        If dgso Is DBNull.Value Then
            _dgso = Nothing
        Else
            _dgso = dgso
        End If

        If noise_t Is DBNull.Value Then
            _noise_t = Nothing
        Else
            _noise_t = noise_t
        End If

        If pwr_ds_max Is DBNull.Value Then
            _pwr_ds_max = Nothing
        Else
            _pwr_ds_max = pwr_ds_max
        End If
        _freq_min = freq_min
        _freq_max = freq_max
        _bdwdth = bdwdth

        ' Concatenating with an empty string turns a Nothing argument into "", so stn_cls starts
        ' as a string even when the column was null.
        _stn_cls = stn_cls & ""
        _pattern_id = pattern_id
        ' The pattern text is stored as passed; it is not reloaded from pattern_id here, unlike in
        ' the pattern_id setter.
        _pattern = pattern

        If coefa Is DBNull.Value Then
            _coefa = Nothing
        Else
            _coefa = coefa
        End If

        If coefb Is DBNull.Value Then
            _coefb = Nothing
        Else
            _coefb = coefb
        End If

        If coefc Is DBNull.Value Then
            _coefc = Nothing
        Else
            _coefc = coefc
        End If

        If coefd Is DBNull.Value Then
            _coefd = Nothing
        Else
            _coefd = coefd
        End If

        If phi1 Is DBNull.Value Then
            _phi1 = Nothing
        Else
            _phi1 = phi1
        End If

    End Sub
#End Region

#Region " Defined Fields "
    ''' <summary>
    ''' The Object-typed fields below hold either Nothing or a boxed number, and their typed
    ''' properties convert between that and Nullable values.
    ''' </summary>
    Private _ntc_id As Int32
    Private _emi_rcp As String
    Private _grp_id As Integer
    Private _seq_no As Integer
    Private _beam_name As String
    Private _noise_t As Object
    Private _gain As Object
    Private _freq_min As Double
    Private _freq_max As Double
    Private _pwr_ds_max As Object
    Private _dgso As Object
    Private _pattern_id As Integer
    Private _stn_cls As String
    Private _bdwdth As Int32
    Private _pattern As String
    Private _coefa As Object
    Private _coefb As Object
    Private _coefc As Object
    Private _coefd As Object
    Private _phi1 As Object

#End Region


    Public Property ntc_id() As Int32
        Get
            Return _ntc_id
        End Get
        Set(ByVal Value As Int32)
            ' ntc_id, grp_id and seq_no store without validation or notification, so changing only
            ' these leaves EntityState as it was.
            _ntc_id = Value
        End Set
    End Property

    Public Property emi_rcp() As String

        Get
            Return _emi_rcp
        End Get
        Set(ByVal Value As String)
            ' Visual Basic string equality treats Nothing as "", so a Nothing value is rejected
            ' here as well.
            If Value = "" Then
                Throw New Exception("Emi_rcp required")
            End If
            ' Upper-casing comes before the check, so "e" is accepted and stored as "E". The
            ' noise_t and pwr_ds_max setters compare against the upper-case letters.
            Value = Value.ToUpper
            If Value = "R" Or Value = "E" Then
            Else
                Throw New Exception("Emission Reception indicator must be 'E' for emitting or 'R' for receiving")
            End If

            _emi_rcp = Value
            ' Notification is raised on every accepted set, even when the value is unchanged.
            DataStateChanged(EntityStateEnum.Modified, "emi_rcp")

        End Set

    End Property

    Public Property grp_id() As Integer

        Get
            Return _grp_id
        End Get
        Set(ByVal Value As Integer)
            _grp_id = Value
        End Set
    End Property

    Public Property seq_no() As Integer

        Get
            Return _seq_no
        End Get
        Set(ByVal Value As Integer)
            _seq_no = Value
        End Set
    End Property

    Public Property beam_name() As String

        Get
            Return _beam_name
        End Get
        Set(ByVal Value As String)
            If Value = "" Then
                Throw New Exception("Beam Name required")
            End If
            ' Nothing was already rejected above, so Length is safe to read. For example, a
            ' nine-character name is rejected.
            If Value.Length > 8 Then
                Throw New Exception("Beam Name to long, cannot exceed 8 characters.")
            End If


            _beam_name = Value
            DataStateChanged(EntityStateEnum.Modified, "beam_name")
        End Set
    End Property

    ''' <summary>
    ''' Exposes the Object field as a Nullable integer, with Nothing mapping to no value.
    ''' </summary>
    Public Property noise_t() As Nullable(Of Int32)
        Get
            Dim value As Nullable(Of Int32)
            Dim obj As Object = _noise_t
            If obj Is Nothing Then
                Return value
            Else
                ' Converts the stored boxed value to Int32.
                Return CType(obj, Int32)
            End If
        End Get
        Set(ByVal Value As Nullable(Of Int32))

            'empty string means delete the record
            If Value.HasValue Then
                ' Only an "E" indicator blocks a value; "R", an empty indicator or any other
                ' stored text lets it through.
                If _emi_rcp = "E" Then
                    Throw New Exception("Noise temperature not valid for emitting antenna")
                End If

                'handle auto rounding and rejecting out of range values
                Dim num As Int32 = CType(Value, Int32)
                'If not valid number then throw exception                    
                If num < 30 Or num > 3000 Then Throw New Exception("must be a numeric value between 30 (inclusive) and 3000 (inclusive)")
                DataStateChanged(EntityStateEnum.Modified, "noise_t")
                _noise_t = Value

            Else
                ' Clearing a value that is already empty returns early, so no event is raised and
                ' the state is not touched.
                If _noise_t Is Nothing Then Return 'Don't make changes
                DataStateChanged(EntityStateEnum.Modified, "noise_t")
                _noise_t = Nothing
            End If

        End Set
    End Property

    ''' <summary>
    ''' Exposes the Object field as a Nullable Single, with the same empty-means-cleared handling as
    ''' noise_t.
    ''' </summary>
    Public Property gain() As Nullable(Of Single)


        Get
            Dim value As Nullable(Of Single)
            Dim obj As Object = _gain
            If obj Is Nothing Then
                Return value
            Else
                Return CType(obj, Single)
            End If
        End Get
        Set(ByVal Value As Nullable(Of Single))


            'empty string means delete the record
            If Value.HasValue Then

                'handle auto rounding and rejecting out of range values
                Dim num As Single = CType(Value, Single)
                'If not valid number then throw exception
                 If num < -6 Or num > 70 Then Throw New Exception("must be a numeric value between -6 (inclusive) and 70 (inclusive)")
                ' Unlike the frequency setters, this does not compare against the old value, so
                ' setting the same gain still marks the entity modified.
                DataStateChanged(EntityStateEnum.Modified, "gain")
                _gain = Value

            Else
                If _gain Is Nothing Then Return 'Don't make changes
                DataStateChanged(EntityStateEnum.Modified, "gain")
                _gain = Nothing
            End If

        End Set


    End Property

    Public Property freq_min() As Double


        Get
            Return _freq_min

        End Get
        Set(ByVal Value As Double)

            ' Zero or a negative value means no frequency and is stored as 0.
            If Value > 0 Then
                ' For example, 100000 is rejected, while 99999.99999 itself is accepted.
                If Value > 99999.99999 Then

                    Throw New Exception("Invalid frequency value.")
                End If

                ' Notification is raised only when the value actually differs.
                If _freq_min <> Value Then DataStateChanged(EntityStateEnum.Modified, "freq_min")
                _freq_min = Value

                ' A maximum of 0 means it is not set, so no ordering check is made. With a maximum
                ' of 14.5, a minimum of 14.0 passes and 15.0 throws.
                If freq_max > 0 Then
                    'Check that freq max is greater than freq min
                    If _freq_min > _freq_max Then
                        Throw New Exception("Minimum frequency must be less than maximum frequency.")
                    End If
                End If

            Else
                ' For example, setting -3 stores 0, and an event is raised only if a positive
                ' minimum was present before.
                If _freq_min > 0 Then DataStateChanged(EntityStateEnum.Modified, "freq_min")
                _freq_min = 0

            End If
        End Set
    End Property

    Public Property freq_max() As Double


        Get
            Return _freq_max
        End Get
        Set(ByVal Value As Double)

            If Value > 0 Then
                If Value > 99999.99999 Then

                    Throw New Exception("Invalid frequency value.")
                End If

                If _freq_max <> Value Then DataStateChanged(EntityStateEnum.Modified, "freq_max")
                _freq_max = Value

                ' Checked even when the minimum is 0, which any positive maximum passes.
                If _freq_max < _freq_min Then
                    Throw New Exception("Maximum frequency must be greater than minimum frequency.")
                End If


            Else
                If _freq_max > 0 Then DataStateChanged(EntityStateEnum.Modified, "freq_max")
                _freq_max = 0

            End If
        End Set
    End Property

    ''' <summary>
    ''' Exposes the Object field as a Nullable Single; a value is only allowed when the antenna is
    ''' not marked receiving.
    ''' </summary>
    Public Property pwr_ds_max() As Nullable(Of Single)
        Get
            Dim value As Nullable(Of Single)
            Dim obj As Object = _pwr_ds_max
            If obj Is Nothing Then
                Return value
            Else
                Return CType(obj, Single)
            End If
        End Get
        Set(ByVal Value As Nullable(Of Single))


            'empty string means delete the record
            If Value.HasValue Then
                ' Only an "R" indicator blocks a value, mirroring the "E" check in noise_t.
                If _emi_rcp = "R" Then
                    Throw New Exception("Pwr_ds_max not valid for receiving antenna")
                End If

                'handle auto rounding and rejecting out of range values
                Dim num As Single = CType(Value, Single)
                'If not valid number then throw exception    
                If num < -99.9F Or num > -10 Then Throw New Exception("must be a numeric value between -99.9 (inclusive) and -10 (inclusive)")
                ' The accepted range is entirely negative; for example, -5 is rejected because it
                ' is above -10, and -99.9 and -10 are both accepted.
                DataStateChanged(EntityStateEnum.Modified, "pwr_ds_max")
                _pwr_ds_max = Value

            Else
                If _pwr_ds_max Is Nothing Then Return 'Don't make changes
                DataStateChanged(EntityStateEnum.Modified, "pwr_ds_max")
                _pwr_ds_max = Nothing
            End If

        End Set
    End Property

    ''' <summary>
    ''' Exposes the Object field as a Nullable Single limited to 0 through 999.99 inclusive.
    ''' </summary>
    Public Property dgso() As Nullable(Of Single)
        Get
            Dim value As Nullable(Of Single)
            Dim obj As Object = _dgso
            If obj Is Nothing Then
                Return value
            Else
                Return CType(obj, Single)
            End If
        End Get
        Set(ByVal Value As Nullable(Of Single))


            'empty string means delete the record
            If Value.HasValue Then


                'handle auto rounding and rejecting out of range values
                Dim num As Single = CType(Value, Single)
                'If not valid number then throw exception    
                If num < 0 Or num > 999.99 Then Throw New Exception("must be a numeric value between 0  and 999.99 (inclusive)")
                DataStateChanged(EntityStateEnum.Modified, "dgso")
                _dgso = Value


            Else
                If _dgso Is Nothing Then Return  'Don't make changes
                DataStateChanged(EntityStateEnum.Modified, "dgso")
                _dgso = Nothing
            End If

        End Set
    End Property

    Public Property pattern_id() As Integer

        Get
            Return _pattern_id
        End Get
        Set(ByVal Value As Integer)
            ' A positive id loads that pattern's data; zero or a negative id clears it.
            If Value > 0 Then

                ' Only the pattern_id change is announced; the fields copied below change
                ' silently.
                If _pattern_id <> Value Then DataStateChanged(EntityStateEnum.Modified, "pattern_id")
                _pattern_id = Value
                'Copy elevation azimuth data into the antenna elevation table
                'I'm doing this here because the sp db_o doesn't recognize null char fields, only nulls.
                Dim adoantptrn As AntPatternDataAccess = New AntPatternDataAccess
                Dim ptrn As AntPattern
                ' The lookup runs on every positive assignment, even when the id is unchanged, and
                ' its results overwrite the current pattern and coefficients.
                ptrn = adoantptrn.SelectOne(_pattern_id)
                With ptrn
                    ' Backing fields are written directly instead of through the setters, so no
                    ' PropertyChanged is raised for pattern or the coefficients.
                    _pattern = .pattern
                    _coefa = .coefa 'empty coeffs could be stored as 0 which has meaning.
                    _coefb = .coefb
                    _coefc = .coefc
                    _coefd = .coefd
                    _phi1 = .phi1
                End With
            Else
                ' The non-positive value is stored as given, the pattern text is emptied and every
                ' coefficient is cleared.
                If _pattern_id > 0 Then DataStateChanged(EntityStateEnum.Modified, "pattern_id")
                _pattern_id = Value
                _pattern = ""
                _coefa = Nothing
                _coefb = Nothing
                _coefc = Nothing
                _coefd = Nothing
                _phi1 = Nothing

            End If

        End Set

    End Property

    Public Property stn_cls() As String


        Get
            Return _stn_cls
        End Get
        Set(ByVal Value As String)

            ' Visual Basic equality treats Nothing and "" as equal, so swapping one for the other
            ' causes no change or notification.
            If Not Value = _stn_cls Then
                ' An empty value skips validation and clears the class of station.
                If Not Value = "" Then
                    If Not ValidateStnCls(Value) Then
                        Throw New Exception("Class of Station not valid for an earth station.  Use a comma to delimit more than one class of stationn.")
                    End If
                End If
                _stn_cls = Value
                DataStateChanged(EntityStateEnum.Modified, "stn_cls")
            End If

        End Set

    End Property

    ''' <summary>
    ''' Accepts 0 as not set, or 1 through 3,000,000.
    ''' </summary>
    Public Property bdwdth() As Int32
        Get
            Return _bdwdth
        End Get
        Set(ByVal Value As Int32)


            If Value > 0 Then
                ' 3,000,001 is the first value rejected.
                If Value >= 3000001 Then
                    Throw New Exception("must be a numeric value between 1 (inclusive) and 3,000,000 (inclusive)")

                End If
                ' Any positive value notifies, even when unchanged.
                DataStateChanged(EntityStateEnum.Modified, "bdwdth")
            Else
                If Value < 0 Then Throw New Exception("must be a numeric value between 1 (inclusive) and 3,000,000 (inclusive)")

                ' Setting 0 notifies only if a positive bandwidth was present before.
                If _bdwdth > 0 Then DataStateChanged(EntityStateEnum.Modified, "bdwdth")
            End If

            _bdwdth = Value

        End Set

    End Property

    Public Property pattern() As String


        Get
            Return _pattern
        End Get
        Set(ByVal Value As String)
            ' Stores the text without notification or a state change, so an edit here alone is not
            ' seen as a modification.
            _pattern = Value
        End Set

    End Property

    ''' <summary>
    ''' The coefficient and phi1 setters store without a range check or notification; they only map
    ''' an empty Nullable to Nothing.
    ''' </summary>
    Public Property coefa() As Nullable(Of Single)
        Get
            Dim value As Nullable(Of Single)
            Dim obj As Object = _coefa
            If obj Is Nothing Then
                Return value
            Else
                Return CType(obj, Single)
            End If
        End Get
        Set(ByVal Value As Nullable(Of Single))

            If Value.HasValue Then
                _coefa = Value
            Else
                _coefa = Nothing
            End If

        End Set
    End Property

    Public Property coefb() As Nullable(Of Single)
        Get
            Dim value As Nullable(Of Single)
            Dim obj As Object = _coefb
            If obj Is Nothing Then
                Return value
            Else
                Return CType(obj, Single)
            End If
        End Get
        Set(ByVal Value As Nullable(Of Single))

            If Value.HasValue Then
                _coefb = Value
            Else
                _coefb = Nothing
            End If

        End Set

    End Property

    Public Property coefc() As Nullable(Of Single)
        Get
            Dim value As Nullable(Of Single)
            Dim obj As Object = _coefc
            If obj Is Nothing Then
                Return value
            Else
                Return CType(obj, Single)
            End If
        End Get
        Set(ByVal Value As Nullable(Of Single))

            If Value.HasValue Then
                _coefc = Value
            Else
                _coefc = Nothing
            End If

        End Set

    End Property

    Public Property coefd() As Nullable(Of Single)
        Get
            Dim value As Nullable(Of Single)
            Dim obj As Object = _coefd
            If obj Is Nothing Then
                Return value
            Else
                Return CType(obj, Single)
            End If
        End Get
        Set(ByVal Value As Nullable(Of Single))


            If Value.HasValue Then
                _coefd = Value
            Else
                _coefd = Nothing
            End If

        End Set


    End Property

    Public Property phi1() As Nullable(Of Single)
        Get
            Dim value As Nullable(Of Single)
            Dim obj As Object = _phi1
            If obj Is Nothing Then
                Return value
            Else
                Return CType(obj, Single)
            End If
        End Get
        Set(ByVal Value As Nullable(Of Single))

            If Value.HasValue Then
                _phi1 = Value
            Else
                _phi1 = Nothing
            End If

        End Set

    End Property

#Region "Private Function ValidateStnCls()"
    ''' <summary>
    ''' Splits a comma-separated list and returns True only when StnClsType returns "E" for every
    ''' token checked. Tokens are not trimmed, so "EP, ET" passes " ET" with its leading space.
    ''' </summary>
    Private Function ValidateStnCls(ByVal stn_cls_string As String) As Boolean

        'Valid station classes for an earth station are:
        'Earth Station – EP–Passive processing earth station; Ec–Must
        'protect in the future; EM–Must not constrain in the future; ES
        'Must protect, but not permanent; ET–Transportable earth
        'station; EB–Must protect; EV–Do not examine; ED–Do not
        'examine in the future; and EI–Emitter-Interference Link.

        'Valid Stn classes for a space station are:
        'Space Station – SN–Non aircraft stations; SA–Aircraft station;
        'SV–don’t examine; SP–passive; FL–feeder link; SR–End-to-end
        'radio reflector link; SD–data relay link; SB–telstar; SM–must not
        'constrain; Sc–must protect; SN–Network; and ST–TDRSS.

        Dim stn_cls_item As String
        ' One RefDataValidation instance serves every token lookup in this call.
        Dim validstnclass As New RefDataValidation
        Dim CurrClassType As String = ""

        'look for a comma
        Dim index As Integer = InStr(stn_cls_string, ",")

        ' Holds the text after the last comma consumed; each step below repeats the same split on
        ' it.
        Dim remaining_string As String
        Dim len As Integer

        ' InStr is 1-based. For "EP,ET" it returns 3, so Substring(0, 2) gives "EP" and
        ' Substring(3) leaves "ET" for the next step.
        If index > 0 Then
            'get the first token
            stn_cls_item = stn_cls_string.Substring(0, index - 1)
            'save rest of string 
            len = stn_cls_string.Length
            remaining_string = stn_cls_string.Substring(index)
            CurrClassType = validstnclass.StnClsType(stn_cls_item)
        Else
            'no more commas; get the last part of the string
            stn_cls_item = stn_cls_string
            CurrClassType = validstnclass.StnClsType(stn_cls_item)

            ' With no comma, the single token alone decides the result.
            If Not CurrClassType = "E" Then Return False

            Return True

        End If

        ' The first token must be of type "E" before any later token is examined.
        If Not CurrClassType = "E" Then
            Return False
        End If


        'look for another comma
        index = InStr(remaining_string, ",")


        ' Second token. If no comma remains, the rest of the string is the last token and decides
        ' the result.
        If index > 0 Then
            'get the first token
            stn_cls_item = remaining_string.Substring(0, index - 1)
            'save rest of string 
            len = remaining_string.Length
            remaining_string = remaining_string.Substring(index)
            CurrClassType = validstnclass.StnClsType(stn_cls_item)
        Else
            'no more commas; get the last part of the string
            stn_cls_item = remaining_string
            CurrClassType = validstnclass.StnClsType(stn_cls_item)
            If Not CurrClassType = "E" Then Return False
            Return True
        End If

        If Not CurrClassType = "E" Then
            Return False
        End If

        'look for another comma
        index = InStr(remaining_string, ",")


        ' Third token, handled the same way.
        If index > 0 Then
            'get the first token
            stn_cls_item = remaining_string.Substring(0, index - 1)
            'save rest of string 
            len = remaining_string.Length
            remaining_string = remaining_string.Substring(index)
            CurrClassType = validstnclass.StnClsType(stn_cls_item)
        Else
            'no more commas; get the last part of the string
            stn_cls_item = remaining_string
            CurrClassType = validstnclass.StnClsType(stn_cls_item)
            If Not CurrClassType = "E" Then Return False
            Return True
        End If

        If Not CurrClassType = "E" Then
            Return False
        End If

        'look for another comma
        index = InStr(remaining_string, ",")


        ' Fourth token. When a comma still follows it, the function reaches its end with no Return
        ' and gives the Boolean default False, so lists with more than four classes are rejected.
        If index > 0 Then
            'get the first token
            stn_cls_item = remaining_string.Substring(0, index - 1)
            'save rest of string 
            len = remaining_string.Length
            remaining_string = remaining_string.Substring(index)
            CurrClassType = validstnclass.StnClsType(stn_cls_item)
        Else
            'no more commas; get the last part of the string
            stn_cls_item = remaining_string
            CurrClassType = validstnclass.StnClsType(stn_cls_item)
            If Not CurrClassType = "E" Then Return False
            Return True
        End If


    End Function
#End Region

End Class
