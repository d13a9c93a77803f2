''' <summary>
''' Represents one row of tblAccountStatus as an object that can be loaded, inserted or updated in
''' SQL Server. Passing an ID to the constructor clears the fields and then reads that row, while
''' the parameterless constructor gives a blank object whose AcsID is 0. Callers set properties and
''' call Save. Save inserts when AcsID is zero or negative and otherwise updates the row with that
''' AcsID. After an insert the new AcsID is looked up, so the next Save becomes an update.
''' Exceptions from the insert and its lookup go into Errors instead of being thrown, but update
''' exceptions propagate to the caller.
''' </summary>
Public Class SoldadexAccountStatus
    ''' <summary>
    ''' Helper that supplies the connection and formats dates for the built SQL. Dispose is called
    ''' on it after every insert and every update.
    ''' </summary>
    Dim SoldadexGen As New ElrotraGeneral
    ''' <summary>
    ''' Stays Nothing until the first error is recorded. AddToErrors then grows it by one slot per
    ''' message.
    ''' </summary>
    Dim strErrors() As String
    Dim intAcsID As Integer
    Dim strDescription As String
    Dim blnAccountClosed As Boolean
    Dim blnStatus As Boolean
    Dim intCreateID As Integer
    Dim dttCreateTS As Date
    Dim intInactiveID As Integer
    Dim dttInactiveTS As Date
    Dim intBusinessID As Integer

    Public ReadOnly Property AcsID() As Integer
        Get
            Return intAcsID
        End Get
    End Property

    Public Property Description() As String
        Get
            Return strDescription
        End Get
        Set(ByVal value As String)
            strDescription = value
        End Set
    End Property

    Public Property AccountClosed() As Boolean
        Get
            Return blnAccountClosed
        End Get
        Set(ByVal value As Boolean)
            blnAccountClosed = value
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
    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property

    Public ReadOnly Property ErrorsAll() As String
        Get
            ' Each message is followed by a newline, so two errors give "a" + NewLine + "b" +
            ' NewLine. With no errors this returns an empty string.
            Dim strErrorsAll As String = ""
            If Errors Is Nothing Then Return strErrorsAll
            For Each strError As String In Errors
                strErrorsAll += strError & System.Environment.NewLine
            Next
            Return strErrorsAll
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

#Region "New Object"

    Public Sub New()
        InitialiseObject()
    End Sub

    Public Sub New(ByVal AccountStatusID As Integer)
        ' The requested ID is stored before loading. If the connection cannot be opened, the
        ' object keeps that ID with default fields, and a later Save would update that row.
        InitialiseObject()
        intAcsID = AccountStatusID
        LoadByAccountStatusID()
    End Sub

#End Region

#Region "Save Entries"

    Public Function Save() As Boolean
        ' A freshly constructed object, or one whose load found no row, has AcsID 0 and is
        ' inserted.
        If AcsID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If
    End Function

    ''' <summary>
    ''' Function to clear all the fields.
    ''' </summary>
    Private Sub InitialiseObject()
        intAcsID = 0
        strDescription = Nothing
        blnAccountClosed = False
        ' New records default to active. A NULL AcsStatus read from the database also leaves this
        ' True.
        blnStatus = True
        intCreateID = 0
        ' Nothing for a Date is Date.MinValue. BuildInsertSQL omits such dates, and BuildUpdateSQL
        ' writes them as NULL.
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing
        intBusinessID = 0
    End Sub

    ''' <summary>
    ''' Function to pull information for this object based on ID
    ''' </summary>
    Private Sub LoadByAccountStatusID()
        Dim cn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase
        ' If the connection is not open, the method returns before the Try, so nothing is closed
        ' here.
        If cn.State <> ConnectionState.Open Then Exit Sub
        Dim cm As SqlClient.SqlCommand = Nothing
        Dim sqlReader As SqlClient.SqlDataReader = Nothing
        Dim sql As String
        sql = "SELECT * FROM tblAccountStatus (NOLOCK) " & _
         "WHERE AcsID = " & AcsID.ToString
        Try
            cm = New SqlClient.SqlCommand(sql, cn)
            sqlReader = cm.ExecuteReader
            ' Only the first returned row is read. The WHERE clause is on AcsID, so at most one
            ' row is expected.
            If sqlReader.HasRows Then
                sqlReader.Read()
                PopulateObjectFromRecord(sqlReader)
            Else
                ' A missing row resets the ID, so Save treats the object as new.
                intAcsID = 0
            End If
        Finally
            If sqlReader IsNot Nothing Then sqlReader.Close()
            If cm IsNot Nothing Then cm.Dispose()
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Function to populate this object from the SQL Record.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlClient.SqlDataReader)
        ' Each column that is NULL is skipped, so the matching field keeps the value from
        ' InitialiseObject. The Object values are converted implicitly to the field types.
        If Not IsDBNull(dr.Item("AcsID")) Then
            intAcsID = dr.Item("AcsID")
        End If
        If Not IsDBNull(dr.Item("AcsDescription")) Then
            strDescription = dr.Item("AcsDescription")
        End If
        If Not IsDBNull(dr.Item("AcsAccountClosed")) Then
            blnAccountClosed = dr.Item("AcsAccountClosed")
        End If
        If Not IsDBNull(dr.Item("AcsStatus")) Then
            blnStatus = dr.Item("AcsStatus")
        End If
        If Not IsDBNull(dr.Item("AcsCreateID")) Then
            intCreateID = dr.Item("AcsCreateID")
        End If
        If Not IsDBNull(dr.Item("AcsCreateTS")) Then
            dttCreateTS = dr.Item("AcsCreateTS")
        End If
        If Not IsDBNull(dr.Item("AcsInactiveID")) Then
            intInactiveID = dr.Item("AcsInactiveID")
        End If
        If Not IsDBNull(dr.Item("AcsInactiveTS")) Then
            dttInactiveTS = dr.Item("AcsInactiveTS")
        End If
        If Not IsDBNull(dr.Item("AcsBusinessID")) Then
            intBusinessID = dr.Item("AcsBusinessID")
        End If
    End Sub

#End Region

#Region "Error Handling"

    ''' <summary>
    ''' Procedure to add an error message into the array of errors for this class.
    ''' </summary>
    ''' <param name="ErrorMessage">The error message to add to the collection of all error messages.</param>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim intUpper As Integer
        Try
            ' UBound throws on the Nothing array, which is caught as -1, so the first message
            ' lands at index 0.
            intUpper = UBound(strErrors)
        Catch ex As Exception
            intUpper = -1
        End Try
        ' Preserve keeps earlier messages. With three messages already stored, intUpper is 2 and
        ' the array grows to indexes 0 through 3.
        ReDim Preserve strErrors(intUpper + 1)
        strErrors(intUpper + 1) = ErrorMessage
    End Sub

#End Region

#Region "Insert Record"

    Private Function AddNew() As Boolean
        Dim cn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase
        Dim cm As SqlClient.SqlCommand = Nothing
        Dim sql As String = BuildInsertSQL()
        Dim intResult As Integer
        AddNew = False
        intResult = 0
        Try
            cm = New SqlClient.SqlCommand(sql, cn)
            cm.CommandType = CommandType.Text
            ' The parameter is added only when the insert text references it, which BuildInsertSQL
            ' does only for a non-Nothing description.
            If Not IsNothing(strDescription) Then
                cm.Parameters.AddWithValue("@AcsDescription", strDescription)
            End If
            intResult = cm.ExecuteNonQuery
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try
        ' The lookup runs only when the insert reported at least one affected row.
        If intResult > 0 Then
            Try
                ' The new ID is found as the highest AcsID with the same description and business
                ' ID. ISNULL together with the empty-string fallback below lets a Nothing
                ' description match a NULL or empty column.
                sql = "SELECT TOP 1 AcsID FROM tblAccountStatus (NOLOCK) " & _
                 " WHERE ISNULL(AcsDescription, '') = @AcsDescription" & _
                 " AND AcsBusinessID = " & intBusinessID.ToString & _
                 " ORDER BY AcsID DESC"
                cm = New SqlClient.SqlCommand(sql, cn)
                cm.Parameters.AddWithValue("@AcsDescription", If(strDescription, ""))
                Dim sqlReader As SqlClient.SqlDataReader = cm.ExecuteReader()
                If sqlReader.Read Then
                    intAcsID = sqlReader(0)
                End If
                AddNew = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If
        cm.Dispose()
        cn.Close()
        SoldadexGen.Dispose()
        ' The final result depends only on whether an ID was obtained, which overrides the True
        ' set after the lookup. If the lookup finds no row, an AcsID that was 0 stays 0 and the
        ' method returns False.
        If AcsID > 0 Then
            AddNew = True
        Else
            AddNew = False
        End If
    End Function

    Private Function BuildInsertSQL() As String
        Dim Values As String
        Dim Fields As String = ""
        Values = ""
        ' Only the description and the two dates can be left out. IsNothing on the boxed Boolean
        ' and Integer fields is always False, so those columns are always inserted.
        If Not IsNothing(strDescription) Then
            Fields += ", AcsDescription "
            Values += ", @AcsDescription "
        End If
        If Not IsNothing(blnAccountClosed) Then
            Fields += ", AcsAccountClosed "
            ' Boolean.GetHashCode gives 1 for True and 0 for False, which becomes the bit literal.
            Values += ", " & blnAccountClosed.GetHashCode & " "
        End If
        If Not IsNothing(blnStatus) Then
            Fields += ", AcsStatus "
            Values += ", " & blnStatus.GetHashCode & " "
        End If
        If Not IsNothing(intCreateID) Then
            Fields += ", AcsCreateID "
            Values += ", " & intCreateID & " "
        End If
        ' A boxed Date is never Nothing, so the date is included only when it differs from
        ' Date.MinValue.
        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            Fields += ", AcsCreateTS "
            Values += ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If Not IsNothing(intInactiveID) Then
            Fields += ", AcsInactiveID "
            Values += ", " & intInactiveID & " "
        End If
        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            Fields += ", AcsInactiveTS "
            Values += ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If
        If Not IsNothing(intBusinessID) Then
            Fields += ", AcsBusinessID "
            Values += ", " & intBusinessID.ToString & " "
        End If
        ' Mid from position 3 strips the leading ", " from both lists. For example, ", AcsStatus ,
        ' AcsBusinessID " becomes "AcsStatus , AcsBusinessID ".
        BuildInsertSQL = "INSERT INTO tblAccountStatus ( " & Mid(Fields, 3) & ") " & System.Environment.NewLine & "VALUES ( " & Mid(Values, 3) & ") "
    End Function

#End Region

#Region "Update Record"

    Private Function UpdateRecord() As Boolean
        Dim cn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase
        Dim sql As String = BuildUpdateSQL()
        Dim command As New SqlClient.SqlCommand(sql, cn)
        UpdateRecord = False
        Try
            command.CommandType = CommandType.Text
            ' The parameter is always added because BuildUpdateSQL always references it. A Nothing
            ' description is stored as an empty string.
            command.Parameters.AddWithValue("@AcsDescription", If(strDescription, ""))
            Dim intResult As Integer = command.ExecuteNonQuery
            ' The result is True only when at least one row matched the AcsID. There is no Catch,
            ' so SQL exceptions reach the caller after the Finally cleanup and are not added to
            ' Errors.
            If intResult > 0 Then
                UpdateRecord = True
            End If
        Finally
            command.Dispose()
            cn.Close()
            SoldadexGen.Dispose()
        End Try
    End Function

    Private Function BuildUpdateSQL() As String
        Dim sqlParams As String
        Dim sql As String = "UPDATE tblAccountStatus "
        sqlParams = ""
        ' IsDBNull is False for every field of these types, so each column, including the
        ' description, is always written.
        If Not IsDBNull(strDescription) Then
            ' The comma check places a separator before every column after the first, giving
            ' "AcsDescription = @AcsDescription ,AcsAccountClosed = 0 ".
            If Trim(sqlParams) <> "" Then
                sqlParams += ","
            End If
            sqlParams += "AcsDescription = @AcsDescription "
        End If
        If Not IsDBNull(blnAccountClosed) Then
            If Trim(sqlParams) <> "" Then
                sqlParams += ","
            End If
            sqlParams += "AcsAccountClosed = " & blnAccountClosed.GetHashCode & " "
        End If
        If Not IsDBNull(blnStatus) Then
            If Trim(sqlParams) <> "" Then
                sqlParams += ","
            End If
            sqlParams += "AcsStatus = " & blnStatus.GetHashCode & " "
        End If
        If Not IsDBNull(intCreateID) Then
            If Trim(sqlParams) <> "" Then
                sqlParams += ","
            End If
            sqlParams += "AcsCreateID = " & intCreateID & " "
        End If
        If Not IsDBNull(dttCreateTS) Then
            If Trim(sqlParams) <> "" Then
                sqlParams += ","
            End If
            ' A date left at Date.MinValue clears the column to NULL instead of being skipped as
            ' it is on insert.
            If dttCreateTS = Nothing Then
                sqlParams += "AcsCreateTS = NULL "
            Else
                sqlParams += "AcsCreateTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
            End If
        End If
        If Not IsDBNull(intInactiveID) Then
            If Trim(sqlParams) <> "" Then
                sqlParams += ","
            End If
            sqlParams += "AcsInactiveID = " & intInactiveID & " "
        End If
        If Not IsDBNull(dttInactiveTS) Then
            If Trim(sqlParams) <> "" Then
                sqlParams += ","
            End If
            If dttInactiveTS = Nothing Then
                sqlParams += "AcsInactiveTS = NULL "
            Else
                sqlParams += "AcsInactiveTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
            End If
        End If
        If Not IsDBNull(intBusinessID) Then
            If Trim(sqlParams) <> "" Then
                sqlParams += ","
            End If
            sqlParams += "AcsBusinessID = " & intBusinessID.ToString & " "
        End If
        ' Because every column is appended, sqlParams is never empty here, so the SET clause is
        ' always present.
        If Trim(sqlParams) <> "" Then
            sql += "SET " & sqlParams & " "
        End If
        ' The update targets only the row whose AcsID this object holds.
        sql += "WHERE AcsID = " & intAcsID.ToString
        Return sql
    End Function

#End Region

End Class
