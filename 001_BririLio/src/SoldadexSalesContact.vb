''' <summary>
''' Keeps one row of tblSalesContact, which links a sales header to a contact, in memory and writes
''' it back to the table. The constructors either start from defaults, load a row by its key, or
''' load the newest active row for a header and contact pair. A load that finds nothing leaves SlcID
''' at 0. Save then chooses by SlcID: 0 or less builds an INSERT and reads the new key back, while
''' anything greater builds an UPDATE keyed on it. Each load and save gets a new connection from the
''' shared ElrotraGeneral object, and exceptions from the insert path collect in Errors.
''' </summary>
Public Class SoldadexSalesContact

#Region "Class Level Vars"

    'General Object
    Private SoldadexGen As New ElrotraGeneral

    'Error strings
    Private strErrors() As String

#End Region

#Region "Class Level Constants"
    'Specific Table Constants
    Private intSlcID As Integer
    ''' <summary>
    ''' Set only by the key constructor, by a load (0 when no row matches) and by AddNew from the
    ''' new identity; its value decides whether Save inserts or updates.
    ''' </summary>
    Public ReadOnly Property SlcID() As Integer
        Get
            SlcID = intSlcID
        End Get
    End Property
    Private intSalesHeaderID As Integer
    Public Property SalesHeaderID() As Integer
        Get
            SalesHeaderID = intSalesHeaderID
        End Get
        Set(value As Integer)
            intSalesHeaderID = value
        End Set
    End Property
    Private intContactID As Integer
    Public Property ContactID() As Integer
        Get
            ContactID = intContactID
        End Get
        Set(value As Integer)
            intContactID = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to True and is stored as 1 or 0.
    ''' </summary>
    Private blnStatus As Boolean
    Public Property Status() As Boolean
        Get
            Status = blnStatus
        End Get
        Set(value As Boolean)
            blnStatus = value
        End Set
    End Property
    Private intCreateID As Integer
    Public Property CreateID() As Integer
        Get
            CreateID = intCreateID
        End Get
        Set(value As Integer)
            intCreateID = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing here means DateTime.MinValue, which both SQL builders treat as not set and leave
    ''' out.
    ''' </summary>
    Private dttCreateTS As DateTime
    Public Property CreateTS() As DateTime
        Get
            CreateTS = dttCreateTS
        End Get
        Set(value As DateTime)
            dttCreateTS = value
        End Set
    End Property
    Private intInactiveID As Integer
    Public Property InactiveID() As Integer
        Get
            InactiveID = intInactiveID
        End Get
        Set(value As Integer)
            intInactiveID = value
        End Set
    End Property
    Private dttInactiveTS As DateTime
    Public Property InactiveTS() As DateTime
        Get
            InactiveTS = dttInactiveTS
        End Get
        Set(value As DateTime)
            dttInactiveTS = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing rather than an empty array when no error has been recorded, so callers must check
    ''' before indexing.
    ''' </summary>
    Public ReadOnly Property Errors() As String()
        Get
            Errors = strErrors
        End Get
    End Property

    ''' <summary>
    ''' Each message is followed by a line break, so messages "a" and "b" give "a", NewLine, "b",
    ''' NewLine; with no errors the result is "".
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim retVar As String = ""
            If Errors IsNot Nothing Then
                For Each strError As String In Errors
                    retVar += strError & Environment.NewLine
                Next
            End If
            ErrorsAll = retVar
        End Get
    End Property

#End Region

