''' <summary>
''' Holds one row of tblCorrespondenceMaster in memory and moves it to and from SQL Server. Both
''' constructors reset the fields through InitialiseObject, and the one taking an ID then reads the
''' row with LoadByCrsID, which copies columns in through PopulateObjectFromRecord. Save picks the
''' path by CrsID: zero or less runs AddNew, which executes the statement from BuildInsertSQL and
''' reads back the new identity, and a positive value runs UpdateRecord with the statement from
''' BuildUpdateSQL. Insert failures are collected by AddToErrors and exposed through Errors and
''' ErrorsAll, while load and update exceptions reach the caller.
''' </summary>
Public Class SoldadexCorrespondence
    ''' <summary>
    ''' Shared helper used here for opening connections and for formatting dates written into the
    ''' SQL text.
    ''' </summary>
    Private SoldadexGen As New ElrotraGeneral
    ''' <summary>
    ''' Stays Nothing until AddToErrors adds the first message, then grows by one slot for each
    ''' message.
    ''' </summary>
    Private strErrors() As String
    Private intCrsID As Integer
    Private intTypeID As Integer
    Private strSubject As String
    Private strDetails As String
    Private dttDate As Date
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date

#Region "Properties"
    ''' <summary>
    ''' Read-only because only LoadByCrsID and AddNew set it; zero marks an object with no stored
    ''' row, which makes Save insert.
    ''' </summary>
    Public ReadOnly Property CrsID As Integer
        Get
            Return intCrsID
        End Get
    End Property
    Public Property TypeID As Integer
        Get
            Return intTypeID
        End Get
        Set(value As Integer)
            intTypeID = value
        End Set
    End Property
    Public Property Details As String
        Get
            Return strDetails
        End Get
        Set(value As String)
            strDetails = value
        End Set
    End Property
    Public Property Subject As String
        Get
            Return strSubject
        End Get
        Set(value As String)
            strSubject = value
        End Set
    End Property
    Public Property DateOfCorrespondence As Date
        Get
            Return dttDate
        End Get
        Set(value As Date)
            dttDate = value
        End Set
    End Property
    ''' <summary>
    ''' InitialiseObject sets this to True, so a new record is stored with crsStatus 1 unless the
    ''' caller changes it.
    ''' </summary>
    Public Property Status As Boolean
        Get
            Return blnStatus
        End Get
        Set(value As Boolean)
            blnStatus = value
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
    Public Property CreateTS As Date
        Get
            Return dttCreateTS
        End Get
        Set(value As Date)
            dttCreateTS = value
        End Set
    End Property
    Public Property InactiveID As Integer
        Get
            Return intInactiveID
        End Get
        Set(value As Integer)
            intInactiveID = value
        End Set
    End Property
    Public Property InactiveTS As Date
        Get
            Return dttInactiveTS
        End Get
        Set(value As Date)
            dttInactiveTS = value
        End Set
    End Property
    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property
    ''' <summary>
    ''' Joins the messages with a line break after each one, so two messages give "a\r\nb\r\n" on
    ''' Windows.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strPassErrorsAll As String = ""
            ' Errors is Nothing until a message has been added, so an empty string is returned
            ' in that case.
            If strErrors Is Nothing Then Return strPassErrorsAll
            For Each strError As String In Errors()
                strPassErrorsAll &= strError & Environment.NewLine
            Next
            Return strPassErrorsAll
        End Get
    End Property
#End Region

