' Represents one row of tblClassMaster. The ID constructor loads the row through LoadByClassID and
' PopulateObjectFromRecord, the public properties hold the edited values, and Save inserts or
' updates depending on whether ClsID is still 0 or less. Insert and update both build their SQL
' text from the current field values, pass only the notes as a parameter, and get their connection
' from the shared ElrotraGeneral helper. Insert failures are recorded through AddToErrors and
' exposed by Errors and ErrorsAll, while exceptions from loading or updating reach the caller.
' Enrollments whose enlStatus is 1 are queried afresh each time Enrollments is read.
Imports System.Data.SqlClient
Public Class SoldadexClassMaster

#Region "Private Variables"
    ''' <summary>
    ''' Shared helper that supplies each database connection and formats dates for SQL text; AddNew
    ''' and UpdateRecord call its Dispose once they finish.
    ''' </summary>
    Private SoldadexGen As New BririLio.ElrotraGeneral
    ''' <summary>
    ''' Stays Nothing until the first error, then grows by one slot per message in AddToErrors;
    ''' Errors returns it as is.
    ''' </summary>
    Private strErrors() As String
    ''' <summary>
    ''' Zero until a row is loaded or inserted; Save uses it to choose between insert and update,
    ''' and it is the key in the UPDATE's WHERE clause.
    ''' </summary>
    Private intClsID As Integer
    Private intTypeID As Integer
    Private intInstructorID As Integer
    Private dttStartTime As Date
    Private dttEndTime As Date
    Private strNotes As String
    Private intNonMembers As Integer
    Private blnCancelled As Boolean
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date
#End Region

#Region "Public Properties"
    Public ReadOnly Property ClsID() As Integer
        Get
            Return intClsID
        End Get
    End Property

    Public Property TypeID() As Integer
        Get
            Return intTypeID
        End Get
        Set(ByVal value As Integer)
            intTypeID = value
        End Set
    End Property

    Public Property InstructorID() As Integer
        Get
            Return intInstructorID
        End Get
        Set(ByVal value As Integer)
            intInstructorID = value
        End Set
    End Property

    Public Property StartTime() As Date
        Get
            Return dttStartTime
        End Get
        Set(ByVal value As Date)
            dttStartTime = value
        End Set
    End Property

    Public Property EndTime() As Date
        Get
            Return dttEndTime
        End Get
        Set(ByVal value As Date)
            dttEndTime = value
        End Set
    End Property

    Public Property Notes() As String
        Get
            Return strNotes
        End Get
        Set(ByVal value As String)
            strNotes = value
        End Set
    End Property

    Public Property NonMembers() As Integer
        Get
            Return intNonMembers
        End Get
        Set(ByVal value As Integer)
            intNonMembers = value
        End Set
    End Property

    Public Property Cancelled() As Boolean
        Get
            Return blnCancelled
        End Get
        Set(ByVal value As Boolean)
            blnCancelled = value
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

    Public Property CreateID() As Integer
        Get
            Return intCreateID
        End Get
        Set(ByVal value As Integer)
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

    Public Property InactiveID() As Integer
        Get
            Return intInactiveID
        End Get
        Set(ByVal value As Integer)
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
#End Region

