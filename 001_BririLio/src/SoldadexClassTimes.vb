''' <summary>
''' Maps one row of tblClassTimes to an object: the ID constructor fills the fields from that row,
''' the properties expose them for editing, and Save writes them back. Save runs an INSERT when
''' CtiID is zero or negative and otherwise an UPDATE keyed on CtiID. Both statements are built as
''' literal SQL text from the current field values. After an insert, the identity value from the
''' same batch becomes CtiID, so a second Save on the same object updates that row. Exceptions
''' caught during an insert collect in a string array, read through Errors and ErrorsAll.
''' </summary>
Public Class SoldadexClassTimes

#Region " Initialise Object "

    ''' <summary>
    ''' Helper used by every database method here for the connection and for date formatting; AddNew
    ''' and UpdateRecord call its Dispose after their work, and the same instance serves any later
    ''' call on this object.
    ''' </summary>
    Private SoldadexGen As New ElrotraGeneral

#End Region

#Region " Properties "

    ''' <summary>
    ''' Stays Nothing until the first message and grows by one slot per message through AddToErrors;
    ''' nothing here clears it, so messages from earlier Save calls remain.
    ''' </summary>
    Private strErrors() As String


    Private intCtiID As Integer
    ''' <summary>
    ''' Zero means no row yet; it is set only by loading or by the identity returned from an insert,
    ''' and Save uses it to choose between insert and update.
    ''' </summary>
    Public ReadOnly Property CtiID() As Integer
        Get
            Return intCtiID
        End Get
    End Property

    Private intTypeID As Integer
    Public Property TypeID() As Integer
        Get
            Return intTypeID
        End Get
        Set(value As Integer)
            intTypeID = value
        End Set
    End Property

    Private intDayOfWeek As Integer
    Public Property DayOfWeek() As Integer
        Get
            Return intDayOfWeek
        End Get
        Set(value As Integer)
            intDayOfWeek = value
        End Set
    End Property

    Private dttStartTime As Date
    Public Property StartTime() As Date
        Get
            Return dttStartTime
        End Get
        Set(value As Date)
            dttStartTime = value
        End Set
    End Property

    Private dttEndTime As Date
    Public Property EndTime() As Date
        Get
            Return dttEndTime
        End Get
        Set(value As Date)
            dttEndTime = value
        End Set
    End Property

    Private intInstructorID As Integer
    Public Property InstructorID() As Integer
        Get
            Return intInstructorID
        End Get
        Set(value As Integer)
            intInstructorID = value
        End Set
    End Property

    Private blnStatus As Boolean
    ''' <summary>
    ''' Starts as True on a new object and is written to ctiStatus as 1 or 0 through
    ''' Boolean.GetHashCode.
    ''' </summary>
    Public Property Status() As Boolean
        Get
            Return blnStatus
        End Get
        Set(value As Boolean)
            blnStatus = value
        End Set
    End Property

    Private intCreateID As Integer
    Public Property CreateID() As Integer
        Get
            Return intCreateID
        End Get
        Set(value As Integer)
            intCreateID = value
        End Set
    End Property

    ''' <summary>
    ''' Left at Date's default, this stamp is skipped in the INSERT column list and written as NULL
    ''' by an UPDATE; InactiveTS is handled the same way.
    ''' </summary>
    Private dttCreateTS As Date
    Public Property CreateTS() As Date
        Get
            Return dttCreateTS
        End Get
        Set(value As Date)
            dttCreateTS = value
        End Set
    End Property

    Private intInactiveID As Integer
    Public Property InactiveID() As Integer
        Get
            Return intInactiveID
        End Get
        Set(value As Integer)
            intInactiveID = value
        End Set
    End Property

    Private dttInactiveTS As Date
    Public Property InactiveTS() As Date
        Get
            Return dttInactiveTS
        End Get
        Set(value As Date)
            dttInactiveTS = value
        End Set
    End Property

#End Region

#Region " Return Errors "

    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property

    ''' <summary>
    ''' Puts a line break after every message, including the last, so messages "A" and "B" give "A",
    ''' newline, "B", newline; with no errors it returns an empty string.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strMessages As String = ""
            Dim strItem As String

            If Errors Is Nothing Then Return strMessages

            For Each strItem In Errors
                strMessages = strMessages & strItem & Environment.NewLine
            Next

            Return strMessages
        End Get
    End Property

#End Region

#Region " Constructor / Destructor "

    Public Sub New()
        InitialiseObject()
    End Sub

    Public Sub New(ByVal ClassTimeID As Integer)

        InitialiseObject()

        ' The ID is set before loading; if the database connection does not open, the ID is
        ' cleared again so a later Save does not update that row with default fields.
        intCtiID = ClassTimeID
        ' If no row has this ID, the loader also resets CtiID to zero, so the object then behaves
        ' like a new one.
        LoadByClassTimeID()

    End Sub

