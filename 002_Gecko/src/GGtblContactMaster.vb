''' <summary>
''' Maps one row of tblContactMaster to an object whose private fields hold the column values. The
''' ConID constructor loads those fields through a SELECT and PopulateObjectFromRecord. Save then
''' writes them back, using an INSERT built by BuildInsertSQL when ConID is not positive and
''' otherwise an UPDATE built by BuildUpdateSQL. All SQL is composed as text and run through the one
''' GeckoGeneral instance held in GGen. After an insert, the new conID is read back by querying for
''' the highest conID on the same account. Save failures are collected in a string array exposed by
''' Errors and ErrorsAll rather than thrown, and active contact details and notes are fetched by
''' fresh queries each time their properties are read.
''' </summary>
Public Class GGtblContactMaster
    ''' <summary>
    ''' One helper instance serves every query in this object: the load, the save and the detail and
    ''' note lookups. AddNew and UpdateRecord both call its Dispose once their command has run.
    ''' </summary>
    Private GGen As GeckoGeneral = New GeckoGeneral
    ''' <summary>
    ''' Stays Nothing until AddToErrors stores the first message, so Errors can return Nothing on an
    ''' object that never failed.
    ''' </summary>
    Private strErrors() As String
    '------------------------------------------------------------------------------------
    'tblContactMaster
    '------------------------------------------------------------------------------------
    'conID - int (4) Unchecked
    'conAccountID - int (4) Checked
    'conRelationshipID - int (4) Checked						tblContactRelationship.rshID
    'conTitle - varchar (5) Checked
    'conFirstName - varchar (50) Checked
    'conLastName - varchar (50) Checked
    'conPreferredName - varchar (50) Checked
    'conDOB - datetime (8) Checked
    'conGender - varchar (10) Checked
    'conStatus - bit (2) Checked
    'conCreateID - int (4) Checked
    'conCreateTS - datetime (8) Checked
    'conInactiveID - int (4) Checked
    'conInactiveTS - datetime (8) Checked


    '------------------------------------------------------------------------------------
    'Private (storage) properties
    '------------------------------------------------------------------------------------
    Private intConID As Integer
    ''' <summary>
    ''' Maps to conAccountID, with 0 meaning no account. The insert then omits the column and AddNew
    ''' searches with IS NULL. BuildUpdateSQL has no conAccountID term, so the update never writes
    ''' this value.
    ''' </summary>
    Private intAccountIDGecko As Integer
    Private intRelationshipID As Integer
    Private strTitle, strFirstName, strLastName, strPreferredName As String
    Private datDOB As Date
    Private strGender As String
    ''' <summary>
    ''' Written to SQL as GetHashCode, which gives 1 for True and 0 for False.
    ''' </summary>
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date

    '------------------------------------------------------------------------------------
    'Public read only properties
    '------------------------------------------------------------------------------------
    Public ReadOnly Property ConID() As Integer
        Get
            ' Set only by the ID constructor, by a loaded row or by AddNew after a successful
            ' insert. Save uses it to choose between insert and update.
            Return intConID
        End Get
    End Property

    '------------------------------------------------------------------------------------
    'Public read/write properties
    '------------------------------------------------------------------------------------
    Public Property AccountIDGecko() As Integer
        Get
            Return intAccountIDGecko
        End Get
        Set(ByVal Value As Integer)
            intAccountIDGecko = Value
        End Set
    End Property
    Public Property RelationshipID() As Integer
        Get
            Return intRelationshipID
        End Get
        Set(ByVal Value As Integer)
            intRelationshipID = Value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return strTitle
        End Get
        Set(ByVal Value As String)
            strTitle = Value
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
    Public Property PreferredName() As String
        Get
            Return strPreferredName
        End Get
        Set(ByVal Value As String)
            strPreferredName = Value
        End Set
    End Property
    Public Property DOB() As Date
        Get
            Return datDOB
        End Get
        Set(ByVal Value As Date)
            datDOB = Value
        End Set
    End Property
    Public Property Gender() As String
        Get
            ' Callers get "" rather than Nothing for an unset or NULL gender, but the field itself
            ' stays Nothing, so the insert and update still skip the column.
            If IsNothing(strGender) Then
                Return ""
            Else
                Return strGender
            End If

        End Get
        Set(ByVal Value As String)
            strGender = Value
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

    '------------------------------------------------------------------------------------
    'Public read only helpers
    '------------------------------------------------------------------------------------
    Public ReadOnly Property Name() As String
        Get
            ' Nothing parts concatenate as "", and Trim only clears the ends. For example, Title
            ' "Mr", FirstName Nothing and LastName "Smith" gives "Mr  Smith" with two inner
            ' spaces.
            Return (strTitle & " " & strFirstName & " " & strLastName).Trim
        End Get
    End Property
    Public ReadOnly Property Errors() As String()
        Get
            ' Holds every message added since construction. It is never cleared, so a second
            ' failing Save appends to the messages of the first.
            Return strErrors
        End Get
    End Property
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim str As String = ""
            ' If() replaces a Nothing array with an empty one so the loop can run. Each message
            ' ends with a newline, so errors "a" and "b" give "a" newline "b" newline, and no
            ' errors give "".
            For Each s As String In If(Errors, New String() {})
                str = str & s & System.Environment.NewLine
            Next
            Return str
        End Get
    End Property
    ''' <summary>
    ''' Default property, so contact(3) returns the active details of type 3. Each read runs a new
    ''' query and builds new objects.
    ''' </summary>
    Default Public ReadOnly Property ContactDetails(ByVal ContactDetailType As Integer) As GGtblContactDetail()
        Get
            Return GetContactDetails(ContactDetailType)
        End Get
    End Property
    Public ReadOnly Property ContactNotes() As GGtblContactNote()
        Get
            ' Queries on every read. With no matching notes this returns Nothing rather than an
            ' empty array, because GetContactNotes never allocates its array in that case.
            Return GetContactNotes()
        End Get
    End Property

    '------------------------------------------------------------------------------------
    'Initialisation
    '------------------------------------------------------------------------------------
    Sub New()
        ' A blank object keeps ConID 0, so its first Save inserts.
        InitialiseObject()
    End Sub
    Sub New(ByVal ConID As Integer)
        ' Defaults must be set before loading, because a column that comes back as DBNull leaves
        ' the default in place.
        InitialiseObject()
        ' LoadByConID builds its WHERE from ConID, so the ID must be stored first. If no row
        ' matches, ConID keeps this value, so Save will try an update that changes no rows and
        ' returns False.
        intConID = ConID
        LoadByConID()
    End Sub

    '------------------------------------------------------------------------------------
    'Save routine
    '------------------------------------------------------------------------------------
    Public Function Save() As Boolean
        ' Zero or a negative ID means no stored row yet, so the record is inserted. Any positive
        ' ID is updated in place.
        If ConID <= 0 Then
            Return (AddNew())
        Else
            Return (UpdateRecord())
        End If
    End Function

    '------------------------------------------------------------------------------------
    'Initialisation
    '------------------------------------------------------------------------------------
    Private Sub InitialiseObject()
        ' Dates assigned Nothing hold Date.MinValue. The insert skips those, and the update writes
        ' them as NULL.
        intConID = 0             '0-Unchecked
        intAccountIDGecko = 0
        intRelationshipID = 0
        strTitle = Nothing
        strFirstName = Nothing
        strLastName = Nothing
        strPreferredName = Nothing
        datDOB = Nothing                 '8-Checked:Nullable
        strGender = Nothing            '10-Checked:Nullable
        ' Status defaults to True, so a newly built contact is inserted with conStatus 1.
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing               '8-Checked:Nullable
        intInactiveID = 0
        dttInactiveTS = Nothing             '8-Checked:Nullable

    End Sub

    '----------------------------------------------------------------------------------------------------
    'Load object from database
    '----------------------------------------------------------------------------------------------------
    Private Sub LoadByConID()
        Dim strSQL As String
        Dim dt As DataTable

        ' ConID is an Integer, so the concatenated text is only digits. NOLOCK reads the row
        ' without waiting on shared locks.
        strSQL = "SELECT * FROM tblContactMaster (NOLOCK) WHERE conID = " & ConID

        dt = GGen.GetDataTable(strSQL)

        If dt.Rows.Count > 0 Then
            Dim dr As DataRow
            dr = dt.Rows(0)

            ' Only the first returned row is used.
            PopulateObjectFromRecord(dr)
        Else
            ' Repeats the default from InitialiseObject, so an ID with no row leaves every field
            ' at its default.
            intAccountIDGecko = 0

        End If

    End Sub
    '------------------------------------------------------------------------------------
    'Populate properties with data from table
    '------------------------------------------------------------------------------------
    Private Sub PopulateObjectFromRecord(ByVal dr As DataRow)

        ' Each column is copied only when it is not DBNull, so a NULL column keeps its default.
        ' For example, a NULL conDOB stays Date.MinValue and is skipped by the next insert. The
        ' copies rely on implicit conversion from Object, so a value that cannot convert to the
        ' field's type throws here.
        If Not IsDBNull(dr("conID")) Then intConID = dr("conID")
        If Not IsDBNull(dr("conAccountID")) Then intAccountIDGecko = dr("conAccountID")
        If Not IsDBNull(dr("conRelationshipID")) Then intRelationshipID = dr("conRelationshipID")
        If Not IsDBNull(dr("conTitle")) Then strTitle = dr("conTitle")
        If Not IsDBNull(dr("conFirstName")) Then strFirstName = dr("conFirstName")
        If Not IsDBNull(dr("conLastName")) Then strLastName = dr("conLastName")
        ' These three go through the public setters, which here only assign the backing field.
        If Not IsDBNull(dr("conPreferredName")) Then PreferredName = dr("conPreferredName")
        If Not IsDBNull(dr("conDOB")) Then DOB = dr("conDOB")
        If Not IsDBNull(dr("conGender")) Then Gender = dr("conGender")
        If Not IsDBNull(dr("conStatus")) Then blnStatus = dr("conStatus")
        If Not IsDBNull(dr("conCreateID")) Then intCreateID = dr("conCreateID")
        If Not IsDBNull(dr("conCreateTS")) Then dttCreateTS = dr("conCreateTS")
        If Not IsDBNull(dr("conInactiveID")) Then intInactiveID = dr("conInactiveID")
        If Not IsDBNull(dr("conInactiveTS")) Then dttInactiveTS = dr("conInactiveTS")

    End Sub
    '----------------------------------------------------------------------------------------------------
    'Add to errors
    '----------------------------------------------------------------------------------------------------
    Private Sub AddToErrors(ByVal ErrorMessage As String)

        Dim intArraySize As Integer

        Try
            ' UBound throws on a Nothing array, and the Catch turns that into -1 so the first
            ' message lands at index 0. With two stored messages, UBound is 1 and the new one goes
            ' to index 2.
            intArraySize = UBound(strErrors)
        Catch ex As Exception
            intArraySize = -1
        End Try

        ReDim Preserve strErrors(intArraySize + 1)
        strErrors(intArraySize + 1) = ErrorMessage

    End Sub

    '----------------------------------------------------------------------------------------------------
    'AddNew
    '----------------------------------------------------------------------------------------------------
    Private Function AddNew() As Boolean

        ' Both an ExecCommand result of False and an exception are recorded as errors instead of
        ' being thrown, so the caller must check the return value and Errors.
        AddNew = False

        Dim strSQL As String = BuildInsertSQL()
        Dim intRecordsAffected As Integer

        intRecordsAffected = 0

        Try
            If GGen.ExecCommand(strSQL, intRecordsAffected) = False Then
                AddToErrors(GGen.ErrorsAll)
            End If
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try

        ' The new ID is looked up only when the insert reported at least one affected row.
        If intRecordsAffected > 0 Then

            Try
                '----------------------------------------------------------------------------------------------------
                'Load the ID
                '----------------------------------------------------------------------------------------------------
                Dim strAccountWhere As String = "conAccountID = " & AccountIDGecko
                ' The insert leaves conAccountID out when it is 0, so the new row is searched for
                ' with IS NULL instead of "= 0".
                If AccountIDGecko = 0 Then strAccountWhere = "conAccountID IS NULL"
                ' The highest conID for this account is taken as the new record's ID.
                strSQL = "SELECT TOP 1 conID FROM tblContactMaster (NOLOCK) " & _
                      " WHERE " & strAccountWhere & _
                      " ORDER BY conID DESC"


                Dim dt As DataTable
                dt = GGen.GetDataTable(strSQL)

                If dt.Rows.Count > 0 Then
                    Dim dr As DataRow
                    dr = dt.Rows(0)

                    intConID = dr(0)
                End If
                ' This assignment does not decide the outcome, because the Return statements below
                ' replace it.
                AddNew = True

            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If

        GGen.Dispose()

        ' The result is True only when an ID was actually read back. A failed insert or an empty
        ' lookup leaves ConID at 0 and returns False.
        If Me.ConID > 0 Then
            Return True
        Else
            Return False
        End If

    End Function
    '----------------------------------------------------------------------------------------------------
    'Build Insert SQL statement this object
    '----------------------------------------------------------------------------------------------------
    Private Function BuildInsertSQL() As String

        ' Every term is added with a leading ", ", and Mid(..., 3) later removes the first one.
        ' For example, ", conTitle , conFirstName " becomes "conTitle , conFirstName ".
        Dim strFields As String = ""
        Dim strData As String = ""

        ' IsNothing is never True for a boxed Integer, so only the <> 0 test decides whether
        ' conAccountID is included.
        If Not IsNothing(intAccountIDGecko) And intAccountIDGecko <> 0 Then
            strFields = strFields & ", conAccountID "
            strData = strData & ", " & intAccountIDGecko & " "
        End If

        ' IsNothing is never True for an Integer, so conRelationshipID is always inserted, even as
        ' 0. The same holds below for conStatus, conCreateID and conInactiveID.
        If Not IsNothing(intRelationshipID) Then
            strFields = strFields & ", conRelationshipID "
            strData = strData & ", " & intRelationshipID & " "
        End If

        If Not IsNothing(strTitle) Then
            strFields = strFields & ", conTitle "
            ' Each string value passes through GGen.DelimiterCheck before being wrapped in single
            ' quotes. A Nothing string leaves its column out entirely, while "" is inserted as an
            ' empty string.
            strData = strData & ", '" & GGen.DelimiterCheck(Me.strTitle) & "' "
        End If

        If Not IsNothing(strFirstName) Then
            strFields = strFields & ", conFirstName "
            strData = strData & ", '" & GGen.DelimiterCheck(Me.strFirstName) & "' "
        End If

        If Not IsNothing(strLastName) Then
            strFields = strFields & ", conLastName "
            strData = strData & ", '" & GGen.DelimiterCheck(Me.strLastName) & "' "
        End If

        If Not IsNothing(strPreferredName) Then
            strFields = strFields & ", conPreferredName "
            strData = strData & ", '" & GGen.DelimiterCheck(Me.strPreferredName) & "' "
        End If

        ' Comparing a Date with Nothing compares it with Date.MinValue, so an unset date of birth
        ' is left out of the insert.
        If Not IsNothing(datDOB) And datDOB <> Nothing Then
            strFields = strFields & ", conDOB "
            ' Date of birth uses the flags True, False here, while both timestamps use True, True.
            strData = strData & ", '" & GGen.ConvertDateToSQLServerFormat(Me.datDOB, True, False) & "' "
        End If

        If Not IsNothing(strGender) Then
            strFields = strFields & ", conGender "
            strData = strData & ", '" & GGen.DelimiterCheck(Me.strGender) & "' "
        End If

        If Not IsNothing(blnStatus) Then
            strFields = strFields & ", conStatus "
            strData = strData & ", " & Me.blnStatus.GetHashCode & " "
        End If

        If Not IsNothing(intCreateID) Then
            strFields = strFields & ", conCreateID "
            strData = strData & ", " & Me.intCreateID & " "
        End If

        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            strFields = strFields & ", conCreateTS "
            strData = strData & ", '" & GGen.ConvertDateToSQLServerFormat(Me.dttCreateTS, True, True) & "' "
        End If

        If Not IsNothing(intInactiveID) Then
            strFields = strFields & ", conInactiveID "
            strData = strData & ", " & Me.intInactiveID & " "
        End If

        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strFields = strFields & ", conInactiveTS "
            strData = strData & ", '" & GGen.ConvertDateToSQLServerFormat(Me.dttInactiveTS, True, True) & "' "
        End If


        Dim strSQL As String
        ' With only a title and the always-present columns this gives, for example, "INSERT INTO
        ' tblContactMaster ( conRelationshipID , conTitle , conStatus , conCreateID ,
        ' conInactiveID ) VALUES ( 0 , 'Mr' , 1 , 0 , 0 ) ".
        strSQL = "INSERT INTO tblContactMaster ( " & _
                 Mid(strFields, 3) & ") " & _
                 System.Environment.NewLine & _
                 "VALUES ( " & _
                 Mid(strData, 3) & ") "

        Return strSQL

    End Function

    '----------------------------------------------------------------------------------------------------
    'Update
    '----------------------------------------------------------------------------------------------------
    Private Function UpdateRecord() As Boolean

        UpdateRecord = False

        Dim strSQL As String = BuildUpdateSQL()
        Dim intRecordsAffected As Integer

        ' A False result from ExecCommand records GGen's error text.
        UpdateRecord = GGen.ExecCommand(strSQL, intRecordsAffected)
        If UpdateRecord = False Then
            AddToErrors(GGen.ErrorsAll)
        Else
            ' After a successful command, the result depends on the row count from ExecCommand. An
            ' ID with no matching row returns False without adding an error.
            UpdateRecord = (intRecordsAffected > 0)
        End If

        ' The helper is disposed whether the update succeeded or not.
        GGen.Dispose()

    End Function
    '----------------------------------------------------------------------------------------------------
    'Build Update SQL statement this object
    '----------------------------------------------------------------------------------------------------
    Private Function BuildUpdateSQL() As String

        ' conAccountID and conID have no SET term, so Save never changes an existing record's
        ' account or key.
        Dim strSQL As String = "UPDATE tblContactMaster "
        Dim strSet As String = ""

        ' IsDBNull is only true for DBNull.Value, which none of these typed fields can hold, so
        ' every non-string column below is always written to SET and the SET clause is never empty.
        ' A Nothing string is skipped, and an unset date is sent as NULL.
        If Not IsDBNull(intRelationshipID) Then
            ' A comma goes before every term except the first, so the list joins as "a = 1 ,b =
            ' 2".
            If Trim(strSet) <> "" Then strSet = strSet & ","
            strSet = strSet & "conRelationshipID = " & intRelationshipID.ToString & " "
        End If

        If Not IsNothing(strTitle) Then
            If Trim(strSet) <> "" Then strSet = strSet & ","
            strSet = strSet & "conTitle = '" & GGen.DelimiterCheck(strTitle) & "' "
        End If

        If Not IsNothing(strFirstName) Then
            If Trim(strSet) <> "" Then strSet = strSet & ","
            strSet = strSet & "conFirstName = '" & GGen.DelimiterCheck(strFirstName) & "' "
        End If

        If Not IsNothing(strLastName) Then
            If Trim(strSet) <> "" Then strSet = strSet & ","
            strSet = strSet & "conLastName = '" & GGen.DelimiterCheck(strLastName) & "' "
        End If

        If Not IsNothing(strPreferredName) Then
            If Trim(strSet) <> "" Then strSet = strSet & ","
            strSet = strSet & "conPreferredName = '" & GGen.DelimiterCheck(strPreferredName) & "' "
        End If

        If Not IsDBNull(datDOB) Then
            If Trim(strSet) <> "" Then strSet = strSet & ","
            ' An unset date is written as NULL instead of being skipped, which clears a stored
            ' date of birth when the object was built without loading one.
            strSet = strSet & "conDOB = " & If(datDOB = Nothing, "NULL ", "'" & GGen.ConvertDateToSQLServerFormat(datDOB, True, False) & "' ")
        End If

        If Not IsNothing(strGender) Then
            If Trim(strSet) <> "" Then strSet = strSet & ","
            strSet = strSet & "conGender = '" & GGen.DelimiterCheck(strGender) & "' "
        End If

        If Not IsDBNull(blnStatus) Then
            If Trim(strSet) <> "" Then strSet = strSet & ","
            ' Writes 1 or 0 through GetHashCode, the same form the insert uses.
            strSet = strSet & "conStatus = " & blnStatus.GetHashCode & " "
        End If

        If Not IsDBNull(intCreateID) Then
            If Trim(strSet) <> "" Then strSet = strSet & ","
            strSet = strSet & "conCreateID = " & intCreateID & " "
        End If

        If Not IsDBNull(dttCreateTS) Then
            If Trim(strSet) <> "" Then strSet = strSet & ","
            strSet = strSet & "conCreateTS = " & If(dttCreateTS = Nothing, "NULL ", "'" & GGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' ")
        End If

        If Not IsDBNull(intInactiveID) Then
            If Trim(strSet) <> "" Then strSet = strSet & ","
            strSet = strSet & "conInactiveID = " & intInactiveID & " "
        End If

        If Not IsDBNull(dttInactiveTS) Then
            If Trim(strSet) <> "" Then strSet = strSet & ","
            strSet = strSet & "conInactiveTS = " & If(dttInactiveTS = Nothing, "NULL ", "'" & GGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' ")
        End If

        If Trim(strSet) <> "" Then strSQL = strSQL & "SET " & strSet & " "

        ' The WHERE uses the stored intConID, so only the row this object was loaded from or
        ' inserted as is changed.
        strSQL = strSQL & "WHERE conID = " & intConID.ToString

        Return strSQL

    End Function

    '----------------------------------------------------------------------------------------------------
    'GetContactDetails
    '----------------------------------------------------------------------------------------------------
    Private Function GetContactDetails(ByVal ContactDetailType As Integer) As GGtblContactDetail()

        ' A bound of -1 makes an empty array, so a contact with no matching details returns zero
        ' elements rather than Nothing.
        Dim cdts(-1) As GGtblContactDetail
        Dim intCounter As Integer = 0

        ' Only active rows (cdtStatus = 1) of the requested type for this contact are selected. On
        ' an unsaved object the filter is cdtContactID = 0.
        Dim strSQL As String = "Select cdtID From tblContactDetail (NoLock) " & _
            "Where cdtContactID = " & Me.ConID & _
            " And cdtTypeID = " & ContactDetailType.ToString & _
            " And cdtStatus = 1"
        Dim dt As DataTable = GGen.GetDataTable(strSQL)
        For Each dr As DataRow In dt.Rows
            ' One GGtblContactDetail is constructed for each returned cdtID, in the order the rows
            ' come back.
            Dim cdt As New GGtblContactDetail(dr("cdtID"))
            ' The array grows by one slot per row, and Preserve keeps the objects already stored.
            ReDim Preserve cdts(intCounter)
            cdts(intCounter) = cdt
            intCounter = intCounter + 1
        Next

        Return cdts

    End Function
    '----------------------------------------------------------------------------------------------------
    'GetContactNotes
    '----------------------------------------------------------------------------------------------------
    Private Function GetContactNotes() As GGtblContactNote()

        ' No initial bound is given, so the array stays Nothing unless at least one active note
        ' row is found.
        Dim cnns() As GGtblContactNote
        Dim intCounter As Integer = 0

        Dim strSQL As String = "Select cnnID From tblContactNote (NoLock) " & _
            "Where cnnContactID = " & Me.ConID & _
            " And cnnStatus = 1"
        Dim dt As DataTable = GGen.GetDataTable(strSQL)
        For Each dr As DataRow In dt.Rows
            ' One GGtblContactNote is constructed for each returned cnnID.
            Dim cnn As New GGtblContactNote(dr("cnnID"))
            ReDim Preserve cnns(intCounter)
            cnns(intCounter) = cnn
            intCounter = intCounter + 1
        Next

        Return cnns

    End Function
End Class
