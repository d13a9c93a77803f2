''' <summary>
''' One row of tblTriggerMaster. Save inserts when TrsID is 0 or less and updates otherwise.
''' Exceptions raised during an insert are stored in Errors rather than thrown.
''' </summary>
Public Class SoldadexTriggerSparks
    ' Declarations
    Private SoldadexGen As New ElrotraGeneral
    ''' <summary>
    ''' Stays Nothing until the first error, so Errors returns Nothing, not an empty array, when
    ''' nothing has failed.
    ''' </summary>
    Private strErrors() As String

    ' Properties
    Private intTrsID As Integer
    Private intTriggerID As Integer
    Private intEffectTypeID As Integer
    Private intSparkID As Integer
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date

    ' ------------------------
    ' Access Methods
    ' ------------------------

    ' Read Only properties
    Public ReadOnly Property TrsID() As Integer
        Get
            TrsID = intTrsID
        End Get
    End Property

    ' Read/write properties
    Public Property TriggerID() As Integer
        Get
            TriggerID = intTriggerID
        End Get
        Set(value As Integer)
            intTriggerID = value
        End Set
    End Property

    Public Property EffectTypeID() As Integer
        Get
            EffectTypeID = intEffectTypeID
        End Get
        Set(value As Integer)
            intEffectTypeID = value
        End Set
    End Property

    Public Property SparkID() As Integer
        Get
            SparkID = intSparkID
        End Get
        Set(value As Integer)
            intSparkID = value
        End Set
    End Property

    Public Property Status() As Boolean
        Get
            Status = blnStatus
        End Get
        Set(value As Boolean)
            blnStatus = value
        End Set
    End Property

    Public Property CreateID() As Integer
        Get
            CreateID = intCreateID
        End Get
        Set(value As Integer)
            intCreateID = value
        End Set
    End Property

    Public Property CreateTS() As Date
        Get
            CreateTS = dttCreateTS
        End Get
        Set(value As Date)
            dttCreateTS = value
        End Set
    End Property

    Public Property InactiveID() As Integer
        Get
            InactiveID = intInactiveID
        End Get
        Set(value As Integer)
            intInactiveID = value
        End Set
    End Property

    Public Property InactiveTS() As Date
        Get
            InactiveTS = dttInactiveTS
        End Get
        Set(value As Date)
            dttInactiveTS = value
        End Set
    End Property

    ' Read Only properties
    Public ReadOnly Property Errors() As String()
        Get
            Errors = strErrors
        End Get
    End Property

    ''' <summary>
    ''' Each message is followed by a newline. Errors "A" and "B" give "A" &amp; NewLine &amp; "B"
    ''' &amp; NewLine, and no errors give "".
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get

            Dim strMessages As String = ""
            Dim strMessage As String

            If Errors IsNot Nothing Then
                For Each strMessage In Errors
                    strMessages &= strMessage & System.Environment.NewLine
                Next
            End If

            Return strMessages
        End Get
    End Property

    '---------------------
    ' Constructors
    '---------------------
    Public Sub New()
        ' blank constructor - just initialise the object

        InitialiseObject()

    End Sub

    Public Sub New(ByVal TrsID As Integer)
        ' constructor to open existing records

        InitialiseObject()

        ' Set after InitialiseObject, which would otherwise reset it to 0, and before LoadByTrsID,
        ' which reads it.
        intTrsID = TrsID
        LoadByTrsID()

    End Sub

    '------------------
    ' METHODS
    '------------------
    Public Function Save() As Boolean
        ' Add new function if the Trs id is 0
        If TrsID <= 0 Then
            ' A load that found no row leaves TrsID at 0, so saving that object inserts a new row
            ' instead of updating.
            Return AddNew()
        Else
            Return UpdateRecord()
        End If
    End Function

    ' -- Private procedures --
    Private Sub InitialiseObject()
        ' private sub to clear all properties and initialise them to default values

        intTrsID = 0
        intTriggerID = 0
        intEffectTypeID = 0
        intSparkID = 0
        ' New objects default to active, so an insert writes trsStatus 1 unless Status is set to
        ' False.
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing

    End Sub

    Private Sub LoadByTrsID()
        ' attempt to populate this object by reading an existing record from the table

        ' Declarations
        Dim sdr As SqlClient.SqlDataReader = Nothing
        Dim strSQL As String
        Dim cmdSelect As SqlClient.SqlCommand
        Dim cnn As SqlClient.SqlConnection

        ' Connect to to database and get a reader
        ' ---------------------------------------
        cnn = SoldadexGen.ConnectToDatabase
        ' If the connection is not open, nothing is read and the object keeps the passed TrsID
        ' with default values. A later Save then runs an update against that id.
        If cnn.State = ConnectionState.Open Then

            strSQL = "SELECT * FROM tblTriggerMaster (NOLOCK) WHERE TrsID = " & TrsID
            cmdSelect = New SqlClient.SqlCommand(strSQL, cnn)
            Try
                sdr = cmdSelect.ExecuteReader

                ' Populate object if rows exist, else initialise properties
                ' ---------------------------------------------------------
                If sdr.HasRows Then
                    ' PopulateObjectFromRecord does not advance the reader itself, so the row must be
                    ' read here first.
                    sdr.Read()
                    PopulateObjectFromRecord(sdr)
                Else
                    ' Only the id is reset. The other fields already hold their defaults from the
                    ' constructor.
                    intTrsID = 0
                End If

            Finally
                ' Close all connections
                ' ----------------
                If sdr IsNot Nothing Then sdr.Close()
                cmdSelect.Dispose()
                cnn.Close()
                cnn.Dispose()
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Expects the reader to be positioned on a row already. DBNull columns keep their current
    ''' values.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlClient.SqlDataReader)
        ' populate object variables from SQLdata reader object

        ' Load properties based on values returned in datareader
        ' -------------------------------------------------------

        ' Id
        If Not IsDBNull(dr("TrsID")) Then
            intTrsID = dr("TrsID")
        End If

        ' TriggerID
        If Not IsDBNull(dr("trsTiggerID")) Then
            intTriggerID = dr("trsTiggerID")
        End If

        ' EffectTypeID
        If Not IsDBNull(dr("trsEffectTypeID")) Then
            intEffectTypeID = dr("trsEffectTypeID")
        End If

        ' SparkID
        If Not IsDBNull(dr("trsSparkID")) Then
            intSparkID = dr("trsSparkID")
        End If

        ' Status
        If Not IsDBNull(dr("trsStatus")) Then
            blnStatus = dr("trsStatus")
        End If

        ' CreateID
        If Not IsDBNull(dr("trsCreateID")) Then
            intCreateID = dr("trsCreateID")
        End If

        ' CreateTS
        If Not IsDBNull(dr("trsCreateTS")) Then
            dttCreateTS = dr("trsCreateTS")
        End If

        ' InactiveID
        If Not IsDBNull(dr("trsInactiveID")) Then
            intInactiveID = dr("trsInactiveID")
        End If

        ' InactiveTS
        If Not IsDBNull(dr("trsInactiveTS")) Then
            dttInactiveTS = dr("trsInactiveTS")
        End If

    End Sub

    ''' <summary>
    ''' Grows the array by one element per message, preserving earlier entries.
    ''' </summary>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        ' Add an error message to the array of errors

        ' bump the array up by one
        ' ------------------------
        Dim intUBound As Integer

        Try
            ' UBound on a Nothing array throws. The catch turns that into -1, so the first message
            ' lands at index 0. After two messages UBound is 1 and the next one goes to index 2.
            intUBound = UBound(strErrors)
        Catch ex As Exception
            intUBound = -1
        End Try

        ' Add the error
        ReDim Preserve strErrors(intUBound + 1)
        strErrors(intUBound + 1) = ErrorMessage

    End Sub

    ''' <summary>
    ''' Returns True only when TrsID ends up greater than 0. Failures from the insert or the id
    ''' read-back are added to Errors, not thrown.
    ''' </summary>
    Private Function AddNew() As Boolean
        ' write the object to a new row on the table

        ' Declarations
        Dim cnn As SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim sdr As SqlClient.SqlDataReader
        Dim strSQL As String
        Dim intResult As Integer

        ' Open connection and specifu SQL
        ' ----------------------------------------
        cnn = SoldadexGen.ConnectToDatabase
        strSQL = BuildInsertSQL()
        AddNew = False
        intResult = 0

        ' Insert the row using the sql string, as a non query return
        ' ------------------------------------------------------------
        Try
            cmd = New SqlClient.SqlCommand(strSQL, cnn)
            cmd.CommandType = CommandType.Text
            intResult = cmd.ExecuteNonQuery
        Catch ex As Exception
            ' On failure intResult stays 0, so the id read-back below is skipped.
            AddToErrors(ex.Message)
        End Try

        ' check to see if update worked
        ' -----------------------------
        If intResult > 0 Then
            ' The new id is the identity made by the insert above on this same connection.
            Try
                ' Get a reader to get the record we entered and populate the object
                ' ----------------------------------------------------------------
                strSQL = "SELECT CAST(@@IDENTITY AS int)"
                cmd = New SqlClient.SqlCommand(strSQL, cnn)
                sdr = cmd.ExecuteReader
                If sdr.Read Then
                    intTrsID = sdr.Item(0)
                End If

                AddNew = True

            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If

        ' Close all connections
        ' ----------------
        cmd.Dispose()
        cnn.Close()
        SoldadexGen.Dispose()

        ' This final check overrides the True set after the read-back. If no id was read, the
        ' result is False.
        If TrsID > 0 Then
            AddNew = True
        Else
            AddNew = False
        End If

    End Function

    ''' <summary>
    ''' Each field and value is appended with a leading ", ", and Mid(..., 3) drops the first two
    ''' characters. For example, ", trsEffectTypeID , trsSparkID " becomes "trsEffectTypeID ,
    ''' trsSparkID ". IsNothing on an Integer or Boolean is always False, so those columns are
    ''' always written. Only the two date columns are left out when unset.
    ''' </summary>
    Private Function BuildInsertSQL() As String
        ' build the insert SQL for new row ...

        ' Declarations
        Dim strSQL As String
        Dim strValues As String
        Dim strFields As String

        strFields = ""
        strValues = ""

        ' ------------------------------------------------------
        ' Loop over values - putting in only those parameters
        ' that have been set by the calling application
        ' Note - This way the table default values are picked up
        '        IF AND ONLY IF the value has not been set by
        '        the calling application
        ' ------------------------------------------------------

        ' EffectTypeID
        If Not IsNothing(intEffectTypeID) Then
            ' Set flags
            strFields = strFields & ", trsEffectTypeID "
            strValues = strValues & ", " & intEffectTypeID.ToString & " "
        End If

        ' SparkID
        If Not IsNothing(intSparkID) Then
            ' Set flags
            strFields = strFields & ", trsSparkID "
            strValues = strValues & ", " & intSparkID.ToString & " "
        End If

        ' TriggerID
        If Not IsNothing(intTriggerID) Then
            ' Set flags
            strFields = strFields & ", trsTiggerID "
            strValues = strValues & ", '" & SoldadexGen.DelimiterCheck(intTriggerID) & "' "
        End If

        ' Status
        If Not IsNothing(blnStatus) Then
            ' Set flags
            strFields = strFields & ", trsStatus "
            ' Boolean.GetHashCode gives 1 for True and 0 for False, which matches the bit values
            ' in the SQL.
            strValues = strValues & ", " & blnStatus.GetHashCode() & " "
        End If

        ' CreateID
        If Not IsNothing(intCreateID) Then
            ' Set flags
            strFields = strFields & ", trsCreateID "
            strValues = strValues & ", " & intCreateID & " "
        End If

        ' CreateTS
        If Not IsNothing(dttCreateTS) And Not dttCreateTS = #12:00:00 AM# Then
            ' Set date for insert
            strFields = strFields & ", trsCreateTS "
            ' #12:00:00 AM# is 01/01/0001 midnight, the value of an unset Date. An unset CreateTS
            ' or InactiveTS is therefore omitted and the table default applies.
            strValues = strValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If

        ' InactiveID
        If Not IsNothing(intInactiveID) Then
            ' Set flags
            strFields = strFields & ", trsInactiveID "
            strValues = strValues & ", " & intInactiveID & " "
        End If

        ' InactiveTS
        If Not IsNothing(dttInactiveTS) And Not dttInactiveTS = #12:00:00 AM# Then
            ' Set date for insert
            strFields = strFields & ", trsInactiveTS "
            strValues = strValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If

        ' build and return SQL
        strSQL = "INSERT INTO tblTriggerMaster ( " _
            & Mid(strFields, 3) _
            & ") " & System.Environment.NewLine _
            & "VALUES ( " _
            & Mid(strValues, 3) _
            & ") "

        BuildInsertSQL = strSQL

    End Function

    ''' <summary>
    ''' Returns True when at least one row was changed. Exceptions here are not caught, so they
    ''' reach the caller and are not added to Errors.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        ' update the record ...

        ' Declarations
        Dim cnn As SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim strSQL As String
        Dim intResult As Integer

        cnn = SoldadexGen.ConnectToDatabase
        strSQL = BuildUpdateSQL()
        cmd = New SqlClient.SqlCommand(strSQL, cnn)
        Try
            cmd.CommandType = CommandType.Text
            intResult = cmd.ExecuteNonQuery

            UpdateRecord = False
            If intResult > 0 Then UpdateRecord = True
        Finally
            cmd.Dispose()
            cnn.Close()
            SoldadexGen.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' IsDBNull on a value type is always False, so every column, including both dates, is always
    ''' in the SET list. A typical result is "UPDATE tblTriggerMaster SET trsEffectTypeID = 3
    ''' ,trsSparkID = 5 ... WHERE TrsID = 12".
    ''' </summary>
    Private Function BuildUpdateSQL() As String
        ' build the update for existing row ...

        ' Declarations
        Dim strSQL As String
        Dim strUpdate As String

        ' Initialise the strSQL and the update part ...
        ' ---------------------------------------------
        strSQL = "UPDATE tblTriggerMaster "
        strUpdate = ""

        ' EffectTypeID - Always update it
        If Not IsDBNull(intEffectTypeID) Then
            ' A comma is placed before every assignment except the first, and the Trim check
            ' detects that first one.
            If Trim(strUpdate) <> "" Then strUpdate = strUpdate & ","
            strUpdate = strUpdate & "trsEffectTypeID = " & intEffectTypeID.ToString & " "
        End If

        ' SparkID - Always update it
        If Not IsDBNull(intSparkID) Then
            If Trim(strUpdate) <> "" Then strUpdate = strUpdate & ","
            strUpdate = strUpdate & "trsSparkID = " & intSparkID.ToString & " "
        End If

        ' TriggerID - Always update it
        If Not IsDBNull(intTriggerID) Then
            If Trim(strUpdate) <> "" Then strUpdate = strUpdate & ","
            strUpdate = strUpdate & "trsTiggerID = '" & intTriggerID.ToString & "' "
        End If

        ' Status - Always update it
        If Not IsDBNull(blnStatus) Then
            If Trim(strUpdate) <> "" Then strUpdate = strUpdate & ","
            strUpdate = strUpdate & "trsStatus = " & blnStatus.GetHashCode() & " "
        End If

        ' CreateID - Always update it
        If Not IsDBNull(intCreateID) Then
            If Trim(strUpdate) <> "" Then strUpdate = strUpdate & ","
            strUpdate = strUpdate & "trsCreateID = " & intCreateID & " "
        End If

        ' CreateTS - Always update it
        If Not IsDBNull(dttCreateTS) Then
            If Trim(strUpdate) <> "" Then strUpdate = strUpdate & ","
            strUpdate = strUpdate & "trsCreateTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If

        ' InactiveID - Always update it
        If Not IsDBNull(intInactiveID) Then
            If Trim(strUpdate) <> "" Then strUpdate = strUpdate & ","
            strUpdate = strUpdate & "trsInactiveID = " & intInactiveID & " "
        End If

        ' InactiveTS - Always update it
        If Not IsDBNull(dttInactiveTS) Then
            If Trim(strUpdate) <> "" Then strUpdate = strUpdate & ","
            If dttInactiveTS = #12:00:00 AM# Then
                strUpdate = strUpdate & "trsInactiveTS = NULL "
            Else
                strUpdate = strUpdate & "trsInactiveTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
            End If
        End If

        ' Add them all together and include the where clause
        ' --------------------------------------------------
        If Trim(strUpdate) <> "" Then strSQL = strSQL & "SET " & strUpdate & " "
        ' The row is chosen by the stored TrsID, so only a record with a positive id is ever
        ' targeted through Save.
        strSQL = strSQL & "WHERE TrsID = " & intTrsID.ToString

        ' Return the SQL
        ' --------------
        BuildUpdateSQL = strSQL

    End Function

End Class
