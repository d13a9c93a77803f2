Imports System.Data.SqlClient
''' <summary>
''' Holds one row of tblGeneralLookup. A GluID of zero means the row has not been saved yet, so
''' Save inserts it; any other value makes Save update that row.
''' </summary>
Public Class SoldadexGeneralLookup

#Region "declarations"
    Dim SoldadexGen As New ElrotraGeneral
    Dim strErrors As String()
    Dim intGluID As Integer
    Dim strCode As String
    Dim intIndex As Integer
    Dim strValue As String
    Dim blnStatus As Boolean
    Dim intCreateID As Integer
    Dim dttCreateTS As Date
    Dim intInactiveID As Integer
    Dim dttInactiveTS As Date
    Dim intBusinessID As Integer
#End Region

#Region "properties"
    ''' <summary>
    ''' This is read-only. It is set only by loading a row or by the id lookup after an insert.
    ''' </summary>
    Public ReadOnly Property GluID As Integer
        Get
            GluID = intGluID
        End Get
    End Property

    Public Property Code As String
        Get
            Code = strCode
        End Get
        Set(ByVal value As String)
            strCode = value
        End Set
    End Property

    Public Property Index As Integer
        Get
            Index = intIndex
        End Get
        Set(ByVal value As Integer)
            intIndex = value
        End Set
    End Property

    Public Property Value As String
        Get
            Value = strValue
        End Get
        Set(ByVal val As String)
            strValue = val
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

    Public ReadOnly Property ContactDetailLine As String
        Get
            ContactDetailLine = "to do"
        End Get
    End Property

    Public ReadOnly Property Errors As String()
        Get
            Errors = strErrors
        End Get
    End Property

    ''' <summary>
    ''' Each message is followed by a line break, so two messages come back as two lines with a
    ''' trailing break. With no errors the result is an empty string, never Nothing.
    ''' </summary>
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

#End Region

#Region "Constructors"

    Public Sub New()
        InitialiseObject()
    End Sub

    ''' <summary>
    ''' Loads the row straight away. If no row has this id, GluID is reset to zero, so a later
    ''' Save inserts a new row instead of updating.
    ''' </summary>
    Public Sub New(ByVal GluID As Integer)
        InitialiseObject()
        intGluID = GluID
        LoadByGluID()
    End Sub

#End Region

#Region "Public methods"
    ''' <summary>
    ''' Zero or a negative id means the record is new.
    ''' </summary>
    Public Function Save() As Boolean
        If GluID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If
    End Function
#End Region