#Region "Initialization"
    ''' <summary>
    ''' Leaves SlcID at 0, so the first Save inserts.
    ''' </summary>
    Public Sub New()
        InitialiseObject()
    End Sub

    ''' <summary>
    ''' If no row has this key, the load resets SlcID to 0, and a later Save would insert a new row
    ''' instead of updating.
    ''' </summary>
    Public Sub New(SaleContactID As Integer)
        InitialiseObject()
        intSlcID = SaleContactID
        LoadBySaleContactID()
    End Sub

    ''' <summary>
    ''' Only active rows (slcStatus = 1) match. If none exists, SlcID becomes 0 while the header and
    ''' contact are kept, so New(5, 9) followed by Save inserts a link for header 5 and contact 9.
    ''' </summary>
    Public Sub New(SaleHeaderID As Integer, ContactID As Integer)
        InitialiseObject()
        intSalesHeaderID = SaleHeaderID
        intContactID = ContactID
        LoadBySaleAndContactID()
    End Sub

    ''' <summary>
    ''' An update that matches no row returns False, but a database error during the update is
    ''' raised to the caller instead.
    ''' </summary>
    Public Function Save() As Boolean
        If intSlcID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If
    End Function

    ''' <summary>
    ''' Initialise all class level variables
    ''' </summary>
    Private Sub InitialiseObject()
        ' Status starts True, IDs start at 0 and timestamps at DateTime.MinValue, which is what a
        ' new record would be saved with.
        intSlcID = 0
        intSalesHeaderID = 0
        intContactID = 0
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing
    End Sub
#End Region

