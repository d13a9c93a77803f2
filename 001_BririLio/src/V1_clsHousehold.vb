''' <summary>
''' Plain holder for household details with no database access. Fields start at their type defaults:
''' 0, Nothing, False and 01/01/0001 midnight.
''' </summary>
Public Class V1_clsHousehold

    ' Private Variables
    ' ------------------
    Private intID As Integer
    ''' <summary>
    ''' The String fields from here down take whatever their setters are given, with no trimming,
    ''' length check or null guard, so " Smith ", "" and Nothing are each kept exactly as passed.
    ''' </summary>
    Private strFirst As String
    Private strSurname As String
    Private strAddress01 As String
    Private strAddress02 As String
    Private strSuburb As String
    Private strState As String
    Private strPostcode As String
    Private strCountry As String
    Private strPhone01 As String
    Private strPhone02 As String
    Private strRefSpecific As String
    Private strRefType As String
    Private strRefGeneral As String
    ''' <summary>
    ''' This field backs the Integer RefBy property, so it never goes through the String conversion
    ''' that ID uses.
    ''' </summary>
    Private intRefBy As Integer
    Private blnBlock As Boolean
    Private strStatus As String
    Private strManager As String
    Private strRating As String
    ''' <summary>
    ''' System.DateTime and Date are the same type in Visual Basic, so these fields match the Date
    ''' properties with no conversion.
    ''' </summary>
    Private datCreated As System.DateTime
    Private strCreatedBy As String
    Private datChanged As System.DateTime
    Private strChangedBy As String

    ''' <summary>Type declaration for Household record</summary>
    Public Structure Household
        ''' <summary>
        ''' ID and RefBy are Strings here, while the class keeps ID in an Integer field and exposes
        ''' RefBy as an Integer. Copying between them needs conversions.
        ''' </summary>
        Dim ID As String
        ''' <summary>
        ''' Household is a value type, so assigning one Household variable to another copies every
        ''' field, and changing the copy leaves the original unchanged.
        ''' </summary>
        Dim First As String
        Dim Surname As String
        Dim Address01 As String
        Dim Address02 As String
        Dim Suburb As String
        Dim State As String
        Dim Postcode As String
        Dim Country As String
        Dim Phone01 As String
        Dim Phone02 As String
        Dim RefSpecific As String
        Dim RefType As String
        Dim RefGeneral As String
        Dim RefBy As String
        Dim Status As String
        Dim Rating As String
        Dim Manager As String
        ''' <summary>
        ''' An unset Date field in the structure holds 01/01/0001 midnight, the same as the class's
        ''' date fields.
        ''' </summary>
        Dim CreatedDate As Date
        Dim CreatedBy As String
        Dim ChangedDate As Date
        Dim ChangedBy As String
    End Structure

    ''' <summary>
    ''' Callers build a record by creating an empty instance and then setting properties one at a
    ''' time, and no setter reads another field, so the order of those assignments does not matter.
    ''' </summary>
    Public Sub New()

    End Sub

#Region "-- Public Methods --"
    ''' <summary>
    ''' Exposes the Integer field as a String. Reading 0 gives "0". Setting "12" stores 12, setting
    ''' Nothing stores 0, and empty or non-numeric text throws InvalidCastException.
    ''' </summary>
    Public Property ID() As String
        Get
            ' Assigning to the property name sets the getter's return value, and every getter
            ' below uses this form; the Integer is converted implicitly, which works only with
            ' Option Strict Off.
            ID = intID
        End Get
        Set(ByVal Value As String)
            ' The implicit narrowing rounds numeric text to the nearest even integer, so "12.5"
            ' stores 12 and "13.5" stores 14, and text beyond the Integer range, such as
            ' "3000000000", throws OverflowException.
            intID = Value
        End Set
    End Property

    Public Property First() As String
        Get
            First = strFirst
        End Get
        Set(ByVal Value As String)
            ' Because the getter returns the stored reference, reading First straight after
            ' setting it returns the same string.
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

    Public Property Address01() As String
        Get
            Address01 = strAddress01
        End Get
        Set(ByVal Value As String)
            strAddress01 = Value
        End Set
    End Property

    Public Property Address02() As String
        Get
            Address02 = strAddress02
        End Get
        Set(ByVal Value As String)
            strAddress02 = Value
        End Set
    End Property

    Public Property Suburb() As String
        Get
            Suburb = strSuburb
        End Get
        Set(ByVal Value As String)
            strSuburb = Value
        End Set
    End Property

    Public Property State() As String
        Get
            State = strState
        End Get
        Set(ByVal Value As String)
            strState = Value
        End Set
    End Property

    Public Property Postcode() As String
        Get
            Postcode = strPostcode
        End Get
        Set(ByVal Value As String)
            strPostcode = Value
        End Set
    End Property

    Public Property Country() As String
        Get
            Country = strCountry
        End Get
        Set(ByVal Value As String)
            strCountry = Value
        End Set
    End Property

    Public Property Phone01() As String
        Get
            Phone01 = strPhone01
        End Get
        Set(ByVal Value As String)
            ' Phone numbers are kept as text, so leading zeros and spaces survive.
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

    Public Property RefSpecific() As String
        Get
            RefSpecific = strRefSpecific
        End Get
        Set(ByVal Value As String)
            strRefSpecific = Value
        End Set
    End Property

    Public Property RefType() As String
        Get
            RefType = strRefType
        End Get
        Set(ByVal Value As String)
            strRefType = Value
        End Set
    End Property

    Public Property RefGeneral() As String
        Get
            RefGeneral = strRefGeneral
        End Get
        Set(ByVal Value As String)
            strRefGeneral = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored and exposed as an Integer, unlike the String RefBy in the Household structure.
    ''' </summary>
    Public Property RefBy() As Integer
        Get
            ' Filling this property from a Household structure needs its String RefBy converted,
            ' and that conversion applies the same rounding and exceptions as the ID setter.
            RefBy = intRefBy
        End Get
        Set(ByVal Value As Integer)
            intRefBy = Value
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

    Public Property Manager() As String
        Get
            Manager = strManager
        End Get
        Set(ByVal Value As String)
            strManager = Value
        End Set
    End Property

    Public Property CreatedDate() As Date
        Get
            CreatedDate = datCreated
        End Get
        Set(ByVal Value As Date)
            ' The value is stored as given, so its DateTime Kind and any time of day are kept
            ' unchanged.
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
            ' ChangedDate is not tied to CreatedDate, so a changed date earlier than the created
            ' date is accepted.
            datChanged = Value
        End Set
    End Property

    Public Property ChangedBy() As String
        Get
            ChangedBy = strChangedBy
        End Get
        Set(ByVal Value As String)
            ' ChangedBy, like CreatedBy, is plain text, and nothing here fills it in when other
            ' properties change.
            strChangedBy = Value
        End Set
    End Property

#End Region

End Class
