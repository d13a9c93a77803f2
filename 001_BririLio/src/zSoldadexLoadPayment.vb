''' <summary>
''' Keeps one tblLoadPayment row in memory and moves it to and from the database through connections
''' from the ElrotraGeneral helper. The ID constructor loads the row immediately. Save inserts when
''' LdpID is 0 or less and updates otherwise. The insert batch returns the new ID, so the same
''' object updates on its next Save. BuildInsertSQL and BuildUpdateSQL each clear and refill
''' lstParams for the command that follows. Text values travel as parameters, while numbers and
''' dates are written into the SQL text. Insert failures go to Errors; update failures propagate to
''' the caller.
''' </summary>
Public Class zSoldadexLoadPayment
#Region "Class Variables"
    Private SoldadexGen As ElrotraGeneral
    ''' <summary>
    ''' Stays Nothing until AddToErrors stores the first message, so both Errors and the Nothing
    ''' check in ErrorsAll must allow for it.
    ''' </summary>
    Private strErrors() As String
    Private intLdpID As Integer
    Private intLoadID As Integer
    Private intAccountID As Integer
    Private strAccountName As String
    Private dttPaymentDate As Date
    Private dblPaymentAmount As Double
    Private strReference As String
    Private strDescription As String
    Private intSalesHeaderID As Integer
    Private intStatus As Integer
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date
    ''' <summary>
    ''' Shared between the Build*SQL methods, which clear and fill it, and AddNew or UpdateRecord,
    ''' which attach it to their command. The SQL must therefore be built before AddRange runs.
    ''' </summary>
    Private lstParams As New List(Of SqlClient.SqlParameter)
#End Region

#Region "Class Properties"
    Public ReadOnly Property LdpID As Integer
        Get
            Return intLdpID
        End Get
    End Property

    Public Property LoadID As Integer
        Get
            Return intLoadID
        End Get
        Set(value As Integer)
            intLoadID = value
        End Set
    End Property

    Public Property AccountID As Integer
        Get
            Return intAccountID
        End Get
        Set(value As Integer)
            intAccountID = value
        End Set
    End Property

    Public Property AccountName() As String
        Get
            Return strAccountName
        End Get
        Set(ByVal Value As String)
            strAccountName = Value
        End Set
    End Property

    Public Property PaymentDate As Date
        Get
            Return dttPaymentDate
        End Get
        Set(value As Date)
            dttPaymentDate = value
        End Set
    End Property

    Public Property PaymentAmount As Double
        Get
            Return dblPaymentAmount
        End Get
        Set(value As Double)
            dblPaymentAmount = value
        End Set
    End Property

    Public Property Reference() As String
        Get
            Return strReference
        End Get
        Set(ByVal Value As String)
            strReference = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return strDescription
        End Get
        Set(ByVal Value As String)
            strDescription = Value
        End Set
    End Property

    Public Property SalesHeaderID As Integer
        Get
            Return intSalesHeaderID
        End Get
        Set(value As Integer)
            intSalesHeaderID = value
        End Set
    End Property

    Public Property Status As Integer
        Get
            Return intStatus
        End Get
        Set(value As Integer)
            intStatus = value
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

    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strErr As String = ""
            If Errors Is Nothing Then Return strErr
            For Each ErrorMessage As String In Errors
                strErr &= ErrorMessage & Environment.NewLine
            Next
            Return strErr
        End Get
    End Property

#End Region

#Region "Class New"
    ''' <summary>
    ''' Class Constructor
    ''' </summary>
    Public Sub New()
        SoldadexGen = New ElrotraGeneral()
        InitialiseObject()
    End Sub

    Public Sub New(ByVal LoadPaymentID As Integer)
        SoldadexGen = New ElrotraGeneral()
        InitialiseObject()
        ' The ID is set first because LoadByID puts it in its WHERE clause. If no row is found,
        ' LoadByID resets it to 0.
        Me.intLdpID = LoadPaymentID
        LoadByID()
    End Sub
#End Region

#Region "Class Functions"

    ''' <summary>
    ''' Saves data object.  It will either save as a new record ar update an existing depending on the value of the I_D
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Save() As Boolean
        ' Only LdpID decides the path. A new object, or one whose load failed to find a row, is
        ' inserted; a loaded or already inserted row is updated.
        If intLdpID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If
    End Function

    Private Sub InitialiseObject()
        ' Assigning Nothing to a value-type field gives its default: IDs and Status become 0, the
        ' amount 0.0, and the dates the default Date. intLoadID, intInactiveID and dttInactiveTS
        ' are not reset here, but in a new object they start at the same defaults.
        intLdpID = Nothing
        intAccountID = Nothing
        strAccountName = Nothing
        dttPaymentDate = Nothing
        dblPaymentAmount = Nothing
        strReference = Nothing
        strDescription = Nothing
        intSalesHeaderID = Nothing
        intStatus = Nothing
        intCreateID = Nothing
        dttCreateTS = Nothing
    End Sub