#End Region

#Region " Save "

    Public Function Save() As Boolean

        ' Zero, the value left by InitialiseObject or by a failed load, leads to an insert; for
        ' example, New(42) with no row 42 ends up inserting a fresh row with a new identity rather
        ' than row 42.
        If CtiID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If

    End Function

#End Region

#Region " Initialise Functions "

    Private Sub InitialiseObject()

        ' Assigning Nothing gives each value type its default: 0 for the integers and
        ' Date.MinValue for the dates; the builders compare the dates with Nothing to spot this
        ' unset state.
        intCtiID = Nothing
        intTypeID = Nothing
        intDayOfWeek = Nothing
        dttStartTime = Nothing
        dttEndTime = Nothing
        intInstructorID = Nothing
        ' Status alone starts at True, so a fresh object saves as active unless changed.
        blnStatus = True
        intCreateID = Nothing
        dttCreateTS = Nothing
        intInactiveID = Nothing
        dttInactiveTS = Nothing

    End Sub

#End Region

#Region " Load Script "

    Private Sub LoadByClassTimeID()

        Dim cm As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim strSql As String

        'Open connection to database
        Dim cn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase
        ' Without an open connection the load is abandoned with the ID cleared, leaving every
        ' field at its initial default.
        If cn.State <> ConnectionState.Open Then
            intCtiID = Nothing
            Exit Sub
        End If

        ' SELECT * returns every column; PopulateObjectFromRecord reads eleven of them by name, so
        ' each of those names must exist in tblClassTimes.
        strSql = "SELECT * FROM tblClassTimes (NOLOCK) WHERE CtiID = " & CtiID.ToString

        cm = New SqlClient.SqlCommand(strSql, cn)
        dr = cm.ExecuteReader

        If dr.HasRows Then
            ' Only the first returned row is read into the object.
            dr.Read()
            PopulateObjectFromRecord(dr)
        Else
            'RECORD NOT FOUND
            intCtiID = Nothing
        End If

        dr.Close()
        cm.Dispose()

        cn.Close()
        cn.Dispose()

    End Sub

    ''' <summary>
    ''' A NULL column leaves the matching field at the default set by InitialiseObject; for example,
    ''' a NULL ctiStatus keeps Status True. Each value is converted implicitly from the reader's
    ''' Object to the field's type.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlClient.SqlDataReader)

        If Not IsDBNull(dr("CtiID")) Then intCtiID = dr("CtiID")
        If Not IsDBNull(dr("ctiTypeID")) Then intTypeID = dr("ctiTypeID")
        If Not IsDBNull(dr("ctiDayOfWeek")) Then intDayOfWeek = dr("ctiDayOfWeek")
        If Not IsDBNull(dr("ctiStartTime")) Then dttStartTime = dr("ctiStartTime")
        If Not IsDBNull(dr("ctiEndTime")) Then dttEndTime = dr("ctiEndTime")
        If Not IsDBNull(dr("ctiInstructorID")) Then intInstructorID = dr("ctiInstructorID")
        If Not IsDBNull(dr("ctiStatus")) Then blnStatus = dr("ctiStatus")
        If Not IsDBNull(dr("ctiCreateID")) Then intCreateID = dr("ctiCreateID")
        If Not IsDBNull(dr("ctiCreateTS")) Then dttCreateTS = dr("ctiCreateTS")
        If Not IsDBNull(dr("ctiInactiveID")) Then intInactiveID = dr("ctiInactiveID")
        If Not IsDBNull(dr("ctiInactiveTS")) Then dttInactiveTS = dr("ctiInactiveTS")

    End Sub

#End Region

