''' <summary>
''' Holds one contact row of tblContactMaster in memory, reads it by ID, writes it back as an insert
''' or an update, and fetches the contact's active detail and note records on demand. The ID
''' constructor resets the fields and then loads the row; the parameterless constructor leaves an
''' unsaved object whose ConID is 0. Save chooses AddNew when ConID is zero or less and UpdateRecord
''' otherwise. Both build SQL text from the fields and attach the same seven string parameters
''' through AddTextParameters, so the two builders and that method must stay in step. Errors in the
''' insert path go into the Errors array, while the load, update and lookup paths let exceptions
''' rise after closing their resources.
''' </summary>
Public Class SoldadexContactMaster

    ' Indexes of the ContactDetailType lookup.
    Public Enum enumCtmCodes
        ''' <summary>
        ''' Pass these as integers to ContactDetails or EmailAddressGet, which put them unchanged
        ''' into the cdtTypeID filter or the stored procedure's third argument.
        ''' </summary>
        MobilePhone = 0
        Email = 3
    End Enum

    ''' <summary>
    ''' This one instance supplies every connection and the date text used in the SQL; AddNew and
    ''' UpdateRecord call its Dispose at the end of each write.
    ''' </summary>
    Private SoldadexGen As New ElrotraGeneral
    ''' <summary>
    ''' Stays Nothing until the first error is recorded. AddToErrors grows it by one slot per
    ''' message, and nothing in this class clears it, so messages from several saves pile up.
    ''' </summary>
    Private strErrors() As String

    ''' <summary>
    ''' Zero means the row is not yet stored. It is set by the ID constructor, by a load, or from
    ''' the identity after an insert, and Save uses it to choose between insert and update.
    ''' </summary>
    Private intConID As Int32
    Private intBusinessID As Int32
    Private intAccountID As Int32
    Private intRelationshipID As Int32
    Private strTitle As String
    Private strFirstName As String
    Private strLastName As String
    Private strPreferredName As String
    ''' <summary>
    ''' Nothing (the default date) marks an unset DOB: the insert then leaves the column out, and
    ''' the update writes NULL.
    ''' </summary>
    Private datDOB As Date
    Private strGender As String
    ''' <summary>
    ''' InitialiseObject sets this to True, so a new contact is saved with status 1 unless the
    ''' caller changes it.
    ''' </summary>
    Private blnStatus As Boolean
    Private intCreateID As Int32
    Private intRatingID As Int32
    Private dttCreateTS As DateTime
    Private intInactiveID As Int32
    Private dttInactiveTS As DateTime
    Private strOccupation As String
    Private blnBusinessOwner As Boolean
    Private strMemberCode As String


