Imports System.Data.SqlClient

''' <summary>
''' Holds one tblPackageMaster row. Load it with the ID constructor, change the properties, then
''' call Save. Only failures during an insert are collected in Errors.
''' </summary>
Public Class SoldadexPackageMaster
    Dim SoldadexGen As New ElrotraGeneral
    ''' <summary>
    ''' Stays Nothing until AddToErrors records the first message.
    ''' </summary>
    Dim strErrors() As String

    Dim intPkgID As Int32
    Dim strName As String
    Dim blnStatus As Boolean

    Dim intCreateID As Int32
    Dim dttCreateTS As Date
    Dim intInactiveID As Int32
    Dim dttInactiveTS As Date
    Dim intBusinessID As Int32

#Region " Public Variables "

    ''' <summary>
    ''' Zero means the record is not in the database yet, which makes Save insert. Only the load and
    ''' the insert set this value.
    ''' </summary>
    Public ReadOnly Property pkgID() As Int32
        Get
            Return intPkgID
        End Get
    End Property

    Public Property Name() As String
        Get
            Return strName
        End Get
        Set(ByVal Value As String)
            strName = Value
        End Set
    End Property

    Public Property Status() As Boolean
        Get
            Return blnStatus
        End Get
        Set(ByVal Value As Boolean)
            blnStatus = Value
        End Set
    End Property

    Public Property CreateID() As Int32
        Get
            Return intCreateID
        End Get
        Set(ByVal Value As Int32)
            intCreateID = Value
        End Set
    End Property

    Public Property CreateTS() As Date
        Get
            Return dttCreateTS
        End Get
        Set(ByVal Value As Date)
            dttCreateTS = Value
        End Set
    End Property

    Public Property InactiveID() As Int32
        Get
            Return intInactiveID
        End Get
        Set(ByVal Value As Int32)
            intInactiveID = Value
        End Set
    End Property

    Public Property InactiveTS() As Date
        Get
            Return dttInactiveTS
        End Get
        Set(ByVal Value As Date)
            dttInactiveTS = Value
        End Set
    End Property

    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property

    ''' <summary>
    ''' Each message is followed by a line break, so two messages give two lines. Errors is Nothing
    ''' until an error has been recorded.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strMessage As String = "" 'If there is an error, you can return the details as a string (plus line break) or if you prefer, as an array of errors
            For Each stritem As String In If(Errors, New String() {})
                strMessage += stritem & Environment.NewLine
            Next
            Return strMessage
        End Get
    End Property

    Public Property BusinessID() As Int32
        Get
            Return intBusinessID
        End Get
        Set(ByVal Value As Int32)
            intBusinessID = Value
        End Set
    End Property
#End Region

