' Maps one row of tblContactDetail onto an object: the key constructor loads the row into the
' private fields, callers change it through the properties, and Save writes it back. Save sends a
' CdtID of zero or less to AddNew and any other key to UpdateRecord. Each of these builds its SQL
' from the current field values, passes only the text value as a parameter, and adds database
' failures to the Errors array. AddToContact is a separate path that inserts a fresh row from
' TypeID and Value under a given contact, without changing this object's key.
Imports System.Data.SqlClient

Public Class SoldadexContactDetail

	''' <summary>
	''' Shared by the load, insert and update paths for connections and date formatting; AddNew and
	''' UpdateRecord dispose it when they finish.
	''' </summary>
	Private SoldadexGen As New ElrotraGeneral
#Region "Variables"
	Private strErrors() As String
	''' <summary>
	''' Auto increment primary key
	''' </summary>
	Private intCdtID As Integer
	Private intContactID As Integer
	Private intTypeID As Integer
	Private strValue As String
	Private blnStatus As Boolean
	Private intCreateID As Integer
	Private dttCreateTS As Date
	Private intInactiveID As Integer
	Private dttInactiveTS As Date
#End Region

#Region "Properties"


	''' <summary>
	''' Auto increment primary key
	''' </summary>
	Public ReadOnly Property CdtID() As Integer
		Get
			Return intCdtID
		End Get
	End Property
	Public Property ContactID() As Integer
		Get
			Return intContactID
		End Get
		Set(value As Integer)
			intContactID = value
		End Set
	End Property
	Public Property TypeID() As Integer
		Get
			Return intTypeID
		End Get
		Set(value As Integer)
			intTypeID = value
		End Set
	End Property
	Public Property Value() As String
		Get
			Return strValue
		End Get
		Set(value As String)
			strValue = value
		End Set
	End Property
	Public Property Status() As Boolean
		Get
			Return blnStatus
		End Get
		Set(value As Boolean)
			blnStatus = value
		End Set
	End Property
	Public Property CreateID() As Integer
		Get
			Return intCreateID
		End Get
		Set(value As Integer)
			intCreateID = value
		End Set
	End Property
	Public Property CreateTS() As Date
		Get
			Return dttCreateTS
		End Get
		Set(value As Date)
			dttCreateTS = value
		End Set
	End Property
	Public Property InactiveID() As Integer
		Get
			Return intInactiveID
		End Get
		Set(value As Integer)
			intInactiveID = value
		End Set
	End Property
	Public Property InactiveTS() As Date
		Get
			Return dttInactiveTS
		End Get
		Set(value As Date)
			dttInactiveTS = value
		End Set
	End Property

	Public ReadOnly Property ContactDetailLine() As String
		Get
			Return "to do"
		End Get
	End Property

	''' <summary>
	''' Stays Nothing until AddToErrors records a message, so callers must check for Nothing before
	''' indexing.
	''' </summary>
	Public ReadOnly Property Errors() As String()
		Get
			Return strErrors
		End Get
	End Property
	''' <summary>
	''' Joins every message with a trailing newline, so two errors "a" and "b" give "a" &amp;
	''' NewLine &amp; "b" &amp; NewLine; with no errors it gives "".
	''' </summary>
	Public ReadOnly Property ErrorsAll() As String
		Get
			Dim strError As String = ""
			Dim strErr As String = ""
			If Errors Is Nothing Then
				Return strError
			End If
			For Each strErr In Errors
				strError &= strErr & Environment.NewLine
			Next
			Return strError
		End Get
	End Property

#End Region