#Region "Properties"

    ''' <summary>
    ''' Read-only, so only the ID constructor, a load or a successful insert can change it.
    ''' </summary>
    Public ReadOnly Property ConID() As Int32
        Get
            Return intConID
        End Get
    End Property

    Public Property BusinessID() As Int32
        Get
            Return intBusinessID
        End Get
        Set(ByVal value As Int32)
            intBusinessID = value
        End Set
    End Property

    Public Property AccountID() As Int32
        Get
            Return intAccountID
        End Get
        Set(ByVal value As Int32)
            intAccountID = value
        End Set
    End Property

    Public Property RelationshipID() As Int32
        Get
            Return intRelationshipID
        End Get
        Set(ByVal value As Int32)
            intRelationshipID = value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return strTitle
        End Get
        Set(ByVal value As String)
            strTitle = value
        End Set
    End Property

    Public Property FirstName() As String
        Get
            Return strFirstName
        End Get
        Set(ByVal value As String)
            strFirstName = value
        End Set
    End Property

    Public Property LastName() As String
        Get
            Return strLastName
        End Get
        Set(ByVal value As String)
            strLastName = value
        End Set
    End Property

    Public Property PreferredName() As String
        Get
            Return strPreferredName
        End Get
        Set(ByVal value As String)
            strPreferredName = value
        End Set
    End Property

    Public Property DOB() As Date
        Get
            Return datDOB
        End Get
        Set(ByVal value As Date)
            datDOB = value
        End Set
    End Property

    Public Property Gender() As String
        Get
            ' Returns "" for an unset gender but leaves the field as Nothing, so the insert still
            ' skips the column.
            If IsNothing(strGender) Then Return ""
            Return strGender
        End Get
        Set(ByVal value As String)
            strGender = value
        End Set
    End Property

    Public Property Status() As Boolean
        Get
            Return blnStatus
        End Get
        Set(ByVal value As Boolean)
            blnStatus = value
        End Set
    End Property

    Public Property CreateID() As Int32
        Get
            Return intCreateID
        End Get
        Set(ByVal value As Int32)
            intCreateID = value
        End Set
    End Property

    Public Property CreateTS() As Date
        Get
            Return dttCreateTS
        End Get
        Set(ByVal value As Date)
            dttCreateTS = value
        End Set
    End Property

    Public Property InactiveID() As Int32
        Get
            Return intInactiveID
        End Get
        Set(ByVal value As Int32)
            intInactiveID = value
        End Set
    End Property

    Public Property InactiveTS() As Date
        Get
            Return dttInactiveTS
        End Get
        Set(ByVal value As Date)
            dttInactiveTS = value
        End Set
    End Property

    Public Property RatingID() As Int32
        Get
            Return intRatingID
        End Get
        Set(ByVal value As Int32)
            intRatingID = value
        End Set
    End Property

    Public Property Occupation() As String
        Get
            If IsNothing(strOccupation) Then Return ""
            Return strOccupation
        End Get
        Set(ByVal value As String)
            strOccupation = value
        End Set
    End Property

    Public Property BusinessOwner() As Boolean
        Get
            Return blnBusinessOwner
        End Get
        Set(ByVal value As Boolean)
            blnBusinessOwner = value
        End Set
    End Property

    Public ReadOnly Property Name() As String
        Get
            ' Fields are joined with single spaces and only the ends are trimmed. For example,
            ' Title Nothing, "Ann", "Lee" gives " Ann Lee" and then "Ann Lee", while "Mr",
            ' Nothing, "Lee" keeps two spaces inside: "Mr  Lee".
            Return (strTitle & " " & strFirstName & " " & strLastName).Trim()
        End Get
    End Property

    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property

    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strError As String
            Dim str As String = ""

            ' The If swaps a Nothing array for an empty one, so no errors yields "". Otherwise
            ' each message is followed by a newline: "a" and "b" give "a", newline, "b", newline.
            For Each strError In If(Me.Errors, New String() {})
                str = str & strError & Environment.NewLine
            Next

            ErrorsAll = str

        End Get
    End Property

    ''' <summary>
    ''' Each read runs a fresh database query; nothing is cached.
    ''' </summary>
    Default Public ReadOnly Property ContactDetails(ByVal ContactDetailType As Integer, ByVal AllContacts As Boolean) As SoldadexContactDetail()
        Get
            Return GetContactDetails(ContactDetailType, AllContacts)
        End Get
    End Property

    ''' <summary>
    ''' Makes the same call as the default property. The detail type is not fixed to Email; the
    ''' caller passes it.
    ''' </summary>
    Public Function EmailAddressGet(ByVal ContactDetailType As Integer, ByVal AllContacts As Boolean) As SoldadexContactDetail()
        Return GetContactDetails(ContactDetailType, AllContacts)
    End Function

    ''' <summary>
    ''' Each read runs a fresh query for the contact's active notes.
    ''' </summary>
    Public ReadOnly Property ContactNotes() As SoldadexContactNote()
        Get
            Return GetContactNotes()
        End Get
    End Property

    Public Property MemberCode() As String
        Get
            If IsNothing(strMemberCode) Then Return ""
            Return strMemberCode
        End Get
        Set(ByVal value As String)
            strMemberCode = value
        End Set
    End Property

#End Region


#Region "Methods"

    Public Sub New()
        Call InitialiseObject()
    End Sub

    ''' <summary>
    ''' When no row matches, ConID keeps the requested value and the other fields keep their initial
    ''' values, so a later Save takes the update path.
    ''' </summary>
    Public Sub New(ByVal ConID As Int32)
        Call InitialiseObject()
        intConID = ConID
        Call LoadByConID()
    End Sub

    ''' <summary>
    ''' For example, a new object with ConID 0 is inserted, and one loaded with ConID 42 is updated
    ''' with WHERE conID = 42.
    ''' </summary>
    Public Function Save() As Boolean
        If Me.ConID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If
    End Function

    ''' <summary>
    ''' Called only from the constructors. RatingID, Occupation and BusinessOwner are not reset
    ''' here, but at construction they already hold their type defaults.
    ''' </summary>
    Private Sub InitialiseObject()
        intConID = 0
        intBusinessID = 0
        intAccountID = 0
        intRelationshipID = 0
        strTitle = Nothing
        strFirstName = Nothing
        strLastName = Nothing
        strPreferredName = Nothing
        datDOB = Nothing
        strGender = Nothing
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing
        strMemberCode = Nothing
    End Sub

    Private Sub LoadByConID()
        Dim SqlCmd As SqlClient.SqlCommand
        Dim SqlCon As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase
        ' If the connection is not open, the method returns without a word and the fields keep
        ' their initial values.
        If Not (SqlCon.State = ConnectionState.Open) Then Exit Sub
        Dim SqlDR As SqlClient.SqlDataReader
        ' PopulateObjectFromRecord reads columns by name, so this result must include every column
        ' it names; a missing name makes the reader throw.
        Dim strSQL = "SELECT * FROM tblContactMaster WHERE conID = " & Me.ConID
        SqlCmd = New SqlClient.SqlCommand(strSQL, SqlCon)
        Try
            SqlDR = SqlCmd.ExecuteReader()
            ' Only the first row is read. When there is no row, only AccountID is set to 0 and
            ' ConID stays as requested.
            If SqlDR.HasRows Then
                SqlDR.Read()
                PopulateObjectFromRecord(SqlDR)
            Else
                intAccountID = 0
            End If
        Finally
            ' The reader, command and connection are closed even when the read throws, and the
            ' exception still reaches the caller.
            If SqlDR IsNot Nothing Then SqlDR.Close()
            SqlCmd.Dispose()
            SqlCon.Close()
            SqlCon.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A DBNull column skips its assignment and leaves the value set by InitialiseObject. Values
    ''' are converted implicitly to the field types, so a column whose type cannot convert throws
    ''' here.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlClient.SqlDataReader)
        If Not IsDBNull(dr("conID")) Then intConID = dr("conID")
        If Not IsDBNull(dr("conBusinessID")) Then intBusinessID = dr("conBusinessID")
        If Not IsDBNull(dr("conAccountID")) Then intAccountID = dr("conAccountID")
        If Not IsDBNull(dr("conRelationshipID")) Then intRelationshipID = dr("conRelationshipID")
        If Not IsDBNull(dr("conTitle")) Then strTitle = dr("conTitle")
        If Not IsDBNull(dr("conFirstName")) Then strFirstName = dr("conFirstName")
        If Not IsDBNull(dr("conLastName")) Then strLastName = dr("conLastName")
        If Not IsDBNull(dr("conPreferredName")) Then Me.PreferredName = dr("conPreferredName")
        If Not IsDBNull(dr("conDOB")) Then Me.DOB = dr("conDOB")
        If Not IsDBNull(dr("conGender")) Then Me.Gender = dr("conGender")
        If Not IsDBNull(dr("conStatus")) Then blnStatus = dr("conStatus")
        If Not IsDBNull(dr("conCreateID")) Then intCreateID = dr("conCreateID")
        If Not IsDBNull(dr("conCreateTS")) Then dttCreateTS = dr("conCreateTS")
        If Not IsDBNull(dr("conInactiveID")) Then intInactiveID = dr("conInactiveID")
        If Not IsDBNull(dr("conInactiveTS")) Then dttInactiveTS = dr("conInactiveTS")
        If Not IsDBNull(dr("conRatingID")) Then intRatingID = dr("conRatingID")
        If Not IsDBNull(dr("conOccupation")) Then strOccupation = dr("conOccupation")
        If Not IsDBNull(dr("conBusinessOwner")) Then blnBusinessOwner = dr("conBusinessOwner")
        If Not IsDBNull(dr("conMemberCode")) Then strMemberCode = dr("conMemberCode")
    End Sub

    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim intUpper As Int32
        Try
            ' UBound throws on a Nothing array. The catch turns that into -1, so the first message
            ' lands at index 0.
            intUpper = UBound(strErrors)
        Catch ex As Exception
            intUpper = -1
        End Try
        ' Grows the array by exactly one. With two messages UBound is 1, so the array is resized
        ' to index 2 and the new message goes there.
        ReDim Preserve strErrors(intUpper + 1)
        strErrors(intUpper + 1) = ErrorMessage
    End Sub

    ''' <summary>
    ''' The insert and the identity read share one connection. Any exception is recorded in Errors
    ''' instead of being raised, and the result depends only on whether ConID became positive.
    ''' </summary>
    Private Function AddNew() As Boolean
        Dim SqlCmd As SqlClient.SqlCommand
        Dim SqlCon As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase
        Dim strSql = BuildInsertSQL()

        AddNew = False

        Dim intRecordsAffected As Int32 = 0
        Try
            SqlCmd = New SqlClient.SqlCommand(strSql, SqlCon)
            SqlCmd.CommandType = CommandType.Text
            AddTextParameters(SqlCmd)
            ' If this throws, intRecordsAffected stays 0, so the identity step below is skipped
            ' and the method returns False.
            intRecordsAffected = SqlCmd.ExecuteNonQuery()
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try

        If intRecordsAffected > 0 Then
            Try
                ' The new ID is the identity made by the insert above on this same connection.
                strSql = "SELECT CAST(@@IDENTITY AS int)"
                SqlCmd = New SqlClient.SqlCommand(strSql, SqlCon)
                Dim SqlDR As SqlClient.SqlDataReader = SqlCmd.ExecuteReader()
                ' The reader's first column, the new identity, becomes ConID, and from then on
                ' Save takes the update path.
                If SqlDR.Read Then intConID = SqlDR(0)
                AddNew = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If

        SqlCmd.Dispose()
        SqlCon.Close()
        SoldadexGen.Dispose()

        ' Overrides both earlier assignments. Save calls AddNew only while ConID is zero or less,
        ' so a positive ConID here means the identity was read.
        If Me.ConID > 0 Then AddNew = True Else AddNew = False

    End Function

    ''' <summary>
    ''' Each included column adds ", name " to the field list and ", value " to the value list, and
    ''' the leading ", " is cut off at the end. Strings go in as parameter names, while numbers,
    ''' bits and formatted dates are written into the text.
    ''' </summary>
    Private Function BuildInsertSQL() As String

        Dim strSQL As String
        Dim strField As String = ""
        Dim strValue As String = ""
        '
        If Not IsNothing(intBusinessID) And intBusinessID <> 0 Then
            strField = strField & ", conBusinessID "
            strValue = strValue & ", " & intBusinessID & " "
        End If
        '
        If Not IsNothing(intAccountID) And intAccountID <> 0 Then
            strField = strField & ", conAccountID "
            strValue = strValue & ", " & intAccountID & " "
        End If
        '
        If Not IsNothing(intRelationshipID) Then
            strField = strField & ", conRelationshipID "
            strValue = strValue & ", " & intRelationshipID & " "
        End If
        '
        If Not IsNothing(strTitle) Then
            strField = strField & ", conTitle "
            strValue = strValue & ", @conTitle "
        End If
        '
        If Not IsNothing(strFirstName) Then
            strField = strField & ", conFirstName "
            strValue = strValue & ", @conFirstName "
        End If
        '
        If Not IsNothing(strLastName) Then
            strField = strField & ", conLastName "
            strValue = strValue & ", @conLastName "
        End If
        '
        If Not IsNothing(strPreferredName) Then
            strField = strField & ", conPreferredName "
            strValue = strValue & ", @conPreferredName "
        End If
        '
        If Not IsNothing(datDOB) And datDOB <> Nothing Then
            strField = strField & ", conDOB "
            strValue = strValue & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(datDOB, True, False) & "' "
        End If
        '
        If Not IsNothing(strGender) Then
            strField = strField & ", conGender "
            strValue = strValue & ", @conGender "
        End If
        '
        If Not IsNothing(blnStatus) Then
            strField = strField & ", conStatus "
            ' Boolean.GetHashCode gives 1 for True and 0 for False, which is the bit value
            ' written.
            strValue = strValue & ", " & blnStatus.GetHashCode & " "
        End If
        '
        If Not IsNothing(intCreateID) Then
            strField = strField & ", conCreateID "
            strValue = strValue & ", " & intCreateID & " "
        End If
        '
        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            strField = strField & ", conCreateTS "
            strValue = strValue & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        '
        If Not IsNothing(intInactiveID) Then
            strField = strField & ", conInactiveID "
            strValue = strValue & ", " & intInactiveID & " "
        End If
        '
        If Not IsNothing(intRatingID) Then
            strField = strField & ", conRatingID "
            strValue = strValue & ", " & intRatingID.ToString & " "
        End If
        '
        If Not IsNothing(strOccupation) Then
            strField = strField & ", conOccupation "
            strValue = strValue & ", @conOccupation "
        End If
        '
        If Not IsNothing(blnBusinessOwner) Then
            strField = strField & ", conBusinessOwner "
            strValue = strValue & ", " & blnBusinessOwner.GetHashCode & " "
        End If
        '
        If Not IsNothing(strMemberCode) Then
            strField = strField & ", conMemberCode "
            strValue = strValue & ", @conMemberCode "
        End If
        '
        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strField = strField & ", conInactiveTS "
            strValue = strValue & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If
        '
        strSQL = "INSERT INTO tblContactMaster ( " & Mid(strField, 3) &
                    ") " & Environment.NewLine &
                    "VALUES ( " & Mid(strValue, 3) & ") "
        '

        BuildInsertSQL = strSQL

    End Function

    ''' <summary>
    ''' Returns True when at least one row changed and False when no row has this conID. An
    ''' exception rises to the caller after the command and connection are closed.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        Dim SqlCmd As SqlClient.SqlCommand
        Dim SqlCon As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase
        Dim intRecordsAffected As Int32
        '
        Dim strSql = BuildUpdateSQL()
        SqlCmd = New SqlClient.SqlCommand(strSql, SqlCon)
        SqlCmd.CommandType = CommandType.Text
        AddTextParameters(SqlCmd)
        Try
            intRecordsAffected = SqlCmd.ExecuteNonQuery()
            '
            UpdateRecord = False
            If intRecordsAffected > 0 Then UpdateRecord = True
            '
        Finally
            SqlCmd.Dispose()
            SqlCon.Close()
            SoldadexGen.Dispose()
        End Try
        '
    End Function

    ''' <summary>
    ''' Builds "UPDATE tblContactMaster SET col = value ,col = value ... WHERE conID = n".
    ''' conBusinessID and conAccountID are not in this list, so changes to BusinessID or AccountID
    ''' never reach a stored row through Save.
    ''' </summary>
    Private Function BuildUpdateSQL() As String

        Dim strSQL As String = "UPDATE tblContactMaster "
        Dim strField As String = ""

        ' IsDBNull is True only for DBNull.Value, and no field here ever holds it. Every column
        ' below is therefore always written, including unset strings as '' and unset dates as
        ' NULL.
        If Not IsDBNull(intRelationshipID) Then
            ' The comma goes before every item but the first, because strField is still empty when
            ' the first item is added.
            If Trim(strField) <> "" Then strField = strField & ","
            strField = strField & "conRelationshipID = " & intRelationshipID.ToString & " "
        End If

        If Not IsDBNull(strTitle) Then
            If Trim(strField) <> "" Then strField = strField & ","
            strField = strField & "conTitle = @conTitle "
        End If

        If Not IsDBNull(strFirstName) Then
            If Trim(strField) <> "" Then strField = strField & ","
            strField = strField & "conFirstName = @conFirstName "
        End If

        If Not IsDBNull(strLastName) Then
            If Trim(strField) <> "" Then strField = strField & ","
            strField = strField & "conLastName = @conLastName "
        End If

        If Not IsDBNull(strPreferredName) Then
            If Trim(strField) <> "" Then strField = strField & ","
            strField = strField & "conPreferredName = @conPreferredName "
        End If

        If Not IsDBNull(datDOB) Then
            If Trim(strField) <> "" Then strField = strField & ","
            ' An unset DOB (Nothing) is written as NULL, which clears any stored value.
            strField = strField & "conDOB = " & If(datDOB = Nothing, "NULL", "'" & SoldadexGen.ConvertDateToSQLServerFormat(datDOB, True, False) & "'") & " "
        End If

        If Not IsDBNull(strGender) Then
            If Trim(strField) <> "" Then strField = strField & ","
            strField = strField & "conGender = @conGender "
        End If

        If Not IsDBNull(blnStatus) Then
            If Trim(strField) <> "" Then strField = strField & ","
            strField = strField & "conStatus = " & blnStatus.GetHashCode & " "
        End If

        If Not IsDBNull(intCreateID) Then
            If Trim(strField) <> "" Then strField = strField & ","
            strField = strField & "conCreateID = " & intCreateID & " "
        End If

        If Not IsDBNull(dttCreateTS) Then
            If Trim(strField) <> "" Then strField = strField & ","
            strField = strField & "conCreateTS = " & If(dttCreateTS = Nothing, "NULL", "'" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "'") & " "
        End If

        If Not IsDBNull(intInactiveID) Then
            If Trim(strField) <> "" Then strField = strField & ","
            strField = strField & "conInactiveID = " & intInactiveID & " "
        End If
        '
        If Not IsDBNull(dttInactiveTS) Then
            If Trim(strField) <> "" Then strField = strField & ","
            strField = strField & "conInactiveTS = " & If(dttInactiveTS = Nothing, "NULL", "'" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "'") & " "
        End If

        If Not IsDBNull(intRatingID) Then
            If Trim(strField) <> "" Then strField = strField & ","
            strField = strField & "conRatingID = " & intRatingID.ToString & " "
        End If

        If Not IsDBNull(strOccupation) Then
            If Trim(strField) <> "" Then strField = strField & ","
            strField = strField & "conOccupation = @conOccupation "
        End If

        If Not IsDBNull(blnBusinessOwner) Then
            If Trim(strField) <> "" Then strField = strField & ","
            strField = strField & "conBusinessOwner = " & blnBusinessOwner.GetHashCode & " "
        End If

        If Not IsDBNull(strMemberCode) Then
            If Trim(strField) <> "" Then strField = strField & ","
            strField = strField & "conMemberCode = @conMemberCode "
        End If

        ' The blocks above always add items, so the SET clause is always present.
        If Trim(strField) <> "" Then strSQL = strSQL & "SET " & strField & " "

        ' ConID is an integer, so the WHERE clause is a plain number, for example "WHERE conID =
        ' 42".
        strSQL = strSQL & "WHERE conID = " & intConID.ToString

        BuildUpdateSQL = strSQL

    End Function

    ''' <summary>
    ''' All seven parameters are added on every call. The update text names all of them, but the
    ''' insert text names only those whose fields are set. A Nothing field is sent as an empty
    ''' string.
    ''' </summary>
    Private Sub AddTextParameters(ByVal cmd As SqlClient.SqlCommand)
        cmd.Parameters.AddWithValue("@conTitle", If(strTitle, String.Empty))
        cmd.Parameters.AddWithValue("@conFirstName", If(strFirstName, String.Empty))
        cmd.Parameters.AddWithValue("@conLastName", If(strLastName, String.Empty))
        cmd.Parameters.AddWithValue("@conPreferredName", If(strPreferredName, String.Empty))
        cmd.Parameters.AddWithValue("@conGender", If(strGender, String.Empty))
        cmd.Parameters.AddWithValue("@conOccupation", If(strOccupation, String.Empty))
        cmd.Parameters.AddWithValue("@conMemberCode", If(strMemberCode, String.Empty))
    End Sub

    ''' <summary>
    ''' Returns one SoldadexContactDetail for each cdtID returned, in reader order. It returns
    ''' Nothing, not an empty array, when the connection is not open or no rows come back.
    ''' </summary>
    Private Function GetContactDetails( _
        ByVal ContactDetailType As Integer, _
        ByVal AllContacts As Boolean _
        ) As SoldadexContactDetail()

        Dim SqlCmd As SqlClient.SqlCommand
        Dim SqlCon As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase
        If Not (SqlCon.State = ConnectionState.Open) Then Return Nothing

        Dim intCount As Integer = 0
        Dim SqlDR As SqlClient.SqlDataReader

        Dim strSQL As String = ""
        ' Without AllContacts, the query takes only this contact's rows of the given type with
        ' cdtStatus = 1. With AllContacts, the stored procedure gets pintElrotraBusinessID,
        ' intConID and the type, in that order.
        If Not AllContacts Then
            strSQL = "Select cdtID From tblContactDetail (NoLock) " &
                            "Where cdtContactID = " & Me.ConID &
                            " And cdtTypeID = " & ContactDetailType.ToString &
                            " And cdtStatus = 1"
        Else
            strSQL = "EXEC ContactDetailsForAccountByContactID " &
                        pintElrotraBusinessID.ToString & ", " &
                        intConID.ToString & " , " &
                        ContactDetailType.ToString
        End If

        SqlCmd = New SqlClient.SqlCommand(strSQL, SqlCon)
        '
        Dim retContactDetail() As SoldadexContactDetail
        Dim objContactDetail As SoldadexContactDetail
        '
        Try
            SqlDR = SqlCmd.ExecuteReader()
            While SqlDR.Read

                objContactDetail = New SoldadexContactDetail(SqlDR("cdtID"))

                ' The array grows by one per row. On the third row intCount is 2, so the array
                ' grows to length 3.
                ReDim Preserve retContactDetail(intCount)
                retContactDetail(intCount) = objContactDetail

                intCount = intCount + 1

            End While
            '
        Finally
            If SqlDR IsNot Nothing Then SqlDR.Close()
            SqlCmd.Dispose()
            SqlCon.Close()
            SqlCon.Dispose()
        End Try

        ' retContactDetail is never assigned when there are no rows, so callers must check for
        ' Nothing.
        GetContactDetails = retContactDetail

    End Function

    ''' <summary>
    ''' Follows the same pattern as GetContactDetails, for this contact's notes with cnnStatus = 1.
    ''' It returns Nothing when there are none or the connection is not open.
    ''' </summary>
    Private Function GetContactNotes() As SoldadexContactNote()

        Dim SqlCmd As SqlClient.SqlCommand
        Dim SqlCon As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase
        If Not (SqlCon.State = ConnectionState.Open) Then Return Nothing

        Dim intCount As Integer = 0
        Dim SqlDR As SqlClient.SqlDataReader

        Dim strSQL As String = "Select cnnID From tblContactNote (NoLock) " &
                                "Where cnnContactID = " & Me.ConID &
                                " And cnnStatus = 1"

        SqlCmd = New SqlClient.SqlCommand(strSQL, SqlCon)
        '
        Dim retNotes() As SoldadexContactNote
        Dim objNote As SoldadexContactNote
        '
        Try
            SqlDR = SqlCmd.ExecuteReader()
        While SqlDR.Read

            objNote = New SoldadexContactNote(SqlDR("cnnID"))

            ' Each note ID grows the array by one, in reader order.
            ReDim Preserve retNotes(intCount)
            retNotes(intCount) = objNote

            intCount = intCount + 1

        End While
        '
        Finally
            If SqlDR IsNot Nothing Then SqlDR.Close()
            SqlCmd.Dispose()
            SqlCon.Close()
            SqlCon.Dispose()
        End Try

        ' With no rows retNotes is still Nothing, and that is what callers get.
        GetContactNotes = retNotes

    End Function


#End Region


End Class