#Region "General Subs & Functions"
    Public Sub New()
        InitialiseObject()
    End Sub

    ''' <summary>
    ''' If no row matches, LoadByCrsID resets CrsID to 0, so a later Save inserts a new row instead
    ''' of updating. If the connection does not open, CrsID keeps the passed value while every other
    ''' field keeps its default.
    ''' </summary>
    Public Sub New(ByVal CrsID As Integer)
        InitialiseObject()
        Me.intCrsID = CrsID
        LoadByCrsID()
    End Sub
    ''' <summary>
    ''' For example, an object built with New() has CrsID 0 and is inserted; after a successful
    ''' insert CrsID holds the new identity, so a second Save updates that row.
    ''' </summary>
    Public Function Save() As Boolean
        If Me.CrsID <= 0 Then
            Return Me.AddNew
        Else
            Return Me.UpdateRecord()
        End If
    End Function

    ''' <summary>
    ''' Gives every field a known starting value before a load, so columns that are NULL in the
    ''' database leave these defaults in place.
    ''' </summary>
    Private Sub InitialiseObject()
        intCrsID = 0
        intTypeID = 0
        strSubject = Nothing
        strDetails = Nothing
        dttDate = Nothing
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing
    End Sub
#End Region

#Region "Private Functions and Subs"
    ''' <summary>
    ''' Exceptions from ExecuteReader are not caught here; the Finally block still closes the
    ''' reader, the command and the connection before they reach the caller.
    ''' </summary>
    Private Sub LoadByCrsID()
        Dim sqlCmd As SqlClient.SqlCommand
        Dim connSQL As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase()
        If connSQL.State <> ConnectionState.Open Then
            connSQL.Dispose()
            Exit Sub
        End If
        Dim drSelect As SqlClient.SqlDataReader = Nothing
        ' CrsID is an Integer, so only a number is concatenated into the WHERE clause.
        Dim strSQL As String = "SELECT * FROM tblCorrespondenceMaster (NOLOCK) WHERE CrsID = " & CrsID
        sqlCmd = New SqlClient.SqlCommand(strSQL, connSQL)
        Try
            drSelect = sqlCmd.ExecuteReader

            If drSelect.HasRows Then
                drSelect.Read()
                PopulateObjectFromRecord(drSelect)
            Else
                ' A missing row turns this object back into an unsaved one, which makes Save take
                ' the insert path.
                Me.intCrsID = 0
            End If
        Finally
            If drSelect IsNot Nothing Then drSelect.Close()
            sqlCmd.Dispose()
            connSQL.Close()
            connSQL.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Expects the reader to be on a row. Each column is copied only when it is not NULL, and the
    ''' value is converted implicitly to the field's type.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlClient.SqlDataReader)
        If Not IsDBNull(dr("CrsID")) Then Me.intCrsID = dr("CrsID")
        If Not IsDBNull(dr("crsTypeID")) Then Me.intTypeID = dr("crsTypeID")
        If Not IsDBNull(dr("crsSubject")) Then Me.strSubject = dr("crsSubject")
        If Not IsDBNull(dr("crsDetails")) Then Me.strDetails = dr("crsDetails")
        If Not IsDBNull(dr("crsDate")) Then Me.dttDate = dr("crsDate")
        If Not IsDBNull(dr("crsStatus")) Then Me.blnStatus = dr("crsStatus")
        If Not IsDBNull(dr("crsCreateID")) Then Me.intCreateID = dr("crsCreateID")
        If Not IsDBNull(dr("crsCreateTS")) Then Me.dttCreateTS = dr("crsCreateTS")
        If Not IsDBNull(dr("crsInactiveID")) Then Me.intInactiveID = dr("crsInactiveID")
        If Not IsDBNull(dr("crsInactiveTS")) Then Me.dttInactiveTS = dr("crsInactiveTS")
    End Sub
    ''' <summary>
    ''' UBound raises an exception while the array is Nothing, so the first message gets bound -1
    ''' and lands at index 0; a second message resizes the array to two slots and goes to index 1.
    ''' </summary>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim intUBound As Integer
        Try
            intUBound = UBound(strErrors)
        Catch ex As Exception
            intUBound = -1
        End Try
        ReDim Preserve strErrors(intUBound + 1)
        strErrors(intUBound + 1) = ErrorMessage
    End Sub
    ''' <summary>
    ''' Runs the insert, then reads the identity back on the same connection. Exceptions from either
    ''' step are recorded in Errors instead of being thrown, and the result is decided at the end
    ''' only by whether CrsID became positive.
    ''' </summary>
    Private Function AddNew() As Boolean
        Dim sqlCmd As SqlClient.SqlCommand = Nothing
        Dim connSQL As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase()
        Dim intCount As Integer

        Dim strInsertSQL As String = BuildInsertSQL()

        AddNew = False
        intCount = 0

        Try
            sqlCmd = New SqlClient.SqlCommand(strInsertSQL, connSQL)
            sqlCmd.CommandType = CommandType.Text
            ' The parameters are added under the same conditions BuildInsertSQL uses for
            ' referencing them, so each placeholder in the statement has a value.
            If Not IsNothing(Me.strSubject) Then sqlCmd.Parameters.AddWithValue("@crsSubject", strSubject)
            If Not IsNothing(Me.strDetails) Then sqlCmd.Parameters.AddWithValue("@crsDetails", strDetails)
            intCount = sqlCmd.ExecuteNonQuery()
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try

        ' The identity is only read when the insert reported at least one affected row.
        If intCount > 0 Then
            Try
                ' The new number is read back as the identity made by the insert above on this
                ' same connection.
                strInsertSQL = "SELECT CAST(@@IDENTITY AS int)"
                sqlCmd = New SqlClient.SqlCommand(strInsertSQL, connSQL)
                Dim drCorrespondenceSelect As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
                If drCorrespondenceSelect.Read() Then
                    intCrsID = drCorrespondenceSelect(0)
                End If
                AddNew = True
            Catch Ex As Exception
                AddToErrors(Ex.Message)
            End Try
        End If
        sqlCmd.Dispose()
        connSQL.Close()
        SoldadexGen.Dispose()

        ' This overrides the earlier assignments, so True means only that a positive CrsID was
        ' obtained.
        If Me.CrsID > 0 Then
            AddNew = True
        Else
            AddNew = False
        End If
    End Function
    ''' <summary>
    ''' Each column and value is prefixed with ", ", and Mid(..., 3) removes the first prefix; for
    ''' example ", crsTypeID , crsSubject " becomes "crsTypeID , crsSubject ". Text fields go in as
    ''' parameters, while numbers and dates are written straight into the statement.
    ''' </summary>
    Private Function BuildInsertSQL() As String
        Dim strBackEnd As String
        Dim strFrontEnd As String = ""
        strBackEnd = ""

        If Not IsNothing(Me.intTypeID) Then
            strFrontEnd &= ", crsTypeID "
            strBackEnd &= ", " & Me.intTypeID.ToString & " "
        End If
        If Not IsNothing(Me.strSubject) Then
            strFrontEnd &= ", crsSubject "
            strBackEnd &= ", @crsSubject "
        End If
        If Not IsNothing(Me.strDetails) Then
            strFrontEnd &= ", crsDetails "
            strBackEnd &= ", @crsDetails "
        End If
        If Not IsNothing(Me.dttDate) Then
            strFrontEnd &= ", crsDate "
            strBackEnd &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(Me.dttDate, True, False) & "' "
        End If
        If Not IsNothing(Me.blnStatus) Then
            strFrontEnd &= ", crsStatus "
            ' Boolean.GetHashCode returns 1 for True and 0 for False, which gives the bit value
            ' written for crsStatus.
            strBackEnd &= ", " & blnStatus.GetHashCode & " "
        End If
        If Not IsNothing(Me.intCreateID) Then
            strFrontEnd &= ", crsCreateID "
            strBackEnd &= ", " & Me.intCreateID & " "
        End If
        ' A Date left at its default, the same value as Nothing, leaves this column out of the
        ' insert, so the row gets whatever the table supplies for it.
        If Not IsNothing(Me.dttCreateTS) And Me.dttCreateTS <> Nothing Then
            strFrontEnd &= ", crsCreateTS "
            strBackEnd &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(Me.dttCreateTS, True, True) & "' "
        End If
        If Not IsNothing(Me.intInactiveID) Then
            strFrontEnd &= ", crsInactiveID "
            strBackEnd &= ", " & Me.intInactiveID & " "
        End If
        If Not IsNothing(Me.dttInactiveTS) And Me.dttInactiveTS <> Nothing Then
            strFrontEnd &= ", crsInactiveTS "
            strBackEnd &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(Me.dttInactiveTS, True, True) & "' "
        End If
        Dim strInsertSQL As String = "INSERT INTO tblCorrespondenceMaster ( " & Mid(strFrontEnd, 3) & ") " & Environment.NewLine &
                                     "VALUES ( " & Mid(strBackEnd, 3) & ") "
        Return strInsertSQL
    End Function
    ''' <summary>
    ''' There is no Catch here, so database exceptions reach the caller and are not added to Errors.
    ''' The method returns False when no row has this CrsID.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        Dim sqlCmd As SqlClient.SqlCommand
        Dim connSQL As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase()
        Dim intCount As Integer

        Dim strUpdateSQL As String = BuildUpdateSQL()
        sqlCmd = New SqlClient.SqlCommand(strUpdateSQL, connSQL)

        Try
            sqlCmd.CommandType = CommandType.Text
            ' BuildUpdateSQL puts @crsSubject and @crsDetails in the SET list, so both are
            ' supplied here; a Nothing string is stored as empty text.
            sqlCmd.Parameters.AddWithValue("@crsSubject", If(strSubject, ""))
            sqlCmd.Parameters.AddWithValue("@crsDetails", If(strDetails, ""))
            intCount = sqlCmd.ExecuteNonQuery()

            UpdateRecord = False
            If intCount > 0 Then
                UpdateRecord = True
            End If
        Finally
            sqlCmd.Dispose()

            connSQL.Close()
            SoldadexGen.Dispose()
        End Try
    End Function
    Private Function BuildUpdateSQL() As String
        Dim strSetSQL As String
        Dim strUpdateSQL As String = "UPDATE tblCorrespondenceMaster "
        strSetSQL = ""

        If Not IsDBNull(Me.intTypeID) Then
            If Trim(strSetSQL) <> "" Then strSetSQL += ","
            strSetSQL &= "crsTypeID = " & Me.intTypeID.ToString & " "
        End If
        If Not IsDBNull(Me.strSubject) Then
            If Trim(strSetSQL) <> "" Then strSetSQL += ","
            strSetSQL &= "crsSubject = @crsSubject "
        End If
        If Not IsDBNull(Me.strDetails) Then
            If Trim(strSetSQL) <> "" Then strSetSQL += ","
            strSetSQL &= "crsDetails = @crsDetails "
        End If
        If Not IsDBNull(Me.dttDate) Then
            If Trim(strSetSQL) <> "" Then strSetSQL += ","
            strSetSQL &= "crsdate = '" & SoldadexGen.ConvertDateToSQLServerFormat(Me.dttDate, True, False) & "' "
        End If
        If Not IsDBNull(Me.blnStatus) Then
            If Trim(strSetSQL) <> "" Then strSetSQL += ","
            strSetSQL &= "crsStatus = " & Me.blnStatus.GetHashCode & " "
        End If
        If Not IsDBNull(Me.intCreateID) Then
            If Trim(strSetSQL) <> "" Then strSetSQL += ","
            strSetSQL &= "crsCreateID = " & Me.intCreateID & " "
        End If
        If Not IsDBNull(Me.dttCreateTS) Then
            If Trim(strSetSQL) <> "" Then strSetSQL += ","
            ' A CreateTS left at the default Date is written as NULL here, while BuildInsertSQL
            ' omits the column for the same value.
            strSetSQL &= "crsCreateTS = " & If(Me.dttCreateTS = Nothing, "NULL ", "'" & SoldadexGen.ConvertDateToSQLServerFormat(Me.dttCreateTS, True, True) & "' ")
        End If
        If Not IsDBNull(Me.intInactiveID) Then
            If Trim(strSetSQL) <> "" Then strSetSQL += ","
            strSetSQL &= "crsInactiveID = " & Me.intInactiveID & " "
        End If
        If Not IsDBNull(Me.dttInactiveTS) Then
            If Trim(strSetSQL) <> "" Then strSetSQL += ","
            strSetSQL &= "crsInactiveTS = " & If(Me.dttInactiveTS = Nothing, "NULL ", "'" & SoldadexGen.ConvertDateToSQLServerFormat(Me.dttInactiveTS, True, True) & "' ")
        End If

        If Trim(strSetSQL) <> "" Then
            strUpdateSQL &= "SET " & strSetSQL & " "
        End If

        ' The WHERE clause limits the update to this record's row, so UpdateRecord reports False
        ' when no row has this CrsID.
        strUpdateSQL &= "WHERE CrsID = " & intCrsID.ToString

        Return strUpdateSQL
    End Function

#End Region

End Class
