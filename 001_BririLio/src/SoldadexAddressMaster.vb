' Represents one row of tblAddressMaster. The constructor that takes an ID loads the row into
' private fields, callers change it through the properties, and Save then inserts it or updates it
' by AdrID. AddToContact writes a tblContactAddress row that links the current AdrID to a contact,
' so it needs a saved or loaded address first. All database work goes through the ElrotraGeneral
' helper held in SoldadexGen, which supplies connections and date text, and AddNew and
' UpdateRecord dispose that helper when they finish. Only AddNew records failures in Errors; the
' other database methods let exceptions reach the caller.
Imports System.Data.SqlClient

Public Class SoldadexAddressMaster

    'Master class used to create connections to the database
    Private SoldadexGen As ElrotraGeneral
    ''' <summary>
    ''' Holds the messages added by AddToErrors, one per element in the order they were added; it is
    ''' Nothing until the first one.
    ''' </summary>
    Private strErrors() As String

    'Fields to store values in class
    Private intAdrID As Integer
    Private strStreet1 As String
    Private strStreet2 As String
    Private strSuburb As String
    Private strState As String
    Private strPostcode As String
    Private strCountry As String
    ''' <summary>
    ''' Starts as True from InitialiseObject, and both SQL builders write it to adrStatus as 1 or 0.
    ''' </summary>
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date

    '----------------------------------------------------------
    'public properites
    '----------------------------------------------------------
    ReadOnly Property AdrID() As Integer
        Get
            AdrID = intAdrID
        End Get
    End Property

    Property Street1() As String
        Set(ByVal pstrAddress As String)
            strStreet1 = pstrAddress
        End Set

        Get
            Street1 = strStreet1
        End Get
    End Property

    Property Street2() As String
        Set(ByVal pstrAddress As String)
            strStreet2 = pstrAddress
        End Set

        Get
            Street2 = strStreet2
        End Get
    End Property

    Property Suburb() As String
        Set(ByVal pstrAddress As String)
            strSuburb = pstrAddress
        End Set

        Get
            Suburb = strSuburb
        End Get
    End Property

    Property State() As String
        Set(ByVal pstrState As String)
            strState = pstrState
        End Set

        Get
            State = strState
        End Get
    End Property

    Property Postcode() As String
        Set(ByVal pstrPostcode As String)
            strPostcode = pstrPostcode
        End Set

        Get
            Postcode = strPostcode
        End Get
    End Property

    Property Country() As String
        Set(ByVal pstrCountry As String)
            strCountry = pstrCountry
        End Set

        Get
            ' Unlike the other text properties, Country never returns Nothing: an unset country
            ' reads as an empty string.
            If IsNothing(strCountry) Then
                Country = ""
            Else
                Country = strCountry
            End If
        End Get
    End Property

    Property Status() As Boolean
        Set(ByVal pblnstatus As Boolean)
            blnStatus = pblnstatus
        End Set

        Get
            Status = blnStatus
        End Get
    End Property

    Property CreateID() As Integer
        Set(ByVal pintCreateID As Integer)
            intCreateID = pintCreateID
        End Set

        Get
            CreateID = intCreateID
        End Get
    End Property

    Property CreateTS() As Date
        Set(ByVal pdttCreateTS As Date)
            dttCreateTS = pdttCreateTS
        End Set

        Get
            CreateTS = dttCreateTS
        End Get
    End Property

    Property InactiveID() As Integer
        Set(ByVal pintInactiveID As Integer)
            intInactiveID = pintInactiveID
        End Set

        Get
            InactiveID = intInactiveID
        End Get
    End Property

    Property InactiveTS() As Date
        Set(ByVal pdttinactive As Date)
            dttInactiveTS = pdttinactive
        End Set

        Get
            InactiveTS = dttInactiveTS
        End Get
    End Property

    ReadOnly Property AddressLine() As String
        Get
            ' Nothing parts join as empty text and Trim only clears the ends. For example, Street1
            ' "5 Hill Rd", Street2 Nothing and Suburb "Ryde" give "5 Hill Rd  Ryde" with two inner
            ' spaces, and all three Nothing give "".
            AddressLine = (strStreet1 & " " & strStreet2 & " " & strSuburb).Trim
        End Get
    End Property

    ReadOnly Property Errors() As String()
        Get
            Errors = strErrors
        End Get
    End Property

    ReadOnly Property ErrorsAll() As String
        Get
            ' Each message is followed by a line break, so two messages give the first, a break,
            ' the second and a trailing break.
            Dim strReturn As String = ""
            Dim strMessage As String
            ' Errors stays Nothing until the first message is added; an empty string is returned then.
            For Each strMessage In If(Errors, New String() {})
                strReturn &= strMessage & Environment.NewLine
            Next
            ErrorsAll = strReturn
        End Get
    End Property
    '----------------------------------------------------------

    '----------------------------------------------------------
    'public methods
    '----------------------------------------------------------

    'Default Constructor
    Public Sub New()
        'call class used to connect to database
        SoldadexGen = New ElrotraGeneral()

        Call InitialiseObject()
    End Sub

    ''' <summary>
    ''' Loads the row with this ID. If no row matches, AdrID ends up 0, so a later Save inserts a
    ''' new record instead of updating.
    ''' </summary>
    Public Sub New(ByVal AdrID As Integer)
        'call class used to connect to database
        SoldadexGen = New ElrotraGeneral()

        Call InitialiseObject()

        ' LoadByAdrID reads the ID from this field, so it must be set before the call.
        intAdrID = AdrID
        Call LoadByAdrID()
    End Sub

    Public Function Save() As Boolean

        ' Any AdrID of zero or below counts as not yet stored. AddNew sets AdrID from the new
        ' identity, so a second Save on the same object takes the update path.
        If AdrID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If

    End Function

    ''' <summary>
    ''' ContactID is taken untyped and sent as its string form in a parameter, while the address ID,
    ''' the user ID and the current time are written into the SQL text. Type and status are both
    ''' fixed at 1. The address ID is whatever AdrID holds, which is 0 for an object never saved or
    ''' loaded. Returns True when at least one row was inserted.
    ''' </summary>
    Public Function AddToContact(ByVal ContactID) As Boolean
        ' This local SoldadexGen hides the class field, so disposing it here leaves the field used by
        ' Save untouched.
        Dim SoldadexGen As New ElrotraGeneral
        Dim cnnElrotra As SqlConnection = SoldadexGen.ConnectToDatabase()
        Dim strSQL As String
        Dim cmdInsert As SqlCommand
        Dim intRowsAdded As Integer

        strSQL = "INSERT INTO tblContactAddress (cadContactID, cadAddressID, cadTypeID ,cadStatus, cadCreateID, cadCreateTS) "
        strSQL = strSQL & "VALUES (@ContactID, " & AdrID.ToString & ", 1 ,1, "
        strSQL = strSQL & pusrCurrent.UserID & ", '"
        strSQL = strSQL & SoldadexGen.ConvertDateToSQLServerFormat(Now(), True, True) & "') "
        cmdInsert = New SqlCommand(strSQL, cnnElrotra)
        Try
        cmdInsert.Parameters.AddWithValue("@ContactID", ContactID.ToString)
        ' No Catch here; any insert error goes to the caller.
        intRowsAdded = cmdInsert.ExecuteNonQuery()

        If intRowsAdded > 0 Then
            AddToContact = True
        Else
            AddToContact = False
        End If

        Finally
            cmdInsert.Dispose()
            cnnElrotra.Close()
            SoldadexGen.Dispose()
        End Try
    End Function

    '----------------------------------------------------------
    'Private Methods
    '----------------------------------------------------------

    'Initalise the object
    Private Sub InitialiseObject()
        ' Assigning Nothing to the Integer and Date fields stores their defaults, 0 and
        ' Date.MinValue. BuildInsertSQL and BuildUpdateSQL treat Date.MinValue as an unset date.
        intAdrID = Nothing
        strStreet1 = Nothing
        strStreet2 = Nothing
        strSuburb = Nothing
        strState = Nothing
        strPostcode = Nothing
        strCountry = Nothing
        ' New addresses are active unless Status is changed.
        blnStatus = True
        intCreateID = Nothing
        dttCreateTS = Nothing
        intInactiveID = Nothing
        dttInactiveTS = Nothing
    End Sub

    'Load an address by ID
    Private Sub LoadByAdrID()
        'create connection and recordset in memory
        Dim cnnElrotra As SqlConnection = SoldadexGen.ConnectToDatabase()
        ' Reads the row whose AdrID matches intAdrID; only the first row returned is used.
        Dim cmdRecords As SqlCommand
        Dim drRecords As SqlDataReader
        Dim strSQL As String

        'exit if we cann't connect to the database
        If cnnElrotra.State <> ConnectionState.Open Then
            Exit Sub
        End If

        'Create and run SQL statement
        strSQL = "SELECT * FROM tblAddressMaster (NOLOCK) WHERE AdrID = " & AdrID
        cmdRecords = New SqlCommand(strSQL, cnnElrotra)
        drRecords = cmdRecords.ExecuteReader()

        'Checks if we have Result, if yes populate otherwise reset intAdrID to 0 
        'this will stop the user from saving the address class with the same ID causing duplication
        'in the database
        If drRecords.HasRows() = True Then
            drRecords.Read()

            'populate object from
            Call PopulateObjectFromRecord(drRecords)
        Else
            intAdrID = 0
        End If

        'Close connection and cleanup
        drRecords.Close()
        cmdRecords.Dispose()
        cnnElrotra.Close()
        cnnElrotra.Dispose()
    End Sub

    'Populate the object from record
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlDataReader)

        ' A DBNull column leaves the field at the value InitialiseObject gave it, so a row with a
        ' NULL adrStatus still loads as active. Values are assigned by implicit conversion from
        ' the reader's Object, so a column whose value does not convert raises an exception to the
        ' caller.
        If Not IsDBNull(dr("AdrID")) Then
            intAdrID = dr("AdrID")
        End If

        If Not IsDBNull(dr("adrStreet1")) Then
            strStreet1 = dr("adrStreet1")
        End If

        If Not IsDBNull(dr("adrStreet2")) Then
            strStreet2 = dr("adrStreet2")
        End If

        If Not IsDBNull(dr("adrSuburb")) Then
            strSuburb = dr("adrSuburb")
        End If

        If Not IsDBNull(dr("adrState")) Then
            ' These three go through the property setters, which store the value into the same
            ' fields a direct assignment would.
            State = dr("adrState")
        End If

        If Not IsDBNull(dr("adrPostcode")) Then
            Postcode = dr("adrPostcode")
        End If

        If Not IsDBNull(dr("adrCountry")) Then
            Country = dr("adrCountry")
        End If

        If Not IsDBNull(dr("adrStatus")) Then
            blnStatus = dr("adrStatus")
        End If

        If Not IsDBNull(dr("adrCreateID")) Then
            intCreateID = dr("adrCreateID")
        End If

        If Not IsDBNull(dr("adrCreateTS")) Then
            dttCreateTS = dr("adrCreateTS")
        End If

        If Not IsDBNull(dr("adrInactiveID")) Then
            intInactiveID = dr("adrInactiveID")
        End If

        If Not IsDBNull(dr("adrInactiveTS")) Then
            dttInactiveTS = dr("adrInactiveTS")
        End If
    End Sub

    'used to add values to error array()
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        ' Grows strErrors by one element and stores the message at the new end.
        Dim intUB As Integer
        Try
            ' UBound on a Nothing array throws, and the catch treats that as no messages yet, so
            ' the ReDim creates a one-element array. For example, with two stored messages UBound
            ' is 1, the array grows to three elements and the message goes in index 2.
            intUB = UBound(strErrors)
        Catch ex As Exception
            intUB = -1
        End Try

        ReDim Preserve strErrors(intUB + 1)

        strErrors(intUB + 1) = ErrorMessage
    End Sub

    'Add new address to database
    Private Function AddNew() As Boolean
        ' Inserts the fields, reads the new identity back into intAdrID and reports success from
        ' AdrID alone. Exceptions from the insert or the identity query are caught and added to
        ' Errors, so a failed insert returns False with the reason in ErrorsAll instead of
        ' throwing.
        Dim cnnElrotra As SqlConnection = SoldadexGen.ConnectToDatabase()
        Dim strSQL As String = BuildInsertSQL()
        Dim cmdAddress As SqlCommand
        Dim intRowsAffected As Integer

        AddNew = False
        intRowsAffected = 0

        Try
            cmdAddress = New SqlCommand(strSQL, cnnElrotra)
            cmdAddress.CommandType = CommandType.Text
            Call AddAddressParameters(cmdAddress)
            intRowsAffected = cmdAddress.ExecuteNonQuery()
        Catch ex As Exception
            Call AddToErrors(ex.Message)
        End Try

        'Delimiting or other adding error
        If intRowsAffected > 0 Then
            Try
                'since record added, need to save the AdrID
                ' The identity read back is the one made by the insert above on this same
                ' connection.
                strSQL = "SELECT CAST(@@IDENTITY AS int) AS AdrID"
                cmdAddress = New SqlCommand(strSQL, cnnElrotra)

                Dim rdrTemp As SqlDataReader = cmdAddress.ExecuteReader()

                If rdrTemp.Read() Then
                    intAdrID = rdrTemp(0)
                End If

                AddNew = True
            Catch ex As Exception
                Call AddToErrors(ex.Message)
            End Try
        End If

        'cleanup
        cmdAddress.Dispose()
        cnnElrotra.Close()
        SoldadexGen.Dispose()

        ' This final test overrides the earlier assignments: the result is True only when a
        ' positive ID was read back. A True from the identity block becomes False if the reader
        ' returned no row, because intAdrID is still 0.
        If AdrID > 0 Then
            AddNew = True
        Else
            AddNew = False
        End If
    End Function

    'generate the sql statement needed to insert as new record
    Private Function BuildInsertSQL() As String
        'declare pvariables
        Dim strFieldNames As String = ""
        ' Builds the INSERT column list and the matching value list together, with each item
        ' prefixed by ", ", so the Mid(..., 3) at the end drops the leading comma and space. Text
        ' fields appear only when not Nothing and are passed as parameters; the others are written
        ' as literals.
        Dim strSQLReturn As String
        Dim strFieldValues As String = ""

        'loop through the object and get the details
        'skip the ID field
        If Not IsNothing(strStreet1) Then
            strFieldNames = strFieldNames & ", adrStreet1 "
            strFieldValues = strFieldValues & ", @Street1 "
        End If

        If Not IsNothing(strStreet2) Then
            strFieldNames = strFieldNames & ", adrStreet2 "
            strFieldValues = strFieldValues & ", @Street2 "
        End If

        If Not IsNothing(strSuburb) Then
            strFieldNames = strFieldNames & ", adrSuburb "
            strFieldValues = strFieldValues & ", @Suburb "
        End If

        If Not IsNothing(strState) Then
            strFieldNames = strFieldNames & ", adrState "
            strFieldValues = strFieldValues & ", @State "
        End If

        If Not IsNothing(strPostcode) Then
            strFieldNames = strFieldNames & ", adrPostcode "
            strFieldValues = strFieldValues & ", @Postcode "
        End If

        If Not IsNothing(strCountry) Then
            strFieldNames = strFieldNames & ", adrCountry "
            strFieldValues = strFieldValues & ", @Country "
        End If

        ' IsNothing on a Boolean or Integer field is always False, so adrStatus, adrCreateID and
        ' adrInactiveID are in every insert. GetHashCode of a Boolean gives 1 for True and 0 for
        ' False.
        If Not IsNothing(blnStatus) Then
            strFieldNames = strFieldNames & ", adrStatus "
            strFieldValues = strFieldValues & ", " & blnStatus.GetHashCode() & " "
        End If

        If Not IsNothing(intCreateID) Then
            strFieldNames = strFieldNames & ", adrCreateID "
            strFieldValues = strFieldValues & ", " & intCreateID & " "
        End If

        ' A Date is never Nothing either, so the second test does the filtering: a date still at
        ' Date.MinValue is left out of the insert.
        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            strFieldNames = strFieldNames & ", adrCreateTS "
            strFieldValues = strFieldValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If

        If Not IsNothing(intInactiveID) Then
            strFieldNames = strFieldNames & ", adrInactiveID "
            strFieldValues = strFieldValues & ", " & intInactiveID & " "
        End If

        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strFieldNames = strFieldNames & ", adrInactiveTS "
            strFieldValues = strFieldValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If

        'build sql
        strSQLReturn = "INSERT INTO tblAddressMaster ( " & Mid(strFieldNames, 3) & ") " & _
                        Environment.NewLine & _
                        "VALUES ( " & Mid(strFieldValues, 3) & ") "

        Return strSQLReturn
    End Function

    'used to update an existing address
    Private Function UpdateRecord() As Boolean

        'connect to database
        Dim cnnElrotra As SqlConnection = SoldadexGen.ConnectToDatabase()
        ' Writes every column of the row identified by intAdrID. Returns True when at least one
        ' row changed, so an AdrID with no matching row gives False.
        Dim cmdRecords As SqlCommand
        Dim intRowsAffected As Integer
        Dim strSQL As String = BuildUpdateSQL()

        'build sql command
        cmdRecords = New SqlCommand(strSQL, cnnElrotra)
        Try
        cmdRecords.CommandType = CommandType.Text
        ' BuildUpdateSQL always names all six text parameters, so all six must be added here.
        Call AddAddressParameters(cmdRecords)
        ' There is no Catch here, so a database error reaches the caller instead of Errors.
        intRowsAffected = cmdRecords.ExecuteNonQuery()

        UpdateRecord = False

        If intRowsAffected > 0 Then
            UpdateRecord = True
        End If

        Finally
            'cleanup
            cmdRecords.Dispose()
            cnnElrotra.Close()
            SoldadexGen.Dispose()
        End Try
    End Function

    'build the sql update syntax to update all the changed fields
    Private Function BuildUpdateSQL() As String
        'declare variables
        Dim strFieldsToUpdate As String
        ' IsDBNull is only True for DBNull.Value, which none of these String, Boolean, Integer or
        ' Date fields can hold. Every test below therefore passes and each column is always in the
        ' SET list. Text fields left as Nothing are sent as empty strings by AddAddressParameters,
        ' so they overwrite stored text with ''.
        Dim strSQL As String

        strSQL = "UPDATE tblAddressMaster "

        strFieldsToUpdate = ""

        If Not IsDBNull(strStreet1) Then
            ' A comma goes before every item except the first, giving "adrStreet1 = @Street1
            ' ,adrStreet2 = @Street2 " and so on.
            If Trim(strFieldsToUpdate) <> "" Then
                strFieldsToUpdate = strFieldsToUpdate & ","
            End If
            strFieldsToUpdate = strFieldsToUpdate & "adrStreet1 = @Street1 "
        End If

        If Not IsDBNull(strStreet2) Then
            If Trim(strFieldsToUpdate) <> "" Then
                strFieldsToUpdate = strFieldsToUpdate & ","
            End If
            strFieldsToUpdate = strFieldsToUpdate & "adrStreet2 = @Street2 "
        End If

        If Not IsDBNull(strSuburb) Then
            If Trim(strFieldsToUpdate) <> "" Then
                strFieldsToUpdate = strFieldsToUpdate & ","
            End If
            strFieldsToUpdate = strFieldsToUpdate & "adrSuburb = @Suburb "
        End If

        If Not IsDBNull(strState) Then
            If Trim(strFieldsToUpdate) <> "" Then
                strFieldsToUpdate = strFieldsToUpdate & ","
            End If
            strFieldsToUpdate = strFieldsToUpdate & "adrState = @State "
        End If

        If Not IsDBNull(strPostcode) Then
            If Trim(strFieldsToUpdate) <> "" Then
                strFieldsToUpdate = strFieldsToUpdate & ","
            End If
            strFieldsToUpdate = strFieldsToUpdate & "adrPostcode = @Postcode "
        End If

        If Not IsDBNull(strCountry) Then
            If Trim(strFieldsToUpdate) <> "" Then
                strFieldsToUpdate = strFieldsToUpdate & ","
            End If
            strFieldsToUpdate = strFieldsToUpdate & "adrCountry = @Country "
        End If

        If Not IsDBNull(blnStatus) Then
            If Trim(strFieldsToUpdate) <> "" Then
                strFieldsToUpdate = strFieldsToUpdate & ","
            End If
            strFieldsToUpdate = strFieldsToUpdate & "adrStatus = " & blnStatus.GetHashCode() & " "
        End If

        If Not IsDBNull(intCreateID) Then
            If Trim(strFieldsToUpdate) <> "" Then
                strFieldsToUpdate = strFieldsToUpdate & ","
            End If
            strFieldsToUpdate = strFieldsToUpdate & "adrCreateID = " & intCreateID & " "
        End If

        If Not IsDBNull(dttCreateTS) Then
            If Trim(strFieldsToUpdate) <> "" Then
                strFieldsToUpdate = strFieldsToUpdate & ","
            End If
            ' An unset Date (Date.MinValue) is written as NULL, whereas the insert omits the
            ' column.
            If dttCreateTS = Nothing Then
                strFieldsToUpdate = strFieldsToUpdate & "adrCreateTS = NULL "
            Else
                strFieldsToUpdate = strFieldsToUpdate & "adrCreateTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
            End If
        End If

        If Not IsDBNull(intInactiveID) Then
            If Trim(strFieldsToUpdate) <> "" Then
                strFieldsToUpdate = strFieldsToUpdate & ","
            End If
            strFieldsToUpdate = strFieldsToUpdate & "adrInactiveID = " & intInactiveID & " "
        End If

        If Not IsDBNull(dttInactiveTS) Then
            If Trim(strFieldsToUpdate) <> "" Then
                strFieldsToUpdate = strFieldsToUpdate & ","
            End If
            If dttInactiveTS = Nothing Then
                strFieldsToUpdate = strFieldsToUpdate & "adrInactiveTS = NULL "
            Else
                strFieldsToUpdate = strFieldsToUpdate & "adrInactiveTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
            End If
        End If

        ' Every column is always present, so this test always passes and the statement always has
        ' a SET clause.
        If Trim(strFieldsToUpdate) <> "" Then
            strSQL = strSQL & "SET " & strFieldsToUpdate & " "
        End If

        ' Updates only the row whose AdrID equals the current field value.
        strSQL = strSQL & "WHERE AdrID = " & intAdrID.ToString

        Return strSQL
    End Function

    'add the address text values to a command as parameters
    Private Sub AddAddressParameters(ByVal cmd As SqlCommand)
        ' All six text parameters are added every time. The insert references only those whose
        ' fields are set, while the update references all of them, so a Nothing field is stored
        ' there as an empty string.
        cmd.Parameters.AddWithValue("@Street1", If(strStreet1, String.Empty))
        cmd.Parameters.AddWithValue("@Street2", If(strStreet2, String.Empty))
        cmd.Parameters.AddWithValue("@Suburb", If(strSuburb, String.Empty))
        cmd.Parameters.AddWithValue("@State", If(strState, String.Empty))
        cmd.Parameters.AddWithValue("@Postcode", If(strPostcode, String.Empty))
        cmd.Parameters.AddWithValue("@Country", If(strCountry, String.Empty))
    End Sub

    '----------------------------------------------------------

End Class
