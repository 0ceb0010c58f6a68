''' <summary>
''' Holds one selectable item's identity, display text and catalog figures (list, base and net
''' prices, six price adjustments, cubes, weight, seats, run time, group and finished-good flags,
''' UOMID and order multiplier) as plain read/write state. Several constructors each fill a
''' different subset of fields. Any field a constructor skips keeps its declared default of zero,
''' False or an empty description. Properties read and write the fields directly, with no checks and
''' no derived values. ToString joins the name with the description when there is one.
''' </summary>
Public Class ListItem

    ''' <summary>
    ''' ID and Name have no initializer, so they stay Nothing after the parameterless constructor
    ''' until they are assigned.
    ''' </summary>
    Private mID As String
    Private mName As String
    ''' <summary>
    ''' Price is filled from Price or ListPrice depending on the constructor. BasePrice, the six
    ''' adjustments and NetPrice are set only by the long constructor or by their properties. This
    ''' class never derives NetPrice from the others.
    ''' </summary>
    Private mPrice As Double = 0.0
    Private mBasePrice As Double = 0.0
    Private mPriceAdj1 As Double = 0.0
    Private mPriceAdj2 As Double = 0.0
    Private mPriceAdj3 As Double = 0.0
    Private mPriceAdj4 As Double = 0.0
    Private mPriceAdj5 As Double = 0.0
    Private mPriceAdj6 As Double = 0.0
    Private mNetPrice As Double = 0.0
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so ToString shows the bare name when no
    ''' description is given.
    ''' </summary>
    Private mDesc As String = ""
    Private mCubes As Double = 0.0
    Private mWeight As Double = 0.0
    Private mSeats As Double = 0.0
    ''' <summary>
    ''' RunTime is a Long while Seats, Cubes and Weight are Double; only the two constructors that
    ''' take RunTime set it.
    ''' </summary>
    Private mRunTime As Long = 0
    Private mIsGroup As Boolean = False
    Private mGroupID As Long = 0
    Private mFinishedGood As Boolean = False
    ''' <summary>
    ''' UOMID and OrderMultiplier are set only by the nine-argument constructor or by their
    ''' properties.
    ''' </summary>
    Private mUOMID As Long = 0
    Private mOrderMultiplier As Double = 0.0

    ''' <summary>
    ''' Leaves every other field at its default; for example, New("7", "Desk") gives Price 0.0 and
    ''' ToString "Desk".
    ''' </summary>
    Public Sub New(ByVal ID As String, ByVal Name As String)
        mID = ID
        mName = Name
    End Sub

    Public Sub New(ByVal ID As String, ByVal Name As String, ByVal Desc As String)
        mID = ID
        mName = Name
        mDesc = Desc
    End Sub

    ''' <summary>
    ''' Takes Weight before Cubes, the reverse of the constructor that takes RunTime, so callers
    ''' must match the argument order of the overload they pick.
    ''' </summary>
    Public Sub New(ByVal ID As String, ByVal Name As String, ByVal Desc As String, ByVal Price As Double, ByVal Weight As Double, ByVal Cubes As Double, ByVal FinishedGood As Boolean, ByVal UOMID As Long, ByVal OrderMultiplier As Double)
        mID = ID
        mName = Name
        mDesc = Desc
        mPrice = Price
        mWeight = Weight
        mCubes = Cubes
        mFinishedGood = FinishedGood
        mUOMID = UOMID
        mOrderMultiplier = OrderMultiplier
    End Sub

    ''' <summary>
    ''' ListPrice is stored in the same field the Price property reads. NetPrice arrives already
    ''' computed and is kept exactly as given.
    ''' </summary>
    Public Sub New(ByVal ID As String, ByVal Name As String, ByVal Desc As String, _
    ByVal ListPrice As Double, ByVal BasePrice As Double, ByVal PriceAdj1 As Double, ByVal PriceAdj2 As Double, _
    ByVal PriceAdj3 As Double, ByVal PriceAdj4 As Double, ByVal PriceAdj5 As Double, ByVal PriceAdj6 As Double, _
    ByVal NetPrice As Double, ByVal Cubes As Double, ByVal Weight As Double, ByVal Seats As Double, _
    ByVal IsGroup As Boolean, ByVal GroupID As Long)

        mID = ID
        mName = Name
        mDesc = Desc
        mPrice = ListPrice
        mBasePrice = BasePrice
        mPriceAdj1 = PriceAdj1
        mPriceAdj2 = PriceAdj2
        mPriceAdj3 = PriceAdj3
        mPriceAdj4 = PriceAdj4
        mPriceAdj5 = PriceAdj5
        mPriceAdj6 = PriceAdj6
        mNetPrice = NetPrice
        mCubes = Cubes
        mWeight = Weight
        mSeats = Seats
        mIsGroup = IsGroup
        mGroupID = GroupID
    End Sub

    ''' <summary>
    ''' Cubes comes before Weight here. BasePrice, the adjustments, NetPrice and the group fields
    ''' stay zero or False.
    ''' </summary>
    Public Sub New(ByVal ID As String, ByVal Name As String, ByVal Desc As String, ByVal Price As Double, ByVal Cubes As Double, _
                    ByVal Weight As Double, ByVal Seats As Double, ByVal RunTime As Long)
        mID = ID
        mName = Name
        mDesc = Desc
        mPrice = Price
        mCubes = Cubes
        mWeight = Weight
        mSeats = Seats
        mRunTime = RunTime
    End Sub

    ''' <summary>
    ''' Sets only identity, description and run time, so every price, size and group field keeps its
    ''' default.
    ''' </summary>
    Public Sub New(ByVal ID As String, ByVal Name As String, ByVal Desc As String, ByVal RunTime As Long)
        mID = ID
        mName = Name
        mDesc = Desc
        mRunTime = RunTime
    End Sub

    ''' <summary>
    ''' Leaves ID and Name as Nothing and every number at zero; values can then be assigned through
    ''' the properties.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every property below passes straight through to its field with no validation, so negative
    ''' prices or weights are kept as given.
    ''' </summary>
    Public Property ID() As String
        Get
            Return mID
        End Get
        Set(ByVal Value As String)
            mID = Value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return mName
        End Get
        Set(ByVal Value As String)
            mName = Value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return mDesc
        End Get
        Set(ByVal Value As String)
            mDesc = Value
        End Set
    End Property
    ''' <summary>
    ''' Backed by the same field the long constructor fills from ListPrice.
    ''' </summary>
    Public Property Price() As Double
        Get
            Return mPrice
        End Get
        Set(ByVal Value As Double)
            mPrice = Value
        End Set
    End Property
    Public Property BasePrice() As Double
        Get
            Return mBasePrice
        End Get
        Set(ByVal Value As Double)
            mBasePrice = Value
        End Set
    End Property
    Public Property PriceAdj1() As Double
        Get
            Return mPriceAdj1
        End Get
        Set(ByVal Value As Double)
            mPriceAdj1 = Value
        End Set
    End Property
    Public Property PriceAdj2() As Double
        Get
            Return mPriceAdj2
        End Get
        Set(ByVal Value As Double)
            mPriceAdj2 = Value
        End Set
    End Property
    Public Property PriceAdj3() As Double
        Get
            Return mPriceAdj3
        End Get
        Set(ByVal Value As Double)
            mPriceAdj3 = Value
        End Set
    End Property
    Public Property PriceAdj4() As Double
        Get
            Return mPriceAdj4
        End Get
        Set(ByVal Value As Double)
            mPriceAdj4 = Value
        End Set
    End Property
    Public Property PriceAdj5() As Double
        Get
            Return mPriceAdj5
        End Get
        Set(ByVal Value As Double)
            mPriceAdj5 = Value
        End Set
    End Property
    Public Property PriceAdj6() As Double
        Get
            Return mPriceAdj6
        End Get
        Set(ByVal Value As Double)
            mPriceAdj6 = Value
        End Set
    End Property
    Public Property NetPrice() As Double
        Get
            Return mNetPrice
        End Get
        Set(ByVal Value As Double)
            mNetPrice = Value
        End Set
    End Property
    Public Property Cubes() As Double
        Get
            Return mCubes
        End Get
        Set(ByVal Value As Double)
            mCubes = Value
        End Set
    End Property
    Public Property Weight() As Double
        Get
            Return mWeight
        End Get
        Set(ByVal Value As Double)
            mWeight = Value
        End Set
    End Property
    Public Property Seats() As Double
        Get
            Return mSeats
        End Get
        Set(ByVal Value As Double)
            mSeats = Value
        End Set
    End Property
    Public Property RunTime() As Long
        Get
            Return mRunTime
        End Get
        Set(ByVal Value As Long)
            mRunTime = Value
        End Set
    End Property

    Public Property IsGroup() As Boolean
        Get
            Return mIsGroup
        End Get
        Set(ByVal Value As Boolean)
            mIsGroup = Value
        End Set
    End Property

    Public Property GroupID() As Long
        Get
            Return mGroupID
        End Get
        Set(ByVal Value As Long)
            mGroupID = Value
        End Set
    End Property

    Public Property UOMID() As Long
        Get
            Return mUOMID
        End Get
        Set(ByVal Value As Long)
            mUOMID = Value
        End Set
    End Property

    Public Property OrderMultiplier() As Double
        Get
            Return mOrderMultiplier
        End Get
        Set(ByVal Value As Double)
            mOrderMultiplier = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposed as IsFinishedGood, although the field is mFinishedGood.
    ''' </summary>
    Public Property IsFinishedGood() As Boolean
        Get
            Return mFinishedGood
        End Get
        Set(ByVal Value As Boolean)
            mFinishedGood = Value
        End Set
    End Property

    ''' <summary>
    ''' In Visual Basic a Nothing string compares equal to "", so a missing description also returns
    ''' just the name. Otherwise two spaces separate the parts; for example, Name "Desk" with Desc
    ''' "Oak" gives "Desk  (Oak)".
    ''' </summary>
    Public Overrides Function ToString() As String
        If (mDesc = "") Then
            Return mName
        Else
            Return mName + "  (" + mDesc + ")"
        End If
    End Function

    ''' <summary>
    ''' Appends one space at a time until the length reaches l; a string already at least l long
    ''' comes back unchanged.
    ''' </summary>
    Private Function PadRight(ByVal s As String, ByVal l As Long) As String
        Do While s.Length < l
            s = s + " "
        Loop
        Return s
    End Function
End Class