#Region "Private methods"

    ''' <summary>
    ''' Dates start as Nothing, which is Date.MinValue. The insert builder treats that value as
    ''' "not set" and leaves the column out.
    ''' </summary>
    Private Sub InitialiseObject()
        intGluID = 0
        strCode = 0
        intIndex = 0
        strValue = Nothing
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing
        intBusinessID = 0
    End Sub

    Private Sub LoadByGluID()
        'try to connect to the DB
        Dim cnnDB As SqlConnection = SoldadexGen.ConnectToDatabase
        ' If the connection is not open, nothing is read and GluID keeps the value passed to
        ' the constructor.
        If cnnDB.State = ConnectionState.Open Then
            'we have a connection
            'create the SQL to execute
            Dim strSQL As String = "SELECT * FROM tblGeneralLookup (NOLOCK) WHERE GluID = " + GluID.ToString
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
                intGluID = 0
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
    ''' The reader must already be on a row. A NULL column leaves the field at the value
    ''' InitialiseObject gave it.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlDataReader)
        'this sub assumes that someone has already read the record from 
        'the database and passed in the datareader ready to have the column fields
        'pulled in
        If Not IsDBNull(dr("GluID")) Then
            intGluID = CInt(dr("GluID"))
        End If
        If Not IsDBNull(dr("gluCode")) Then
            strCode = CStr(dr("gluCode"))
        End If
        If Not IsDBNull(dr("gluIndex")) Then
            intIndex = CInt(dr("gluIndex"))
        End If
        If Not IsDBNull(dr("gluValue")) Then
            strValue = CStr(dr("gluValue"))
        End If
        If Not IsDBNull(dr("gluStatus")) Then
            blnStatus = CBool(dr("gluStatus"))
        End If
        If Not IsDBNull(dr("gluCreateID")) Then
            intCreateID = CInt(dr("gluCreateID"))
        End If
        If Not IsDBNull(dr("gluCreateTS")) Then
            dttCreateTS = CDate(dr("gluCreateTS"))
        End If
        If Not IsDBNull(dr("gluInactiveID")) Then
            intInactiveID = CInt(dr("gluInactiveID"))
        End If
        If Not IsDBNull(dr("gluInactiveTS")) Then
            dttInactiveTS = CDate(dr("gluInactiveTS"))
        End If
        If Not IsDBNull(dr("gluBusinessID")) Then
            intBusinessID = CInt(dr("gluBusinessID"))
        End If
    End Sub

    ''' <summary>
    ''' UBound throws while the array is still Nothing, and the catch turns that into -1, so the
    ''' first message lands at index 0. With two messages already stored, UBound is 1, the array
    ''' grows to three and the new message goes to index 2.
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
    ''' Errors from the database are collected in Errors instead of being thrown. The return
    ''' value is decided only by whether GluID ended up above zero.
    ''' </summary>
    Private Function AddNew() As Boolean
        'try to connect to the DB
        Dim cnnDB As SqlConnection = SoldadexGen.ConnectToDatabase
        Dim cmdSQL As SqlCommand
        Dim strSQL As String = BuildInsertSQL() + "; SET @NewGluID = SCOPE_IDENTITY()"
        'assume the insert fails until it is confirmed
        AddNew = False
        'execute the sql to save the data
        Dim intRowsAffected As Integer = 0
        Dim prmNewGluID As SqlParameter = Nothing
        Try
            cmdSQL = New SqlCommand(strSQL, cnnDB)
            cmdSQL.CommandType = CommandType.Text
            prmNewGluID = cmdSQL.Parameters.Add("@NewGluID", SqlDbType.Int)
            prmNewGluID.Direction = ParameterDirection.Output
            ' Parameters are added only when the value is not Nothing. This must match
            ' BuildInsertSQL, which names @gluCode and @gluValue under the same test, so a
            ' change to one test needs the same change in the other.
            If Not IsNothing(strCode) Then
                cmdSQL.Parameters.AddWithValue("@gluCode", strCode)
            End If
            If Not IsNothing(strValue) Then
                cmdSQL.Parameters.AddWithValue("@gluValue", strValue)
            End If
            intRowsAffected = cmdSQL.ExecuteNonQuery()
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try
        ' The new id is looked up only when the insert reported at least one row.
        If intRowsAffected > 0 Then
            'insert was successful. Now find out what id number this record has been assigned.
            'we are then setting this to error trapped due to the small percentage
            'chance of this not working
            Try
                ' The id of the row just inserted comes back in @NewGluID, set from
                ' SCOPE_IDENTITY() in the same batch as the insert.
                ' If no id came back, GluID stays zero and the final check below returns False.
                If Not IsDBNull(prmNewGluID.Value) Then
                    intGluID = CInt(prmNewGluID.Value)
                End If
                AddNew = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If
        cmdSQL.Dispose()
        cnnDB.Close()
        SoldadexGen.Dispose()
        ' Whatever was set inside the Try blocks above, success here means only that a
        ' positive id was obtained.
        If GluID > 0 Then
            AddNew = True
        Else
            AddNew = False
        End If
    End Function

    ''' <summary>
    ''' Each column and value is added with a leading ", ", and Mid(...,3) strips the first one.
    ''' For example ", gluCode , gluIndex " becomes "gluCode , gluIndex ". IsNothing is always
    ''' False for Integer, Boolean and Date fields, so those columns are always included.
    ''' </summary>
    Private Function BuildInsertSQL() As String
        'this function builds the SQL command for the inserting of a NEW record
        Dim strColumns As String = ""
        Dim strColumnValues As String = ""
        Dim strSQL As String

        'NOTE:  the code here is still written JUST IN CASE we move to different tables with different 
        '       optional fields within each table. This will allow future flexability with a minimum of 
        '       reprogramming

        'create the columns to be updated bases on whether they have something in the variables
        If Not IsNothing(strCode) Then
            strColumns += ", gluCode "
            strColumnValues += ", @gluCode "
        End If
        If Not IsNothing(intIndex) Then
            strColumns += ", gluIndex "
            strColumnValues += ", " + intIndex.ToString + " "
        End If
        If Not IsNothing(strValue) Then
            strColumns += ", gluValue "
            strColumnValues += ", @gluValue "
        End If
        If Not IsNothing(blnStatus) Then
            strColumns += ", gluStatus "
            ' Boolean.GetHashCode gives 1 for True and 0 for False, which is the value written
            ' to the column.
            strColumnValues += ", " + blnStatus.GetHashCode.ToString + " "
        End If
        If Not IsNothing(intCreateID) Then
            strColumns += ", gluCreateID "
            strColumnValues += ", " + intCreateID.ToString + " "
        End If
        ' The date is written only when it differs from Nothing (Date.MinValue), that is, only
        ' when it has been set.
        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            strColumns += ", gluCreateTS "
            strColumnValues += ", '" + SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) + "' "
        End If
        If Not IsNothing(intInactiveID) Then
            strColumns += ", gluInactiveID "
            strColumnValues += ", " + intInactiveID.ToString + " "
        End If
        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strColumns += ", gluInactiveTS "
            strColumnValues += ", '" + SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) + "' "
        End If
        If Not IsNothing(intBusinessID) Then
            strColumns += ", gluBusinessID "
            strColumnValues += ", " + intBusinessID.ToString + " "
        End If
        ' Columns and values are built in the same order, so each value lines up with its
        ' column.
        strSQL = "INSERT INTO tblGeneralLookup ( " + Mid(strColumns, 3) + ") " + _
            Environment.NewLine + "VALUES ( " + Mid(strColumnValues, 3) + ") "
        BuildInsertSQL = strSQL
    End Function

    Private Function GetNextIndex() As Integer
    End Function

    ''' <summary>
    ''' ExecuteNonQuery has no Catch here, so a database error reaches the caller instead
    ''' of Errors. The result is True only when at least one row matched GluID.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        'try to connect to the DB
        Dim cnnDB As SqlConnection = SoldadexGen.ConnectToDatabase

        Dim strSQL As String = BuildUpdateSQL()
        Dim cmdSQL As New SqlCommand(strSQL, cnnDB)
        cmdSQL.CommandType = CommandType.Text
        ' BuildUpdateSQL always names both parameters, so Nothing is sent as an empty string
        ' to keep the command runnable.
        cmdSQL.Parameters.AddWithValue("@gluCode", If(strCode, ""))
        cmdSQL.Parameters.AddWithValue("@gluValue", If(strValue, ""))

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

    End Function

    Private Function BuildUpdateSQL() As String
        'this function builds the SQL command for the updating an EXISTING record
        Dim strUpdate As String = "UPDATE tblGeneralLookup "
        Dim strSet As String = ""

        'NOTE:  the code here is still written JUST IN CASE we move to different tables with different 
        '       optional fields within each table. This will allow future flexability with a minimum of 
        '       reprogramming

        'build the columns and values that need updating with their column names
        If Not IsDBNull(strCode) Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            strSet += "gluCode = @gluCode "
        End If
        If Not IsDBNull(intIndex) Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            strSet += "gluIndex = " + intIndex.ToString + " "
        End If
        If Not IsDBNull(strValue) Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            strSet += "gluValue = @gluValue "
        End If
        If Not IsDBNull(blnStatus) Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            strSet += "gluStatus = " + blnStatus.GetHashCode.ToString + " "
        End If
        If Not IsDBNull(intCreateID) Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            strSet += "gluCreateID = " + intCreateID.ToString + " "
        End If
        If dttCreateTS <> Nothing Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            strSet += "gluCreateTS = '" + SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) + "' "
        End If
        If Not IsDBNull(intInactiveID) Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            strSet += "gluInactiveID = " + intInactiveID.ToString + " "
        End If
        If dttInactiveTS <> Nothing Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            strSet += "gluInactiveTS = '" + SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) + "' "
        End If
        If Not IsDBNull(intBusinessID) Then
            If Trim(strSet) <> "" Then
                strSet += ","
            End If
            strSet += "gluBusinessID = " + intBusinessID.ToString + " "
        End If
        If Trim(strSet) <> "" Then
            strUpdate += "SET " + strSet + " "
        End If
        ' This limits the update to the loaded or newly assigned row. With GluID zero no row
        ' matches and UpdateRecord returns False.
        strUpdate += "WHERE GluID = " + intGluID.ToString

        'return the string with the SQL, to the function calling this and let that sub worry about executing the sql
        BuildUpdateSQL = strUpdate
    End Function
#End Region

End Class
