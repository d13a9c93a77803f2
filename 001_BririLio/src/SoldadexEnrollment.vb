''' <summary>
''' Holds one row of tblEnrollment in memory and moves it to and from SQL Server using SQL text
''' built from its fields. The key-taking constructor loads a row through LoadByEnrollID and
''' PopulateObjectFromRecord. Save then chooses AddNew when the key is zero or negative and
''' UpdateRecord otherwise, and each of these asks its Build...SQL helper for the statement. Each
''' database step gets a connection from SoldadexGen.ConnectToDatabase and closes it when done.
''' Insert failures are caught and gathered through AddToErrors for Errors and ErrorsAll, while load
''' and update failures are left to the caller.
''' </summary>
Public Class SoldadexEnrollment
#Region "Declarations"

    ''ElrotraGeneral declarations
    Private SoldadexGen As New ElrotraGeneral
    ''' <summary>
    ''' Stays Nothing until AddToErrors records the first message, then grows by one slot per
    ''' message; nothing in the class clears it.
    ''' </summary>
    Private strErrors() As String

    ''' <summary>
    ''' Row key; 0 marks an object with no row yet, and only a load or a successful insert sets it.
    ''' </summary>
    Private intEnlID As Integer
    Private intContactID As Integer
    Private intClassID As Integer
    Private intSalesHeaderID As Integer
    Private intSalesLineID As Integer
    ''' <summary>
    ''' Starts as True and is stored as 1 or 0 by the SQL builders.
    ''' </summary>
    Private blnStatus As Boolean
    Private intCreateID As Integer
    ''' <summary>
    ''' Left at Nothing, which for Date is its default value, this means unset: the insert leaves
    ''' the column out and the update writes NULL.
    ''' </summary>
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    ''' <summary>
    ''' Follows the same unset rule as dttCreateTS.
    ''' </summary>
    Private dttInactiveTS As Date
    Private intAttendanceID As Integer


#End Region

#Region "Properties"

    ''' <summary>
    ''' Read-only because the key comes only from the database, through a load or an insert.
    ''' </summary>
    Public ReadOnly Property EnlID() As Integer
        Get
            Return intEnlID
        End Get
    End Property

    Public Property ContactID() As Integer
        Get
            Return intContactID
        End Get
        Set(ByVal value As Integer)
            intContactID = value
        End Set
    End Property

    Public Property ClassID() As Integer
        Get
            Return intClassID
        End Get
        Set(ByVal value As Integer)
            intClassID = value
        End Set
    End Property

    Public Property SalesHeaderID() As Integer
        Get
            Return intSalesHeaderID
        End Get
        Set(ByVal value As Integer)
            intSalesHeaderID = value
        End Set
    End Property

    Public Property SalesLineID() As Integer
        Get
            Return intSalesLineID
        End Get
        Set(ByVal value As Integer)
            intSalesLineID = value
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

    Public Property AttendanceID() As Integer
        Get
            Return intAttendanceID
        End Get
        Set(ByVal value As Integer)
            intAttendanceID = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing when no error has been recorded, so callers must check before looping; ErrorsAll
    ''' does that check for them.
    ''' </summary>
    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property

    ''' <summary>
    ''' Puts a line break after every message, including the last; for messages "a" and "b" the
    ''' result is "a", newline, "b", newline, and with no messages it is an empty string.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strReturn As String = ""
            If Not IsNothing(strErrors) Then
                For Each err As String In Errors()
                    strReturn &= err & Environment.NewLine
                Next
            End If
            Return strReturn
        End Get
    End Property

#End Region

