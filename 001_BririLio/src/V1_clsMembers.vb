''' <summary>
''' Holds one member record in private fields and exposes each through a read/write property that
''' stores and returns the value unchanged, with no checks or conversions. The nested Member
''' structure carries the same fields as one value, but nothing here copies between the structure
''' and the properties, so callers must do that themselves. Its ID is a String while the class's ID
''' is an Integer, so such copying needs an explicit conversion. No method here loads or saves the
''' record.
''' </summary>
Public Class V1_clsMembers

    ' Private Variables
    Private intID As Integer
    Private intHousehold As Integer
    Private intMemberID As Integer
    Private strTitle As String
    Private strFirst As String
    Private strSurname As String
    ''' <summary>
    ''' Date fields start at Date's default (midnight, 1 January of year 1) until a value is
    ''' assigned, so an unset date cannot be told apart from a real one by type alone.
    ''' </summary>
    Private datDOB As System.DateTime
    Private strSex As String
    Private strNationality As String
    Private strPhone01 As String
    Private strPhone02 As String
    Private strEmail As String
    Private strOccupation As String
    Private strStatus As String
    Private strRating As String
    ''' <summary>
    ''' Starts as False until set.
    ''' </summary>
    Private blnBlock As Boolean
    Private strMedicalNotes As String
    Private strContactName As String
    Private strContactPhone As String
    Private datCreated As System.DateTime
    Private strCreatedBy As String
    Private datChanged As System.DateTime
    Private strChangedBy As String

    ''' <summary>Type declaration for Member record</summary>
    Public Structure Member
        ''' <summary>
        ''' This field is a String, unlike the Integer ID property, so a value such as 42 must be
        ''' turned into the text "42" when copied across.
        ''' </summary>
        Dim ID As String
        Dim Household As Integer
        Dim MemberID As Integer
        Dim Title As String
        Dim First As String
        Dim Surname As String
        Dim DOB As Date
        Dim Sex As String
        Dim Nationality As String
        Dim Phone01 As String
        Dim Phone02 As String
        Dim Email As String
        Dim Occupation As String
        Dim Block As Boolean
        Dim Status As String
        Dim Rating As String
        Dim MedicalNotes As String
        Dim ContactName As String
        Dim ContactPhone As String
        Dim CreatedDate As Date
        Dim CreatedBy As String
        Dim ChangedDate As Date
        Dim ChangedBy As String
    End Structure

    ''' <summary>
    ''' Does nothing beyond default construction, so strings begin as Nothing, integers as 0 and
    ''' Booleans as False; callers that need empty strings rather than Nothing must set them.
    ''' </summary>
    Public Sub New()
    End Sub

#Region "-- Public Methods --"
    ''' <summary>
    ''' The setter accepts any integer, including 0 or negatives, since nothing here checks it.
    ''' </summary>
    Public Property ID() As Integer
        Get
            ID = intID
        End Get
        Set(ByVal Value As Integer)
            intID = Value
        End Set
    End Property

    Public Property Household() As Integer
        Get
            Household = intHousehold
        End Get
        Set(ByVal Value As Integer)
            intHousehold = Value
        End Set
    End Property

    Public Property MemberID() As Integer
        Get
            MemberID = intMemberID
        End Get
        Set(ByVal Value As Integer)
            intMemberID = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Title = strTitle
        End Get
        Set(ByVal Value As String)
            strTitle = Value
        End Set
    End Property

    Public Property First() As String
        Get
            First = strFirst
        End Get
        Set(ByVal Value As String)
            strFirst = Value
        End Set
    End Property

    Public Property Surname() As String
        Get
            Surname = strSurname
        End Get
        Set(ByVal Value As String)
            strSurname = Value
        End Set
    End Property

    Public Property DOB() As Date
        Get
            DOB = datDOB
        End Get
        Set(ByVal Value As Date)
            datDOB = Value
        End Set
    End Property

    Public Property Sex() As String
        Get
            Sex = strSex
        End Get
        Set(ByVal Value As String)
            strSex = Value
        End Set
    End Property

    Public Property Status() As String
        Get
            Status = strStatus
        End Get
        Set(ByVal Value As String)
            strStatus = Value
        End Set
    End Property

    Public Property Rating() As String
        Get
            Rating = strRating
        End Get
        Set(ByVal Value As String)
            strRating = Value
        End Set
    End Property

    Public Property Nationality() As String
        Get
            Nationality = strNationality
        End Get
        Set(ByVal Value As String)
            strNationality = Value
        End Set
    End Property

    Public Property Phone01() As String
        Get
            Phone01 = strPhone01
        End Get
        Set(ByVal Value As String)
            strPhone01 = Value
        End Set
    End Property

    Public Property Phone02() As String
        Get
            Phone02 = strPhone02
        End Get
        Set(ByVal Value As String)
            strPhone02 = Value
        End Set
    End Property

    Public Property Email() As String
        Get
            Email = strEmail
        End Get
        Set(ByVal Value As String)
            strEmail = Value
        End Set
    End Property

    Public Property Occupation() As String
        Get
            Occupation = strOccupation
        End Get
        Set(ByVal Value As String)
            strOccupation = Value
        End Set
    End Property

    Public Property Block() As Boolean
        Get
            Block = blnBlock
        End Get
        Set(ByVal Value As Boolean)
            blnBlock = Value
        End Set
    End Property

    Public Property MedicalNotes() As String
        Get
            MedicalNotes = strMedicalNotes
        End Get
        Set(ByVal Value As String)
            strMedicalNotes = Value
        End Set
    End Property

    Public Property ContactName() As String
        Get
            ContactName = strContactName
        End Get
        Set(ByVal Value As String)
            strContactName = Value
        End Set
    End Property

    Public Property ContactPhone() As String
        Get
            ContactPhone = strContactPhone
        End Get
        Set(ByVal Value As String)
            strContactPhone = Value
        End Set
    End Property

    ''' <summary>
    ''' The creation and change stamps are plain settable values; nothing in this class fills them
    ''' in when other properties change.
    ''' </summary>
    Public Property CreatedDate() As Date
        Get
            CreatedDate = datCreated
        End Get
        Set(ByVal Value As Date)
            datCreated = Value
        End Set
    End Property

    Public Property CreatedBy() As String
        Get
            CreatedBy = strCreatedBy
        End Get
        Set(ByVal Value As String)
            strCreatedBy = Value
        End Set
    End Property

    Public Property ChangedDate() As Date
        Get
            ChangedDate = datChanged
        End Get
        Set(ByVal Value As Date)
            datChanged = Value
        End Set
    End Property

    Public Property ChangedBy() As String
        Get
            ChangedBy = strChangedBy
        End Get
        Set(ByVal Value As String)
            strChangedBy = Value
        End Set
    End Property

#End Region

End Class