#Region "Methods"
	''' <summary>
	''' Default constructor to initialise empty object
	''' </summary>
	''' <remarks></remarks>
	Public Sub New()
		InitialiseObject()
	End Sub
	''' <summary>
	''' Takes the primary key and loads the record
	''' </summary>
	''' <param name="CdtID"></param>
	''' <remarks></remarks>
	Public Sub New(ByVal CdtID As Integer)
		' InitialiseObject runs first so any column that is NULL in the loaded row keeps its
		' default instead of an earlier value.
		InitialiseObject()
		'set the primary key
		intCdtID = CdtID
		'load record
		LoadByCdtID()
	End Sub
	''' <summary>
	''' Save object to database
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function Save() As Boolean
		' A key of 0 means unsaved: the default constructor leaves it at 0, and so does a failed
		' load, so saving either one inserts a new row.
		If CdtID <= 0 Then
			Return AddNew()
		Else
			Return UpdateRecord()
		End If
	End Function

	''' <summary>
	''' Inserts with status fixed at 1 and the current time and user as creator, taking TypeID and
	''' Value from this object; ContactID is untyped and is sent as its string form.
	''' </summary>
	Public Function AddToContact(ContactID) As Boolean
		Dim blnReturn As Boolean
		Dim SoldadexGen As New ElrotraGeneral

		Dim dbConnection As SqlConnection = SoldadexGen.ConnectToDatabase

		Dim comInsert As SqlCommand
		Dim intRecordsAffected As Integer
		Dim strSQL As String

		strSQL = "INSERT INTO tblContactDetail" & " " & _
					"(cdtContactID, cdtTypeID, cdtValue, cdtStatus, cdtCreateID, cdtCreateTS)" & " " & _
					"VALUES" & " " & _
					"(@ContactID, @TypeID, @Value, 1, @CreateID, @CreateTS) "

		comInsert = New SqlCommand(strSQL, dbConnection)
		comInsert.Parameters.AddWithValue("@ContactID", ContactID.ToString)
		comInsert.Parameters.AddWithValue("@TypeID", TypeID)
		comInsert.Parameters.AddWithValue("@Value", Value.ToString)
		comInsert.Parameters.AddWithValue("@CreateID", pusrCurrent.UserID)
		comInsert.Parameters.AddWithValue("@CreateTS", Now)
		intRecordsAffected = comInsert.ExecuteNonQuery

		' Success means at least one row was inserted; the new key is not read back, so CdtID is
		' left unchanged.
		If intRecordsAffected > 0 Then
			blnReturn = True
		Else
			blnReturn = False
		End If
		comInsert.Dispose()
		SoldadexGen.Dispose()
		Return blnReturn
	End Function
	Private Sub InitialiseObject()
		intCdtID = 0
		intContactID = 0
		intTypeID = 0
		strValue = Nothing
		' New objects start active, so an insert writes cdtStatus 1 unless Status is changed
		' first.
		blnStatus = True
		intCreateID = 0
		dttCreateTS = Nothing
		intInactiveID = 0
		dttInactiveTS = Nothing
	End Sub
	Private Sub LoadByCdtID()
		Dim dbConnection As SqlConnection = SoldadexGen.ConnectToDatabase
		Dim comSearch As SqlCommand
		Dim dataReader As SqlDataReader
		Dim strSQL As String

		' only if connect was successfull then read the table
		If dbConnection.State = ConnectionState.Open Then
			'set strSQL
			strSQL = "SELECT * FROM tblContactDetail (NOLOCK) WHERE CdtID = " & CdtID
			'initialise the command object with the connection
			comSearch = New SqlCommand(strSQL, dbConnection)
			'Execute SQL and receive data in the DataReader object
			dataReader = comSearch.ExecuteReader
			' A missing row resets the key to 0 so that a later Save inserts instead of updating
			' nothing. If the connection is not open, the key given to the constructor stays set
			' and no fields are loaded.
			If dataReader.HasRows Then
				dataReader.Read()
				PopulateObjectFromRecord(dataReader)
			Else
				intCdtID = 0
			End If
			'close the recordet
			dataReader.Close()
			'destroy command
			comSearch.Dispose()
			'close the connection
			dbConnection.Close()
			'get rid of the connection
			dbConnection.Dispose()
		Else
			'connection failed - probably cannot find database
		End If

	End Sub
	''' <summary>
	''' Expects a reader already placed on a row by Read; a NULL column leaves its field at whatever
	''' value it had before.
	''' </summary>
	Private Sub PopulateObjectFromRecord(ByVal dr As SqlDataReader)
		If Not IsDBNull(dr("CdtID")) Then
			intCdtID = dr("CdtID")
		End If
		If Not IsDBNull(dr("cdtContactID")) Then
			intContactID = dr("cdtContactID")
		End If
		If Not IsDBNull(dr("cdtTypeID")) Then
			intTypeID = dr("cdtTypeID")
		End If
		If Not IsDBNull(dr("cdtValue")) Then
			strValue = dr("cdtValue")
		End If
		If Not IsDBNull(dr("cdtStatus")) Then
			blnStatus = dr("cdtStatus")
		End If
		If Not IsDBNull(dr("cdtCreateID")) Then
			intCreateID = dr("cdtCreateID")
		End If
		If Not IsDBNull(dr("cdtCreateTS")) Then
			dttCreateTS = dr("cdtCreateTS")
		End If
		If Not IsDBNull(dr("cdtInactiveID")) Then
			intInactiveID = dr("cdtInactiveID")
		End If
		If Not IsDBNull(dr("cdtInactiveTS")) Then
			dttInactiveTS = dr("cdtInactiveTS")
		End If
	End Sub
	''' <summary>
	''' UBound on an array that is still Nothing throws, so the catch starts the count at -1 and the
	''' first message lands at index 0.
	''' </summary>
	Private Sub AddToErrors(ByVal ErrorMessage As String)
		Dim intCount As Integer
		Try
			intCount = UBound(strErrors)
		Catch ex As Exception
			intCount = -1
		End Try
		ReDim Preserve strErrors(intCount + 1)
		strErrors(intCount + 1) = ErrorMessage
	End Sub
	Private Function AddNew() As Boolean
		Dim comInsert As SqlCommand
		Dim dbConnection As SqlConnection = SoldadexGen.ConnectToDatabase
		Dim strSQL As String = BuildInsertSQL()
		Dim intRecordsAffected As Integer
		Dim objNewID As Object = Nothing

		AddNew = False
		intRecordsAffected = 0

		Try
			' The INSERT returns no rows, so the first value ExecuteScalar gets back is the
			' identity created in the same scope.
			comInsert = New SqlCommand(strSQL & "; SELECT CAST(SCOPE_IDENTITY() AS int)", dbConnection)
			comInsert.CommandType = CommandType.Text
			' Only added when BuildInsertSQL also emitted @cdtValue, so the parameter and its
			' placeholder always appear together.
			If Not IsNothing(strValue) Then
				comInsert.Parameters.AddWithValue("@cdtValue", strValue)
			End If
			objNewID = comInsert.ExecuteScalar
			If Not IsNothing(objNewID) AndAlso Not IsDBNull(objNewID) Then
				intRecordsAffected = 1
			End If
		Catch ex As Exception
			AddToErrors(ex.Message)
		End Try

		' The insert batch returns the new key, which is read back and taken as the key of the
		' row just added.
		If intRecordsAffected > 0 Then
			Dim dr As SqlDataReader
			Try
				' record added successfully so retrieve the auto number (which is the primary key) that was created when the recods was added
				strSQL = "SELECT CdtID FROM tblContactDetail (NOLOCK)  WHERE CdtID = " & CInt(objNewID).ToString
				comInsert = New SqlCommand(strSQL, dbConnection)
				dr = comInsert.ExecuteReader
				If dr.Read Then
					intCdtID = dr(0)
				End If
				'everything went well so set the return value
				AddNew = True
			Catch ex As Exception
				AddToErrors(ex.Message)
			End Try
		End If

		comInsert.Dispose()
		dbConnection.Close()

		SoldadexGen.Dispose()

		' The result depends only on whether a positive key was set: when the insert fails, the
		' key stays at 0 from a new object and this returns False.
		If CdtID > 0 Then
			AddNew = True
		Else
			AddNew = False
		End If
	End Function
	Private Function BuildInsertSQL() As String
		Dim strSQL As String
		Dim strFields As String = ""
		Dim strValues As String = ""

		' IsNothing is always False for an Integer or Boolean field, so these columns are written
		' on every insert, zero values included.
		If Not IsNothing(intContactID) Then
			strFields &= ", cdtContactID "
			strValues &= ", " & intContactID.ToString & " "
		End If
		If Not IsNothing(intTypeID) Then
			strFields &= ", cdtTypeID "
			strValues &= ", " & intTypeID.ToString & " "
		End If
		If Not IsNothing(strValue) Then
			strFields &= ", cdtValue "
			strValues &= ", @cdtValue "
		End If
		If Not IsNothing(blnStatus) Then
			strFields &= ", cdtStatus "
			' Boolean.GetHashCode gives 1 for True and 0 for False, which is the bit value the
			' column takes.
			strValues &= ", " & blnStatus.GetHashCode() & " "
		End If
		If Not IsNothing(intCreateID) Then
			strFields &= ", cdtCreateID "
			strValues &= ", " & intCreateID & " "
		End If
		' A date still at its default is left out, so the database's own value or NULL applies to
		' that column.
		If Not IsNothing(dttCreateTS) And Not dttCreateTS = Nothing Then
			strFields &= ", cdtCreateTS "
			strValues &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
		End If
		If Not IsNothing(intInactiveID) Then
			strFields &= ", cdtInactiveID "
			strValues &= ", " & intInactiveID & " "
		End If
		If Not IsNothing(dttInactiveTS) And Not dttInactiveTS = Nothing Then
			strFields &= ", cdtInactiveTS "
			strValues &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
		End If

		' Each field and value starts with ", ", and Mid from position 3 removes only the first
		' one: ", cdtContactID , cdtTypeID " becomes "cdtContactID , cdtTypeID ".
		strSQL = "INSERT INTO tblContactDetail ( " & Mid(strFields, 3) & ") " & Environment.NewLine & "VALUES ( " & Mid(strValues, 3) & ") "

		Return strSQL
	End Function
	Private Function UpdateRecord() As Boolean
		Dim dbConnection As SqlConnection = SoldadexGen.ConnectToDatabase
		Dim comUpdate As SqlCommand = Nothing
		Dim strSQL As String = BuildUpdateSQL()
		Dim intRecordsAffected As Integer
		UpdateRecord = False
		Try
			comUpdate = New SqlCommand(strSQL, dbConnection)
			comUpdate.CommandType = CommandType.Text
			' BuildUpdateSQL always emits cdtValue = @cdtValue, so the parameter is always added,
			' and a Nothing value is written as an empty string.
			comUpdate.Parameters.AddWithValue("@cdtValue", If(strValue, ""))
			intRecordsAffected = comUpdate.ExecuteNonQuery()

			' Returns False when no row matches the key, for example one that was deleted after
			' loading.
			If intRecordsAffected > 0 Then
				UpdateRecord = True
			End If
		Finally
			If comUpdate IsNot Nothing Then
				comUpdate.Dispose()
			End If
			dbConnection.Close()
			SoldadexGen.Dispose()
		End Try
	End Function
	Private Function BuildUpdateSQL() As String
		Dim strSQL As String
		Dim strFields As String

		strSQL = "UPDATE tblContactDetail "
		strFields = ""
		' IsDBNull is False for any Integer, Boolean, Date or String field, including a Nothing
		' string, so every column is always written and the updated row fully mirrors the object.
		If Not IsDBNull(intContactID) Then
			' A comma goes in only once something is already in the list, which keeps the SET
			' clause free of a leading comma.
			If Trim(strFields) <> "" Then
				strFields = strFields & ","
			End If
			strFields &= "cdtContactID = " & intContactID.ToString & " "
		End If
		If Not IsDBNull(intTypeID) Then
			If Trim(strFields) <> "" Then
				strFields = strFields & ","
			End If
			strFields &= "cdtTypeID = " & SoldadexGen.DelimiterCheck(intTypeID) & " "
		End If
		If Not IsDBNull(strValue) Then
			If Trim(strFields) <> "" Then
				strFields = strFields & ","
			End If
			strFields &= "cdtValue = @cdtValue "
		End If
		If Not IsDBNull(blnStatus) Then
			If Trim(strFields) <> "" Then
				strFields = strFields & ","
			End If
			strFields &= "cdtStatus = " & blnStatus.GetHashCode() & " "
		End If
		If Not IsDBNull(intCreateID) Then
			If Trim(strFields) <> "" Then
				strFields = strFields & ","
			End If
			strFields &= "cdtCreateID = " & intCreateID & " "
		End If
		If Not IsDBNull(dttCreateTS) Then
			If Trim(strFields) <> "" Then
				strFields = strFields & ","
			End If
			' Unlike the insert, an unset date is written as an explicit NULL, which clears any
			' stored value.
			If dttCreateTS = Nothing Then
				strFields &= "cdtCreateTS = NULL "
			Else
				strFields &= "cdtCreateTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
			End If
		End If
		If Not IsDBNull(intInactiveID) Then
			If Trim(strFields) <> "" Then
				strFields = strFields & ","
			End If
			strFields &= "cdtInactiveID = " & intInactiveID & " "
		End If
		If Not IsDBNull(dttInactiveTS) Then
			If Trim(strFields) <> "" Then
				strFields = strFields & ","
			End If
			If dttInactiveTS = Nothing Then
				strFields &= "cdtInactiveTS = NULL "
			Else
				strFields &= "cdtInactiveTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
			End If
		End If

		If Trim(strFields) <> "" Then
			strSQL &= "SET " & strFields & " "
		End If

		' Targets only the row with this object's key, so the object must hold a key from a load
		' or an insert.
		strSQL &= "WHERE CdtID = " & intCdtID.ToString
		Return strSQL
	End Function

#End Region
End Class
