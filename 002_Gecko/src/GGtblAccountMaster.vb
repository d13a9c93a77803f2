''' <summary>
''' Wraps one row of tblAccountMaster, keyed by accAccountID, as an object whose properties mirror
''' the columns. The integer constructor loads the row through LoadByAccountID and
''' PopulateObjectFromRecord. Save then picks one of two paths: AddNew builds an INSERT with
''' BuildInsertSQL and takes a new account number from GetMaxAccountID, while UpdateRecord builds an
''' UPDATE with BuildUpdateSQL. All SQL goes through the shared GGen helper. Failures are gathered
''' into the strErrors array by AddToErrors rather than thrown, so callers check the Boolean result
''' and then read Errors or ErrorsAll. Read-only helpers query tblContactMaster for the primary
''' contact, contact names and flagged notes of the same account.
''' </summary>
Public Class GGtblAccountMaster


    ''' <summary>
    ''' Shared data helper used by the load, save and lookup methods; both constructors create it
    ''' before any query runs.
    ''' </summary>
    Private GGen As GeckoGeneral

    'error messages
    Private strErrors() As String

    ' Object Variables

    Private intAccID As Integer

    ''' <summary>
    ''' Account number stored in accAccountID; every WHERE clause here filters on it, and a value of
    ''' zero or less makes Save insert instead of update.
    ''' </summary>
    Private intAccountIDGecko As Integer
    Private strAccountName As String ' max 50 characters
    Private intAccountStatusID As Integer
    Private intReferralContactID As Integer
    Private intSourceTypeID As Integer
    Private intSourceGeneralID As Integer
    Private intSourceSpecificID As Integer
    Private intCreateID As Integer
    ''' <summary>
    ''' Left as the default Date when unset; the insert and update builders skip the column in that
    ''' case.
    ''' </summary>
    Private dttCreateTS As Date
    Private intBusinessID As Integer
    ''' <summary>
    ''' External reference, written as a quoted string after GGen.DelimiterCheck; Nothing keeps it
    ''' out of both the insert and the update.
    ''' </summary>
    Private strAccountIDExt As String

#Region "Properties"

    ''' <summary>
    ''' Row's accID value; set only from a loaded record or from the SELECT after an insert, and
    ''' AddNew uses it being above zero as its success test.
    ''' </summary>
    Public ReadOnly Property AccID As Integer
        Get
            Return intAccID
        End Get

    End Property

    Public Property AccountIDGecko As Integer
        Get
            Return intAccountIDGecko
        End Get
        Set(value As Integer)
            intAccountIDGecko = value
        End Set
    End Property

    Public Property AccountName As String
        Get
            Return strAccountName
        End Get
        Set(value As String)
            strAccountName = value
        End Set
    End Property

    Public Property AccountStatusID As Integer
        Get
            Return intAccountStatusID
        End Get
        Set(value As Integer)
            intAccountStatusID = value
        End Set
    End Property

    Public Property ReferralContactID As Integer
        Get
            Return intReferralContactID
        End Get
        Set(value As Integer)
            intReferralContactID = value
        End Set
    End Property

    Public Property SourceTypeID As Integer
        Get
            Return intSourceTypeID
        End Get
        Set(value As Integer)
            intSourceTypeID = value
        End Set
    End Property

    Public Property SourceGeneralID As Integer
        Get
            Return intSourceGeneralID
        End Get
        Set(value As Integer)
            intSourceGeneralID = value
        End Set
    End Property

    Public Property SourceSpecificID As Integer
        Get
            Return intSourceSpecificID
        End Get
        Set(value As Integer)
            intSourceSpecificID = value
        End Set
    End Property

    Public Property CreateID As Integer
        Get
            Return intCreateID
        End Get
        Set(value As Integer)
            intCreateID = value
        End Set
    End Property

    Public Property BusinessID As Integer
        Get
            Return intBusinessID
        End Get
        Set(value As Integer)
            intBusinessID = value
        End Set
    End Property


    Public Property CreateTS As Date
        Get
            Return dttCreateTS
        End Get
        Set(value As Date)
            dttCreateTS = value
        End Set
    End Property

    ''' <summary>
    ''' Retrieves the Contact ID that is related to this account.
    ''' Checks the contact table for the Primary contact by this account ID
    ''' </summary>
    Public ReadOnly Property GetPrimaryContactID() As Integer

        Get
            ' Result is 0 when no matching contact is found or the query fails, with a message
            ' added to Errors in either case, and -1 when an exception escapes the outer block.
            Dim ContactID As Integer
            Dim Success As Boolean
            Try

                ContactID = 0

                Dim dt As DataTable = Nothing, strSQL As String
                ' Primary contact is the active contact (conStatus = 1) with conRelationshipID = 0
                ' on this account; only the first returned row is used if several match.
                strSQL = "Select ConID From tblContactMaster (NoLock) " & _
                                "Where conRelationshipID = 0 " & _
                                "And conAccountID = " & Me.AccountIDGecko.ToString & " And conStatus = 1 "

                ' This GetDataTable form is used as a success flag, with dt read afterwards,
                ' unlike the single-argument form used elsewhere.
                If GGen.GetDataTable(strSQL, dt) Then
                    'SELECT OK
                    If dt.Rows.Count > 0 Then
                        'only 1 address
                        Try
                            ' The first column is ConID; the assignment converts it to Integer,
                            ' and a conversion failure is recorded rather than thrown.
                            ContactID = dt.Rows(0)(0)
                            Exit Try
                        Catch ex As Exception
                            'error setting other items
                            AddToErrors(ex.Message)
                            Exit Try
                        End Try


                    Else
                        Success = False
                        AddToErrors("No Primary Contact defined on this Account ... cannot allocate Address")
                    End If
                Else
                    'select failed
                    AddToErrors(GGen.ErrorsAll)
                End If

                GGen.Dispose()

            Catch ex As Exception
                ContactID = -1
            End Try

            Return ContactID

        End Get

    End Property

