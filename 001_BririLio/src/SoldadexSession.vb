''' <summary>
''' One row of tblSession records who logged in, from where, when, and under which business. Errors
''' collects the messages from failed database calls.
''' </summary>
Public Class SoldadexSession

    Private strErrors() As String ' Error message array
    'Properties
    Private intSessionID As Integer
    Private intUserID As Integer
    Private dttLoginTime As Date
    Private dttLogoutTime As Date
    Private strWorkstation As String
    Private strWindowsUserName As String
    Private intBusinessID As Integer

    Public ReadOnly Property SessionID() As Integer
        Get
            SessionID = intSessionID
        End Get
    End Property
    Public Property UserID() As Integer
        Get
            UserID = intUserID
        End Get
        Set(ByVal PassedUserID As Integer)
            intUserID = PassedUserID
        End Set
    End Property
    Public Property LoginTime() As Date
        Get
            LoginTime = dttLoginTime
        End Get
        Set(ByVal PassedLoginTime As Date)
            dttLoginTime = PassedLoginTime
        End Set
    End Property
    Public Property LogoutTime() As Date
        Get
            LogoutTime = dttLogoutTime
        End Get
        Set(ByVal PassedLogoutTime As Date)
            dttLogoutTime = PassedLogoutTime
        End Set
    End Property
    Public Property Workstation() As String
        Get
            Workstation = strWorkstation
        End Get
        Set(ByVal PassedWorkstation As String)
            strWorkstation = PassedWorkstation
        End Set
    End Property
    Public Property WindowsUserName() As String
        Get
            WindowsUserName = strWindowsUserName
        End Get
        Set(ByVal PassedWindowsUserName As String)
            strWindowsUserName = PassedWindowsUserName
        End Set
    End Property
    Public ReadOnly Property Errors() As String()
        Get
            Errors = strErrors
        End Get
    End Property
    Public Property BusinessID() As Integer
        Get
            BusinessID = intBusinessID
        End Get
        Set(value As Integer)
            intBusinessID = value
        End Set
    End Property

    Public Sub New()
        InitialiseObject()
    End Sub
    ''' <summary>
    ''' Loads the row at once. If no row matches, SessionID goes back to 0 and a later Save inserts.
    ''' If the connection does not open, the passed ID is kept and Save updates.
    ''' </summary>
    Public Sub New(ByVal SessionID As Integer)
        InitialiseObject()
        intSessionID = SessionID
        LoadBySessionID()
    End Sub
    ''' <summary>
    ''' A SessionID of 0 or below means there is no stored row, so an insert is built. Any other
    ''' value updates that row.
    ''' </summary>
    Public Function Save() As Boolean
        If SessionID <= 0 Then
            Save = AddNew()
        Else
            Save = UpdateRecord()
        End If
    End Function

    Public Function Login(ByVal UserID As Integer, ByRef SessionID As Integer) As Boolean
        Login = InsertLoginRecord(UserID, SessionID)
    End Function

    ''' <summary>
    ''' Returns False only when ExecCommand reports failure, and its messages are then appended to
    ''' Errors.
    ''' </summary>
    Public Function Logout() As Boolean
        Logout = True
        Dim objElrotra As New ElrotraGeneral
        ' The logout time comes from the server clock through SysDateTime, not the workstation
        ' clock. Only this object's intSessionID is matched.
        Dim strSQL As String = "UPDATE tblSession SET sesLogoutTime = SysDateTime() WHERE sesID = " & intSessionID.ToString & "; "
        If Not objElrotra.ExecCommand(strSQL) Then
            AddToErrors(objElrotra.ErrorsAll)
            Logout = False
        End If
        objElrotra.Dispose()
        objElrotra = Nothing

    End Function

    Private Sub InitialiseObject()
        intSessionID = 0
        intUserID = 0
        dttLoginTime = Nothing
        dttLogoutTime = Nothing
        strWorkstation = Nothing
        strWindowsUserName = Nothing
        intBusinessID = 0
    End Sub
    Private Sub LoadBySessionID()
        Dim objElrotra As New ElrotraGeneral
        Dim conElrotra As SqlClient.SqlConnection
        Dim comTemp As SqlClient.SqlCommand
        Dim drRecord As SqlClient.SqlDataReader
        Dim strSQL As String

        conElrotra = objElrotra.ConnectToDatabase()        ' Open connection to database
        If conElrotra.State <> ConnectionState.Open Then   ' No connection to Database
            Exit Sub
        Else
            ' NOLOCK lets this read see rows that another transaction has not yet committed.
            strSQL = "SELECT * FROM tblSession (NOLOCK) WHERE sesID = " & SessionID
            comTemp = New SqlClient.SqlCommand(strSQL, conElrotra)
            Try
                drRecord = comTemp.ExecuteReader()    ' Issue the SELECT query
                ' Only the first returned row is read.
                If drRecord.HasRows Then         ' Record(s) returned by query
                    drRecord.Read()
                    PopulateObjectFromRecord(drRecord)
                Else                            ' No record returned
                    intSessionID = 0
                End If
            Finally
                If drRecord IsNot Nothing Then drRecord.Close()
                comTemp.Dispose()
                conElrotra.Close()
                conElrotra.Dispose()
                objElrotra.Dispose()
                objElrotra = Nothing
            End Try
        End If
    End Sub 'LoadBySessionID

    ''' <summary>
    ''' A NULL column leaves the matching field at the value InitialiseObject gave it, 0 or Nothing.
    ''' </summary>
    Private Overloads Sub PopulateObjectFromRecord(ByVal dr As SqlClient.SqlDataReader)

        ' Method to retrieve the Session details stored in a SqlDataReader object

        If Not IsDBNull(dr("sesID")) Then
            intSessionID = CInt(dr("sesID"))
        End If
        If Not IsDBNull(dr("sesUserID")) Then
            intUserID = CInt(dr("sesUserID"))
        End If
        If Not IsDBNull(dr("sesLoginTime")) Then
            dttLoginTime = CDate(dr("sesLoginTime"))
        End If
        If Not IsDBNull(dr("sesLogoutTime")) Then
            dttLogoutTime = CDate(dr("sesLogoutTime"))
        End If
        If Not IsDBNull(dr("sesWorkstation")) Then
            strWorkstation = CStr(dr("sesWorkstation"))
        End If
        If Not IsDBNull(dr("sesWindowsUserName")) Then
            strWindowsUserName = CStr(dr("sesWindowsUserName"))
        End If
        If Not IsDBNull(dr("sesBusinessID")) Then
            intBusinessID = CInt(dr("sesBusinessID"))
        End If

    End Sub 'PopulateObjectFromRecord

    ''' <summary>
    ''' Errors starts as Nothing, so UBound throws and the bound falls back to -1. The first message
    ''' then lands at index 0, and after two messages the array runs 0 to 1.
    ''' </summary>
    Private Overloads Sub AddToErrors(ByVal ErrorMessage As String)

        ' This is a centralised routine to add errors to the string array
        ' It is flexible in that it utilises redim preserve to add errors to the existing array
        Dim intArrayUpperBound As Integer

        Try
            intArrayUpperBound = UBound(strErrors)   ' Try and get upper bound of error message array
        Catch ex As Exception
            intArrayUpperBound = -1   ' If upper bound not found set it to -1, array has no elements
        End Try

        ReDim Preserve strErrors(0 To intArrayUpperBound + 1)   ' Add one element to array
        strErrors(intArrayUpperBound + 1) = ErrorMessage   ' Set the new element to contain the error message

    End Sub 'AddToErrors
    ''' <summary>
    ''' Database errors from the insert and the read-back are added to Errors instead of being
    ''' thrown.
    ''' </summary>
    Private Function AddNew() As Boolean

        ' This method inserts a new record into the currently loaded primary going entity

        Dim objElrotra As New ElrotraGeneral()
        Dim conElrotra As SqlClient.SqlConnection = objElrotra.ConnectToDatabase()
        Dim comTemp As SqlClient.SqlCommand
        Dim strSQL As String = BuildInsertSQL() & " SELECT CAST(SCOPE_IDENTITY() AS int);"
        Dim intRowsAffected As Integer = 0
        Dim blnStatus As Boolean = False
        ' Execute Insert Statement. Catch any errors and add them to the errors array.
        Try
            comTemp = New SqlClient.SqlCommand(strSQL, conElrotra)
            comTemp.CommandType = System.Data.CommandType.Text
            Dim objInsertReader As SqlClient.SqlDataReader = comTemp.ExecuteReader()
            If objInsertReader.Read AndAlso Not objInsertReader.IsDBNull(0) Then
                intSessionID = objInsertReader.GetInt32(0)
            End If
            objInsertReader.Close()
            intRowsAffected = objInsertReader.RecordsAffected
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try
        If intRowsAffected > 0 Then
            Try
                ' The new sesID is returned by the insert batch itself, so only the row this
                ' insert created is used.
                blnStatus = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If

        ' Tidy up our database connections and query objects
        comTemp.Dispose()
        conElrotra.Close()
        objElrotra.Dispose()

        ' The result depends only on whether a session ID was read back. An insert that affected
        ' rows but found no ID returns False.
        If SessionID > 0 Then
            AddNew = True
        Else
            AddNew = False
        End If
        objElrotra.Dispose()
        objElrotra = Nothing
    End Function 'AddNew
    Private Function BuildInsertSQL() As String

        ' This method returns an SQL insert statement for the current object

        Dim strSQL As String
        Dim objElrotra As New ElrotraGeneral()
        Dim strSQLFields As String = ""
        Dim strSQLValues As String = ""

        ' An Integer is never Nothing, so only the <> 0 test decides. A UserID of 0 leaves
        ' sesUserID out of the insert.
        If Not IsNothing(intUserID) And intUserID <> 0 Then
            strSQLFields = strSQLFields & ", sesUserID"
            strSQLValues = strSQLValues & ", " & intUserID & " "
        End If

        ' A Date left unset equals Nothing, the type's default value. Unset login and logout times
        ' are therefore left out, and the table supplies those columns.
        If Not IsNothing(LoginTime) And dttLoginTime <> Nothing Then
            strSQLFields = strSQLFields & ", sesLoginTime "
            strSQLValues = strSQLValues & ", '" & objElrotra.ConvertDateToSQLServerFormat(dttLoginTime, True, True) & "' "
        End If

        If Not IsNothing(LogoutTime) And dttLogoutTime <> Nothing Then
            strSQLFields = strSQLFields & ", sesLogOutTime "
            strSQLValues = strSQLValues & ", '" & objElrotra.ConvertDateToSQLServerFormat(dttLogoutTime, True, True) & "' "
        End If

        If Not IsNothing(strWorkstation) Then
            strSQLFields = strSQLFields & ", sesWorkstation "
            strSQLValues = strSQLValues & ", '" & objElrotra.DelimiterCheck(strWorkstation) & "' "
        End If

        If Not IsNothing(strWindowsUserName) Then
            strSQLFields = strSQLFields & ", sesWindowsUserName "
            strSQLValues = strSQLValues & ", '" & objElrotra.DelimiterCheck(strWindowsUserName) & "' "
        End If
        ' intBusinessID is an Integer and can never be Nothing, so sesBusinessID is always
        ' written, even as 0 when no business was set.
        If Not IsNothing(intBusinessID) Then
            strSQLFields = strSQLFields & ", sesBusinessID"
            strSQLValues = strSQLValues & ", " & intBusinessID & " "
        End If


        ' Always add SessionVersion information
        strSQLFields = strSQLFields & ", sesVersion "
        strSQLValues = strSQLValues & ", '" & Application.ProductVersion & "' "

        ' Mid from position 3 drops the leading ", " that every clause adds. For example, ",
        ' sesUserID , sesVersion " becomes "sesUserID , sesVersion ". sesVersion is always added,
        ' so neither list is ever empty.
        strSQL = "INSERT INTO tblSession ( " & Mid(strSQLFields, 3) & ") " & vbNewLine & _
                 "VALUES ( " & Mid(strSQLValues, 3) & "); "

        objElrotra.Dispose()
        objElrotra = Nothing
        BuildInsertSQL = strSQL

    End Function 'BuildInsertSQL

    ''' <summary>
    ''' Returns True when at least one row changed, so a SessionID with no stored row gives False.
    ''' ExecuteNonQuery has no Catch, so a database error reaches the caller rather than Errors.
    ''' </summary>
    Private Function UpdateRecord() As Boolean

        ' This method saves the record to the data store. It should build an SQL Update
        ' statement and execute the SQL

        Dim objElrotra As New ElrotraGeneral
        Dim conElrotra As SqlClient.SqlConnection = objElrotra.ConnectToDatabase()
        Dim strSQL As String = BuildUpdateSQL()
        Dim comUpdate As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, conElrotra)
        Dim blnStatus As Boolean
        Dim intRowsAffected As Integer

        comUpdate.CommandType = System.Data.CommandType.Text
        Try
            intRowsAffected = comUpdate.ExecuteNonQuery()
        Finally
            ' Tidy up our database connections etc
            comUpdate.Dispose()
            conElrotra.Close()
            objElrotra.Dispose()
            objElrotra = Nothing
        End Try
        blnStatus = False

        ' One row affected? Should have affected one row
        If intRowsAffected > 0 Then
            blnStatus = True
        End If

        UpdateRecord = blnStatus
    End Function 'UpdateRecord

    Private Function BuildUpdateSQL() As String

        ' This method returns an SQL update statement for the current object

        Dim objElrotra As New ElrotraGeneral
        Dim strFieldValues As String
        Dim strSQL As String = "UPDATE tblSession "

        strFieldValues = ""

        ' None of these fields can hold DBNull, so each listed column is written, except
        ' sesLogoutTime while the logout time is unset. sesBusinessID and sesVersion are not in
        ' this statement and keep their stored values.
        If Not IsDBNull(intUserID) Then
            If Trim(strFieldValues) <> "" Then
                strFieldValues = strFieldValues & ","
            End If
            strFieldValues = strFieldValues & "sesUserID = " & intUserID & " "
        End If
        If Not IsDBNull(dttLoginTime) Then
            If Trim(strFieldValues) <> "" Then
                strFieldValues = strFieldValues & ","
            End If
            strFieldValues = strFieldValues & "sesLoginTime = '" & objElrotra.ConvertDateToSQLServerFormat(dttLoginTime, True, True) & "' "
        End If
        If Not IsDBNull(dttLogoutTime) AndAlso dttLogoutTime <> Nothing Then
            If Trim(strFieldValues) <> "" Then
                strFieldValues = strFieldValues & ","
            End If
            strFieldValues = strFieldValues & "sesLogoutTime = '" & objElrotra.ConvertDateToSQLServerFormat(dttLogoutTime, True, True) & "' "
        End If
        If Not IsDBNull(strWorkstation) Then
            If Trim(strFieldValues) <> "" Then
                strFieldValues = strFieldValues & ","
            End If
            strFieldValues = strFieldValues & "sesWorkstation = '" & objElrotra.DelimiterCheck(strWorkstation) & "' "
        End If
        If Not IsDBNull(strWindowsUserName) Then
            If Trim(strFieldValues) <> "" Then
                strFieldValues = strFieldValues & ","
            End If
            strFieldValues = strFieldValues & "sesWindowsUserName = '" & objElrotra.DelimiterCheck(strWindowsUserName) & "' "
        End If
        
        If Trim(strFieldValues) <> "" Then
            strSQL = strSQL & "SET " & strFieldValues & " "
        End If

        ' The update is keyed only on intSessionID. Save reaches this only when SessionID is above
        ' 0.
        strSQL = strSQL & "WHERE sesID = " & intSessionID

        objElrotra.Dispose()
        objElrotra = Nothing
        BuildUpdateSQL = strSQL

    End Function 'BuildUpdateSQL
    ''' <summary>
    ''' Starts a session through the SessionLogin stored procedure, passing values as parameters.
    ''' Workstation, Windows user and version come from the running process and from
    ''' pintElrotraBusinessID, not from this object's properties.
    ''' </summary>
    Private Function InsertLoginRecord(ByVal UserID As Integer, ByRef SessionID As Integer) As Boolean

        ' This method inserts a login record using stored procedures
        Dim objElrotra As New ElrotraGeneral
        Dim conBririLio As SqlClient.SqlConnection = objElrotra.ConnectToDatabase()
        Dim cmdInsertLogin As New SqlClient.SqlCommand
        Dim parUserID As SqlClient.SqlParameter
        Dim parSessionID As SqlClient.SqlParameter
        Dim parWorkstation As SqlClient.SqlParameter
        Dim parWindowsUserName As SqlClient.SqlParameter
        Dim parBusinessID As SqlClient.SqlParameter
        Dim parVersion As SqlClient.SqlParameter
        InsertLoginRecord = True
        cmdInsertLogin.CommandType = System.Data.CommandType.StoredProcedure
        cmdInsertLogin.Connection = conBririLio
        cmdInsertLogin.CommandText = "SessionLogin"

        parUserID = New SqlClient.SqlParameter("@UserID", UserID)
        parWorkstation = New SqlClient.SqlParameter("@Workstation", Environment.MachineName)
        parWindowsUserName = New SqlClient.SqlParameter("@WindowsUserName", Environment.UserName)
        parBusinessID = New SqlClient.SqlParameter("@BusinessID", pintElrotraBusinessID)
        parVersion = New SqlClient.SqlParameter("@Version", Application.ProductVersion)

        cmdInsertLogin.Parameters.Add(parUserID)
        cmdInsertLogin.Parameters.Add(parWorkstation)
        cmdInsertLogin.Parameters.Add(parWindowsUserName)
        cmdInsertLogin.Parameters.Add(parBusinessID)
        cmdInsertLogin.Parameters.Add(parVersion)

        parSessionID = New SqlClient.SqlParameter("@SessionID", SqlDbType.Int)
        ' set an output parameter
        parSessionID.Direction = ParameterDirection.Output

        cmdInsertLogin.Parameters.Add(parSessionID)
        Try
            Dim intRecordsAffected As Integer

            intRecordsAffected = cmdInsertLogin.ExecuteNonQuery()

            ' The output value goes both to the caller's ByRef variable and to intSessionID, so a
            ' later Logout on this object closes this session.
            SessionID = cmdInsertLogin.Parameters("@SessionID").Value
            intSessionID = cmdInsertLogin.Parameters("@SessionID").Value


        Catch ex As Exception
            ' Add the error message to the error array
            AddToErrors(ex.Message)
            ' -1 tells the caller that no session ID was obtained. The error text is in Errors.
            SessionID = -1
            InsertLoginRecord = False

        End Try

        cmdInsertLogin.Dispose()
        conBririLio.Dispose()
        objElrotra.Dispose()
        objElrotra = Nothing

    End Function 'InsertLoginRecord

End Class
