''' <summary>
''' Holds one row of tblUserMaster. The id and user name constructors load that row at once. When no
''' row matches, every field is left in the empty state set by InitialiseMe.
''' </summary>
Public Class SoldadexUserContact
    ' Declarations
    Private SoldadexGen As ElrotraGeneral

    ' Properties
    Private intUserID As Integer
    Private strUserName As String
    Private strPassword As String
    Private strFirstName As String
    Private strLastName As String
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date

    ' -----------------
    ' Access methods
    ' -----------------

    ' Read Only properties
    Public ReadOnly Property UserID() As Integer
        Get
            Return intUserID
        End Get
    End Property

    ' Read/Write Properties
    Public Property UserName() As String
        Get
            Return strUserName
        End Get
        Set(value As String)
            strUserName = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return strPassword
        End Get
        Set(value As String)
            strPassword = value
        End Set
    End Property

    Public Property FirstName() As String
        Get
            Return strFirstName
        End Get
        Set(value As String)
            strFirstName = value
        End Set
    End Property

    Public Property LastName() As String
        Get
            Return strLastName
        End Get
        Set(value As String)
            strLastName = value
        End Set
    End Property

    Public Property Status() As Boolean
        Get
            Return blnStatus
        End Get
        Set(value As Boolean)
            blnStatus = value
        End Set
    End Property

    Public Property CreateID() As Integer
        Get
            Return intCreateID
        End Get
        Set(value As Integer)
            intCreateID = value
        End Set
    End Property

    Public Property CreateTS() As Date
        Get
            Return dttCreateTS
        End Get
        Set(value As Date)
            dttCreateTS = value
        End Set
    End Property

    Public Property InactiveID() As Integer
        Get
            Return intInactiveID
        End Get
        Set(value As Integer)
            intInactiveID = value
        End Set
    End Property

    Public Property InactiveTS() As Date
        Get
            Return dttInactiveTS
        End Get
        Set(value As Date)
            dttInactiveTS = value
        End Set
    End Property

    ''' <summary>
    ''' Joins the names with one space, so "Ann" and "Lee" give "Ann Lee". With both names unset the
    ''' result is a single space, because concatenating Nothing adds an empty string.
    ''' </summary>
    Public ReadOnly Property ContactName() As String
        Get
            Return strFirstName & " " & strLastName
        End Get
    End Property

    ' ------------------
    ' Constructors
    ' ------------------
    Public Sub New()
        ' Default constructor - initialise with default values
        InitialiseMe()
    End Sub

    Public Sub New(ByVal UserID As Integer)
        ' on creation of object - populate object from the users record of passed ID
        SoldadexGen = New ElrotraGeneral
        ' The clear must run before the id is stored, or it would reset the id to 0 before
        ' LoadByUserID reads it.
        InitialiseMe()
        ' LoadByUserID builds its query from the UserID property, so the id has to be set first.
        intUserID = UserID
        LoadByUserID()
    End Sub

    Public Sub New(ByVal UserName As String)
        ' on creation of object - populate object from users record of passed username
        SoldadexGen = New ElrotraGeneral
        ' Same order as the id constructor: clear first, then set the name that LoadByUsername
        ' reads through UserName.
        InitialiseMe()
        strUserName = UserName
        LoadByUsername()
    End Sub

    ' ------------------
    ' Methods
    ' ------------------

    Private Sub InitialiseMe()
        ' Clears all object variables and initialises them to an empty state

        intUserID = 0
        ' Strings go back to Nothing rather than "", so callers must allow for Nothing on an
        ' unloaded object.
        strUserName = Nothing
        strPassword = Nothing
        strFirstName = Nothing
        strLastName = Nothing
        blnStatus = False
        intCreateID = 0
        ' Nothing for a Date is 01/01/0001 midnight, not a null, so an unset timestamp reads as
        ' that value.
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing

    End Sub

    Private Sub LoadByUserID()
        ' attempt to populate this object by reading an existing record from the table

        ' Declarations
        Dim sdr As SqlClient.SqlDataReader
        Dim strSQL As String
        Dim cmd As SqlClient.SqlCommand
        Dim SoldadexGen As New ElrotraGeneral
        Dim cnn As SqlClient.SqlConnection

        ' Connect to to database and get a reader
        ' ---------------------------------------
        cnn = SoldadexGen.ConnectToDatabase
        strSQL = "SELECT * FROM tblUserMaster (NOLOCK) WHERE UsrID = " & UserID & " "
        cmd = New SqlClient.SqlCommand(strSQL, cnn)
        sdr = cmd.ExecuteReader

        ' Populate object if rows exist, else initialise properties
        ' ---------------------------------------------------------
        If sdr.HasRows Then
            PopulateMe(sdr)
        Else
            ' No matching row also resets UserID to 0, even when the constructor was given a
            ' non-zero id. Callers can test UserID = 0 to detect a missing user.
            InitialiseMe()
        End If

        ' Close all connections
        ' ----------------
        sdr.Close()
        cmd.Dispose()
        cnn.Close()
        cnn.Dispose()
        SoldadexGen.Dispose()

    End Sub

    Private Sub LoadByUsername()
        ' attempt to populate this object by reading an existing record from the table

        ' Declarations
        Dim sdr As SqlClient.SqlDataReader
        Dim strSQL As String
        Dim cmd As SqlClient.SqlCommand
        Dim SoldadexGen As New ElrotraGeneral
        Dim cnn As SqlClient.SqlConnection

        ' Connect to to database and get a reader
        ' ---------------------------------------
        cnn = SoldadexGen.ConnectToDatabase
        ' Only accounts with usrStatus = 1 match by user name. The id lookup does not filter on
        ' status.
        strSQL = "SELECT * FROM tblUserMaster (NOLOCK) WHERE usrUserName = @UserName AND usrStatus = 1"
        cmd = New SqlClient.SqlCommand(strSQL, cnn)
        ' A Nothing user name is sent as "", so the parameter always carries a string value.
        cmd.Parameters.AddWithValue("@UserName", If(UserName, ""))
        sdr = cmd.ExecuteReader

        ' Populate object if rows exist, else initialise properties
        ' ---------------------------------------------------------
        If sdr.HasRows Then
            PopulateMe(sdr)
        Else
            InitialiseMe()
        End If

        ' Close all connections
        ' ----------------
        sdr.Close()
        cmd.Dispose()
        cnn.Close()
        cnn.Dispose()
        SoldadexGen.Dispose()

    End Sub

    ''' <summary>
    ''' Reads only the first row. Any column that is DBNull keeps its initialised value. Text
    ''' columns are trimmed, so trailing padding from fixed-width columns is removed.
    ''' </summary>
    Private Sub PopulateMe(ByVal dr As SqlClient.SqlDataReader)
        ' populate object variables from SQLdata reader object

        ' check if we have records to show
        If dr.Read Then
            ' Load properties based on values returned in datareader
            ' -------------------------------------------------------

            ' UserID
            If Not IsDBNull(dr("usrID")) Then
                intUserID = dr("UsrID")
            End If

            ' UserName
            If Not IsDBNull(dr("usrUserName")) Then
                strUserName = dr("usrUserName").ToString.Trim
            End If

            ' Password
            If Not IsDBNull(dr("usrPassword")) Then
                strPassword = dr("usrPassword").ToString.Trim
            End If

            ' FirstName
            If Not IsDBNull(dr("usrFirstName")) Then
                strFirstName = dr("usrFirstName").ToString.Trim
            End If

            ' LastName
            If Not IsDBNull(dr("usrLastName")) Then
                strLastName = dr("usrLastName").ToString.Trim
            End If

            ' Status
            If Not IsDBNull(dr("usrStatus")) Then
                blnStatus = dr("usrStatus")
            End If

            ' CreateID
            If Not IsDBNull(dr("usrCreateID")) Then
                intCreateID = dr("usrCreateID")
            End If

            ' CreateTS
            If Not IsDBNull(dr("usrCreateTS")) Then
                dttCreateTS = dr("usrCreateTS")
            End If

            ' InactiveID
            If Not IsDBNull(dr("usrInactiveID")) Then
                intInactiveID = dr("usrInactiveID")
            End If

            ' InactiveTS
            If Not IsDBNull(dr("usrInactiveTS")) Then
                dttInactiveTS = dr("usrInactiveTS")
            End If

        End If

    End Sub

End Class
