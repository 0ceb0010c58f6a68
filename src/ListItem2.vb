''' <summary>
''' Pairs an Integer key with a name and a string value, and shows only the name through ToString.
''' </summary>
Public Class ListItem2
    ''' <summary>
    ''' The fields are typed Object, but the constructor and setters only ever store an Integer or a
    ''' String, so the CType casts in the getters unbox them back without conversion.
    ''' </summary>
    Private _name As Object
    Private _key As Object
    Private _value As Object

    Sub New(ByVal key As Integer, ByVal name As String, ByVal value As String)
        _key = key
        _name = name
        _value = value
    End Sub

    Public Overrides Function ToString() As String
        Return CType(_name, String)
    End Function

    Public Property Key() As Integer
        Get
            Return CType(_key, Integer)
        End Get
        Set(ByVal Value As Integer)
            _key = Value
        End Set
    End Property


    Public Property Name() As String
        Get
            Return CType(_name, String)
        End Get
        Set(ByVal Value As String)
            _name = Value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return CType(_value, String)
        End Get
        Set(ByVal Value As String)
            _value = Value
        End Set
    End Property
End Class
