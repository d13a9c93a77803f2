''' <summary>
''' Holds one row of tblUserMaster in private fields exposed as properties, loaded either by numeric
''' ID or by user name. The ID and name constructors first reset every field through InitialiseMe,
''' then set the lookup key and call a loader. The loader opens a connection through GeckoGeneral,
''' builds the query and hands it to LoadFromCommand, which fills the fields through PopulateMe and
''' then releases the reader, command, connection and helper. BusinessIDsPermitted, and
''' BusinessIDDefault through it, query tblUserBusinessPermissions again on every read.
''' SetCurrentUser replaces the shared pusrCurrent with an instance that has only an ID and a name,
''' without touching the database.
''' </summary>
Public Class GGtblUserContact

    Private GG As GeckoGeneral

    ''' <summary>
    ''' Backs the read-only UserID; it is written only by the constructors, SetCurrentUser and
    ''' PopulateMe, and the loaders read it back through UserID.
    ''' </summary>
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
    Private intTypeID As Integer
    '****************************************************'

    '****************************************************'
    '* PROPERTIES IMPLEMENTATION
    '****************************************************'

    Public ReadOnly Property UserID() As Integer
        Get
            Return intUserID
        End Get
    End Property

    Public Property UserName() As String
        Get
            Return strUserName
        End Get
        Set(ByVal Value As String)
            strUserName = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return strPassword
        End Get
        Set(ByVal Value As String)
            strPassword = Value
        End Set
    End Property

    Public Property FirstName() As String
        Get
            Return strFirstName
        End Get
        Set(ByVal Value As String)
            strFirstName = Value
        End Set
    End Property

    Public Property LastName() As String
        Get
            Return strLastName
        End Get
        Set(ByVal Value As String)
            strLastName = Value
        End Set
    End Property

    Public Property Status() As Boolean
        Get
            Return blnStatus
        End Get
        Set(ByVal Value As Boolean)
            blnStatus = Value
        End Set
    End Property

    Public Property CreateID() As Integer
        Get
            Return intCreateID
        End Get
        Set(ByVal Value As Integer)
            intCreateID = Value
        End Set
    End Property

    Public Property CreateTS() As Date
        Get
            Return dttCreateTS
        End Get
        Set(ByVal Value As Date)
            dttCreateTS = Value
        End Set
    End Property

    Public Property InactiveID() As Integer
        Get
            Return intInactiveID
        End Get
        Set(ByVal Value As Integer)
            intInactiveID = Value
        End Set
    End Property

    Public Property InactiveTS() As Date
        Get
            Return dttInactiveTS
        End Get
        Set(ByVal Value As Date)
            dttInactiveTS = Value
        End Set
    End Property

    Public Property TypeID() As Integer
        Get
            Return intTypeID
        End Get
        Set(ByVal Value As Integer)
            intTypeID = Value
        End Set
    End Property


    'Other properties
    Public ReadOnly Property ContactName() As String
        Get
            ' VB's & treats a Nothing string as empty, so "Ann" and "Lee" give "Ann Lee", and two
            ' unset names give a single space.
            Return strFirstName & " " & strLastName
        End Get
    End Property


    Public ReadOnly Property BusinessIDDefault() As Integer
        Get
            ' This takes the first ID the permissions query returns. With no permission rows the
            ' array is Nothing and the default is 0, no business.
            Dim arrBusinessIDs() As Integer = BusinessIDsPermitted
            If IsNothing(arrBusinessIDs) Then Return 0
            Return arrBusinessIDs(0)
        End Get
    End Property


    Public ReadOnly Property BusinessIDsPermitted() As Integer()
        Get

            Dim lobjDT As DataTable
            Dim lobjGG As New GeckoGeneral

            Dim larrBusinessIDs() As Integer
            Dim intIndex As Integer = 0

            ' The ID is an Integer, so only its decimal text is appended, e.g. 42 gives "WHERE
            ' ubpUserID = 42"; an unloaded user (ID 0) queries for user 0.
            Dim lstrSQL As String = "SELECT ubpBusinessID " & _
                                    "From tblUserBusinessPermissions " & _
                                   "WHERE ubpUserID = " & intUserID.ToString

            ' There is no ORDER BY, so the server's row order decides which ID BusinessIDDefault
            ' picks.
            lobjDT = lobjGG.GetDataTable(lstrSQL)

            For Each ldrRow As DataRow In lobjDT.Rows

                ' The array grows by one slot per row (sizes 1, 2, 3 for three rows), and Preserve
                ' copies the earlier values each time; with no rows it is never dimensioned and
                ' stays Nothing.
                ReDim Preserve larrBusinessIDs(intIndex)
                larrBusinessIDs(intIndex) = ldrRow.Item(0)
                intIndex += 1

            Next

            Return larrBusinessIDs

        End Get

    End Property

    Public ReadOnly Property IsAdmin() As Boolean

        Get

            ' Admin rights come only from the ID being 1, with no database check, so a failed load
            ' (ID 0) is never admin.
            If intUserID = 1 Then
                Return True
            Else
                Return False
            End If

        End Get

    End Property

    '****************************************************'

    '****************************************************'
    '* CONSTRUCTORS IMPLEMENTATION
    '****************************************************'

    Public Sub New()
        ' No database access here; every field keeps its default and GG stays Nothing.
        InitialiseMe()
    End Sub

    ''' <summary>
    ''' Sets Gecko's current user for a program that uses Gecko's forms with its own users (BririLio).
    ''' </summary>
    Public Shared Sub SetCurrentUser(ByVal UserID As Integer, ByVal UserName As String)
        ' Password, names, status and dates stay at their defaults on this instance, but
        ' BusinessIDsPermitted still queries by the given ID.
        pusrCurrent = New GGtblUserContact
        pusrCurrent.intUserID = UserID
        pusrCurrent.strUserName = UserName
    End Sub

    Public Sub New(ByVal UserID As Integer)
        GG = New GeckoGeneral

        ' InitialiseMe must run before the key is set, since it would otherwise wipe the ID back
        ' to 0 before LoadByUserID reads it.
        InitialiseMe()
        intUserID = UserID

        LoadByUserID()

    End Sub

    Public Sub New(ByVal UserName As String)

        GG = New GeckoGeneral
        InitialiseMe()
        strUserName = UserName
        ' After a miss LoadFromCommand resets every field, so UserName reads Nothing and UserID
        ' reads 0 even though a name was passed in.
        LoadByUsername()

    End Sub
    '****************************************************'

    Private Sub InitialiseMe()

        ' Assigning Nothing to value types gives their defaults: 0 for the Integers, False for the
        ' Boolean and Date.MinValue for the dates; the strings become Nothing.
        intUserID = Nothing
        strUserName = Nothing
        strPassword = Nothing
        strFirstName = Nothing
        strLastName = Nothing
        blnStatus = Nothing
        intCreateID = Nothing
        dttCreateTS = Nothing
        intInactiveID = Nothing
        dttInactiveTS = Nothing
        intTypeID = Nothing

    End Sub

    '****************************************************'
    '* LOADING AND UNLOADING
    '****************************************************'

    Private Sub LoadByUserID()

        Dim lcmdUser As SqlClient.SqlCommand
        Dim lconUser As SqlClient.SqlConnection
        Dim lstrSQL As String

        Dim lobjGG As New GeckoGeneral
        Dim lstrServerName As String = ""

        With lobjGG

            ' When the connection fails the errors are shown and the method returns, leaving the
            ' constructor's ID in place and every other field at its default.
            If Not .ConnectToDatabase(lconUser, lstrServerName) Then
                MsgBox(lobjGG.ErrorsAll)
                Exit Sub
            End If

            ' Unlike the name lookup, this does not filter on usrStatus, so an inactive user still
            ' loads by ID.
            lstrSQL = "SELECT * " & _
                      "FROM tblUserMaster (NOLOCK) " & _
                      "WHERE UsrID = " & CStr(UserID) & " "

            lcmdUser = New SqlClient.SqlCommand(lstrSQL, lconUser)
            LoadFromCommand(lcmdUser, lobjGG)

        End With

    End Sub

    Private Sub LoadByUsername()

        Dim lcmdUser As SqlClient.SqlCommand
        Dim lconUser As SqlClient.SqlConnection
        Dim lstrSQL As String

        Dim lobjGG As New GeckoGeneral
        Dim lstrServerName As String = ""

        With lobjGG

            If Not .ConnectToDatabase(lconUser, lstrServerName) Then
                MsgBox(lobjGG.ErrorsAll)
                Exit Sub
            End If

            ' Only rows with usrStatus = 1 match, so an inactive user name loads nothing.
            lstrSQL = "SELECT * " & _
                      "FROM tblUserMaster (NOLOCK) " & _
                      "WHERE usrUserName = @UserName " & _
                        "AND usrStatus = 1"

            lcmdUser = New SqlClient.SqlCommand(lstrSQL, lconUser)
            ' A Nothing name is sent as DBNull; under default ANSI null handling "= NULL" matches
            ' no row, so the fields end up reset.
            lcmdUser.Parameters.AddWithValue("@UserName", If(UserName, CObj(DBNull.Value)))
            LoadFromCommand(lcmdUser, lobjGG)

        End With

    End Sub

    ''' <summary>
    ''' Reads the first row into the fields, or resets every field when there is none, and then
    ''' releases the command, its connection and the helper.
    ''' </summary>
    Private Sub LoadFromCommand(ByVal lcmdUser As SqlClient.SqlCommand, ByVal lobjGG As GeckoGeneral)

        Dim lrdoReader As SqlClient.SqlDataReader = Nothing
        Try
            lrdoReader = lcmdUser.ExecuteReader()

            ' HasRows only reports that a row exists; PopulateMe still has to call Read to move
            ' onto it.
            If lrdoReader.HasRows Then
                PopulateMe(lrdoReader)
            Else
                InitialiseMe()
            End If

        Finally
            If lrdoReader IsNot Nothing Then lrdoReader.Close()
            ' These steps run even when ExecuteReader throws, and the exception still propagates
            ' once cleanup is done.
            lcmdUser.Connection.Close()
            lcmdUser.Connection.Dispose()
            lcmdUser.Dispose()
            lobjGG.Dispose()
        End Try

    End Sub

    Private Sub PopulateMe(ByVal dr As SqlClient.SqlDataReader)

        ' Only the first row is read, so if several active rows share a user name, whichever the
        ' server returns first is loaded.
        If dr.Read Then

            ' A DBNull column leaves the field at its InitialiseMe default. Other values are
            ' converted to the field's type, and the string columns are trimmed, so "  bob "
            ' becomes "bob".
            If Not IsDBNull(dr.Item("usrID")) Then intUserID = dr.Item("UsrID")
            If Not IsDBNull(dr.Item("usrUserName")) Then strUserName = dr.Item("usrUserName").ToString.Trim
            If Not IsDBNull(dr.Item("usrPassword")) Then strPassword = dr.Item("usrPassword").ToString.Trim
            If Not IsDBNull(dr.Item("usrFirstName")) Then strFirstName = dr.Item("usrFirstName").ToString.Trim
            If Not IsDBNull(dr.Item("usrLastName")) Then strLastName = dr.Item("usrLastName").ToString.Trim
            If Not IsDBNull(dr.Item("usrStatus")) Then blnStatus = dr.Item("usrStatus")
            If Not IsDBNull(dr.Item("usrCreateID")) Then intCreateID = dr.Item("usrCreateID")
            If Not IsDBNull(dr.Item("usrCreateTS")) Then dttCreateTS = dr.Item("usrCreateTS")
            If Not IsDBNull(dr.Item("usrInactiveID")) Then intInactiveID = dr.Item("usrInactiveID")
            If Not IsDBNull(dr.Item("usrInactiveTS")) Then dttInactiveTS = dr.Item("usrInactiveTS")
            If Not IsDBNull(dr.Item("usrTypeID")) Then intTypeID = dr.Item("usrTypeID")

        End If

    End Sub

End Class