#End Region


    ''' <summary>
    ''' Returns all errors from this and remote class instances
    ''' </summary>
    ''' <returns>Vector of errors</returns>
    ''' <remarks>Used to return list of errors</remarks>
    Public ReadOnly Property Errors() As String()

        Get

            ' Stays Nothing until the first AddToErrors call, so callers should allow for a null
            ' array.
            Return strErrors

        End Get

    End Property

    Public ReadOnly Property ErrorsAll As String
        Get

            Dim strCombinedErrors As String
            strCombinedErrors = ""

            ' If substitutes an empty array for a null Errors, giving an empty string when nothing
            ' failed; each message ends with a newline, e.g. messages A and B give A, newline, B,
            ' newline.
            For Each errorstring As String In If(Me.Errors, New String() {})
                strCombinedErrors += errorstring & Environment.NewLine
            Next


            Return strCombinedErrors
        End Get
    End Property

    Public Property AccountIDExternal As String
        Get
            Return strAccountIDExt
        End Get
        Set(value As String)
            strAccountIDExt = value
        End Set
    End Property

    Public ReadOnly Property HasFlag As Boolean
        Get
            ' Runs a count query on every read, so the value reflects the database at that moment
            ' and is False for an account with no number.
            Return CheckForNoteFlag()
        End Get
    End Property

    Public Sub New()

        Me.GGen = New GeckoGeneral
        Call InitialiseObject()

    End Sub

    Public Sub New(ByVal AccountIDGecko As Integer)

        Me.GGen = New GeckoGeneral
        Call InitialiseObject()
        ' Set after InitialiseObject, which would otherwise reset it to zero; LoadByAccountID
        ' needs it to build its WHERE clause.
        Me.intAccountIDGecko = AccountIDGecko

        LoadByAccountID()

    End Sub
#Region "Public Methods"

    ''' <summary>
    ''' Adds or updates the current object 
    ''' </summary>
    ''' <returns>True - Ok, False - Fail</returns>
    ''' <remarks>Calls other functions in this class</remarks>
    Public Function Save() As Boolean
        ' Zero or negative means no stored account, so the record is inserted; a failed load also
        ' leaves the id at zero, which sends the next Save down this path.
        If Me.AccountIDGecko <= 0 Then
            Return AddNew()
        End If

        ' UpdateRecord reports False when no row matches, without adding an error message.
        Return UpdateRecord()

    End Function

    ''' <summary>
    ''' Loads the names of contacts on this account to a given combobox
    ''' </summary>
    ''' <param name="Container">ComboBox to Store List</param>
    ''' <returns>True - Ok, False - Fail</returns>
    Public Function LoadDropDown_ContactNames(ByRef Container As ComboBox) As Boolean
        Dim intAccountID As Integer = 0, _
            booResult As Boolean    'result of function

        Dim dt As DataTable, ggen As GeckoGeneral, strSQL As String

        Try

            ' Uses its own local helper instance rather than the shared GGen field.
            ggen = New GeckoGeneral

            ' Lists every contact on the account with no status filter; title, first and last name
            ' are joined by spaces and trimmed, so an empty title does not leave a leading space.
            strSQL = "Select ConID, LTrim(RTrim(conTitle + ' ' + conFirstName + ' ' + conLastName)) AS ContactName From tblContactMaster (NoLock) " & _
                    "Where conAccountID = " & Me.AccountIDGecko.ToString
            ' Any exception here or during binding is recorded and the function returns False.
            dt = ggen.GetDataTable(strSQL)

            'bind to given combobox
            Container.DataSource = dt
            ' DisplayMember names the query's alias and ValueMember the key column, so the
            ' combobox's SelectedValue yields a ConID.
            Container.DisplayMember = "ContactName"
            Container.ValueMember = "ConID"

            booResult = True


        Catch ex As Exception
            AddToErrors(ex.Message)
            booResult = False
        End Try

        Return booResult

    End Function


#End Region
#Region "Private Methods"

    Private Sub InitialiseObject()
        ' Load All Object Variables 
        intAccID = 0
        ' Every field is reset to its type default; PopulateObjectFromRecord only overwrites
        ' non-null columns, so nulls in the database read back as these values.
        intAccountIDGecko = 0
        strAccountName = Nothing
        intAccountStatusID = 0
        intReferralContactID = 0
        intSourceTypeID = 0
        intSourceGeneralID = 0
        intSourceSpecificID = 0
        intCreateID = 0
        dttCreateTS = Nothing
        intBusinessID = 0
        strAccountIDExt = Nothing

    End Sub

    Private Sub LoadByAccountID()


        Dim dt As DataTable, strSQL As String, dr As DataRow
        '' Load First Record By PRIMARY KEY 
        strSQL = "SELECT * FROM tblAccountMaster (NOLOCK) WHERE accAccountID = " & Me.AccountIDGecko
        ' Pulls every column because PopulateObjectFromRecord reads them by name; this method has
        ' no handler, so a query exception reaches the constructor's caller.
        dt = GGen.GetDataTable(strSQL)
        ' Only the first row is used; accAccountID is treated as unique here.
        If dt.Rows.Count > 0 Then
            ''found record

            dr = dt.Rows(0)

            PopulateObjectFromRecord(dr)

        Else
            ' A missing account resets the id to zero so the object reads as new and Save will
            ' insert it with a fresh number.
            intAccountIDGecko = 0

        End If

    End Sub

    ''' <summary>
    ''' Populate object with values from database 
    ''' </summary>
    ''' <param name="dr">Datarow object to use</param>
    Private Sub PopulateObjectFromRecord(ByVal dr As DataRow)
        ''  OBJECTS     

        '' intACCID
        If Not IsDBNull(dr("accID")) Then
            ' Each column is copied only when not DBNull; the assignment converts the Object value
            ' to the field type, so a value that cannot convert throws to the caller.
            intAccID = dr("accID")
        End If

        '' intAccountIDGecko
        If Not IsDBNull(dr("accAccountID")) Then
            intAccountIDGecko = dr("accAccountID")
        End If

        '' strAccountName
        If Not IsDBNull(dr("accAccountName")) Then
            strAccountName = dr("accAccountName")
        End If

        '' intAccountStatusID
        If Not IsDBNull(dr("accAccountStatusID")) Then
            intAccountStatusID = dr("accAccountStatusID")
        End If

        '' intReferralContactID
        If Not IsDBNull(dr("accReferralContactID")) Then
            intReferralContactID = dr("accReferralContactID")
        End If

        '' intSourceTypeID
        If Not IsDBNull(dr("accSourceTypeID")) Then
            intSourceTypeID = dr("accSourceTypeID")
        End If

        '' intSourceGeneralID
        If Not IsDBNull(dr("accSourceGeneralID")) Then
            intSourceGeneralID = dr("accSourceGeneralID")
        End If

        '' intSourceSpecificID
        If Not IsDBNull(dr("accSourceSpecificID")) Then
            intSourceSpecificID = dr("accSourceSpecificID")
        End If

        '' intCreateID
        If Not IsDBNull(dr("accCreateID")) Then
            intCreateID = dr("accCreateID")
        End If

        '' dttCreateTS
        If Not IsDBNull(dr("accCreateTS")) Then
            dttCreateTS = dr("accCreateTS")
        End If

        '' intBusinessID
        If Not IsDBNull(dr("accBusinessID")) Then
            intBusinessID = dr("accBusinessID")
        End If

        '' intAccountIdExternal
        If Not IsDBNull(dr("accAccountIDExternal")) Then
            strAccountIDExt = dr("accAccountIDExternal")
        End If

    End Sub

    ''' <summary>
    ''' Adds an error message to the private array
    ''' </summary>
    ''' <param name="ErrorMessage">Message to be Added</param>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim intUBound As Integer

        Try
            ' UBound throws on a Nothing array, which is mapped to -1 so the first message lands
            ' at index 0.
            intUBound = UBound(strErrors)
        Catch ex As Exception
            intUBound = -1
        End Try

        ' ReDim Preserve grows the array by one and keeps existing messages; e.g. with three
        ' entries UBound is 2, the array becomes four long and the new message goes at index 3.
        ReDim Preserve strErrors(intUBound + 1)

        strErrors(intUBound + 1) = ErrorMessage

    End Sub

    Private Function AddNew() As Boolean

        Dim strSQL As String, intRowsAffected As Integer, booResult As Boolean

        ' BuildInsertSQL runs first because it assigns the new account number to
        ' intAccountIDGecko, which the follow-up SELECT below filters on.
        strSQL = BuildInsertSQL()
        booResult = False

        intRowsAffected = 0

        Try

            ' intRowsAffected starts at zero and is read after the call to decide between
            ' reloading the key and clearing the account number.
            If Not GGen.ExecCommand(strSQL, intRowsAffected) Then
                ' insert failed
                booResult = False

                AddToErrors(GGen.ErrorsAll)

            End If
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try

        'reload current record for object 
        If intRowsAffected > 0 Then

            Try
                Dim dt As DataTable, dr As DataRow
                ' Highest accID for the new account number is taken as the inserted row, since the
                ' insert does not return its key.
                strSQL = "SELECT TOP 1 accID FROM tblAccountMaster (NOLOCK) " & _
                         " WHERE accAccountID = " & Me.AccountIDGecko & " ORDER BY accID DESC"

                dt = GGen.GetDataTable(strSQL)
                If dt.Rows.Count > 0 Then
                    dr = dt.Rows(0)
                    Me.intAccID = dr(0)
                End If

                booResult = True

            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try


        Else
            ' After a failed insert the number assigned by BuildInsertSQL is cleared, so a retry
            ' through Save inserts again with a freshly computed number.
            Me.intAccountIDGecko = 0
        End If


        GGen.Dispose()

        ' Final result depends only on AccID being set, overriding whatever booResult the steps
        ' above left.
        If Me.AccID > 0 Then
            booResult = True
        Else
            booResult = False
        End If

        Return booResult

    End Function

    ''' <summary>
    ''' Creates an SQL insert string based on current value of cobject vars
    ''' </summary>
    ''' <returns>SQL string</returns>
    ''' <remarks>should be used by AddNew() only</remarks>
    Private Function BuildInsertSQL() As String
        Dim strSQL As String, strFields As String, strValues As String

        strSQL = ""
        strFields = ""
        strValues = ""

        '' Assign new account id if one hasnt been forced
        If Not IsNothing(Me.intAccountIDGecko) Or Me.intAccountIDGecko <= 0 Then
            ' New number is the current table maximum plus one; e.g. a maximum of 100245 gives
            ' 100246, and an empty table, where GetMaxAccountID returns 100000, gives 100001.
            Me.intAccountIDGecko = Me.GetMaxAccountID() + 1
        End If

        ' accAccountID()

        If Not IsNothing(intAccountIDGecko) And Not intAccountIDGecko = 0 Then
            ' Every fragment starts with a comma and space so the lists can be trimmed once at the
            ' end; accAccountID is left out only when the number is zero.
            strFields = strFields & ", accAccountID"
            strValues = strValues & ", " & intAccountIDGecko & " "
        End If

        ' accAccountName()

        If Not IsNothing(strAccountName) Then
            strFields = strFields & ", accAccountName "
            ' Text values are wrapped in single quotes after GGen.DelimiterCheck; Nothing leaves
            ' the column out of the statement.
            strValues = strValues & ", '" & GGen.DelimiterCheck(strAccountName) & "' "
        End If

        ' accAccountStatusID()

        If Not IsNothing(intAccountStatusID) Then
            strFields = strFields & ", accAccountStatusID "
            ' An Integer is never Nothing, so this and the other integer columns are always
            ' written, zero included.
            strValues = strValues & ", " & intAccountStatusID & " "
        End If

        ' accReferralContactID()

        If Not IsNothing(intReferralContactID) Then
            strFields = strFields & ", accReferralContactID "
            strValues = strValues & ", " & intReferralContactID & " "
        End If

        ' accSourceTypeID()

        If Not IsNothing(intSourceTypeID) Then
            strFields = strFields & ", accSourceTypeID "
            strValues = strValues & ", " & intSourceTypeID & " "
        End If

        ' accSourceGeneralID()

        If Not IsNothing(intSourceGeneralID) Then
            strFields = strFields & ", accSourceGeneralID "
            strValues = strValues & ", " & intSourceGeneralID & " "
        End If

        ' accSourceSpecificID()

        If Not IsNothing(intSourceSpecificID) Then
            strFields = strFields & ", accSourceSpecificID "
            strValues = strValues & ", " & intSourceSpecificID & " "
        End If

        ' accCreateID()

        If Not IsNothing(intCreateID) Then
            strFields = strFields & ", accCreateID "
            strValues = strValues & ", " & intCreateID & " "
        End If


        ' accBusinessID()

        If Not IsNothing(intBusinessID) Then
            strFields = strFields & ", accBusinessID "
            strValues = strValues & ", " & intBusinessID & " "
        End If

        ' accCreateTS()

        If Not IsNothing(dttCreateTS) And Not dttCreateTS = Nothing Then
            ' Default Date counts as unset and is skipped; otherwise the value is formatted by
            ' GGen.ConvertDateToSQLServerFormat and quoted.
            strFields = strFields & ", accCreateTS "
            strValues = strValues & ", '" & GGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If

        ' AccountIdexternal()
        If Not IsNothing(Me.strAccountIDExt) Then
            strFields = strFields & ", accAccountIDExternal "
            strValues = strValues & ", '" & GGen.DelimiterCheck(strAccountIDExt) & "' "
        End If


        ' Mid from position 3 drops the leading comma and space of each list; e.g. ",
        ' accAccountID, accAccountName " becomes "accAccountID, accAccountName ".
        strSQL = "INSERT INTO tblAccountMaster ( " & Mid(strFields, 3) & ") " & Environment.NewLine & _
            "VALUES ( " & Mid(strValues, 3) & ") "


        BuildInsertSQL = strSQL

    End Function


    Private Function UpdateRecord() As Boolean

        Dim strSQL As String = "", intRowsAffected As Integer, booResult As Boolean = False

        ' build and execute query
        strSQL = BuildUpdateSQL()

        ' Result is True only when the command succeeds and changes at least one row; zero rows,
        ' such as an account number missing from the table, gives False with no message added.
        booResult = GGen.ExecCommand(strSQL, intRowsAffected)

        If Not booResult Then
            ' update failed
            AddToErrors(GGen.ErrorsAll)
        Else
            ' update ok
            If intRowsAffected > 0 Then
                booResult = True
            Else
                booResult = False
            End If

        End If

        GGen.Dispose()

        Return booResult

    End Function

    ''' <summary>
    ''' Creates SQL update string from current values of object vars
    ''' </summary>
    ''' <returns>SQL Update Sting</returns>
    ''' <remarks>Performs an update on the specified Key fields in tblAccountMaster</remarks>
    Private Function BuildUpdateSQL() As String

        Dim strSQL As String, strSET As String

        '' start with blank sql
        strSQL = "UPDATE tblAccountMaster "
        strSET = ""

        ' accAccountName()

        If Not IsNothing(strAccountName) Then
            ' A comma is added before each assignment once strSET holds text, keeping the list
            ' separated without a trailing comma.
            If Not Trim(strSET) = "" Then
                strSET = strSET & ","
            End If
            strSET = strSET & "accAccountName = '" & GGen.DelimiterCheck(strAccountName) & "' "
        End If

        ' accAccountStatusID()

        If Not IsDBNull(intAccountStatusID) Then
            ' IsDBNull is never true for an Integer field, so each integer column is always
            ' assigned, zero included.
            If Not Trim(strSET) = "" Then
                strSET = strSET & ","
            End If
            strSET = strSET & "accAccountStatusID = " & intAccountStatusID & " "
        End If

        ' accReferralContactID()

        If Not IsDBNull(intReferralContactID) Then
            If Not Trim(strSET) = "" Then
                strSET = strSET & ","
            End If
            strSET = strSET & "accReferralContactID = " & intReferralContactID & " "
        End If

        ' accSourceTypeID()

        If Not IsDBNull(intSourceTypeID) Then
            If Not Trim(strSET) = "" Then
                strSET = strSET & ","
            End If
            strSET = strSET & "accSourceTypeID = " & intSourceTypeID & " "
        End If

        ' accSourceGeneralID()

        If Not IsDBNull(intSourceGeneralID) Then
            If Not Trim(strSET) = "" Then
                strSET = strSET & ","
            End If
            strSET = strSET & "accSourceGeneralID  = " & intSourceGeneralID & " "
        End If

        ' accSourceSpecificID()

        If Not IsDBNull(intSourceSpecificID) Then
            If Not Trim(strSET) = "" Then
                strSET = strSET & ","
            End If
            strSET = strSET & "accSourceSpecificID = " & intSourceSpecificID & " "
        End If

        ' accCreateID()

        If Not IsDBNull(intCreateID) Then
            If Not Trim(strSET) = "" Then
                strSET = strSET & ","
            End If
            strSET = strSET & "accCreateID = " & intCreateID & " "
        End If


        ' accBusinessID()

        If Not IsDBNull(intBusinessID) Then
            If Not Trim(strSET) = "" Then
                strSET = strSET & ","
            End If
            strSET = strSET & "accBusinessID = " & intBusinessID & " "
        End If

        ' accCreateTS()

        If Not dttCreateTS = Nothing Then
            If Not Trim(strSET) = "" Then
                strSET = strSET & ","
            End If
            ' Default Date leaves accCreateTS unchanged in the database; any other value is
            ' formatted and quoted as in the insert.
            strSET = strSET & "accCreateTS = '" & GGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If

        'strAccountIDExt

        If Not IsNothing(strAccountIDExt) Then
            If Not Trim(strSET) = "" Then
                strSET = strSET & ","
            End If
            strSET = strSET & "accAccountIDExternal = '" & GGen.DelimiterCheck(strAccountIDExt) & "' "
        End If

        ' Keeps a bare UPDATE without SET from being built, though the integer columns always
        ' supply assignments.
        If Not Trim(strSET) = "" Then
            strSQL = strSQL & "SET " & strSET & " "
        End If

        ' accAccountID is used only as the key and never changed; every row carrying that number
        ' is updated.
        strSQL = strSQL & "WHERE accAccountID = " & Me.intAccountIDGecko

        '' DONE
        BuildUpdateSQL = strSQL

    End Function

    ''' <summary>
    ''' Determines the next account id,
    ''' these vary from client to client
    ''' </summary>
    ''' <returns>Int, Gecko uses a 6 digit number</returns>
    Public Function GetMaxAccountID() As Integer

        Dim intMaxID As Integer, strSQL As String

        Dim dt As DataTable, dr As DataRow

        intMaxID = 0

        ' Reads the highest account number in the whole table; the insert path adds one to get the
        ' next number.
        strSQL = "Select Max(accAccountID) From tblAccountMaster (NoLock) "
        dt = GGen.GetDataTable(strSQL)
        If dt.Rows.Count > 0 Then
            dr = dt.Rows(0)
            If IsDBNull(dr(0)) Then
                ' An empty table gives a NULL maximum, so 100000 is the base and the first account
                ' becomes 100001.
                intMaxID = 100000
            Else
                intMaxID = CType(dr(0), Integer)
            End If
        Else
            intMaxID = 100000
        End If
        
        GGen.Dispose()

        Return intMaxID

    End Function

    Private Function CheckForNoteFlag() As Boolean
        Dim bResult As Boolean = False, dt As DataTable, strSQL As String

        'if no id
        If intAccountIDGecko <= 0 Then Return False

        ' Counts active notes (cnnStatus = 1) marked with cnnFlag = 1 on active contacts of this
        ' account; any count above zero makes the account flagged.
        strSQL = "Select Count(cnnID) As FlaggedNotes From tblContactMaster (NoLock) " & _
                    "Inner Join tblContactNote (NoLock) On conID = cnnContactID And cnnStatus = 1 " & _
                    "Where conAccountID = " & Me.intAccountIDGecko.ToString & " And cnnFlag = 1 And conStatus = 1 "

        dt = GGen.GetDataTable(strSQL)
        ' A result of Nothing or an empty table yields False rather than an error.
        If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
            Dim dr As DataRow = dt.Rows(0)

            If dr(0) > 0 Then bResult = True
        End If

        Return bResult
    End Function

#End Region

End Class
