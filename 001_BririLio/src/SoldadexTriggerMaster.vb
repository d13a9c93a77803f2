Imports BririLio.ElrotraGeneral
''' <summary>
''' One row of tblTriggerMaster records which effect type and target a trigger applies to, its
''' active status, and who created or deactivated it and when.
''' </summary>
Public Class SoldadexTriggerMaster

    ''' <summary>
    ''' This single ElrotraGeneral serves load, insert and update for the object's lifetime.
    ''' </summary>
    Private SoldadexGen As New ElrotraGeneral()
    Private strErrors() As String ' Error message array

    ' Properties
    Private intTrgID As Integer
    Private strName As String
    Private intEffectTypeID As Integer
    Private intEffectToID As Integer
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date
    
    Public ReadOnly Property TrgID() As Integer
        Get
            TrgID = intTrgID
        End Get
    End Property
    Public Property Name() As String
        Get
            Name = strName
        End Get
        Set(PassedName As String)
            strName = PassedName
        End Set
    End Property
    Public Property EffectTypeID() As Integer
        Get
            EffectTypeID = intEffectTypeID
        End Get
        Set(PassedID As Integer)
            intEffectTypeID = PassedID
        End Set
    End Property

    Public Property EffectToID() As Integer
        Get
            EffectToID = intEffectToID
        End Get
        Set(PassedID As Integer)
            intEffectToID = PassedID
        End Set
    End Property


    Public Property Status() As Boolean
        Get
            Status = blnStatus
        End Get
        Set(PassedStatus As Boolean)
            blnStatus = PassedStatus
        End Set
    End Property
    Public Property CreateID() As Integer 
        Get
            CreateID = intCreateID
        End Get
        Set(PassedCreateID As Integer ) 
            intCreateID = PassedCreateID
        End Set
    End Property
    Public Property CreateTS() As Date
        Get
            CreateTS = dttCreateTS
        End Get
        Set(PassedCreateTS As Date)
            dttCreateTS = PassedCreateTS
        End Set
    End Property
    Public Property InactiveID() As Integer 
        Get
            InactiveID = intInactiveID
        End Get
        Set(PassedInactiveID As Integer ) 
            intInactiveID = PassedInactiveID
        End Set
    End Property
    Public Property InactiveTS() As Date
        Get
            InactiveTS = dttInactiveTS
        End Get
        Set(PassedInactiveTS As Date)
            dttInactiveTS = PassedInactiveTS
        End Set
    End Property
    
    Public ReadOnly Property Errors() As String()
        Get
            Errors = strErrors
        End Get
    End Property
    ''' <summary>
    ''' Each message is followed by a line break. With no errors the result is an empty string.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strError As String = ""
            If Errors IsNot Nothing Then
                For Each Item As String In Errors
                    strError &= Item & Environment.NewLine
                Next
            End If
            ErrorsAll = strError
        End Get
    End Property

    Public Sub New()
        InitialiseObject()
    End Sub
    ''' <summary>
    ''' Loads at once. When no row matches, TrgID returns to 0 so Save inserts. When the connection
    ''' does not open, the passed ID is kept.
    ''' </summary>
    Public Sub New (ByVal TrgID As Integer)
        InitialiseObject()
        intTrgID = TrgID
        LoadByTrgID ()
    End Sub

    ''' <summary>
    ''' A TrgID of 0 or below means there is no stored row, so an insert is built. Any other value
    ''' updates that row.
    ''' </summary>
    Public Function Save () As Boolean
        If TrgID <= 0 Then
            Save = AddNew ()
        Else
            Save = UpdateRecord ()
        End If
    End Function

    Private Sub InitialiseObject ()
 	    intTrgID = 0
	    strName = Nothing
	    intEffectTypeID = 0
	    intEffectToID = 0
	    ' A new trigger starts active, and an insert writes that status unless it is changed
	    ' first.
	    blnStatus = True
	    intCreateID = 0
	    dttCreateTS = Nothing
	    intInactiveID = 0
	    dttInactiveTS = Nothing
    End Sub

    Private Sub LoadByTrgID ()

        ' This method accepts an TrgID and populates the object using a SQL
        ' SELECT query

        Dim conElrotra As SqlClient.SqlConnection
        Dim comTemp As SqlClient.SqlCommand
        Dim drRecord As SqlClient.SqlDataReader = Nothing
        Dim strSQL As String


        conElrotra = SoldadexGen.ConnectToDatabase()        ' Open connection to database
        If conElrotra.State <> ConnectionState.Open Then   ' No connection to Database
            Exit Sub
        Else

            ' NOLOCK lets this read see rows that another transaction has not yet committed.
            strSQL = "SELECT * FROM tblTriggerMaster (NOLOCK) WHERE TrgID = " & TrgID

            comTemp = New SqlClient.SqlCommand(strSQL, conElrotra)
            Try
            drRecord = comTemp.ExecuteReader()    ' Issue the SELECT query
            If drRecord.HasRows Then         ' Record(s) returned by query
                drRecord.Read()
            PopulateObjectFromRecord(drRecord)
            Else                            ' No record returned
                intTrgID = 0
            End If

            Finally
                If drRecord IsNot Nothing Then drRecord.Close()
                comTemp.Dispose()
                conElrotra.Close()
                conElrotra.Dispose()
            End Try


        End If

    End Sub 'LoadByTrgID


    ''' <summary>
    ''' A NULL column keeps its InitialiseObject value: 0, Nothing, or True for Status.
    ''' </summary>
    Private Overloads Sub PopulateObjectFromRecord(ByVal dr As SqlClient.SqlDataReader)

        ' Method to retrieve the TriggerMaster details stored in a SqlDataReader object

        If Not IsDBNull(dr("TrgID")) Then
            intTrgID = CInt(dr("TrgID"))
        End If

        If Not IsDBNull(dr("trgName")) Then 
            strName = CStr(dr("trgName"))
        End If
        If Not IsDBNull(dr("trgEffectTypeID")) Then 
            intEffectTypeID = CInt(dr("trgEffectTypeID"))
        End If
        If Not IsDBNull(dr("trgEffectToID")) Then 
            intEffectToID = CInt(dr("trgEffectToID"))
        End If
        If Not IsDBNull(dr("trgStatus")) Then 
            blnStatus = CBool(dr("trgStatus"))
        End If
        If Not IsDBNull(dr("trgCreateID")) Then 
            intCreateID = CInt(dr("trgCreateID"))
        End If
        If Not IsDBNull(dr("trgCreateTS")) Then 
            dttCreateTS = CDate(dr("trgCreateTS"))
        End If
        If Not IsDBNull(dr("trgInactiveID")) Then 
            intInactiveID = CInt(dr("trgInactiveID"))
        End If
        If Not IsDBNull(dr("trgInactiveTS")) Then 
            dttInactiveTS = CDate(dr("trgInactiveTS"))
        End If

    End Sub 'PopulateObjectFromRecord

    ''' <summary>
    ''' Errors starts as Nothing, so UBound throws and the bound falls back to -1. The first message
    ''' then goes to index 0.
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

        ReDim Preserve strErrors(0 to intArrayUpperBound + 1)   ' Add one element to array
        strErrors(intArrayUpperBound + 1) = ErrorMessage   ' Set the new element to contain the error message

    End Sub 'AddToErrors

    ''' <summary>
    ''' Errors from the insert and the read-back are added to Errors rather than being thrown.
    ''' </summary>
    Private Function AddNew() As Boolean

        ' This method inserts a new record into the currently loaded primary going entity

        Dim conElrotra As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase()
        Dim strSQL As String = BuildInsertSQL()
        Dim intRowsAffected As Integer = 0
        Dim comTemp As SqlClient.SqlCommand
        Dim blnStatus As Boolean = False

        ' Execute Insert Statement. Catch any errors and add them to the errors array.
        Try
            comTemp = New SqlClient.SqlCommand(strSQL, conElrotra)
            comTemp.CommandType = System.Data.CommandType.Text
            intRowsAffected = comTemp.ExecuteNonQuery()
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try

        If intRowsAffected > 0 Then
            Try
                ' The new TrgID is read back as the last identity value generated in this
                ' session, on the insert's connection.
                strSQL = "SELECT CAST(@@IDENTITY AS int)"
                comTemp = New SqlClient.SqlCommand(strSQL, conElrotra)
                Dim objReader As SqlClient.SqlDataReader = comTemp.ExecuteReader()
                If objReader.Read Then
                    intTrgID = objReader(0)
                End If
                blnStatus = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If

        ' Tidy up our database connections and query objects
        comTemp.Dispose()
        conElrotra.Close()
        SoldadexGen.Dispose()

        ' Success depends only on whether a TrgID was read back, not on the row count the insert
        ' reported.
        If TrgID > 0 Then
            AddNew = True
        Else
            AddNew = False
        End If
    End Function 'AddNew

    Private Function BuildInsertSQL() as String

        ' This method returns an SQL insert statement for the current object

        Dim strSQL As String
        Dim strSQLFields As String = ""
        Dim strSQLValues As String = ""

        ' Integer and Boolean fields are never Nothing, so these tests always pass and each ID
        ' column is written, as 0 when unset. Only a Nothing trgName and the two unset dates are
        ' left out.
        If Not IsNothing(intEffectTypeID)    Then
            strSQLFields = strSQLFields & ", trgEffectTypeID "
            strSQLValues = strSQLValues & ", " & intEffectTypeID.ToString & " "
        End If
        if Not IsNothing(intEffectToID)    Then
            strSQLFields = strSQLFields & ", trgEffectToID "
            strSQLValues = strSQLValues & ", " & intEffectToID.ToString & " "
        End If
        if Not IsNothing(strName)          Then 
            strSQLFields = strSQLFields & ", trgName "
            strSQLValues = strSQLValues & ", '" & SoldadexGen.DelimiterCheck(strName) & "' "
        End If
        if Not IsNothing(blnStatus)        Then 
            strSQLFields = strSQLFields & ", trgStatus "
            ' Boolean.GetHashCode gives 1 for True and 0 for False, so trgStatus is written as a
            ' bit value.
            strSQLValues = strSQLValues & ", " & blnStatus.GetHashCode() & " "
        End If
        if Not IsNothing(intCreateID)      Then 
            strSQLFields = strSQLFields & ", trgCreateID "
            strSQLValues = strSQLValues & ", " & intCreateID & " "
        End If
        ' An unset Date equals Nothing, so an unset creation or deactivation time is left out and
        ' the table supplies that column.
        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            strSQLFields = strSQLFields & ", trgCreateTS "
            strSQLValues = strSQLValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True,True) & "' "
        End If
        if Not IsNothing(intInactiveID)    Then 
            strSQLFields = strSQLFields & ", trgInactiveID "
            strSQLValues = strSQLValues & ", " & intInactiveID & " "
        End If
        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strSQLFields = strSQLFields & ", trgInactiveTS "
            strSQLValues = strSQLValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True,True) & "' "
        End If

        ' Mid from position 3 strips the leading ", " that each clause adds. The lists are never
        ' empty because the ID columns are always present.
        strSQL = "INSERT INTO tblTriggerMaster ( " & Mid(strSQLFields, 3) & ") " & _
                 Environment.NewLine & "VALUES ( " & Mid(strSQLValues, 3) & ") "

        BuildInsertSQL = strSQL

    End Function 'BuildInsertSQL

    ''' <summary>
    ''' Returns True when at least one row changed. A database error from ExecuteNonQuery is not
    ''' caught here and reaches the caller.
    ''' </summary>
    Private Function UpdateRecord() As Boolean

        ' This method saves the record to the data store. It should build an SQL Update
        ' statement and execute the SQL

        Dim conElrotra As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase()
        Dim strSQL As String = BuildUpdateSQL()
        Dim comUpdate As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, conElrotra)
        Dim intRowsAffected As Integer = 0
        Dim blnSuccess As Boolean

        comUpdate.CommandType = System.Data.CommandType.Text
        Try
            intRowsAffected = comUpdate.ExecuteNonQuery()
        Finally
            ' Tidy up our database connections etc
            comUpdate.Dispose()
            conElrotra.Close()
            SoldadexGen.Dispose()
        End Try
        blnSuccess = False

        ' One row affected? Should have affected one row
        If intRowsAffected > 0 Then
            blnSuccess = True
        End If

        UpdateRecord = blnSuccess

    End Function 'UpdateRecord

    Private Function BuildUpdateSQL() as String

        ' This method returns an SQL update statement for the current object

        Dim strSQL As String = "UPDATE tblTriggerMaster "
        Dim strFieldValues As String = ""

        ' None of these fields can hold DBNull, so every test passes and all eight columns are
        ' set. An unset creation time is sent as Date's default value; an unset deactivation
        ' time is sent as NULL.
        if Not IsDBNull(intEffectTypeID)    Then
            if trim(strFieldValues) <> "" then
                strFieldValues = strFieldValues & ","
            End If
            strFieldValues = strFieldValues & "trgEffectTypeID = " & intEffectTypeID.ToString & " "
        End If
        if Not IsDBNull(intEffectToID)    Then
            if trim(strFieldValues) <> "" then
                strFieldValues = strFieldValues & ","
            End If
            strFieldValues = strFieldValues & "trgEffectToID = " & intEffectToID.ToString & " "
        End If
        if Not IsDBNull(strName)          Then
            if trim(strFieldValues) <> "" then
                strFieldValues = strFieldValues & ","
            End If
            strFieldValues = strFieldValues & "trgName = '" & SoldadexGen.DelimiterCheck(strName) & "' "
        End If
        if Not IsDBNull(blnStatus)        Then
            if trim(strFieldValues) <> "" then
                strFieldValues = strFieldValues & ","
            End If
            strFieldValues = strFieldValues & "trgStatus = " & blnStatus.GetHashCode() & " "
        End If
        if Not IsDBNull(intCreateID)      Then
            if trim(strFieldValues) <> "" then
                strFieldValues = strFieldValues & ","
            End If
            strFieldValues = strFieldValues & "trgCreateID = " & intCreateID & " "
        End If
        if Not IsDBNull(dttCreateTS)        Then
            if trim(strFieldValues) <> "" then
                strFieldValues = strFieldValues & ","
            End If
            strFieldValues = strFieldValues & "trgCreateTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True,True) & "' "
        End If
        if Not IsDBNull(intInactiveID)    Then
            if trim(strFieldValues) <> "" then
                strFieldValues = strFieldValues & ","
            End If
            strFieldValues = strFieldValues & "trgInactiveID = " & intInactiveID & " "
        End If
        if Not IsDBNull(dttInactiveTS)        Then
            if trim(strFieldValues) <> "" then
                strFieldValues = strFieldValues & ","
            End If
            If dttInactiveTS = Nothing Then
                strFieldValues = strFieldValues & "trgInactiveTS = NULL "
            Else
                strFieldValues = strFieldValues & "trgInactiveTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True,True) & "' "
            End If
        End If

        If Trim(strFieldValues) <> "" Then
            strSQL = strSQL & "SET " & strFieldValues & " "
        End If

        ' The update is keyed only on intTrgID. Save calls this only for a TrgID above 0.
        strSQL = strSQL & "WHERE TrgID = " & intTrgID.ToString

        BuildUpdateSQL = strSQL 

    End Function 'BuildUpdateSQL

End Class