#Region "Readonly Properties"

    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property


    ''' <summary>
    ''' Appends a newline after every message, so errors "a" and "b" give "a", newline, "b",
    ''' newline; with no errors the result is an empty string.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim all As String = ""
            If Errors Is Nothing Then
                Return all
            End If
            For Each strError As String In Errors
                all &= strError & Environment.NewLine
            Next
            Return all
        End Get
    End Property

    ''' <summary>
    ''' Runs a new database query on every read with no caching, and yields Nothing when no
    ''' enrollments match.
    ''' </summary>
    Public ReadOnly Property Enrollments() As SoldadexEnrollment()
        Get
            Return GetClassEnrollments()
        End Get
    End Property

#End Region

#Region "Constructors"

    Public Sub New()
        InitialiseObject()
    End Sub

    Public Sub New(ByVal ClassID As Integer)
        ' InitialiseObject resets intClsID to 0, so the requested ID must be assigned after it and
        ' before LoadByClassID, which reads ClsID for its query.
        InitialiseObject()
        intClsID = ClassID
        LoadByClassID()
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' An object with ClsID 0, whether from the parameterless constructor or from a load that found
    ''' no row, is inserted; any positive ID is updated in place.
    ''' </summary>
    Public Function Save() As Boolean
        If ClsID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If
    End Function

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Starting values are zero IDs, default dates, no notes, not cancelled and Status True; the
    ''' SQL builders compare the audit dates against the default Date.
    ''' </summary>
    Private Sub InitialiseObject()
        intClsID = 0
        intTypeID = 0
        intInstructorID = 0
        dttStartTime = Nothing
        dttEndTime = Nothing
        strNotes = Nothing
        Cancelled = False
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing
    End Sub

    Private Sub LoadByClassID()
        Dim cmd As SqlCommand
        Dim cnn As SqlConnection = SoldadexGen.ConnectToDatabase
        ' When the helper's connection is not open the load is skipped, leaving ClsID at the
        ' requested value and every other field at its initial value.
        If cnn.State <> ConnectionState.Open Then
            Return
        End If
        Dim dr As SqlDataReader
        ' Only the first matching row is read; the NOLOCK hint reads without taking shared locks,
        ' so uncommitted changes from other sessions can be seen.
        Dim strSQL As String = "SELECT * FROM tblClassMaster (NOLOCK) WHERE clsID = " & ClsID.ToString
        cmd = New SqlCommand(strSQL, cnn)
        dr = cmd.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            PopulateObjectFromRecord(dr)
        Else
            ' No matching row resets the ID to 0, so a later Save inserts a new record instead of
            ' updating.
            intClsID = 0
        End If
        dr.Close()
        cmd.Dispose()
        cnn.Close()
        cnn.Dispose()
    End Sub

    ''' <summary>
    ''' Copies each non-NULL column into its field by implicit conversion; a NULL column leaves the
    ''' field at the value InitialiseObject gave it, so for example Status stays True.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlDataReader)
        If Not IsDBNull(dr("clsID")) Then
            intClsID = dr("clsID")
        End If
        If Not IsDBNull(dr("clsTypeID")) Then
            intTypeID = dr("clsTypeID")
        End If
        If Not IsDBNull(dr("clsInstructorID")) Then
            intInstructorID = dr("clsInstructorID")
        End If
        If Not IsDBNull(dr("clsStart")) Then
            dttStartTime = dr("clsStart")
        End If
        If Not IsDBNull(dr("clsEnd")) Then
            dttEndTime = dr("clsEnd")
        End If
        If Not IsDBNull(dr("clsNotes")) Then
            strNotes = dr("clsNotes")
        End If
        If Not IsDBNull(dr("clsNonMembers")) Then
            intNonMembers = dr("clsNonMembers")
        End If
        If Not IsDBNull(dr("clsCancelled")) Then
            blnCancelled = dr("clsCancelled")
        End If
        If Not IsDBNull(dr("clsStatus")) Then
            blnStatus = dr("clsStatus")
        End If
        If Not IsDBNull(dr("clsCreateID")) Then
            intCreateID = dr("clsCreateID")
        End If
        If Not IsDBNull(dr("clsCreateTS")) Then
            dttCreateTS = dr("clsCreateTS")
        End If
        If Not IsDBNull(dr("clsInactiveID")) Then
            intInactiveID = dr("clsInactiveID")
        End If
        If Not IsDBNull(dr("clsInactiveTS")) Then
            dttInactiveTS = dr("clsInactiveTS")
        End If
    End Sub

    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim index As Integer
        Try
            ' UBound throws while strErrors is still Nothing, and that case is taken as index -1:
            ' the first message lands in slot 0, and the second finds UBound 0 and goes to slot 1.
            index = UBound(strErrors)
        Catch ex As Exception
            index = -1
        End Try
        ReDim Preserve strErrors(index + 1)
        strErrors(index + 1) = ErrorMessage
    End Sub

    ''' <summary>
    ''' Insert exceptions are caught and recorded rather than thrown; the result depends only on
    ''' whether ClsID ended up positive, so the earlier assignments to AddNew never reach the
    ''' caller.
    ''' </summary>
    Private Function AddNew() As Boolean
        Dim cmd As SqlCommand = Nothing
        Dim cnn As SqlConnection = SoldadexGen.ConnectToDatabase
        Dim strSQL As String = BuildInsertSQL()
        AddNew = False
        Dim intReturn As Integer = 0
        Try
            cmd = New SqlCommand(strSQL, cnn)
            cmd.CommandType = CommandType.Text
            ' The parameter is added only when BuildInsertSQL also emitted @clsNotes, so the
            ' placeholders and parameters stay matched.
            If Not IsNothing(strNotes) Then
                cmd.Parameters.AddWithValue("@clsNotes", strNotes)
            End If
            intReturn = cmd.ExecuteNonQuery()
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try
        ' ExecuteNonQuery returns the inserted row count, and a caught failure leaves intReturn at
        ' 0, so either case skips reading the ID.
        If (intReturn > 0) Then
            Try
                ' The new ID is read back as the last identity value created on this connection,
                ' which is the row just inserted.
                strSQL = "SELECT @@IDENTITY"
                cmd = New SqlCommand(strSQL, cnn)
                Dim dr As SqlDataReader
                dr = cmd.ExecuteReader
                If dr.Read Then
                    intClsID = dr(0)
                End If
                AddNew = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If
        cmd.Dispose()
        cnn.Close()
        SoldadexGen.Dispose()
        If ClsID > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' IsNothing receives each value-type field boxed, so it never returns True for them; the
    ''' Integer, Boolean, start and end columns are always listed, and only notes and the create and
    ''' inactive timestamps can be left out.
    ''' </summary>
    Private Function BuildInsertSQL() As String
        Dim strFields As String = ""
        Dim strParameters As String = ""
        If Not IsNothing(intTypeID) Then
            strFields &= ", clsTypeID "
            strParameters &= ", " & intTypeID.ToString & " "
        End If
        If Not IsNothing(intInstructorID) Then
            strFields &= ", clsInstructorID "
            strParameters &= ", " & intInstructorID.ToString & " "
        End If
        If Not IsNothing(dttStartTime) Then
            strFields &= ", clsStart "
            ' Dates are formatted by the helper and wrapped in quotes; an unset start still passes
            ' the default Date value to the helper.
            strParameters &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttStartTime, True, True) & "' "
        End If
        If Not IsNothing(dttEndTime) Then
            strFields &= ", clsEnd "
            strParameters &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttEndTime, True, True) & "' "
        End If
        If Not IsNothing(strNotes) Then
            strFields &= ", clsNotes "
            strParameters &= ", @clsNotes "
        End If
        If Not IsNothing(intNonMembers) Then
            strFields &= ", clsNonMembers "
            strParameters &= ", " & intNonMembers.ToString & " "
        End If
        If Not IsNothing(blnCancelled) Then
            strFields &= ", clsCancelled "
            ' Boolean.GetHashCode yields 1 for True and 0 for False, and that number is the value
            ' written to the column.
            strParameters &= ", " & blnCancelled.GetHashCode() & " "
        End If
        If Not IsNothing(blnStatus) Then
            strFields &= ", clsStatus "
            strParameters &= ", " & blnStatus.GetHashCode() & " "
        End If
        If Not IsNothing(intCreateID) Then
            strFields &= ", clsCreateID "
            strParameters &= ", " & intCreateID & " "
        End If
        ' The extra comparison with Nothing leaves the column out of the insert when the timestamp
        ' holds the default Date.
        If Not IsNothing(dttCreateTS) And Not dttCreateTS = Nothing Then
            strFields &= ", clsCreateTS "
            strParameters &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If Not IsNothing(intInactiveID) Then
            strFields &= ", clsInactiveID "
            strParameters &= ", " & intInactiveID & " "
        End If
        If Not IsNothing(dttInactiveTS) And Not dttInactiveTS = Nothing Then
            strFields &= ", clsInactiveTS "
            strParameters &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If
        ' Each part starts with ", ", so Mid from position 3 drops the leading separator: TypeID 4
        ' and InstructorID 7 begin the text as "clsTypeID , clsInstructorID" and "4 , 7".
        Dim strReturn As String = "INSERT INTO tblClassMaster ( " & Mid(strFields, 3) & ") " & Environment.NewLine & "VALUES ( " & Mid(strParameters, 3) & ") "
        Return strReturn
    End Function

    ''' <summary>
    ''' Unlike AddNew, this method records nothing in Errors; exceptions reach the caller after the
    ''' Finally block closes the connection. True means at least one row matched ClsID.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        Dim cmd As SqlCommand
        Dim cnn As SqlConnection = SoldadexGen.ConnectToDatabase
        Try
            Dim strSQL As String = BuildUpdateSQL()
            cmd = New SqlCommand(strSQL, cnn)
            cmd.CommandType = CommandType.Text
            ' Always added because BuildUpdateSQL always writes clsNotes = @clsNotes; notes left
            ' as Nothing are stored as an empty string.
            cmd.Parameters.AddWithValue("@clsNotes", If(strNotes, ""))
            Dim intRowsEffected As Integer = cmd.ExecuteNonQuery
            UpdateRecord = False
            If intRowsEffected > 0 Then
                UpdateRecord = True
            End If
            cmd.Dispose()
        Finally
            cnn.Close()
            SoldadexGen.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' IsDBNull is never True for these fields, so every column, including the audit fields, is
    ''' written on each update. An unset date is written as NULL.
    ''' </summary>
    Private Function BuildUpdateSQL() As String
        Dim strSQL As String = "UPDATE tblClassMaster "
        Dim strSet As String = ""
        ' A comma goes before each assignment once strSet has text, so TypeID 4 followed by
        ' InstructorID 7 gives "clsTypeID = 4 ,clsInstructorID = 7 ".
        If Not IsDBNull(intTypeID) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "clsTypeID = " & intTypeID.ToString & " "
        End If
        If Not IsDBNull(intInstructorID) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "clsInstructorID = " & intInstructorID.ToString & " "
        End If
        If Not IsDBNull(dttStartTime) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            ' Start and end are always formatted through the helper, even when they hold the
            ' default Date.
            strSet &= "clsStart = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttStartTime, True, True) & "' "
        End If
        If Not IsDBNull(dttEndTime) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "clsEnd = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttEndTime, True, True) & "' "
        End If
        If Not IsDBNull(strNotes) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "clsNotes = @clsNotes "
        End If
        If Not IsDBNull(intNonMembers) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "clsNonMembers = " & intNonMembers.ToString & " "
        End If
        If Not IsDBNull(blnCancelled) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "clsCancelled = " & blnCancelled.GetHashCode() & " "
        End If
        If Not IsDBNull(blnStatus) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "clsStatus = " & blnStatus.GetHashCode() & " "
        End If
        If Not IsDBNull(intCreateID) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "clsCreateID = " & intCreateID & " "
        End If
        If Not IsDBNull(dttCreateTS) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "clsCreateTS = " & If(dttCreateTS = Nothing, "NULL", "'" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "'") & " "
        End If
        If Not IsDBNull(intInactiveID) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "clsInactiveID = " & intInactiveID & " "
        End If
        If Not IsDBNull(dttInactiveTS) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "clsInactiveTS = " & If(dttInactiveTS = Nothing, "NULL", "'" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "'") & " "
        End If
        If Trim(strSet) <> "" Then
            strSQL &= "SET " & strSet & " "
        End If
        ' The row is chosen only by intClsID, so an ID with no matching row affects 0 rows and
        ' makes UpdateRecord return False.
        strSQL &= "WHERE clsID = " & intClsID.ToString()
        Return strSQL
    End Function

    ''' <summary>
    ''' Builds one SoldadexEnrollment per matching enlID, constructing each from its ID; returns
    ''' Nothing when the connection is not open or no rows match.
    ''' </summary>
    Private Function GetClassEnrollments() As SoldadexEnrollment()
        Dim cmd As SqlCommand
        Dim cnn As SqlConnection
        Dim dr As SqlDataReader
        Dim arrEnrollmentsRV As BririLio.SoldadexEnrollment() = Nothing
        cnn = SoldadexGen.ConnectToDatabase
        If cnn.State <> ConnectionState.Open Then
            Return Nothing
        End If
        Dim strQuery As String
        Dim intCount As Integer

        strQuery = "SELECT enlID FROM tblEnrollment (NOLOCK) WHERE enlClassID = " & ClsID.ToString & " And enlStatus = 1 "
        cmd = New SqlCommand(strQuery, cnn)
        dr = cmd.ExecuteReader
        intCount = 0
        While dr.Read
            ' The array grows by one slot per row, so three rows end up at indexes 0 to 2.
            ReDim Preserve arrEnrollmentsRV(intCount)
            arrEnrollmentsRV(intCount) = New BririLio.SoldadexEnrollment(CInt(dr("enlID")))
            intCount += 1
        End While
        dr.Close()
        cmd.Dispose()
        cnn.Close()
        cnn.Dispose()
        Return arrEnrollmentsRV
    End Function

#End Region

End Class
