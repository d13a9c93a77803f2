''' <summary>
''' Holds one row of tblInstructors. An insID of zero means the row is not saved yet, so Save
''' inserts it; otherwise Save updates the row with that id.
''' </summary>
Public Class SoldadexInstructor
    Dim SoldadexGen As New ElrotraGeneral()
    Dim strErrors As String()
    Dim intInsID As Integer
    Dim strTitle As String
    Dim strName As String
    Dim blnStatus As Boolean
    Dim intCreateID As Integer
    Dim dttCreateTS As Date
    Dim intInactiveID As Integer
    Dim dttInactiveTS As Date
    Dim intBusinessID As Integer

    Public ReadOnly Property insID As Integer
        Get
            insID = intInsID
        End Get
    End Property

    Public Property Name As String
        Get
            Name = strName
        End Get
        Set(value As String)
            strName = value
        End Set
    End Property

    Public Property Title As String
        Get
            Title = strTitle
        End Get
        Set(val As String)
            strTitle = val
        End Set
    End Property

    Public Property Status As Boolean
        Get
            Status = blnStatus
        End Get
        Set(ByVal value As Boolean)
            blnStatus = value
        End Set
    End Property

    Public Property CreateID As Integer
        Get
            CreateID = intCreateID
        End Get
        Set(ByVal value As Integer)
            intCreateID = value
        End Set
    End Property

    Public Property CreateTS As Date
        Get
            CreateTS = dttCreateTS
        End Get
        Set(ByVal value As Date)
            dttCreateTS = value
        End Set
    End Property

    Public Property InactiveID As Integer
        Get
            InactiveID = intInactiveID
        End Get
        Set(ByVal value As Integer)
            intInactiveID = value
        End Set
    End Property

    Public Property InactiveTS As Date
        Get
            InactiveTS = dttInactiveTS
        End Get
        Set(ByVal val As Date)
            dttInactiveTS = val
        End Set
    End Property

    Public Property BusinessID As Integer
        Get
            BusinessID = intBusinessID
        End Get
        Set(ByVal val As Integer)
            intBusinessID = val
        End Set
    End Property

    Public ReadOnly Property Errors As String()
        Get
            Errors = strErrors
        End Get
    End Property

    Public ReadOnly Property ErrorsAll As String
        Get
            Dim myString As String = ""
            If Errors IsNot Nothing Then
                For Each myError As String In Errors
                    myString += myError + Environment.NewLine
                Next
            End If
            ErrorsAll = myString
        End Get
    End Property

    Public Sub New()
        InitialiseObject()
    End Sub
    ''' <summary>
    ''' Loads at once. If no row has this id, insID is reset to zero so a later Save inserts. If the
    ''' connection is not open, the passed id is kept without loading anything.
    ''' </summary>
    Public Sub New(InstructorID As Integer)
        InitialiseObject()
        intInsID = InstructorID
        LoadByInstructorID()
    End Sub
    Public Function Save() As Boolean
        ' Zero or a negative id means the record is new.
        If insID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If
    End Function
    ''' <summary>
    ''' Dates start as Date.MinValue, which the insert builder treats as "not set".
    ''' </summary>
    Private Sub InitialiseObject()
        intInsID = 0
        strName = Nothing
        strTitle = Nothing
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing
        intBusinessID = 0

    End Sub
    Private Sub LoadByInstructorID()
        'try to connect to the DB
        Dim cnnDB As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase
        If cnnDB.State = ConnectionState.Open Then
            'create the SQL to execute
            Dim strSQL As String = "SELECT * FROM tblInstructors WHERE insID = " + insID.ToString
            'create the command object that will return a DBdatareader
            Dim cmdSQL As New SqlClient.SqlCommand(strSQL, cnnDB)
            Dim drSQL As SqlClient.SqlDataReader = Nothing
            Try
            'create the datareader
            drSQL = cmdSQL.ExecuteReader
            ' Only the first returned row is used.
            If drSQL.HasRows Then
                'there is a result. 
                'Execute the read command so that the dr can start reading from the first record
                drSQL.Read()
                'the dr is ready to read the information from the returned record so
                ' go ahead and populate the class
                PopulateObjectFromRecord(drSQL)
            Else
                'there are no records 
                intInsID = 0
            End If
            Finally
            'close and dispose of the temporary resources
            If drSQL IsNot Nothing Then drSQL.Close()
            cmdSQL.Dispose()
            cnnDB.Close()
            cnnDB.Dispose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' The reader must already be on a row. A NULL column keeps the value InitialiseObject gave it.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlClient.SqlDataReader)
        'this sub assumes that someone has already read the record from 
        'the database and passed in the datareader ready to have the column fields
        'pulled in
        If Not IsDBNull(dr("insID")) Then
            intInsID = CInt(dr("insID"))
        End If
        If Not IsDBNull(dr("insName")) Then
            strName = CStr(dr("insName"))
        End If
        If Not IsDBNull(dr("insTitle")) Then
            strTitle = CStr(dr("insTitle"))
        End If
        If Not IsDBNull(dr("insStatus")) Then
            blnStatus = CBool(dr("insStatus"))
        End If
        If Not IsDBNull(dr("insCreateID")) Then
            intCreateID = CInt(dr("insCreateID"))
        End If
        If Not IsDBNull(dr("insCreateTS")) Then
            dttCreateTS = CDate(dr("insCreateTS"))
        End If
        If Not IsDBNull(dr("insInactiveID")) Then
            intInactiveID = CInt(dr("insInactiveID"))
        End If
        If Not IsDBNull(dr("insInactiveTS")) Then
            dttInactiveTS = CDate(dr("insInactiveTS"))
        End If
        If Not IsDBNull(dr("insBusinessID")) Then
            intBusinessID = CInt(dr("insBusinessID"))
        End If
    End Sub
    ''' <summary>
    ''' The first call finds the array still Nothing. UBound throws there and the catch uses -1, so
    ''' that message goes to index 0. Later calls grow the array by one each time.
    ''' </summary>
    Private Sub AddToErrors(ErrorMessage As String)
        'add this error message to the array of error messages
        Dim intI As Integer
        Try
            intI = UBound(strErrors)
        Catch ex As Exception
            intI = -1
        End Try
        ReDim Preserve strErrors(intI + 1)
        strErrors(intI + 1) = ErrorMessage
    End Sub
    ''' <summary>
    ''' Database errors are gathered in Errors instead of being thrown. The return value depends
    ''' only on whether insID is above zero at the end.
    ''' </summary>
    Private Function AddNew() As Boolean
        'try to connect to the DB
        Dim cnnDB As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase
        Dim cmdSQL As SqlClient.SqlCommand
        Dim strSQL As String = BuildInsertSQL()
        'assume the insert fails until it is confirmed
        AddNew = False
        'execute the sql to save the data
        Dim intRowsAffected As Integer = 0
        Try
            cmdSQL = New SqlClient.SqlCommand(strSQL, cnnDB)
            cmdSQL.CommandType = CommandType.Text
            ' These tests must match BuildInsertSQL, which names @insName and @insTitle only when
            ' the same fields are not Nothing.
            If Not IsNothing(strName) Then
                cmdSQL.Parameters.AddWithValue("@insName", strName)
            End If
            If Not IsNothing(strTitle) Then
                cmdSQL.Parameters.AddWithValue("@insTitle", strTitle)
            End If
            intRowsAffected = cmdSQL.ExecuteNonQuery()
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try
        ' The new id is looked up only when the insert reported a row.
        If intRowsAffected > 0 Then
            'insert was successful. Now find out what id number this record has been assigned.
            'we are then setting this to error trapped due to the small percentage
            'chance of this not working
            Try
                ' This filters on this object's BusinessID, which the insert wrote. The highest
                ' insID with this name (or with no name) there is taken as the new row's id.
                strSQL = "SELECT TOP 1 insID FROM tblInstructors" & _
                         " WHERE (insName = @Name OR (@Name IS NULL AND insName IS NULL)) " + _
                         "AND insBusinessID = " & intBusinessID.ToString + _
                         " ORDER BY insID DESC"
                cmdSQL = New SqlClient.SqlCommand(strSQL, cnnDB)
                cmdSQL.Parameters.AddWithValue("@Name", If(CObj(strName), DBNull.Value))
                Dim drSQL As SqlClient.SqlDataReader = cmdSQL.ExecuteReader
                ' If nothing matches, insID stays zero and the function returns False.
                If drSQL.Read = True Then
                    intInsID = CInt(drSQL(0))
                End If
                AddNew = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If
        cmdSQL.Dispose()
        cnnDB.Close()
        SoldadexGen.Dispose()
        If insID > 0 Then
            AddNew = True
        Else
            AddNew = False
        End If
    End Function
    ''' <summary>
    ''' A leading ", " goes on each column and value, and Mid(...,3) removes the first. Integer,
    ''' Boolean and Date fields always pass the IsNothing test, so they are always listed, except
    ''' the dates, which also need to differ from Date.MinValue. Column order here does not matter
    ''' because each value is built alongside its own column.
    ''' </summary>
    Private Function BuildInsertSQL() As String
        'this function builds the SQL command for the inserting of a NEW instructor
        Dim strColumns As String = ""
        Dim strColumnValues As String = ""
        Dim strSQL As String
        'create the columns to be updated bases on whether they have something in the variables
        If Not IsNothing(strName) Then
            strColumns += ", insName "
            strColumnValues += ", @insName "
        End If
        If Not IsNothing(strTitle) Then
            strColumns += ", insTitle "
            strColumnValues += ", @insTitle "
        End If
        If Not IsNothing(blnStatus) Then
            strColumns += ", insStatus "
            ' Boolean.GetHashCode gives 1 for True and 0 for False.
            strColumnValues += ", " + blnStatus.GetHashCode.ToString + " "
        End If
        If Not IsNothing(intCreateID) Then
            strColumns += ", insCreateID "
            strColumnValues += ", " + intCreateID.ToString + " "
        End If
        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            strColumns += ", insCreateTS "
            strColumnValues += ", '" + SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) + "' "
        End If
        If Not IsNothing(intInactiveID) Then
            strColumns += ", insInactiveID "
            strColumnValues += ", " + intInactiveID.ToString + " "
        End If
        If Not IsNothing(intBusinessID) Then
            strColumns += ", insBusinessID "
            strColumnValues += ", " + intBusinessID.ToString + " "
        End If
        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strColumns += ", insInactiveTS "
            strColumnValues += ", '" + SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) + "' "
        End If
        strSQL = "INSERT INTO tblInstructors ( " + Mid(strColumns, 3) + ") " + _
            Environment.NewLine + "VALUES ( " + Mid(strColumnValues, 3) + ") "
        BuildInsertSQL = strSQL
    End Function
    ''' <summary>
    ''' Exceptions from ExecuteNonQuery are not caught here and reach the caller. The result is True
    ''' only when a row with this insID was changed.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        'try to connect to the DB
        Dim cnnDB As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase

        Dim strSQL As String = BuildUpdateSQL()
        Dim cmdSQL As New SqlClient.SqlCommand(strSQL, cnnDB)
        cmdSQL.CommandType = CommandType.Text
        ' The update SQL always names both parameters, so Nothing is sent as an empty string.
        cmdSQL.Parameters.AddWithValue("@insName", If(strName, ""))
        cmdSQL.Parameters.AddWithValue("@insTitle", If(strTitle, ""))

        Dim intRowsAffected As Integer
        Try
            intRowsAffected = cmdSQL.ExecuteNonQuery()
        Finally
            cmdSQL.Dispose()
            cnnDB.Close()
            SoldadexGen.Dispose()
        End Try

        'start by assuming that we will have an error
        UpdateRecord = False
        If intRowsAffected > 0 Then
            'update was successful records affected
            UpdateRecord = True
        End If

        'return a boolean value to the function calling this and let that sub worry about what to do with it
    End Function
    ''' <summary>
    ''' this function builds the SQL command for the updating an EXISTING record
    ''' </summary>
    ''' <returns>string containing the SQL command to execute</returns>
    Private Function BuildUpdateSQL() As String
        ' IsDBNull is False for every field tested below, so each column is always in the SET
        ' list. A comma goes before each item after the first.
        Dim strUpdate As String = "UPDATE tblInstructors "
        Dim strSet As String = ""
        'build the columns and values that need updating with their column names
        If Not IsDBNull(strName) Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            strSet += "insName = @insName "
        End If
        If Not IsDBNull(strTitle) Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            strSet += "insTitle = @insTitle "
        End If
        If Not IsDBNull(blnStatus) Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            strSet += "insStatus = " + blnStatus.GetHashCode.ToString + " "
        End If
        If Not IsDBNull(intCreateID) Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            strSet += "insCreateID = " + intCreateID.ToString + " "
        End If
        If Not IsDBNull(dttCreateTS) Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            If dttCreateTS <> Nothing Then
                strSet += "insCreateTS = '" + SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) + "' "
            Else
                strSet += "insCreateTS = NULL "
            End If
        End If
        If Not IsDBNull(intInactiveID) Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            strSet += "insInactiveID = " + intInactiveID.ToString + " "
        End If
        If Not IsDBNull(dttInactiveTS) Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            If dttInactiveTS <> Nothing Then
                strSet += "insInactiveTS = '" + SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) + "' "
            Else
                strSet += "insInactiveTS = NULL "
            End If
        End If
        If Not IsDBNull(intBusinessID) Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            strSet += "insBusinessID = " + intBusinessID.ToString + " "
        End If
        If Trim(strSet) <> "" Then
            strUpdate += "SET " + strSet + " "
        End If
        ' This keeps the update to this instructor's row. An insID of zero matches nothing.
        strUpdate += "WHERE insID = " + intInsID.ToString
        'return the string with the SQL, to the function calling this and let that sub worry about executing the sql
        BuildUpdateSQL = strUpdate
    End Function

End Class