#Region "Object Methods"

    Public Sub New()
        InitialiseObject()
    End Sub

    ''' <summary>
    ''' Loads straight away, so after construction EnlID is either the loaded key or 0 when no row
    ''' was found.
    ''' </summary>
    Public Sub New(ByVal EnrollID As Integer)
        InitialiseObject()
        intEnlID = EnrollID
        LoadByEnrollID()
    End Sub

    ''' <summary>
    ''' A key of 0 or less means the object was never stored or a load found no row, so it inserts;
    ''' any positive key updates that row. The result is whatever AddNew or UpdateRecord returns.
    ''' </summary>
    Public Function Save() As Boolean
        Save = False
        If intEnlID <= 0 Then
            Save = AddNew()
        Else
            Save = UpdateRecord()
        End If
    End Function

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Sets the values that mean "unset" to the SQL builders: zero keys, default dates and a Status
    ''' of True.
    ''' </summary>
    Private Sub InitialiseObject()
        intEnlID = 0
        intContactID = 0
        intClassID = 0
        intSalesHeaderID = 0
        intSalesLineID = 0
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing
        intAttendanceID = 0
    End Sub

    Private Sub LoadByEnrollID()
        Dim cmd As SqlClient.SqlCommand = Nothing
        Dim dr As SqlClient.SqlDataReader = Nothing

        Dim con As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase

        ' When the connection is not open the load is skipped without notice, leaving the defaults
        ' and the key the caller passed.
        If con.State = ConnectionState.Open Then
            Try
                Dim strSQL As String = "SELECT * FROM tblEnrollment (NOLOCK) WHERE enlID = " & intEnlID.ToString

                cmd = New SqlClient.SqlCommand(strSQL, con)
                dr = cmd.ExecuteReader


                ' Only the first row is read; a missing row resets the key to 0 so a later Save
                ' inserts instead of updating.
                If dr.HasRows Then
                    dr.Read()
                    PopulateObjectFromRecord(dr)
                Else
                    intEnlID = 0
                End If
            Finally
                ' Runs whether or not the query throws, so the reader, command and connection are
                ' released before any exception reaches the caller.
                If Not IsNothing(dr) Then dr.Close()
                If Not IsNothing(cmd) Then cmd.Dispose()
                con.Close()
                con.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies each column that is not NULL; a NULL column keeps the value set by InitialiseObject,
    ''' so a NULL enlStatus loads as True. Columns are read by name, so each one must be present in
    ''' the row.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlClient.SqlDataReader)
        If Not IsDBNull(dr("enlID")) Then
            intEnlID = CInt(dr("enlID"))
        End If

        If Not IsDBNull(dr("enlContactID")) Then
            intContactID = CInt(dr("enlContactID"))
        End If

        If Not IsDBNull(dr("enlClassID")) Then
            intClassID = CInt(dr("enlClassID"))
        End If

        If Not IsDBNull(dr("enlSalesHeaderID")) Then
            intSalesHeaderID = CInt(dr("enlSalesHeaderID"))
        End If

        If Not IsDBNull(dr("enlSalesLineID")) Then
            intSalesLineID = CInt(dr("enlSalesLineID"))
        End If

        If Not IsDBNull(dr("enlStatus")) Then
            blnStatus = CBool(dr("enlStatus"))
        End If

        If Not IsDBNull(dr("enlCreateID")) Then
            intCreateID = CInt(dr("enlCreateID"))
        End If

        If Not IsDBNull(dr("enlCreateTS")) Then
            dttCreateTS = CDate(dr("enlCreateTS"))
        End If

        If Not IsDBNull(dr("enlInactiveID")) Then
            intInactiveID = CInt(dr("enlInactiveID"))
        End If

        If Not IsDBNull(dr("enlInactiveTS")) Then
            dttInactiveTS = CDate(dr("enlInactiveTS"))
        End If

        If Not IsDBNull(dr("enlAttendanceID")) Then
            intAttendanceID = CInt(dr("enlAttendanceID"))
        End If
    End Sub

    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim intErrCount As Integer
        Try
            ' UBound throws while strErrors is still Nothing; the catch turns that into -1 so the
            ' first message lands at index 0. With two stored messages UBound is 1, and the new
            ' one goes at index 2.
            intErrCount = UBound(strErrors)
        Catch ex As Exception
            intErrCount = -1
        End Try
        ReDim Preserve strErrors(intErrCount + 1)
        strErrors(intErrCount + 1) = ErrorMessage
    End Sub

    Private Function AddNew() As Boolean
        Dim cmd As SqlClient.SqlCommand = Nothing
        Dim con As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase
        Dim strSQL As String = BuildInsertSQL()

        Dim intResult As Integer = 0
        AddNew = False

        Try
            cmd = New SqlClient.SqlCommand(strSQL, con)
            cmd.CommandType = CommandType.Text

            ' On failure the message is recorded and intResult stays 0, which skips the key lookup
            ' below.
            intResult = cmd.ExecuteNonQuery()
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try

        If intResult > 0 Then
            Try
                ' Reads back the new key as the identity made by the insert above on this same
                ' connection.
                strSQL = "SELECT CAST(@@IDENTITY AS int)"
                cmd = New SqlClient.SqlCommand(strSQL, con)
                Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader

                If dr.Read Then
                    intEnlID = CInt(dr(0))
                End If
                AddNew = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If
        cmd.Dispose()
        con.Close()
        SoldadexGen.Dispose()
        ' The final result depends only on whether a positive key was obtained, overriding the
        ' True set above; a failed lookup leaves the key at 0 and returns False.
        If intEnlID > 0 Then
            AddNew = True
        Else
            AddNew = False
        End If
    End Function

    Private Function BuildInsertSQL() As String
        'Get Valid Fields and Data
        Dim strFields As String = Nothing
        Dim strVals As String = Nothing

        ' IsNothing on an Integer or Boolean is always False, since a value type is never Nothing,
        ' so every one of these columns is always written, zero included.
        If Not IsNothing(intContactID) Then
            strFields &= ", enlContactID "
            strVals &= ", " & intContactID.ToString & " "
        End If
        If Not IsNothing(intClassID) Then
            strFields &= ", enlClassID "
            strVals &= ", " & intClassID.ToString & " "
        End If
        If Not IsNothing(intSalesHeaderID) Then
            strFields &= ", enlSalesHeaderID "
            strVals &= ", " & intSalesHeaderID.ToString & " "
        End If
        If Not IsNothing(intSalesLineID) Then
            strFields &= ", enlSalesLineID "
            strVals &= ", " & intSalesLineID.ToString & " "
        End If
        If Not IsNothing(blnStatus) Then
            strFields &= ", enlStatus "
            ' Boolean.GetHashCode gives 1 for True and 0 for False, which is the form stored in
            ' enlStatus.
            strVals &= ", " & blnStatus.GetHashCode & " "
        End If
        If Not IsNothing(intCreateID) Then
            strFields &= ", enlCreateID "
            strVals &= ", " & intCreateID & " "
        End If
        ' A date still at its default is left out of the insert, so the column gets whatever the
        ' table supplies for an omitted column.
        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            strFields &= ", enlCreateTS "
            strVals &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If Not IsNothing(intInactiveID) Then
            strFields &= ", enlInactiveID "
            strVals &= ", " & intInactiveID & " "
        End If
        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strFields &= ", enlInactiveTS "
            strVals &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If
        If Not IsNothing(intAttendanceID) Then
            strFields &= ", enlAttendanceID "
            strVals &= ", " & intAttendanceID.ToString & " "
        End If

        'Build SQL
        Dim strSQL As String = "INSERT INTO tblEnrollment ( " & Mid(strFields, 3) & ") " & Environment.NewLine
        ' Mid from position 3 strips the leading ", " from both lists. With ContactID 5 and
        ' ClassID 7 the lists begin ", enlContactID , enlClassID " and ", 5 , 7 ", which become
        ' "enlContactID , enlClassID " and "5 , 7 ".
        strSQL &= "VALUES ( " & Mid(strVals, 3) & ") "

        Return strSQL
    End Function

    ''' <summary>
    ''' Returns True when the statement affected at least one row, so a key with no matching row
    ''' gives False. Exceptions are not caught and reach the caller after the Finally block closes
    ''' the connection.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        Dim con As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase()
        Dim strSQL As String = BuildUpdateSQL()
        Dim cmd As New SqlClient.SqlCommand(strSQL, con)
        Try
            cmd.CommandType = CommandType.Text

            Dim intResult As Integer = cmd.ExecuteNonQuery()

            UpdateRecord = False
            If intResult > 0 Then
                UpdateRecord = True
            End If
        Finally
            cmd.Dispose()
            con.Close()
            SoldadexGen.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Every field is written because the IsNothing tests never fail for value types. A comma goes
    ''' before each clause once the list is non-empty, so ContactID 5 and ClassID 7 start the list
    ''' as "enlContactID = 5 ,enlClassID = 7 ".
    ''' </summary>
    Private Function BuildUpdateSQL() As String
        'Get Valid Fields and Data
        Dim strUpdateSQL As String = "UPDATE tblEnrollment "
        Dim strFields As String = ""

        If Not IsNothing(intContactID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "enlContactID = " & intContactID.ToString & " "
        End If
        If Not IsNothing(intClassID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "enlClassID = " & intClassID.ToString & " "
        End If
        If Not IsNothing(intSalesHeaderID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "enlSalesHeaderID = " & intSalesHeaderID.ToString & " "
        End If
        If Not IsNothing(intSalesLineID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "enlSalesLineID = " & intSalesLineID.ToString & " "
        End If
        If Not IsNothing(blnStatus) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "enlStatus = " & blnStatus.GetHashCode & " "
        End If
        If Not IsNothing(intCreateID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "enlCreateID = " & intCreateID & " "
        End If
        ' Unlike the insert, a default date is written as NULL, so saving an object whose date was
        ' never set clears that column.
        If Not IsNothing(dttCreateTS) Then
            If Trim(strFields) <> "" Then strFields &= ","
            If dttCreateTS <> Nothing Then
                strFields &= "enlCreateTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
            Else
                strFields &= "enlCreateTS = NULL "
            End If
        End If
        If Not IsNothing(intInactiveID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "enlInactiveID = " & intInactiveID & " "
        End If
        If Not IsNothing(dttInactiveTS) Then
            If Trim(strFields) <> "" Then strFields &= ","
            If dttInactiveTS <> Nothing Then
                strFields &= "enlInactiveTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
            Else
                strFields &= "enlInactiveTS = NULL "
            End If
        End If
        If Not IsNothing(intAttendanceID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "enlAttendanceID = " & intAttendanceID.ToString & " "
        End If

        ' The list always has entries by this point, so SET is always added.
        If Trim(strFields) <> "" Then strUpdateSQL &= "SET " & strFields & " "

        'Build SQL
        Dim strSQL As String = strUpdateSQL & "WHERE enlID = " & intEnlID.ToString
        ' The WHERE clause targets the key that was loaded or created earlier; Save only reaches
        ' this with a positive key.
        Return strSQL
    End Function

#End Region
End Class