#Region " Add To Error Collection "

    ''' <summary>
    ''' UBound throws while strErrors is still Nothing, and the Catch turns that into -1, so the
    ''' first message lands at index 0; with two messages already stored, UBound is 1 and the new
    ''' one goes to index 2.
    ''' </summary>
    Private Sub AddToErrors(ByVal ErrorMessage As String)

        Dim intEnd As Integer

        Try
            intEnd = UBound(strErrors)
        Catch ex As Exception
            intEnd = -1
        End Try

        ReDim Preserve strErrors(intEnd + 1)
        strErrors(intEnd + 1) = ErrorMessage

    End Sub

#End Region

#Region " New Record "

    ''' <summary>
    ''' Returns True only when CtiID ends up positive, whatever was assigned earlier; an exception
    ''' from the insert or from reading the output parameter is recorded in Errors rather than
    ''' thrown.
    ''' </summary>
    Private Function AddNew() As Boolean

        Dim cm As SqlClient.SqlCommand = Nothing
        Dim dr As SqlClient.SqlDataReader
        Dim strSql As String
        Dim intRows As Integer


        'Open connection to database
        Dim cn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase


        'CREATE INSERT STATEMENT
        strSql = BuildInsertSQL()


        'INSERT RECORD
        AddNew = False
        intRows = 0
        Try
            ' Appending SET @NewID = SCOPE_IDENTITY() in the same batch returns the identity
            ' generated by this insert through the output parameter declared next, without a
            ' second query.
            cm = New SqlClient.SqlCommand(strSql & "; SET @NewID = SCOPE_IDENTITY()", cn)
            cm.CommandType = CommandType.Text
            cm.Parameters.Add("@NewID", SqlDbType.Int).Direction = ParameterDirection.Output
            ' ExecuteNonQuery counts the rows the INSERT affected; a failure leaves intRows at 0,
            ' so the ID is not read below.
            intRows = cm.ExecuteNonQuery
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try


        'RECORD INSERTED SUCCESFULLY
        If intRows > 0 Then

            'LOAD INSERTED RECORD INTO OBJECT
            Try
                ' The new ID is the identity value returned by the insert batch itself.
                If Not IsDBNull(cm.Parameters("@NewID").Value) Then
                    ' The output value arrives as Object and is converted to Integer on
                    ' assignment; a NULL identity leaves CtiID at 0.
                    intCtiID = cm.Parameters("@NewID").Value
                End If

                AddNew = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If


        'CLEANUP
        cm.Dispose()
        cn.Close()
        SoldadexGen.Dispose()


        'SET RETURN VALUE DEPENDING ON RECORD INSERTION
        If (CtiID > 0) Then
            ' This final check decides the result: an insert that ran but returned a NULL identity
            ' still ends as False.
            AddNew = True
        Else
            AddNew = False
        End If

    End Function

    ''' <summary>
    ''' Each included column adds a leading ", " to both lists, and Mid(..., 3) strips the first two
    ''' characters; for example, ", ctiTypeID , ctiDayOfWeek " becomes "ctiTypeID , ctiDayOfWeek ".
    ''' IsNothing is False for these value-type fields, so every column except an unset CreateTS or
    ''' InactiveTS is always listed.
    ''' </summary>
    Private Function BuildInsertSQL() As String

        Dim sText As String = ""
        Dim sValues As String = Nothing

        If Not IsNothing(intTypeID) Then
            sText += ", ctiTypeID "
            sValues += ", " & intTypeID.ToString & " "
        End If

        If Not IsNothing(intDayOfWeek) Then
            sText += ", ctiDayOfWeek "
            sValues += ", " & intDayOfWeek.ToString & " "
        End If

        If Not IsNothing(dttStartTime) Then
            sText += ", ctiStartTime "
            ' Start and end times pass False as the first flag of the date formatter, while the
            ' create and inactive stamps pass True.
            sValues += ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttStartTime, False, True) & "' "
        End If

        If Not IsNothing(dttEndTime) Then
            sText += ", ctiEndTime "
            sValues += ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttEndTime, False, True) & "' "
        End If

        If Not IsNothing(intInstructorID) Then
            sText += ", ctiInstructorID "
            sValues += ", " & intInstructorID.ToString & " "
        End If

        If Not IsNothing(blnStatus) Then
            sText += ", ctiStatus "
            ' Boolean.GetHashCode yields 1 for True and 0 for False, which gives the bit value for
            ' ctiStatus.
            sValues += ", " & blnStatus.GetHashCode & " "
        End If

        If Not IsNothing(intCreateID) Then
            sText += ", ctiCreateID "
            sValues += ", " & intCreateID & " "
        End If

        ' The extra comparison with Nothing drops an unset stamp (Date.MinValue), so this
        ' statement supplies no value for that column.
        If (Not IsNothing(dttCreateTS)) And (dttCreateTS <> Nothing) Then
            sText += ", ctiCreateTS "
            sValues += ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If

        If Not IsNothing(intInactiveID) Then
            sText += ", ctiInactiveID "
            sValues += ", " & intInactiveID & " "
        End If

        If (Not IsNothing(dttInactiveTS)) And (dttInactiveTS <> Nothing) Then
            sText += ", ctiInactiveTS "
            sValues += ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If

        BuildInsertSQL = "INSERT INTO tblClassTimes ( " & Mid(sText, 3) & ") " & Environment.NewLine & _
                         "VALUES ( " & Mid(sValues, 3) & ") "

    End Function