#End Region

#Region "Private Class Function"

    Private Sub LoadByID()
        Dim objSQLConn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase()
        ' If the connection is not open, the method returns with LdpID still set to the requested
        ' value and every other field empty.
        If objSQLConn.State <> ConnectionState.Open Then
            Return
        Else
            Dim strSQL As String = "SELECT * FROM tblLoadPayment (NOLOCK) WHERE ldpID = " & LdpID
            Dim objCmd As New SqlClient.SqlCommand(strSQL, objSQLConn)
            Dim drData As SqlClient.SqlDataReader = Nothing
            ' The Finally closes the reader, command and connection even when ExecuteReader or
            ' PopulateObjectFromRecord throws. The exception still reaches the constructor's
            ' caller.
            Try
                drData = objCmd.ExecuteReader()
                ' When no row matches, LdpID becomes 0, so a following Save inserts a new row.
                If drData.HasRows = True Then
                    '  True Recordfound
                    drData.Read()
                    ' load record into object
                    PopulateObjectFromRecord(drData)
                Else
                    ' Invalid record
                    intLdpID = 0
                End If
            Finally
                ' drData is still Nothing when ExecuteReader itself threw, hence the check before
                ' closing.
                If drData IsNot Nothing Then drData.Close()
                objCmd.Dispose()
                objSQLConn.Close()
                objSQLConn.Dispose()
            End Try

        End If
    End Sub

    Private Sub PopulateObjectFromRecord(ByVal dr As SqlClient.SqlDataReader)
        ' NULL columns are skipped and keep their defaults; for example, a NULL ldpInactiveTS
        ' leaves the default Date, which BuildUpdateSQL then leaves out of SET.
        If Not IsDBNull(dr("ldpID")) Then intLdpID = CInt(dr("ldpID"))
        If Not IsDBNull(dr("ldpLoadID")) Then intLoadID = CInt(dr("ldpLoadID"))
        If Not IsDBNull(dr("ldpAccountID")) Then intAccountID = CInt(dr("ldpAccountID"))
        If Not IsDBNull(dr("ldpAccountName")) Then strAccountName = CStr(dr("ldpAccountName"))
        If Not IsDBNull(dr("ldpPaymentDate")) Then dttPaymentDate = CDate(dr("ldpPaymentDate"))
        If Not IsDBNull(dr("ldpPaymentAmount")) Then dblPaymentAmount = CDbl(dr("ldpPaymentAmount"))
        If Not IsDBNull(dr("ldpReference")) Then strReference = CStr(dr("ldpReference"))
        If Not IsDBNull(dr("ldpDescription")) Then strDescription = CStr(dr("ldpDescription"))
        If Not IsDBNull(dr("ldpSalesHeaderID")) Then intSalesHeaderID = CInt(dr("ldpSalesHeaderID"))
        If Not IsDBNull(dr("ldpStatus")) Then intStatus = CInt(dr("ldpStatus"))
        If Not IsDBNull(dr("ldpCreateID")) Then intCreateID = CInt(dr("ldpCreateID"))
        If Not IsDBNull(dr("ldpCreateTS")) Then dttCreateTS = CDate(dr("ldpCreateTS"))
        If Not IsDBNull(dr("ldpInactiveID")) Then intInactiveID = CInt(dr("ldpInactiveID"))
        If Not IsDBNull(dr("ldpInactiveTS")) Then dttInactiveTS = CDate(dr("ldpInactiveTS"))
    End Sub

    ''' <summary>
    ''' Add the Error Message to the array of errors
    ''' </summary>
    ''' <param name="ErrorMessage"></param>
    ''' <remarks></remarks>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim intUbound As Integer
        Try
            ' UBound throws while strErrors is Nothing, and that case counts as an empty array.
            ' The first message goes to index 0, and each later one grows the array by one slot.
            intUbound = UBound(strErrors)
        Catch ex As Exception
            intUbound = -1
        End Try
        ReDim Preserve strErrors(intUbound + 1)
        strErrors(intUbound + 1) = ErrorMessage
    End Sub

    Private Function AddNew() As Boolean
        ' Declare Variables
        Dim objGenCmd As SqlClient.SqlCommand
        Dim objSQLConn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase()
        Dim strSQL As String = BuildInsertSQL()

        AddNew = False
        Dim intRecCount As Integer = 0
        Try
            ' Appending SELECT CAST(SCOPE_IDENTITY() AS INT) makes a single batch. ExecuteScalar
            ' returns the first column of that batch's result, the ID generated by this insert.
            objGenCmd = New SqlClient.SqlCommand(strSQL & "; SELECT CAST(SCOPE_IDENTITY() AS INT)", objSQLConn)
            objGenCmd.Parameters.AddRange(lstParams.ToArray())
            objGenCmd.CommandType = CommandType.Text
            Dim objNewID As Object = objGenCmd.ExecuteScalar()
            ' If no ID comes back, intRecCount stays 0 and LdpID stays 0, so AddNew returns False.
            If objNewID IsNot Nothing AndAlso Not IsDBNull(objNewID) Then
                intLdpID = CInt(objNewID)
                intRecCount = 1
            End If
        Catch ex As Exception
            ' Error Occurred
            AddToErrors(ex.Message)
        End Try
        If intRecCount > 0 Then
            ' We can assume that the insert worked
            Try
                ' The new ID is returned by the insert batch itself. Having it lets a later
                ' Save update this row instead of inserting again.
                AddNew = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If
        objGenCmd.Dispose()
        objSQLConn.Close()
        SoldadexGen.Dispose()

        ' The final result rests on LdpID alone. Any exception above was recorded in Errors and
        ' left LdpID at 0, giving False.
        If LdpID > 0 Then
            ' Succesful insert
            AddNew = True
        Else
            AddNew = False
        End If
    End Function

    Private Function BuildInsertSQL() As String
        Dim strSQL As String
        Dim strFields As String
        Dim strValues As String
        strFields = ""
        strValues = ""
        lstParams.Clear()
        ' IsNothing on an Integer is always False, so only the nonzero test matters. LoadID 0 and
        ' AccountID 0 are left out of the insert.
        If Not IsNothing(intLoadID) And intLoadID <> 0 Then
            strFields &= ", ldpLoadID"
            strValues &= ", " & intLoadID.ToString & " "
        End If
        If Not IsNothing(intAccountID) And intAccountID <> 0 Then
            strFields &= ", ldpAccountID"
            strValues &= ", " & intAccountID.ToString & " "
        End If
        ' Strings are inserted only when not Nothing; an empty string is still written as an empty
        ' value.
        If Not IsNothing(strAccountName) Then
            strFields &= ", ldpAccountName "
            strValues &= ", @ldpAccountName "
            lstParams.Add(New SqlClient.SqlParameter("@ldpAccountName", strAccountName))
        End If
        ' A Date is never Nothing to IsNothing, so PaymentDate is always written, even when it is
        ' still the default Date.
        If Not IsNothing(dttPaymentDate) Then
            strFields &= ", ldpPaymentDate "
            strValues &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttPaymentDate, True, True) & "' "
        End If
        If Not IsNothing(dblPaymentAmount) Then
            strFields &= ", ldpPaymentAmount "
            ' InvariantCulture keeps a decimal point: 12.5 becomes "12.5". Under a comma-decimal
            ' culture it would become "12,5", and the comma would split the value list.
            strValues &= ", " & dblPaymentAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If
        If Not IsNothing(strReference) Then
            strFields &= ", ldpReference "
            strValues &= ", @ldpReference "
            lstParams.Add(New SqlClient.SqlParameter("@ldpReference", strReference))
        End If
        If Not IsNothing(strDescription) Then
            strFields &= ", ldpDescription "
            strValues &= ", @ldpDescription "
            lstParams.Add(New SqlClient.SqlParameter("@ldpDescription", strDescription))
        End If
        ' Like Status, CreateID and InactiveID, this value is always included, so 0 is inserted
        ' explicitly rather than left to the column default.
        If Not IsNothing(intSalesHeaderID) Then
            strFields &= ", ldpSalesHeaderID "
            strValues &= ", " & intSalesHeaderID.ToString & " "
        End If
        If Not IsNothing(intStatus) Then
            strFields &= ", ldpStatus "
            strValues &= ", " & intStatus.ToString & " "
        End If
        If Not IsNothing(intCreateID) Then
            strFields &= ", ldpCreateID "
            strValues &= ", " & intCreateID & " "
        End If
        ' The timestamps are inserted only when they differ from the default Date.
        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            strFields &= ", ldpCreateTS "
            strValues &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If Not IsNothing(intInactiveID) Then
            strFields &= ", ldpInactiveID "
            strValues &= ", " & intInactiveID & " "
        End If
        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strFields &= ", ldpInactiveTS "
            strValues &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If

        ' Mid from position 3 drops the leading ", " of both lists: ", ldpLoadID, ldpAccountID"
        ' becomes "ldpLoadID, ldpAccountID".
        strSQL = "INSERT INTO tblLoadPayment ( " & Mid(strFields, 3) & ") " & Environment.NewLine & "VALUES ( " & Mid(strValues, 3) & ") "
        Return strSQL
    End Function

    Private Function UpdateRecord() As Boolean
        Dim blnReturn As Boolean
        Dim objSQLConn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase()
        Dim strSQL As String = BuildUpdateSQL()
        Dim objGenCmd As New SqlClient.SqlCommand(strSQL, objSQLConn)
        objGenCmd.Parameters.AddRange(lstParams.ToArray())
        objGenCmd.CommandType = CommandType.Text
        ' A failed update still reaches the caller and is not added to
        ' Errors.
        Dim intRecCount As Integer = 0
        Try
            ' Any exception propagates after the Finally has closed the command and connection;
            ' nothing is recorded in Errors.
            intRecCount = objGenCmd.ExecuteNonQuery()
        Finally
            objGenCmd.Dispose()
            objSQLConn.Close()
        End Try
        blnReturn = False
        ' Zero affected rows, as when no row has this LdpID, gives False.
        If intRecCount > 0 Then
            ' We can assume that the Update worked
            blnReturn = True

        End If
        ' This line is reached only when ExecuteNonQuery returned, so the helper is not disposed
        ' when the update threw.
        SoldadexGen.Dispose()
        Return blnReturn
    End Function

    Private Function BuildUpdateSQL() As String
        Dim strSQL As String
        Dim strSet As String
        strSQL = "UPDATE tblLoadPayment "
        strSet = ""
        lstParams.Clear()

        ' Integers, Doubles, Dates and Strings are never DBNull, so every Not IsDBNull test here
        ' is True. Every column except the two timestamps is always in SET, overwriting the stored
        ' row with the in-memory values; for example, LoadID 0 writes ldpLoadID = 0.
        If Not IsDBNull(Me.intLoadID) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "ldpLoadID = " & intLoadID & " "
        End If

        If Not IsDBNull(Me.intAccountID) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "ldpAccountID = " & intAccountID & " "
        End If

        If Not IsDBNull(Me.strAccountName) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "ldpAccountName = @ldpAccountName "
            ' A Nothing string is sent as an empty string, because the branch runs regardless of
            ' the value.
            lstParams.Add(New SqlClient.SqlParameter("@ldpAccountName", If(strAccountName, "")))
        End If

        If Not IsDBNull(Me.dttPaymentDate) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            ' The payment date is always written, so a default Date in memory replaces the stored
            ' date.
            strSet &= "ldpPaymentDate = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttPaymentDate, True, True) & "' "
        End If

        If Not IsDBNull(Me.dblPaymentAmount) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            ' InvariantCulture keeps a decimal point here for the same reason as in the insert.
            strSet &= "ldpPaymentAmount = " & dblPaymentAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If

        If Not IsDBNull(Me.strReference) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "ldpReference = @ldpReference "
            lstParams.Add(New SqlClient.SqlParameter("@ldpReference", If(strReference, "")))
        End If

        If Not IsDBNull(Me.strDescription) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "ldpDescription  = @ldpDescription "
            lstParams.Add(New SqlClient.SqlParameter("@ldpDescription", If(strDescription, "")))
        End If

        If Not IsDBNull(Me.intSalesHeaderID) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "ldpSalesHeaderID = " & intSalesHeaderID & " "
        End If

        If Not IsDBNull(Me.intStatus) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "ldpStatus = " & intStatus & " "
        End If

        If Not IsDBNull(Me.intCreateID) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "ldpCreateID = " & intCreateID & " "
        End If

        ' An unset CreateTS is left out of SET, so the stored timestamp is kept.
        If Me.dttCreateTS <> Nothing Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "ldpCreateTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If

        If Not IsDBNull(Me.intInactiveID) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "ldpInactiveID = " & intInactiveID & " "
        End If

        ' An unset InactiveTS is likewise skipped, so the row keeps its stored value.
        If Me.dttInactiveTS <> Nothing Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "ldpInactiveTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If

        ' Because several columns are always added, SET is never empty here.
        If Trim(strSet) <> "" Then
            strSQL = strSQL & "SET " & strSet & " "
        End If

        ' The row is chosen by LdpID, giving for example "UPDATE tblLoadPayment SET ldpLoadID = 3
        ' ,ldpAccountID = 9 ... WHERE ldpID = 42".
        strSQL = strSQL & "WHERE ldpID = " & intLdpID

        Return strSQL
    End Function
#End Region

End Class
