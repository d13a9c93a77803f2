''' <summary>
''' Holds one row of tblArrangementMaster in memory and moves it to and from the database using SQL
''' text built from its private fields. The two-argument constructor loads a row by ID through
''' LoadByID and PopulateObjectFromRecord. Callers then set properties and call Save, which inserts
''' through AddNew and BuildInsertSQL when RngID is zero or less, and otherwise updates through
''' UpdateRecord and BuildUpdateSQL. The fields are the shared state: loading writes them, the SQL
''' builders read them, and an insert writes the new identity back into intRngID. Many failures are
''' collected by AddToErrors and read back through Errors or ErrorsAll, while database errors raised
''' during a load or an update propagate to the caller.
''' </summary>
Public Class GGtblArrangementMaster

    ''' <summary>
    ''' Helper used for connections, date formatting and string quoting. Both constructors replace
    ''' it with a fresh instance, and AddNew and UpdateRecord call its Dispose when they finish.
    ''' </summary>
    Dim GG As New GeckoGeneral

    ''' <summary>
    ''' Stays Nothing until the first error is recorded, because AddToErrors grows it one slot at a
    ''' time. An object with no errors therefore returns Nothing from Errors, not an empty array.
    ''' </summary>
    Private strErrors() As String

    ''' <summary>
    ''' Row ID. Zero or less means there is no stored row, and Save uses that to choose between an
    ''' insert and an update.
    ''' </summary>
    Private intRngID As Integer
    Private intBusinessID As Integer
    Private intAccountID As Integer
    Private intTypeID As Integer
    Private intFrequencyID As Integer
    Private intBankAccountID As Integer
    ''' <summary>
    ''' Unset dates hold DateTime.MinValue (the Visual Basic Nothing), and the SQL builders treat
    ''' that value as no date for most date columns.
    ''' </summary>
    Private dttPaymentDateFirst As DateTime
    Private dttPaymentDateNext As DateTime
    Private dttPaymentDateLast As DateTime
    Private dttPaymentDateRebill As DateTime
    Private dblPaymentAmount As Double
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As DateTime
    Private intInactiveID As Integer
    Private dttInactiveTS As DateTime

    ''' <summary>
    ''' These start as Nothing, and while they stay Nothing the insert leaves both e-mail columns
    ''' out.
    ''' </summary>
    Private strEmailTo As String
    Private strEmailAddress As String
    Private blnNotifications As Boolean
    Private intMaxNoOfPayments As Integer
    ''' <summary>
    ''' Set only when LoadByID cannot open a connection. Once it is True, Save returns False for the
    ''' rest of the object's life.
    ''' </summary>
    Private blnNotLoaded As Boolean

    ''' <summary>
    ''' Read-only. It changes only when a row is loaded, when a missing row on load resets it to 0,
    ''' or when the identity is read after an insert.
    ''' </summary>
    Public ReadOnly Property RngID() As Integer
        Get
            Return intRngID
        End Get
    End Property

    Public Property BusinessID() As Integer
        Get
            Return intBusinessID
        End Get
        Set(ByVal value As Integer)
            intBusinessID = value
        End Set
    End Property

    Public Property AccountID() As Integer
        Get
            Return intAccountID
        End Get
        Set(ByVal value As Integer)
            intAccountID = value
        End Set
    End Property

    Public Property TypeID() As Integer
        Get
            Return intTypeID
        End Get
        Set(ByVal value As Integer)
            intTypeID = value
        End Set
    End Property

    Public Property FrequencyID() As Integer
        Get
            Return intFrequencyID
        End Get
        Set(ByVal value As Integer)
            intFrequencyID = value
        End Set
    End Property

    Public Property BankAccountID() As Integer
        Get
            Return intBankAccountID
        End Get
        Set(ByVal value As Integer)
            intBankAccountID = value
        End Set
    End Property

    Public Property PaymentDateFirst() As DateTime
        Get
            Return dttPaymentDateFirst
        End Get
        Set(ByVal value As DateTime)
            dttPaymentDateFirst = value
        End Set
    End Property

    Public Property PaymentDateNext() As DateTime
        Get
            Return dttPaymentDateNext
        End Get
        Set(ByVal value As DateTime)
            dttPaymentDateNext = value
        End Set
    End Property

    Public Property PaymentDateLast() As DateTime
        Get
            Return dttPaymentDateLast
        End Get
        Set(ByVal value As DateTime)
            dttPaymentDateLast = value
        End Set
    End Property

    Public Property PaymentDateRebill() As DateTime
        Get
            Return dttPaymentDateRebill
        End Get
        Set(ByVal value As DateTime)
            dttPaymentDateRebill = value
        End Set
    End Property

    Public Property PaymentAmount() As Double
        Get
            Return dblPaymentAmount
        End Get
        Set(ByVal value As Double)
            dblPaymentAmount = value
        End Set
    End Property

    ''' <summary>
    ''' Written to the database as 1 for True and 0 for False, because both SQL builders use
    ''' Boolean.GetHashCode.
    ''' </summary>
    Public Property Status() As Boolean
        Get
            Return blnStatus
        End Get
        Set(ByVal value As Boolean)
            blnStatus = value
        End Set
    End Property

    Public Property CreateID() As Integer
        Get
            Return intCreateID
        End Get
        Set(ByVal value As Integer)
            intCreateID = value
        End Set
    End Property

    Public Property CreateTS() As DateTime
        Get
            Return dttCreateTS
        End Get
        Set(ByVal value As DateTime)
            dttCreateTS = value
        End Set
    End Property

    Public Property InactiveID() As Integer
        Get
            Return intInactiveID
        End Get
        Set(ByVal value As Integer)
            intInactiveID = value
        End Set
    End Property

    Public Property InactiveTS() As DateTime
        Get
            Return dttInactiveTS
        End Get
        Set(ByVal value As DateTime)
            dttInactiveTS = value
        End Set
    End Property

    Public Property EmailTo() As String
        Get
            Return strEmailTo
        End Get
        Set(ByVal value As String)
            strEmailTo = value
        End Set
    End Property

    Public Property EmailAddress() As String
        Get
            Return strEmailAddress
        End Get
        Set(ByVal value As String)
            strEmailAddress = value
        End Set
    End Property

    Public Property Notifications() As Boolean
        Get
            Return blnNotifications
        End Get
        Set(ByVal value As Boolean)
            blnNotifications = value
        End Set
    End Property

    ''' <summary>
    ''' Raw array of messages, which is Nothing when no error has been recorded.
    ''' </summary>
    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property

    ''' <summary>
    ''' Appends a newline after every message, so the errors "a" and "b" give "a", newline, "b",
    ''' newline. With no errors the result is an empty string.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strAllErrors As String = ""

            If Not IsNothing(Errors) Then
                For Each strError As String In Errors
                    strAllErrors = strAllErrors & strError & Environment.NewLine
                Next
            End If

            Return strAllErrors
        End Get
    End Property

    Public Property MaxNoOfPayments() As Integer
        Get
            Return intMaxNoOfPayments
        End Get
        Set(ByVal value As Integer)
            intMaxNoOfPayments = value
        End Set
    End Property

    ''' <summary>
    ''' Starts an empty object with RngID at 0, so a later Save inserts a new row once BusinessID
    ''' has been set above zero.
    ''' </summary>
    Public Sub New()
        GG = New GeckoGeneral
        InitialiseObject()
    End Sub

    Public Sub New(ByVal BusinessID As Integer, ByVal ArrangementID As Integer)
        GG = New GeckoGeneral
        InitialiseObject()

        ' BusinessID is set before the load so it is known even when the row is missing. A found
        ' row overwrites it with the stored rngBusinessID.
        intBusinessID = BusinessID
        intRngID = ArrangementID
        ' If no row matches, LoadByID sets RngID back to 0, so a later Save inserts a row rather
        ' than updating one that does not exist.
        LoadByID()
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order. A business ID of zero or less is reported and fails first. A
    ''' failed load then fails without adding a second message, because LoadByID has already added
    ''' one. Finally, RngID chooses between insert and update. AllowMultipleArrangements only
    ''' matters on the insert path.
    ''' </summary>
    Public Function Save(ByVal AllowMultipleArrangements As Boolean) As Boolean
        If intBusinessID <= 0 Then
            AddToErrors("No Business Value has been passed to the Arrangement Class")
            Return False
        ElseIf blnNotLoaded Then
            Return False
        ElseIf intRngID <= 0 Then
            Return AddNew(AllowMultipleArrangements)
        Else
            Return UpdateRecord()
        End If
    End Function

    ''' <summary>
    ''' Resets the values that get loaded or edited. Notifications starts True, so a new arrangement
    ''' is written with notifications on unless the caller changes it. Both constructors call this
    ''' before doing anything else.
    ''' </summary>
    Private Sub InitialiseObject()

        intRngID = 0
        intAccountID = 0
        intBusinessID = 0
        dttPaymentDateFirst = Nothing
        dttPaymentDateNext = Nothing
        dttPaymentDateLast = Nothing
        dttPaymentDateRebill = Nothing
        dblPaymentAmount = 0
        blnStatus = False
        intCreateID = 0
        dttCreateTS = Nothing
        strEmailAddress = Nothing
        strEmailTo = Nothing
        blnNotifications = True
        intMaxNoOfPayments = 0

    End Sub

    Private Sub LoadByID()
        Dim cmd As SqlClient.SqlCommand 'command used to run queries against the db
        Dim cn As New SqlClient.SqlConnection 'connection object used to connect to the db
        Dim strComm As String
        Dim rsDataReader As SqlClient.SqlDataReader = Nothing

        ' Opening the connection is left to GG, and the code below judges success only by cn.State
        ' afterwards.
        GG.ConnectToDatabase(cn, "")

        'If connection successful build, run and loop through SQL command
        If cn.State = ConnectionState.Open Then
            ' Looks up the row by the current intRngID, which the constructor sets just before
            ' calling this method. NOLOCK makes SQL Server read without waiting on row locks.
            strComm = "SELECT * FROM tblArrangementMaster (NOLOCK) WHERE rngID = " & intRngID.ToString
            cmd = New SqlClient.SqlCommand(strComm, cn)
            Try
                rsDataReader = cmd.ExecuteReader

                ' Only the first returned row is copied into the object.
                If rsDataReader.HasRows Then
                    rsDataReader.Read()

                    PopulateObjectFromRecord(rsDataReader)
                Else
                    ' A missing row is not recorded as an error. Only the ID is cleared.
                    intRngID = 0
                End If
            Finally
                ' The reader can still be Nothing if ExecuteReader threw, hence this check. Any
                ' such exception still propagates once this cleanup has run.
                If Not IsNothing(rsDataReader) Then
                    rsDataReader.Close()
                End If
                cmd.Dispose()
                cn.Close()
                cn.Dispose()
            End Try
        Else
            ' The ID is kept and Save refuses, so an arrangement that was not loaded is neither
            ' overwritten with defaults nor added again.
            AddToErrors("Could not connect to the database to load the arrangement")
            blnNotLoaded = True
        End If
    End Sub

    ''' <summary>
    ''' Copies each column into its field only when the column is not DBNull, so a NULL column keeps
    ''' whatever value InitialiseObject or the constructor gave it. Columns are looked up by name,
    ''' and a name the reader does not return throws.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlClient.SqlDataReader)
        'Build object from the database output
        If Not IsDBNull(dr("rngID")) Then
            intRngID = CInt(dr("rngID"))
        End If
        If Not IsDBNull(dr("rngTypeID")) Then
            intTypeID = CInt(dr("rngTypeID"))
        End If
        If Not IsDBNull(dr("rngFrequencyID")) Then
            intFrequencyID = CInt(dr("rngFrequencyID"))
        End If
        If Not IsDBNull(dr("rngBankAccountID")) Then
            intBankAccountID = CInt(dr("rngBankAccountID"))
        End If
        If Not IsDBNull(dr("rngBusinessID")) Then
            intBusinessID = CInt(dr("rngBusinessID"))
        End If
        If Not IsDBNull(dr("rngAccountID")) Then
            intAccountID = CInt(dr("rngAccountID"))
        End If
        If Not IsDBNull(dr("rngPaymentDateFirst")) Then
            dttPaymentDateFirst = CDate(dr("rngPaymentDateFirst"))
        End If
        If Not IsDBNull(dr("rngPaymentDateNext")) Then
            dttPaymentDateNext = CDate(dr("rngPaymentDateNext"))
        End If
        If Not IsDBNull(dr("rngPaymentDateLast")) Then
            dttPaymentDateLast = CDate(dr("rngPaymentDateLast"))
        End If
        If Not IsDBNull(dr("rngPaymentDateRebill")) Then
            dttPaymentDateRebill = CDate(dr("rngPaymentDateRebill"))
        End If
        If Not IsDBNull(dr("rngPaymentAmount")) Then
            dblPaymentAmount = CDbl(dr("rngPaymentAmount"))
        End If
        If Not IsDBNull(dr("rngStatus")) Then
            blnStatus = CBool(dr("rngStatus"))
        End If
        If Not IsDBNull(dr("rngCreateID")) Then
            intCreateID = CInt(dr("rngCreateID"))
        End If
        If Not IsDBNull(dr("rngCreateTS")) Then
            dttCreateTS = CDate(dr("rngCreateTS"))
        End If
        If Not IsDBNull(dr("rngInactiveID")) Then
            intInactiveID = CInt(dr("rngInactiveID"))
        End If
        If Not IsDBNull(dr("rngInactiveTS")) Then
            dttInactiveTS = CDate(dr("rngInactiveTS"))
        End If
        If Not IsDBNull(dr("rngEmailTo")) Then
            strEmailTo = CStr(dr("rngEmailTo"))
        End If
        If Not IsDBNull(dr("rngEmailAddress")) Then
            strEmailAddress = CStr(dr("rngEmailAddress"))
        End If
        If Not IsDBNull(dr("rngNotifications")) Then
            blnNotifications = CBool(dr("rngNotifications"))
        End If
        If Not IsDBNull(dr("rngMaxNoOfPayments")) Then
            intMaxNoOfPayments = CInt(dr("rngMaxNoOfPayments"))
        End If


    End Sub

    ''' <summary>
    ''' UBound throws while strErrors is still Nothing, and that exception is caught as an upper
    ''' bound of -1. Example: on the first call UB is -1, so the array is resized to one slot and
    ''' the message goes to index 0. With two messages already stored, UB is 1, the array grows to
    ''' three slots and the message goes to index 2.
    ''' </summary>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim errUB As Integer
        Try
            errUB = UBound(strErrors)
        Catch ex As Exception
            errUB = -1
        End Try
        ReDim Preserve strErrors(errUB + 1)
        strErrors(errUB + 1) = ErrorMessage
    End Sub

    ''' <summary>
    ''' Inserts a new row and reads back its ID. When AllowMultipleArrangements is False, it first
    ''' marks every existing arrangement for the same business and account as inactive, so the new
    ''' row becomes the only active one for that pair.
    ''' </summary>
    Private Function AddNew(ByVal AllowMultipleArrangements As Boolean) As Boolean
        Dim blnReturn As Boolean = True

        If Not AllowMultipleArrangements Then
            Dim strComm As String
            Dim db As New GeckoGeneral

            ' The inactive user is taken from CreateID and the time comes from the server's
            ' GetDate(). This runs as its own command through a separate helper before the insert,
            ' so it has already taken effect by the time the insert runs.
            strComm = "UPDATE tblArrangementMaster SET rngStatus = 0 , rngInactiveTS = GetDate() , rngInactiveID = " & _
                        intCreateID.ToString & " WHERE rngBusinessID = " & _
                        intBusinessID.ToString & " AND rngAccountID = " & _
                        intAccountID.ToString

            ' A failed deactivation stops the method before the insert, and the helper's error
            ' text is stored as a single entry.
            If Not db.ExecCommand(strComm, 0) Then
                AddToErrors(db.ErrorsAll)
                blnReturn = False
            End If

            If Not blnReturn Then
                Return blnReturn
            End If
        End If

        Dim cmdSave As SqlClient.SqlCommand 'command used to run queries against the db
        Dim cnSave As New SqlClient.SqlConnection 'connection object used to connect to the db
        Dim strComms As String
        Dim intResult As Integer = 0

        'Establist DB connection
        GG.ConnectToDatabase(cnSave, "")

        'Build Insert SQL
        strComms = BuildInsertSQL()

        'If valid, run statement and return new arrangement ID
        Try
            cmdSave = New SqlClient.SqlCommand(strComms, cnSave)
            cmdSave.CommandType = CommandType.Text
            ' If the insert throws, intResult stays 0, which skips the ID lookup below.
            intResult = cmdSave.ExecuteNonQuery()
        Catch ex As Exception
            blnReturn = False
            AddToErrors(ex.Message)
        End Try

        'Select the new arrangementID for the details entered
        Dim GetID As SqlClient.SqlDataReader

        If intResult > 0 Then
            Try
                ' The new ID is the last identity value created on this connection. This runs only
                ' when the insert reported at least one affected row.
                strComms = "SELECT @@IDENTITY"

                cmdSave = New SqlClient.SqlCommand(strComms, cnSave)
                GetID = cmdSave.ExecuteReader()

                If GetID.Read Then
                    ' Once the object has this ID, any further Save on it goes to UpdateRecord.
                    intRngID = CInt(GetID(0))
                End If
            Catch ex As Exception
                blnReturn = False
                AddToErrors(ex.Message)
            End Try
        End If

        'Close out DB connections
        cmdSave.Dispose()
        cnSave.Close()
        GG.Dispose()

        'Return ID
        If RngID > 0 Then
            ' The final result depends only on whether an ID was obtained, and it replaces
            ' whatever blnReturn held after the insert and the lookup.
            blnReturn = True
        Else
            blnReturn = False
        End If

        Return blnReturn
    End Function

    ''' <summary>
    ''' Builds an INSERT statement by putting ", " before each column name and each value, then
    ''' stripping the first two characters. IsNothing is always False for a value-type field, so
    ''' every integer, amount and Boolean column and rngPaymentDateFirst is always included. The
    ''' other dates are left out while they equal DateTime.MinValue, and the two e-mail columns are
    ''' left out while they are Nothing.
    ''' </summary>
    Private Function BuildInsertSQL() As String
        BuildInsertSQL = ""
        Dim strCols As String = ""
        Dim strVals As String = ""

        If Not IsNothing(intTypeID) Then
            strCols += ", rngTypeID"
            strVals = strVals & ", " & intTypeID.ToString & " "
        End If
        If Not IsNothing(intBusinessID) Then
            strCols += ", rngBusinessID"
            strVals = strVals & ", " & intBusinessID.ToString & " "
        End If
        If Not IsNothing(intAccountID) Then
            strCols += ", rngAccountID"
            strVals = strVals & ", " & intAccountID.ToString & " "
        End If
        If Not IsNothing(intFrequencyID) Then
            strCols += ", rngFrequencyID"
            strVals = strVals & ", " & intFrequencyID.ToString & " "
        End If
        If Not IsNothing(intBankAccountID) Then
            strCols += ", rngBankAccountID"
            strVals = strVals & ", " & intBankAccountID.ToString & " "
        End If
        If Not IsNothing(dttPaymentDateFirst) Then
            strCols += ", rngPaymentDateFirst "
            ' Dates go through GG.ConvertDateToSQLServerFormat and are wrapped in single quotes.
            strVals = strVals & ", '" & GG.ConvertDateToSQLServerFormat(dttPaymentDateFirst, True, True) & "' "
        End If
        If Not IsNothing(dttPaymentDateNext) And dttPaymentDateNext <> Nothing Then
            strCols += ", rngPaymentDateNext "
            strVals = strVals & ", '" & GG.ConvertDateToSQLServerFormat(dttPaymentDateNext, True, True) & "' "
        End If
        If Not IsNothing(dttPaymentDateLast) And dttPaymentDateLast <> Nothing Then
            strCols += ", rngPaymentDateLast "
            strVals = strVals & ", '" & GG.ConvertDateToSQLServerFormat(dttPaymentDateLast, True, True) & "' "
        End If
        If Not IsNothing(dttPaymentDateRebill) And dttPaymentDateRebill <> Nothing Then
            strCols += ", rngPaymentDateRebill "
            strVals = strVals & ", '" & GG.ConvertDateToSQLServerFormat(dttPaymentDateRebill, True, True) & "' "
        End If
        If Not IsNothing(dblPaymentAmount) Then
            strCols += ", rngPaymentAmount "
            ' InvariantCulture keeps the decimal separator a period whatever the machine's
            ' culture. For example, 12.5 stays 12.5 instead of 12,5, which SQL would read as two
            ' separate values.
            strVals = strVals & ", " & dblPaymentAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If
        If Not IsNothing(blnStatus) Then
            strCols += ", rngStatus "
            ' True.GetHashCode() is 1 and False.GetHashCode() is 0, which gives the bit value
            ' stored in the column.
            strVals = strVals & ", " & blnStatus.GetHashCode.ToString & " "
        End If
        If Not IsNothing(intCreateID) Then
            strCols += ", rngCreateID "
            strVals = strVals & ", " & intCreateID & " "
        End If
        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            strCols += ", rngCreateTS "
            strVals = strVals & ", '" & GG.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If Not IsNothing(intInactiveID) Then
            strCols += ", rngInactiveID "
            strVals = strVals & ", " & intInactiveID & " "
        End If
        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strCols += ", rngInactiveTS "
            strVals = strVals & ", '" & GG.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If
        If Not IsNothing(strEmailTo) Then
            strCols += ", rngEmailTo "
            ' Strings are passed through GG.DelimiterCheck before being placed between single
            ' quotes.
            strVals = strVals & ", '" & GG.DelimiterCheck(strEmailTo) & "' "
        End If
        If Not IsNothing(strEmailAddress) Then
            strCols += ", rngEmailAddress "
            strVals = strVals & ", '" & GG.DelimiterCheck(strEmailAddress) & "' "
        End If
        If Not IsNothing(blnNotifications) Then
            strCols += ", rngNotifications "
            strVals = strVals & ", " & blnNotifications.GetHashCode.ToString & "  "
        End If
        If Not IsNothing(intMaxNoOfPayments) Then
            strCols += ", rngMaxNoOfPayments "
            strVals = strVals & ", " & intMaxNoOfPayments.ToString & "  "
        End If

        ' Mid from position 3 drops the leading comma and space. For example, ", rngTypeID,
        ' rngBusinessID" becomes "rngTypeID, rngBusinessID", and the value list is trimmed the
        ' same way.
        BuildInsertSQL = "INSERT INTO tblArrangementMaster ( " & Mid(strCols, 3) & ") " & Environment.NewLine & _
                         "VALUES ( " & Mid(strVals, 3) & ") "
    End Function

    ''' <summary>
    ''' Runs the UPDATE built from all fields against the row whose ID is intRngID. It returns True
    ''' only when at least one row changed, so an ID that matches no row gives False without adding
    ''' anything to Errors.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        Dim cmd As SqlClient.SqlCommand 'command used to run queries against the db
        Dim cn As New SqlClient.SqlConnection 'connection object used to connect to the db
        Dim strComm As String
        Dim intNoOfReturn As Integer

        'connect to the db
        GG.ConnectToDatabase(cn, "")

        'build and run the SQL
        strComm = BuildUpdateSQL()
        cmd = New SqlClient.SqlCommand(strComm, cn)
        cmd.CommandType = CommandType.Text
        ' There is no Catch here, so a database error propagates to the caller instead of being
        ' added to Errors.
        Try
            intNoOfReturn = cmd.ExecuteNonQuery()
        Finally
            'close out open connections
            cmd.Dispose()
            cn.Close()
        End Try

        UpdateRecord = False
        If intNoOfReturn > 0 Then
            UpdateRecord = True

        End If

        GG.Dispose()
    End Function

    ''' <summary>
    ''' Builds an UPDATE that sets every column from the fields and filters on rngID. Each part gets
    ''' a comma in front of it unless the SET list is still blank, so parts join as "rngTypeID = 3
    ''' ,rngBusinessID = 7 ". IsDBNull is False for these value-type and string fields, so every
    ''' column is always written.
    ''' </summary>
    Private Function BuildUpdateSQL() As String
        'build initial SQL
        BuildUpdateSQL = "UPDATE tblArrangementMaster "
        Dim strSQLSet As String = ""

        'build sql set command
        If Not IsDBNull(intTypeID) Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngTypeID = " & intTypeID & " "
        End If
        If Not IsDBNull(intBusinessID) Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngBusinessID = " & intBusinessID & " "
        End If
        If Not IsDBNull(intAccountID) Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngAccountID = " & intAccountID & " "
        End If
        If Not IsDBNull(intFrequencyID) Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngFrequencyID = " & intFrequencyID & " "
        End If
        If Not IsDBNull(intBankAccountID) Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngBankAccountID = " & intBankAccountID & " "
        End If
        ' Unlike the insert, an unset date (DateTime.MinValue) writes NULL here, so clearing a
        ' payment date on the object clears it in the row.
        If IsNothing(dttPaymentDateFirst) Or dttPaymentDateFirst = Nothing Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngPaymentDateFirst = Null "
        Else
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngPaymentDateFirst = '" & GG.ConvertDateToSQLServerFormat(dttPaymentDateFirst, True, True) & "' "
        End If
        If IsNothing(dttPaymentDateNext) Or dttPaymentDateNext = Nothing Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngPaymentDateNext = Null "
        Else
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngPaymentDateNext = '" & GG.ConvertDateToSQLServerFormat(dttPaymentDateNext, True, True) & "' "
        End If
        If IsNothing(dttPaymentDateLast) Or dttPaymentDateLast = Nothing Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngPaymentDateLast = Null "
        Else
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngPaymentDateLast = '" & GG.ConvertDateToSQLServerFormat(dttPaymentDateLast, True, True) & "' "
        End If
        If IsNothing(dttPaymentDateRebill) Or dttPaymentDateRebill = Nothing Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngPaymentDateRebill = Null "
        Else
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngPaymentDateRebill = '" & GG.ConvertDateToSQLServerFormat(dttPaymentDateRebill, True, True) & "' "
        End If
        If Not IsDBNull(dblPaymentAmount) Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            ' InvariantCulture keeps a period as the decimal separator, as in the insert.
            strSQLSet = strSQLSet & "rngPaymentAmount = " & dblPaymentAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If
        If Not IsDBNull(blnStatus) Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngStatus = " & blnStatus.GetHashCode().ToString & " "
        End If
        If Not IsDBNull(intCreateID) Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngCreateID = " & intCreateID & " "
        End If
        If Not IsDBNull(dttCreateTS) Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            ' CreateTS has no NULL branch, so it is always sent as a formatted, quoted date.
            strSQLSet = strSQLSet & "rngCreateTS = '" & GG.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If Not IsDBNull(intInactiveID) Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngInactiveID = " & intInactiveID & " "
        End If
        If Not IsDBNull(dttInactiveTS) Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            ' InactiveTS follows the same rule as the payment dates: DateTime.MinValue is written
            ' as NULL.
            If dttInactiveTS = Nothing Then
                strSQLSet = strSQLSet & "rngInactiveTS = Null "
            Else
                strSQLSet = strSQLSet & "rngInactiveTS = '" & GG.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
            End If
        End If
        If Not IsDBNull(strEmailTo) Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            ' Both e-mail columns are always set, each value passed through GG.DelimiterCheck and
            ' then quoted.
            strSQLSet = strSQLSet & "rngEmailTo = '" & GG.DelimiterCheck(strEmailTo) & "' "
        End If
        If Not IsDBNull(strEmailAddress) Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngEmailAddress = '" & GG.DelimiterCheck(strEmailAddress) & "' "
        End If
        If Not IsDBNull(blnNotifications) Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngNotifications = " & blnNotifications.GetHashCode().ToString & " "
        End If
        If Not IsDBNull(intMaxNoOfPayments) Then
            If Trim(strSQLSet) <> "" Then
                strSQLSet = strSQLSet & ","
            End If
            strSQLSet = strSQLSet & "rngMaxNoOfPayments = " & intMaxNoOfPayments.ToString & " "
        End If

        If Trim(strSQLSet) <> "" Then
            BuildUpdateSQL = BuildUpdateSQL & "SET " & strSQLSet & " "
        End If

        ' The filter uses intRngID, which Save guarantees is above zero whenever this path runs.
        BuildUpdateSQL = BuildUpdateSQL & "WHERE rngID = " & intRngID
    End Function


End Class