#End Region

#Region " Update Record "

    ''' <summary>
    ''' An exception from ExecuteNonQuery is not caught here, unlike in AddNew: the Finally block
    ''' releases the command and connection, and the exception reaches the caller without being
    ''' added to Errors.
    ''' </summary>
    Private Function UpdateRecord() As Boolean

        Dim cm As SqlClient.SqlCommand
        Dim strSql As String
        Dim intRows As Integer
        Dim cn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase


        'BUILD UPDATE SQL STATEMENT
        strSql = BuildUpdateSQL()


        'UPDATE RECORD
        cm = New SqlClient.SqlCommand(strSql, cn)
        cm.CommandType = CommandType.Text
        Try
            intRows = cm.ExecuteNonQuery
        Finally
            'CLEANUP
            cm.Dispose()
            cn.Close()
            SoldadexGen.Dispose()
        End Try


        'DETERMINE WHETHER ANY ROWS WERE UPDATED (Which determines whether the record was updated)
        UpdateRecord = False
        ' Zero rows means no row had this CtiID, for instance one deleted after loading; the
        ' object keeps its ID and Save returns False.
        If intRows > 0 Then
            UpdateRecord = True
        End If


    End Function

    Private Function BuildUpdateSQL() As String

        Dim sText As String
        Dim sUpdate As String = "UPDATE tblClassTimes "


        'POPULATE COLUMN EQUALS VALUES AND PLACE COMMAS IN THE APPROPRIATE PLACE
        sText = ""


        ' IsDBNull is never True for these value-type fields, so every column is always in the SET
        ' list and unset fields overwrite the row with their defaults, except an unset create or
        ' inactive stamp, which is written as NULL.
        If Not IsDBNull(intTypeID) Then
            ' A comma goes before every assignment except the first, judged by whether sText holds
            ' anything yet.
            If (Trim(sText) <> "") Then sText += ","
            sText += "ctiTypeID = " & intTypeID.ToString & " "
        End If

        If Not IsDBNull(intDayOfWeek) Then
            If (Trim(sText) <> "") Then sText += ","
            sText += "ctiDayOfWeek = " & intDayOfWeek.ToString & " "
        End If

        If Not IsDBNull(dttStartTime) Then
            If (Trim(sText) <> "") Then sText += ","
            sText += "ctiStartTime = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttStartTime, False, True) & "' "
        End If

        If Not IsDBNull(dttEndTime) Then
            If (Trim(sText) <> "") Then sText += ","
            sText += "ctiEndTime = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttEndTime, False, True) & "' "
        End If

        If Not IsDBNull(intInstructorID) Then
            If (Trim(sText) <> "") Then sText += ","
            sText += "ctiInstructorID = " & intInstructorID.ToString & " "
        End If

        If Not IsDBNull(blnStatus) Then
            If (Trim(sText) <> "") Then sText += ","
            sText += "ctiStatus = " & blnStatus.GetHashCode & " "
        End If

        If Not IsDBNull(intCreateID) Then
            If (Trim(sText) <> "") Then sText += ","
            sText += "ctiCreateID = " & intCreateID & " "
        End If

        If Not IsDBNull(dttCreateTS) Then
            If (Trim(sText) <> "") Then sText += ","
            ' An unset stamp becomes an explicit NULL, so saving an object whose stamp was never
            ' loaded or set clears that column in the row.
            If dttCreateTS = Nothing Then
                sText += "ctiCreateTS = NULL "
            Else
                sText += "ctiCreateTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
            End If
        End If

        If Not IsDBNull(intInactiveID) Then
            If (Trim(sText) <> "") Then sText += ","
            sText += "ctiInactiveID = " & intInactiveID & " "
        End If

        If Not IsDBNull(dttInactiveTS) Then
            If (Trim(sText) <> "") Then sText += ","
            If dttInactiveTS = Nothing Then
                sText += "ctiInactiveTS = NULL "
            Else
                sText += "ctiInactiveTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
            End If
        End If


        'ADD SET SECTION TO UPDATE SQL SCRIPT
        If (Trim(sText) <> "") Then sUpdate += "SET " & sText & " "


        'ADD WHERE CLAUSE TO UPDATE SQL SCRIPT
        sUpdate += "WHERE CtiID = " & intCtiID.ToString


        ' The result has the form UPDATE tblClassTimes SET ctiTypeID = 3 ,ctiDayOfWeek = 2 ...
        ' WHERE CtiID = 42, with the WHERE clause always appended after the SET list.
        BuildUpdateSQL = sUpdate

    End Function

#End Region


End Class