#Region " New Object "

    'New object 
    Public Sub New()
        InitialiseObject()
    End Sub

    ''' <summary>
    ''' If the row is missing, pkgID is reset to 0 and a later Save inserts. If the connection does
    ''' not open, pkgID keeps the value passed in and the other fields keep their defaults, so a
    ''' later Save updates that ID with those defaults.
    ''' </summary>
    Public Sub New(ByVal PackageID As Int32)
        InitialiseObject()

        intPkgID = PackageID

        LoadByPackageID()
    End Sub

    Public Function Save() As Boolean
        ' Zero or negative IDs insert. Any positive ID is treated as an existing row.
        If pkgID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If
    End Function

    ''' <summary>
    ''' Assigning Nothing sets the integer fields to 0 and the dates to the default Date. Status
    ''' starts True, so a new package is active unless it is set otherwise.
    ''' </summary>
    Private Sub InitialiseObject()
        intPkgID = Nothing
        strName = Nothing
        blnStatus = True

        intCreateID = Nothing
        dttCreateTS = Nothing
        intInactiveID = Nothing
        dttInactiveTS = Nothing
        intBusinessID = Nothing
    End Sub
#End Region

#Region " DB Functions "

    Private Sub LoadByPackageID()
        'This function is used to retrieve and populate the object 

        'Set up the database call
        Dim sqlCommand As SqlCommand
        Dim sqlConnection As SqlConnection
        Dim sqlDataReader As SqlDataReader

        'Connect to the database
        sqlConnection = SoldadexGen.ConnectToDatabase

        ' Without an open connection the object keeps its initialised values.
        If sqlConnection.State <> ConnectionState.Open Then
            Exit Sub
        End If

        ' NOLOCK reads without taking shared locks, so uncommitted rows may be seen.
        Dim strSQL As String = "SELECT * FROM tblPackageMaster (NOLOCK) WHERE pkgID = " & pkgID.ToString

        'Get the Record from the database 
        sqlCommand = New SqlCommand(strSQL, sqlConnection)
        sqlDataReader = sqlCommand.ExecuteReader()

        If sqlDataReader.HasRows Then
            'Populate the object
            sqlDataReader.Read()

            PopulateObjectFromRecord(sqlDataReader)
        Else
            ' A missing row resets the ID, so Save will insert instead of updating a row that does
            ' not exist.
            intPkgID = Nothing
        End If

        'Close the objects 
        sqlDataReader.Close()
        sqlCommand.Dispose()
        sqlConnection.Close()
        sqlConnection.Dispose()
    End Sub

    ''' <summary>
    ''' DBNull columns are skipped and keep the field's current value. The reader must already be
    ''' positioned on a row.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlDataReader)
        'This sub will read the object from the record
        If Not IsDBNull(dr("pkgID")) Then
            intPkgID = CType(dr("pkgID"), Int32)
        End If

        If Not IsDBNull(dr("pkgName")) Then
            strName = CType(dr("pkgName"), String)
        End If

        If Not IsDBNull(dr("pkgStatus")) Then
            blnStatus = CType(dr("pkgStatus"), Boolean)
        End If

        If Not IsDBNull(dr("pkgCreateID")) Then
            intCreateID = CType(dr("pkgCreateID"), Int32)
        End If

        If Not IsDBNull(dr("pkgCreateTS")) Then
            dttCreateTS = CType(dr("pkgCreateTS"), Date)
        End If

        If Not IsDBNull(dr("pkgInactiveID")) Then
            intInactiveID = CType(dr("pkgInactiveID"), Int32)
        End If

        If Not IsDBNull(dr("pkgInactiveTS")) Then
            dttInactiveTS = CType(dr("pkgInactiveTS"), Date)
        End If

        If Not IsDBNull(dr("pkgBusinessID")) Then
            intBusinessID = CType(dr("pkgBusinessID"), Int32)
        End If
    End Sub

    Private Sub AddToErrors(ByVal ErrorMessage As String)
        'Creating an array of errors, you can add as many errors as you want 

        'This function will error add the variable to the error array
        Dim cnt As Int32

        ' UBound throws on a Nothing array. Setting -1 puts the first message at index 0.
        Try
            cnt = UBound(strErrors) 'This should throw an error if the array is empty
        Catch e As Exception
            cnt = -1
        End Try

        ' Grows the array by one and keeps earlier entries. With 2 messages UBound is 1, so the
        ' new one goes to index 2.
        ReDim Preserve strErrors(cnt + 1) 'This dims the strErrors array

        strErrors(cnt + 1) = ErrorMessage 'This set the value within the array
    End Sub

    Private Function AddNew() As Boolean
        'This function is used to insert the object into the database
        'If the object is submitted successfully, the pkgID will be loaded into the object so you can use the object without having to reload it
        Dim sqlCommand As SqlCommand
        Dim sqlConnection As SqlConnection

        'Connect to the database
        sqlConnection = SoldadexGen.ConnectToDatabase

        Dim strSQl As String = BuildInsertSQL()

        'By default the function will return false
        AddNew = False

        Dim intRowsAffected As Integer = 0
        ' A failed insert is recorded in Errors and leaves intRowsAffected at 0, so no ID is read
        ' back.
        Try
            sqlCommand = New SqlCommand(strSQl, sqlConnection)
            sqlCommand.CommandType = CommandType.Text
            ' The parameter is added under the same condition that puts @pkgName into the insert
            ' text, so the two always match.
            If Not IsNothing(strName) Then sqlCommand.Parameters.AddWithValue("@pkgName", strName)

            intRowsAffected = sqlCommand.ExecuteNonQuery
        Catch e As Exception
            'Error adding to the database
            AddToErrors(e.Message)
        End Try

        If intRowsAffected > 0 Then
            'The record was submitted successfully, now it needs to be retrieved and populated back into the object to confirm all details.
            Try
                ' The new ID is read back as the identity made by the insert above on this connection.
                strSQl = "SELECT CAST(@@IDENTITY AS int)"

                sqlCommand = New SqlCommand(strSQl, sqlConnection)
                Dim sqlDataReader As SqlDataReader = sqlCommand.ExecuteReader()

                If sqlDataReader.Read Then
                    intPkgID = sqlDataReader.Item(0) 'Only the pkgID needs to be populated back into the object.
                End If

                AddNew = True
            Catch e As Exception
                'Error adding to the database
                AddToErrors(e.Message)
            End Try
        End If

        'Close or dispose all object 
        sqlCommand.Dispose()
        sqlConnection.Close()

        SoldadexGen.Dispose()

        'For good measure, if the pkgID loaded, the object was added successfully
        If pkgID > 0 Then
            AddNew = True
        Else
            AddNew = False
        End If
    End Function

    Private Function BuildInsertSQL() As String
        'This function builds up the insert SQL 
        Dim strFields, strValues As String
        Dim strSQL As String

        If Not IsNothing(strName) Then
            strFields &= ", pkgName "
            strValues &= ", @pkgName "
        End If

        ' IsNothing on a value type is always False, so status, create ID, inactive ID and
        ' business ID are always written, zero included.
        If Not IsNothing(blnStatus) Then
            strFields &= ", pkgStatus "
            ' Boolean.GetHashCode gives 1 for True and 0 for False, matching a bit column.
            strValues &= ", " & blnStatus.GetHashCode & " "
        End If

        If Not IsNothing(intCreateID) Then
            strFields &= ", pkgCreateID "
            strValues &= ", " & intCreateID & " "
        End If

        ' The date is compared to its default value, so an unset date leaves the column out of the
        ' insert.
        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            strFields &= ", pkgCreateTS "
            strValues &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' " 'Date field 
        End If

        If Not IsNothing(intInactiveID) Then
            strFields &= ", pkgInactiveID "
            strValues &= ", " & intInactiveID & " "
        End If

        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strFields &= ", pkgInactiveTS "
            strValues &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' " 'Date field 
        End If

        If Not IsNothing(intBusinessID) Then
            strFields &= ", pkgBusinessID "
            strValues &= ", " & intBusinessID.ToString & " "
        End If

        ' Mid from position 3 drops the leading ", ". For example, ", pkgName , pkgStatus "
        ' becomes "pkgName , pkgStatus ".
        strSQL = "INSERT INTO tblPackageMaster ( " & Mid(strFields, 3) & ") " & Environment.NewLine & "VALUES ( " & Mid(strValues, 3) & ") "

        Return strSQL
    End Function

    ''' <summary>
    ''' Nothing here is caught: a failing command throws to the caller, and Errors is not touched.
    ''' Returns True when at least one row matched pkgID.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        'This function is used to update the record in the database

        'Connect the database 
        Dim sqlConnection As SqlConnection
        Dim myCommand As SqlCommand

        sqlConnection = SoldadexGen.ConnectToDatabase 'Connect to the database

        'Build the update SQL
        Dim strSQL As String = BuildUpdateSQL()

        myCommand = New SqlCommand(strSQL, sqlConnection)
        myCommand.CommandType = CommandType.Text
        ' Uses the same condition BuildUpdateSQL uses to add "pkgName = @pkgName".
        If Not IsNothing(strName) Then myCommand.Parameters.AddWithValue("@pkgName", strName)
        Dim intRowsaffected As Int32 = myCommand.ExecuteNonQuery

        'If the rows affected are greater than 0 the update was successfull. Only 1 row should ever be updated!
        UpdateRecord = False
        If intRowsaffected > 0 Then
            UpdateRecord = True
        End If

        myCommand.Dispose()
        sqlConnection.Close()

        SoldadexGen.Dispose()
    End Function

    ''' <summary>
    ''' Every field except the name is a value type and passes its IsNothing check. The SET list
    ''' therefore always holds status, the IDs and both dates; only pkgName can be left out.
    ''' </summary>
    Private Function BuildUpdateSQL() As String
        'This function builds up the update SQL
        Dim strSQL, strFields As String

        'Setting up the fields you want updated 
        strSQL = "UPDATE tblPackageMaster " 'Table

        'Build the SET part of the string. You only want to populate what needs to be updated. If the field is not populated in the object it doesn't need to be updated
        strFields = ""

        If Not IsNothing(strName) Then
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkgName = @pkgName " 'String field 
        End If

        If Not IsNothing(blnStatus) Then
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkgStatus = " & blnStatus.GetHashCode & " "
        End If

        If Not IsNothing(intCreateID) Then
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkgCreateID = " & intCreateID & " " 'Number field 
        End If

        ' Unlike the insert, the date is always written here; the default Date is written as NULL.
        If Not IsNothing(dttCreateTS) Then
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkgCreateTS = " & If(dttCreateTS = Nothing, "NULL", "'" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "'") & " " 'Date field 
        End If

        If Not IsNothing(intInactiveID) Then
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkgInactiveID = " & intInactiveID & " " 'Number field 
        End If

        If Not IsNothing(dttInactiveTS) Then
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkgInactiveTS = " & If(dttInactiveTS = Nothing, "NULL", "'" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "'") & " " 'Date field 
        End If

        If Not IsNothing(intBusinessID) Then
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkgBusinessID = " & intBusinessID & " " 'Number field 
        End If

        ' Without this check, an empty list would leave no SET clause before WHERE.
        If Trim(strFields) <> "" Then strSQL &= "SET " & strFields & " "

        'Add the ID 
        strSQL &= "WHERE pkgID = " & intPkgID.ToString

        Return strSQL
    End Function

#End Region
End Class
