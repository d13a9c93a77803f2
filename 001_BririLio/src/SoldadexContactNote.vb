''' <summary>
''' Holds one row of tblContactNote in memory and moves it to and from SQL Server. Constructing with
''' an id loads the row through LoadByCnnID and PopulateObjectFromRecord. Save then chooses AddNew
''' when CnnID is zero or less, or UpdateRecord otherwise, and each builds its SQL text from the
''' private fields with BuildInsertSQL or BuildUpdateSQL. AddNew collects exceptions in the error
''' array behind Errors and ErrorsAll, while UpdateRecord and AddToContact let them propagate.
''' AddToContact inserts a separate note row for a given contact and assigns none of this object's
''' fields.
''' </summary>
Public Class SoldadexContactNote

    ''' <summary>
    ''' Helper used here for connections, date formatting and DelimiterCheck. AddNew and
    ''' UpdateRecord call Dispose on it once they finish.
    ''' </summary>
    Private SoldadexGen As ElrotraGeneral
    ''' <summary>
    ''' Stays Nothing until AddNew records its first failure; AddToErrors grows it one slot at a
    ''' time.
    ''' </summary>
    Private strErrors() As String

    ''' <summary>
    ''' Read-only from outside, so it only changes through loading or a successful insert. Save uses
    ''' its sign to pick insert or update.
    ''' </summary>
    Public ReadOnly Property CnnID As Integer
        Get
            Return intCnnID
        End Get
    End Property
    Public Property ContactID As Integer
        Get
            Return intContactID
        End Get
        Set(ByVal value As Integer)
            intContactID = value
        End Set
    End Property
    Public Property TypeID As Integer
        Get
            Return intTypeID
        End Get
        Set(ByVal value As Integer)
            intTypeID = value
        End Set
    End Property
    Public Property Text As String
        Get
            Return strText
        End Get
        Set(ByVal value As String)
            strText = value
        End Set
    End Property
    Public Property Status As Boolean
        Get
            Return blnStatus
        End Get
        Set(ByVal value As Boolean)
            blnStatus = value
        End Set
    End Property
    Public Property CreateID As Integer
        Get
            Return intCreateID
        End Get
        Set(ByVal value As Integer)
            intCreateID = value
        End Set
    End Property
    Public Property CreateTS As Date
        Get
            Return dttCreateTS
        End Get
        Set(ByVal value As Date)
            dttCreateTS = value
        End Set
    End Property
    Public Property InactiveID As Integer
        Get
            Return intInactiveID
        End Get
        Set(ByVal value As Integer)
            intInactiveID = value
        End Set
    End Property
    Public Property InactiveTS As Date
        Get
            Return dttInactiveTS
        End Get
        Set(ByVal value As Date)
            dttInactiveTS = value
        End Set
    End Property
    Public Property Flag As Boolean
        Get
            Return blnFlag
        End Get
        Set(ByVal value As Boolean)
            blnFlag = value
        End Set
    End Property

    Public Property Reminder As Date
        Get
            Return dttReminder
        End Get
        Set(ByVal value As Date)
            dttReminder = value
        End Set
    End Property
    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property
    ''' <summary>
    ''' Each message is followed by a newline, so two errors give "a" &amp; NewLine &amp; "b" &amp;
    ''' NewLine, and no errors give "". The If guards the Nothing array left before any failure.
    ''' </summary>
    Public ReadOnly Property ErrorsAll As String
        Get
            Dim strReturn As String = ""
            For Each strError As String In If(Errors, New String() {}) : strReturn &= strError & Environment.NewLine : Next
            Return strReturn
        End Get
    End Property

    ''' <summary>
    ''' A blank note has CnnID 0, so Save on it inserts.
    ''' </summary>
    Sub New()
        SoldadexGen = New ElrotraGeneral
        InitialiseObject()
    End Sub
    ''' <summary>
    ''' If the load finds no row or cannot open a connection, CnnID ends as 0 and the object behaves
    ''' like a new note.
    ''' </summary>
    Sub New(ByVal CnnID As Integer)
        SoldadexGen = New ElrotraGeneral
        InitialiseObject()
        intCnnID = CnnID
        LoadByCnnID()
    End Sub
    Public Function Save() As Boolean
        If CnnID <= 0 Then
            Return AddNew()
        Else : Return UpdateRecord()
        End If

    End Function
    ''' <summary>
    ''' The parameter ContactID hides the property of the same name, and a local SoldadexGen hides
    ''' the field, so this method works on its own helper and disposes only that one. Text must be
    ''' set before the call, because Text.ToString is called on it.
    ''' </summary>
    Public Function AddToContact(ByVal ContactID) As Boolean
        Dim SoldadexGen As New ElrotraGeneral
        Dim cnn As System.Data.SqlClient.SqlConnection
        Dim sql As String
        Dim cmd As SqlClient.SqlCommand
        Dim intRows As Integer

        cnn = SoldadexGen.ConnectToDatabase
        ' The row always gets status 1 and the current time, and the caller's ContactID goes in as
        ' a parameter. Only the integer TypeID and the formatted date are joined into the text.
        sql = "INSERT INTO tblContactNote " &
                "(cnnContactID, cnnTypeID, cnnText ,cnnStatus, cnnCreateID, cnnCreateTS) " &
                "VALUES (@ContactID, " & TypeID.ToString & ", @Text ,1, " & pusrCurrent.UserID & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(Now, True, True) & "') "
        cmd = New SqlClient.SqlCommand(sql, cnn)
        cmd.Parameters.AddWithValue("@ContactID", ContactID)
        cmd.Parameters.AddWithValue("@Text", Text.ToString)
        intRows = cmd.ExecuteNonQuery
        ' Returns True when the insert reports at least one row. CnnID on this object is not set
        ' from the new row.
        If intRows > 0 Then
            AddToContact = True
        Else : AddToContact = False
        End If
        cmd.Dispose()
        SoldadexGen.Dispose()
    End Function
    ''' <summary>
    ''' Backing fields for the properties. InitialiseObject gives them their defaults, and a load
    ''' overwrites only the columns that are not NULL.
    ''' </summary>
    Private intCnnID As Integer
    Private intContactID As Integer
    Private intTypeID As Integer
    Private strText As String
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date
    Private blnFlag As Boolean
    Private dttReminder As Date

    Private Sub InitialiseObject()
        ' For Integer and Date, Nothing means 0 and the Date default, not a missing value. The
        ' builders below treat that Date default as unset.
        intCnnID = Nothing
        intContactID = Nothing
        intTypeID = Nothing
        strText = Nothing
        ' A new note starts active and unflagged.
        blnStatus = True
        intCreateID = Nothing
        dttCreateTS = Nothing
        intInactiveID = Nothing
        dttInactiveTS = Nothing
        blnFlag = False
        Reminder = Nothing
    End Sub
    Private Sub LoadByCnnID()
        Dim cnn As System.Data.SqlClient.SqlConnection
        Dim strSQL As String
        Dim drData As SqlClient.SqlDataReader = Nothing
        Dim cmd As SqlClient.SqlCommand
        cnn = SoldadexGen.ConnectToDatabase
        ' If the connection is not open, every field keeps its default and CnnID is reset to 0,
        ' so Save will not run an update over the stored row.
        If cnn.State <> ConnectionState.Open Then intCnnID = Nothing : Exit Sub
        ' CnnID is an Integer, so joining it into the text yields a plain number. NOLOCK reads
        ' without waiting on other writers' locks.
        strSQL = "SELECT * FROM tblContactNote (NOLOCK)" & _
                  " WHERE CnnID = " & CnnID
        cmd = New SqlClient.SqlCommand(strSQL, cnn)
        Try
        drData = cmd.ExecuteReader()
        ' At most one row is read. An empty result puts CnnID back to 0, so a later Save inserts
        ' rather than updating a row that does not exist.
        If drData.HasRows Then
            drData.Read()
            PopulateObjectFromRecord(drData)
        Else
            intCnnID = Nothing
        End If
        Finally
        ' The Finally block closes the connection on success or failure, so each load opens and
        ' releases its own.
        If drData IsNot Nothing Then drData.Close()
        cmd.Dispose()
        cnn.Close()
        cnn.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' The reader must already be on a row. A NULL column keeps the default from InitialiseObject,
    ''' so a NULL cnnReminder leaves Reminder at the Date default.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As System.Data.SqlClient.SqlDataReader)
        If Not IsDBNull(dr("CnnID")) Then intCnnID = CType(dr("CnnID"), Integer)
        If Not IsDBNull(dr("cnnContactID")) Then intContactID = CType(dr("cnnContactID"), Integer)
        If Not IsDBNull(dr("cnnTypeID")) Then intTypeID = CType(dr("cnnTypeID"), Integer)
        If Not IsDBNull(dr("cnnText")) Then strText = CType(dr("cnnText"), String)
        If Not IsDBNull(dr("cnnStatus")) Then blnStatus = CType(dr("cnnStatus"), Boolean)
        If Not IsDBNull(dr("cnnCreateID")) Then intCreateID = CType(dr("cnnCreateID"), Integer)
        If Not IsDBNull(dr("cnnCreateTS")) Then dttCreateTS = CType(dr("cnnCreateTS"), Date)
        If Not IsDBNull(dr("cnnInactiveID")) Then intInactiveID = CType(dr("cnnInactiveID"), Integer)
        If Not IsDBNull(dr("cnnInactiveTS")) Then dttInactiveTS = CType(dr("cnnInactiveTS"), Date)
        If Not IsDBNull(dr("cnnFlag")) Then blnFlag = CType(dr("cnnFlag"), Boolean)
        If Not IsDBNull(dr("cnnReminder")) Then dttReminder = CType(dr("cnnReminder"), Date)


    End Sub

    ''' <summary>
    ''' UBound throws on the Nothing array, and the catch turns that into -1. The first message then
    ''' lands at index 0, and a second message grows the array to index 1.
    ''' </summary>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim intArrayUBound As Integer

        Try
            intArrayUBound = UBound(strErrors)
        Catch ex As Exception
            intArrayUBound = -1
        End Try

        ReDim Preserve strErrors(intArrayUBound + 1)
        strErrors(intArrayUBound + 1) = ErrorMessage

    End Sub
    Private Function AddNew() As Boolean
        Dim strSQL As String
        Dim cmd As SqlClient.SqlCommand = Nothing
        Dim cnn As System.Data.SqlClient.SqlConnection
        Dim intRows As Integer
        Dim drData As SqlClient.SqlDataReader

        cnn = SoldadexGen.ConnectToDatabase
        ' The output parameter gets SCOPE_IDENTITY in the same batch, which gives the identity
        ' produced by this insert in this scope.
        strSQL = BuildInsertSQL() & "; SET @NewID = SCOPE_IDENTITY()"
        AddNew = False
        intRows = 0
        Try
            cmd = New SqlClient.SqlCommand(strSQL, cnn)
            cmd.CommandType = CommandType.Text
            ' This must match BuildInsertSQL. Both skip @Text when strText is Nothing, so the SQL
            ' never names a parameter that was not supplied.
            If Not IsNothing(strText) Then cmd.Parameters.AddWithValue("@Text", strText)
            cmd.Parameters.Add("@NewID", SqlDbType.Int).Direction = ParameterDirection.Output

            ' The SET statement adds no rows to the count, so intRows is the insert's count. Any
            ' exception is stored in the errors and leaves intRows at 0.
            intRows = cmd.ExecuteNonQuery

        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try

        If intRows > 0 Then
            Try
                ' Reads back the new row's id using the id returned by the insert.
                strSQL = "SELECT TOP 1 CnnID FROM tblContactNote (NOLOCK) " & _
                         " WHERE CnnID = " & cmd.Parameters("@NewID").Value.ToString & " ORDER BY CnnID DESC"
                cmd = New SqlClient.SqlCommand(strSQL, cnn)
                drData = cmd.ExecuteReader
                If drData.Read Then
                    ' CnnID is set only here, and the final return depends on it rather than on
                    ' AddNew. A read-back that finds nothing therefore still makes Save return
                    ' False.
                    intCnnID = drData(0)
                End If
                AddNew = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If
        cmd.Dispose()
        cnn.Close()

        SoldadexGen.Dispose()
        If CnnID > 0 Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Builds a comma-led list for columns and one for values, then drops the leading ", " of each.
    ''' For example, ", cnnContactID , cnnTypeID " becomes "cnnContactID , cnnTypeID ".
    ''' </summary>
    Private Function BuildInsertSQL() As String
        Dim strSQL As String
        Dim strFirstHalf As String
        Dim strSecondHalf As String
        strFirstHalf = ""
        strSecondHalf = ""

        ' IsNothing on a boxed Integer or Boolean is never true, so the integer and flag columns
        ' are always written, zeros included.
        If Not IsNothing(intContactID) Then
            strFirstHalf &= ", cnnContactID "
            strSecondHalf &= ", " & intContactID.ToString & " "
        End If
        If Not IsNothing(intTypeID) Then
            strFirstHalf &= ", cnnTypeID "
            strSecondHalf &= ", " & intTypeID.ToString & " "
        End If
        If Not IsNothing(strText) Then
            strFirstHalf &= ", cnnText "
            strSecondHalf &= ", @Text "
        End If
        If Not IsNothing(blnStatus) Then
            strFirstHalf &= ", cnnStatus "
            ' Boolean.GetHashCode gives 1 for True and 0 for False, which matches the bit column's
            ' values.
            strSecondHalf &= ", " & CStr(blnStatus.GetHashCode) & " "
        End If
        If Not IsNothing(intCreateID) Then
            strFirstHalf &= ", cnnCreateID "
            strSecondHalf &= ", " & CStr(intCreateID) & " "
        End If
        ' A date is written only when it differs from the Date default. With CreateTS unset,
        ' cnnCreateTS is left out of the insert and the table's own default or NULL applies.
        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            strFirstHalf &= ", cnnCreateTS "
            strSecondHalf &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If Not IsNothing(intInactiveID) Then
            strFirstHalf &= ", cnnInactiveID "
            strSecondHalf &= ", " & CStr(intInactiveID) & " "
        End If
        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strFirstHalf &= ", cnnInactiveTS "
            strSecondHalf &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If
        If Not IsNothing(blnFlag) Then
            strFirstHalf &= ", cnnFlag "
            strSecondHalf &= ", " & CStr(blnFlag.GetHashCode) & " "
        End If
        If Not IsNothing(dttReminder) And dttReminder <> Nothing Then
            strFirstHalf &= ", cnnReminder "
            strSecondHalf &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttReminder, True, True) & "' "
        End If
        ' Mid starting at 3 skips the first ", ". Integer columns are always present, so neither
        ' list is ever empty.
        strSQL = "INSERT INTO tblContactNote ( " & Mid(strFirstHalf, 3) & ") " & Environment.NewLine & "VALUES ( " & Mid(strSecondHalf, 3) & ") "

        Return strSQL
    End Function

    ''' <summary>
    ''' Every column is rewritten from the fields, so a half-filled object overwrites stored values
    ''' with zeros or Null. Exceptions propagate after the Finally block closes the connection.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        Dim strSQL As String
        Dim cmd As SqlClient.SqlCommand

        Dim cnn As System.Data.SqlClient.SqlConnection

        Dim intRows As Integer
        cnn = SoldadexGen.ConnectToDatabase
        strSQL = BuildUpdateSQL()
        cmd = New SqlClient.SqlCommand(strSQL, cnn)
        cmd.CommandType = CommandType.Text
        ' Added whether or not the SQL uses it. A Nothing text is stored as an empty string, not
        ' NULL.
        cmd.Parameters.AddWithValue("@Text", If(strText, String.Empty))
        Try
            intRows = cmd.ExecuteNonQuery
        Finally
            cmd.Dispose()
            cnn.Close()
        End Try
        UpdateRecord = False
        If intRows > 0 Then UpdateRecord = True
        SoldadexGen.Dispose()
    End Function

    ''' <summary>
    ''' The result has the form "UPDATE tblContactNote SET cnnContactID = 5 ,cnnTypeID = 2 ,...
    ''' WHERE CnnID = 17". The comma goes before every field except the first.
    ''' </summary>
    Private Function BuildUpdateSQL() As String
        Dim strSQL As String
        Dim strFields As String
        strSQL = "UPDATE tblContactNote "
        strFields = ""
        ' None of these values can be DBNull, so every column is always set, including zeros; an
        ' unset date is set to Null.
        If Not IsDBNull(intContactID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "cnnContactID = " & intContactID.ToString & " "
        End If
        If Not IsDBNull(intTypeID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            ' The type id passes through DelimiterCheck on its way into the text, unlike the other
            ' integers.
            strFields &= "cnnTypeID = " & SoldadexGen.DelimiterCheck(CStr(intTypeID)) & " "
        End If
        If Not IsDBNull(strText) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "cnnText = @Text "
        End If
        If Not IsDBNull(blnStatus) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "cnnStatus = " & CStr(blnStatus.GetHashCode) & " "
        End If
        If Not IsDBNull(intCreateID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "cnnCreateID = " & CStr(intCreateID) & " "
        End If
        If Not IsDBNull(dttCreateTS) Then
            If Trim(strFields) <> "" Then strFields &= ","
            ' A CreateTS left at the Date default becomes Null. This means updating a note that
            ' was never loaded can clear its stored creation time.
            strFields &= "cnnCreateTS = " & If(dttCreateTS = Nothing, "Null ", "'" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' ")
        End If
        If Not IsDBNull(intInactiveID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "cnnInactiveID = " & CStr(intInactiveID) & " "
        End If
        If Not IsDBNull(dttInactiveTS) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "cnnInactiveTS = " & If(dttInactiveTS = Nothing, "Null ", "'" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' ")
        End If
        If Not IsDBNull(blnFlag) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "cnnFlag = " & CStr(blnFlag.GetHashCode) & " "
        End If
        'SET REMINDER DATE
        If IsDBNull(dttReminder) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "cnnReminder = Null "
        ElseIf IsNothing(dttReminder) Or dttReminder = Nothing Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "cnnReminder = Null "
        Else
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "cnnReminder = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttReminder, True, True) & "' "
        End If
        ' The field list is never empty here, because the reminder branch always adds an entry.
        If Trim(strFields) <> "" Then strSQL &= "SET " & strFields & " "
        ' Only the row whose id matches CnnID is changed. UpdateRecord returns False when none
        ' matches.
        strSQL &= "WHERE CnnID = " & intCnnID.ToString
        Return strSQL
    End Function

End Class
