''' <summary>
''' Holds one antenna pattern record: an integer id, a pattern string and five optional numeric
''' values (coefa to coefd and phi1) kept as Object. The constructor turns DBNull.Value into
''' Nothing, so a null read from a database row later reads back as an empty Nullable(Of Single).
''' The five optional-value properties convert between the stored Object and Nullable(Of Single) on
''' every get and set.
''' </summary>
Public Class AntPattern
    Private _pattern_id As Int32
    Private _pattern As String
    ''' <summary>
    ''' Stored as Object rather than Single so each field can hold either Nothing or the value
    ''' exactly as the caller passed it, with conversion to Single left until the property is read.
    ''' </summary>
    Private _coefa As Object
    Private _coefb As Object
    Private _coefc As Object
    Private _coefd As Object
    Private _phi1 As Object

    Sub New(ByVal pattern_id As Int32, ByVal pattern As String, ByVal coefa As Object, ByVal coefb As Object, ByVal coefc As Object, ByVal coefd As Object, ByVal phi1 As Object)
        _pattern_id = pattern_id
        _pattern = pattern
        ' Mapping DBNull to Nothing matters because the getters only test Is Nothing, so a DBNull
        ' kept here would not read back as empty.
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

    Property pattern_id() As Int32
        Get
            Return _pattern_id
        End Get
        Set(ByVal Value As Int32)
            _pattern_id = Value
        End Set
    End Property

    Property pattern() As String
        Get
            Return _pattern
        End Get
        Set(ByVal Value As String)
            _pattern = Value
        End Set
    End Property

    Property coefa() As Nullable(Of Single)
        Get
            ' Returns an empty Nullable when nothing was stored; otherwise the boxed value is
            ' converted to Single on return.
            If _coefa Is Nothing Then
                Return Nothing
            Else
                Return _coefa
            End If
        End Get
        Set(ByVal value As Nullable(Of Single))
            ' An empty Nullable compares Is Nothing, so clearing the property stores Nothing and
            ' the getter reports it as empty again.
            If value Is Nothing Then
                _coefa = Nothing
            Else
                _coefa = value
            End If
        End Set
    End Property

    Property coefb() As Nullable(Of Single)
        Get
            If _coefb Is Nothing Then
                Return Nothing
            Else
                Return _coefb
            End If
        End Get
        Set(ByVal value As Nullable(Of Single))
            If value Is Nothing Then
                _coefb = Nothing
            Else
                _coefb = value
            End If
        End Set
    End Property

    Property coefc() As Nullable(Of Single)
        Get
            If _coefc Is Nothing Then
                Return Nothing
            Else
                Return _coefc
            End If
        End Get
        Set(ByVal value As Nullable(Of Single))
            If value Is Nothing Then
                _coefc = Nothing
            Else
                _coefc = value
            End If
        End Set
    End Property

    Property coefd() As Nullable(Of Single)
        Get
            If _coefd Is Nothing Then
                Return Nothing
            Else
                Return _coefd
            End If
        End Get
        Set(ByVal value As Nullable(Of Single))
            If value Is Nothing Then
                _coefd = Nothing
            Else
                _coefd = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' phi1 follows the same Nothing and empty-Nullable handling as the four coefficients above.
    ''' </summary>
    Property phi1() As Nullable(Of Single)
        Get
            If _phi1 Is Nothing Then
                Return Nothing
            Else
                Return _phi1
            End If
        End Get
        Set(ByVal value As Nullable(Of Single))
            If value Is Nothing Then
                _phi1 = Nothing
            Else
                _phi1 = value
            End If
        End Set
    End Property

End Class