#Region "Record Load"
    ''' <summary>
    ''' Load the object by Sale Contact ID.
    ''' </summary>
    ''' <remarks>Set intSlcID.</remarks>
    Private Sub LoadBySaleContactID()
        Dim oConn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase()
        ' Read as (State = Open) = False; when the connection is not open nothing is loaded and
        ' every field keeps its current value, including the key passed to the constructor.
        If oConn.State = ConnectionState.Open = False Then Exit Sub

        LoadFromSQL(oConn, "SELECT * FROM tblSalesContact (NOLOCK) WHERE slcID = " & intSlcID.ToString)
    End Sub

    ''' <summary>
    ''' Load the object by Sale ID and Contact ID.
    ''' </summary>
    ''' <remarks>Set properties intSalesHeaderID and intContactID.</remarks>
    Private Sub LoadBySaleAndContactID()
        Dim oConn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase()
        If oConn.State = ConnectionState.Open = False Then Exit Sub

        ' TOP 1 with ORDER BY slcID DESC picks the most recently created active link when several
        ' exist for the pair.
        LoadFromSQL(oConn, "SELECT Top 1 * FROM tblSalesContact (NOLOCK) WHERE slcSalesHeaderID = " & intSalesHeaderID.ToString & " AND slcContactID = " & intContactID.ToString & " AND slcStatus = 1 ORDER By slcID DESC")
    End Sub

    ''' <summary>
    ''' Loads the first row of strSQL, or sets slcID to 0 when there is none, and closes oConn.
    ''' </summary>
    Private Sub LoadFromSQL(ByVal oConn As SqlClient.SqlConnection, ByVal strSQL As String)
        Dim oCmd As New SqlClient.SqlCommand(strSQL, oConn)
        Dim dr As SqlClient.SqlDataReader = Nothing
        Try
            ' The Finally block closes the reader and closes and disposes the connection even when
            ' the query throws; the exception still reaches the caller.
            dr = oCmd.ExecuteReader()
            ' Only the first row is read; any further rows are ignored.
            If dr.HasRows = True Then
                dr.Read()
                PopulateObjectFromRecord(dr)
            Else
                'no sales record
                intSlcID = 0
            End If
        Finally
            If dr IsNot Nothing Then dr.Close()
            oCmd.Dispose()
            oConn.Close()
            oConn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Populate the object from the data reader
    ''' </summary>
    ''' <param name="dr">SQLDataReader from a query result</param>
    Private Sub PopulateObjectFromRecord(dr As SqlClient.SqlDataReader)
        ' A NULL column leaves the default from InitialiseObject, so a NULL slcInactiveTS stays
        ' DateTime.MinValue and is later left out of the SQL; non-null values are converted
        ' implicitly from Object.
        If Not IsDBNull(dr("slcID")) Then intSlcID = dr("slcID")
        If Not IsDBNull(dr("slcSalesHeaderID")) Then intSalesHeaderID = dr("slcSalesHeaderID")
        If Not IsDBNull(dr("slcContactID")) Then intContactID = dr("slcContactID")
        If Not IsDBNull(dr("slcStatus")) Then blnStatus = dr("slcStatus")
        If Not IsDBNull(dr("slcCreateID")) Then intCreateID = dr("slcCreateID")
        If Not IsDBNull(dr("slcCreateTS")) Then dttCreateTS = dr("slcCreateTS")
        If Not IsDBNull(dr("slcInactiveID")) Then intInactiveID = dr("slcInactiveID")
        If Not IsDBNull(dr("slcInactiveTS")) Then dttInactiveTS = dr("slcInactiveTS")
    End Sub
#End Region

#Region "Add/Create Record"

    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim LastErrorNum As Integer
        Try
            ' UBound of a Nothing array throws, and catching that is how "no entries yet" is
            ' detected.
            LastErrorNum = UBound(strErrors)
        Catch ex As Exception
            LastErrorNum = -1
        End Try
        ' On the first call LastErrorNum is -1, so the array gets one slot and the message goes to
        ' index 0; the next call finds UBound 0 and writes index 1.
        ReDim Preserve strErrors(LastErrorNum + 1)
        strErrors(LastErrorNum + 1) = ErrorMessage
    End Sub

    Private Function AddNew() As Boolean
        Dim retVar As Boolean
        Dim oCmd As SqlClient.SqlCommand = Nothing
        Dim oConn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase()

        Dim strSQL As String = BuildInsertSQL()
        retVar = False

        'Write to the database
        Dim intRows As Integer = 0
        Try
            oCmd = New System.Data.SqlClient.SqlCommand(strSQL, oConn)
            oCmd.CommandType = CommandType.Text
            ' An insert error is recorded in Errors and leaves intRows at 0, so the identity read
            ' is skipped and the method returns False.
            intRows = oCmd.ExecuteNonQuery()
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try

        If intRows > 0 Then
            'Get the Sales Contact ID
            Try
                ' The new key is read back as the identity value last generated on this
                ' connection by the insert above.
                strSQL = "SELECT CAST(@@IDENTITY AS int)"
                oCmd = New System.Data.SqlClient.SqlCommand(strSQL, oConn)
                Dim dr As SqlClient.SqlDataReader = oCmd.ExecuteReader()
                If dr.Read Then
                    intSlcID = dr(0)
                End If
                retVar = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If

        oCmd.Dispose()
        oConn.Close()
        SoldadexGen.Dispose()

        ' The result rests on the key alone, overwriting retVar, so an insert that ran but yielded
        ' no key still returns False.
        If intSlcID > 0 Then retVar = True Else retVar = False
        Return retVar
    End Function

    Private Function BuildInsertSQL() As String
        Dim strSQLFields, strSQLValues, strSQL As String
        ' IsNothing on an Integer or Boolean is always False, so these blocks always run and every
        ' ID and the status are written; only the two timestamps are really optional.
        If Not IsNothing(intSalesHeaderID) Then
            strSQLFields = strSQLFields & ", slcSalesHeaderID "
            strSQLValues = strSQLValues & ", " & intSalesHeaderID.ToString & " "
        End If
        If Not IsNothing(intContactID) Then
            strSQLFields = strSQLFields & ", slcContactID "
            strSQLValues = strSQLValues & ", " & intContactID.ToString & " "
        End If
        If Not IsNothing(blnStatus) Then
            strSQLFields = strSQLFields & ", slcStatus "
            ' Boolean.GetHashCode gives 1 for True and 0 for False, which is the value written to
            ' slcStatus.
            strSQLValues = strSQLValues & ", " & blnStatus.GetHashCode() & " "
        End If
        If Not IsNothing(intCreateID) Then
            strSQLFields = strSQLFields & ", slcCreateID "
            strSQLValues = strSQLValues & ", " & intCreateID & " "
        End If
        ' Not applies to the whole comparison; the second test drops the column from the INSERT
        ' while the field is still DateTime.MinValue.
        If Not IsNothing(dttCreateTS) = True And dttCreateTS <> Nothing Then
            strSQLFields = strSQLFields & ", slcCreateTS "
            strSQLValues = strSQLValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If Not IsNothing(intInactiveID) Then
            strSQLFields = strSQLFields & ", slcInactiveID "
            strSQLValues = strSQLValues & ", " & intInactiveID & " "
        End If
        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strSQLFields = strSQLFields & ", slcInactiveTS "
            strSQLValues = strSQLValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If

        ' The field and value strings start as Nothing, which VB concatenates as "", and every
        ' fragment begins with ", ". Mid from position 3 strips the first separator, so ",
        ' slcSalesHeaderID , slcContactID " becomes "slcSalesHeaderID , slcContactID ".
        strSQL = "INSERT INTO tblSalesContact ( " & Mid(strSQLFields, 3) & ") " & Environment.NewLine & _
                 "VALUES ( " & Mid(strSQLValues, 3) & ") "

        Return strSQL
    End Function

#End Region

#Region "Edit Record"
    ''' <summary>
    ''' Update the record.
    ''' </summary>
    ''' <returns>Boolean value indicating whether the record was updated</returns>
    Private Function UpdateRecord() As Boolean
        Dim oConn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase()
        Dim strSQL As String = BuildUpdateSQL()
        Dim oCmd As New System.Data.SqlClient.SqlCommand(strSQL, oConn)
        oCmd.CommandType = CommandType.Text
        Dim retVar As Boolean = False
        Try
            ' There is no Catch here, so a database error bypasses Errors and reaches the caller
            ' once Finally has cleaned up.
            Dim intRows As Integer = oCmd.ExecuteNonQuery()

            ' Zero affected rows, as when no row has this slcID, leaves the result False.
            If intRows > 0 Then retVar = True
        Finally
            oCmd.Dispose()
            oConn.Close()
            SoldadexGen.Dispose()
        End Try
        Return retVar
    End Function

    ''' <summary>
    ''' Build the update SQL used to amend the sales contact details
    ''' </summary>
    ''' <returns>String of the SQL to use</returns>
    Private Function BuildUpdateSQL() As String
        Dim strUpdate As String = "UPDATE tblSalesContact "
        Dim strSet As String = ""
        If IsNothing(intSalesHeaderID) = False Then
            ' A comma goes before every assignment except the first.
            If Trim(strSet) <> "" Then strSet += ","
            strSet += "slcSalesHeaderID = " & intSalesHeaderID.ToString & " "
        End If
        If IsNothing(intContactID) = False Then
            If Trim(strSet) <> "" Then strSet += ","
            strSet += "slcContactID = " & intContactID.ToString & " "
        End If
        If IsNothing(blnStatus) = False Then
            If Trim(strSet) <> "" Then strSet += ","
            strSet += "slcStatus = " & blnStatus.GetHashCode() & " "
        End If
        If IsNothing(intCreateID) = False Then
            If Trim(strSet) <> "" Then strSet += ","
            strSet += "slcCreateID = " & intCreateID & " "
        End If
        ' Like the insert, a create timestamp left at DateTime.MinValue is not written.
        If IsNothing(dttCreateTS) = False And dttCreateTS <> Nothing Then
            If Trim(strSet) <> "" Then strSet += ","
            strSet += "slcCreateTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If IsNothing(intInactiveID) = False Then
            If Trim(strSet) <> "" Then strSet += ","
            strSet += "slcInactiveID = " & intInactiveID & " "
        End If
        ' A timestamp still at DateTime.MinValue is left out, so the stored column keeps its value
        ' rather than being cleared.
        If IsNothing(dttInactiveTS) = False And dttInactiveTS <> Nothing Then
            If Trim(strSet) <> "" Then strSet += ","
            strSet += "slcInactiveTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If

        'Add values to the SQL
        If Trim(strSet) <> "" Then strUpdate += "SET " + strSet + " "

        'Build the overall SQL
        strUpdate += "WHERE slcID = " + intSlcID.ToString

        'Return SQL
        Return strUpdate
    End Function

#End Region


End Class
