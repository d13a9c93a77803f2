''' <summary>
''' Holds one row of tblTransactionMaster in memory and moves it to and from SQL Server over
''' connections opened by the GeckoGeneral helper. The ID constructor loads the row, and Save picks
''' an insert when TrnID is zero or less and an update otherwise, so a loaded object updates in
''' place while a fresh one is inserted and then takes the new identity value as its TrnID. Both SQL
''' builders write numbers and dates straight into the statement text and leave the three text
''' columns as placeholders that AddTextParameters fills, so the builders and that method must use
''' the same parameter names. Insert errors are gathered into an array read through Errors and
''' ErrorsAll, while connection failures are shown in a message box.
''' </summary>
Public Class GGtblTransactionMaster

	Private GG As New GeckoGeneral
	''' <summary>
	''' Stays Nothing until AddToErrors runs, which grows it by one slot per message.
	''' </summary>
	Private strErrors As String()

	''' <summary>
	''' Zero means the object has no matching database row; Save and LoadByID both depend on that
	''' meaning.
	''' </summary>
	Private intTrnID As Integer
	Private intLoadID As Integer
    Private intBusinessID As Integer
	Private intAccountID As Integer
	Private intTypeID As GeckoGeneral.TransactionType
	Private strAccountName As String
    Private dttPaymentDate As Date
    Private dblPaymentAmount As Double
	Private strReference As String
	Private strDescription As String
    Private intArrangementID As Integer
    Private intStatus As Integer
	Private intCreateID As Integer
	Private dttCreateTS As Date
	Private intInactiveID As Integer
	Private dttInactiveTS As Date
	Private intReversedReasonID As Integer

	''' <summary>
	''' Set only by the ID constructor, by loading a record or by the identity read after an insert.
	''' </summary>
	Public ReadOnly Property TrnID() As Integer
		Get
			Return intTrnID
		End Get
	End Property


	Public Property LoadID() As Integer
		Get
			Return intLoadID
		End Get
		Set(ByVal value As Integer)
			intLoadID = value
		End Set
	End Property

    Public Property BusinessID() As Integer
        Get
            Return intBusinessID
        End Get
        Set(ByVal value As Integer)
            intBusinessID = value
        End Set
    End Property

	Public Property TypeID() As GeckoGeneral.TransactionType
		Get
			Return intTypeID
		End Get
        Set(ByVal value As GeckoGeneral.TransactionType)
			intTypeID = value
		End Set
	End Property

	Public Property AccountID() As Integer
		Get
			Return intAccountID
		End Get
		Set(ByVal value As Integer)
			intAccountID = value
		End Set
	End Property

	Public Property AccountName() As String
		Get
			Return strAccountName
		End Get
		Set(ByVal value As String)
			strAccountName = value
		End Set
	End Property

	Public Property PaymentDate() As Date
		Get
       		Return dttPaymentDate
    	End Get
		Set(ByVal value As Date)
        	dttPaymentDate = value
		End Set
	End Property

    Public Property PaymentAmount() As Double
        Get
            Return dblPaymentAmount
        End Get
        Set(ByVal value As Double)
            dblPaymentAmount = value
        End Set
    End Property

	Public Property Reference() As String
		Get
			Return strReference
		End Get
		Set(ByVal value As String)
			strReference = value
		End Set
	End Property

	Public Property Description() As String
		Get
			Return strDescription
		End Get
		Set(ByVal value As String)
			strDescription = value
		End Set
	End Property

	Public Property ArrangementID() As Integer
		Get
			Return intArrangementID
		End Get
		Set(ByVal value As Integer)
            intArrangementID = value
		End Set
	End Property

	Public Property Status() As Integer
        Get
            Return intStatus
        End Get
        Set(ByVal value As Integer)
            intStatus = value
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

	Public Property ReversedReasonID() As Integer
		Get
			Return intReversedReasonID
		End Get
		Set(ByVal value As Integer)
			intReversedReasonID = value
		End Set
	End Property

	Public ReadOnly Property Errors() As String()
		Get
			Return strErrors
		End Get
	End Property

	Public ReadOnly Property ErrorsAll() As String
		Get
			Dim s As String = ""
			' With no errors the result is an empty string; otherwise each message is followed by
			' a newline, so messages "a" and "b" give "a", newline, "b", newline.
			For Each err As String In If(Errors, New String() {})
				s &= err & Environment.NewLine
			Next
			Return s
		End Get
	End Property

	Public Sub New()
		InitialiseObject()
	End Sub

	''' <summary>
	''' If no row has this ID, LoadByID resets TrnID to 0, so a later Save inserts a new row instead
	''' of updating.
	''' </summary>
	Public Sub New(ByVal TransactionID As Integer)
		InitialiseObject()

		intTrnID = TransactionID

		LoadByID()
	End Sub

	Public Function Save() As Boolean
        ' Zero or negative IDs mean the row is not yet stored.
        If intTrnID <= 0 Then
			Return AddNew()
		Else
			Return UpdateRecord()
		End If
	End Function

	''' <summary>
	''' Fields not listed here, such as intLoadID, intTypeID, intInactiveID and dttInactiveTS, keep
	''' their language defaults of 0 or Nothing.
	''' </summary>
	Private Sub InitialiseObject()
		intTrnID = 0
        intBusinessID = 0
		intAccountID = 0
		strAccountName = Nothing
		dttPaymentDate = Nothing
		dblPaymentAmount = 0
		strReference = Nothing
		strDescription = Nothing
		intArrangementID = 0
		intStatus = 0
		intCreateID = 0
		dttCreateTS = Nothing
		intReversedReasonID = 0
	End Sub

	Private Sub LoadByID()
		Dim DBCmd As SqlClient.SqlCommand
		Dim DBConn As SqlClient.SqlConnection
		Dim DBReader As SqlClient.SqlDataReader

		If GG.ConnectToDatabase(DBConn, "") = False Then
			MsgBox(GG.ErrorsAll)
			Exit Sub
		End If

		' The query runs only on an open connection.
		If DBConn.State <> ConnectionState.Open Then Exit Sub

		' TrnID is an Integer, so the concatenated text is only digits. The NOLOCK hint lets the
		' read proceed without waiting on locks held by other sessions.
		Dim strSQLSearch As String = "SELECT * FROM tblTransactionMaster (NOLOCK) WHERE trnID = " & TrnID

		DBCmd = New SqlClient.SqlCommand(strSQLSearch, DBConn)
		' The Finally disposes the command and connection even when the query throws, and the
		' exception still reaches the caller.
		Try
		DBReader = DBCmd.ExecuteReader()


		If DBReader.HasRows Then
			' Only the first returned row is used.
			DBReader.Read()

			PopulateObjectFromRecord(DBReader)
		Else
			intTrnID = 0
		End If

		DBReader.Close()
		Finally
		DBCmd.Dispose()
		DBConn.Close()
		DBConn.Dispose()
		End Try
	End Sub

	''' <summary>
	''' A column is copied only when it is not DBNull, so a null column leaves the field at its
	''' earlier value. Each value goes through Visual Basic's implicit conversion from Object, which
	''' also turns the stored type number into the enum.
	''' </summary>
	Private Sub PopulateObjectFromRecord(ByVal dr As SqlClient.SqlDataReader)
		If IsDBNull(dr("trnID")) = False Then
			intTrnID = dr("trnID")
		End If
		If IsDBNull(dr("trnLoadID")) = False Then
			intLoadID = dr("trnLoadID")
		End If
        If IsDBNull(dr("trnBusinessID")) = False Then
			intBusinessID = dr("trnBusinessID")
		End If
        If IsDBNull(dr("trnTypeID")) = False Then
            intTypeID = dr("trnTypeID")
        End If
		If IsDBNull(dr("trnAccountID")) = False Then
			intAccountID = dr("trnAccountID")
		End If
		If IsDBNull(dr("trnAccountName")) = False Then
			strAccountName = dr("trnAccountName")
		End If
		If IsDBNull(dr("trnPaymentDate")) = False Then
			dttPaymentDate = dr("trnPaymentDate")
		End If
		If IsDBNull(dr("trnPaymentAmount")) = False Then
			dblPaymentAmount = dr("trnPaymentAmount")
		End If
		If IsDBNull(dr("trnReference")) = False Then
			strReference = dr("trnReference")
		End If
		If IsDBNull(dr("trnDescription")) = False Then
			strDescription = dr("trnDescription")
		End If
		If IsDBNull(dr("trnArrangementID")) = False Then
			intArrangementID = dr("trnArrangementID")
		End If
		If IsDBNull(dr("trnStatus")) = False Then
            intStatus = dr("trnStatus")
		End If
		If IsDBNull(dr("trnCreateID")) = False Then
			intCreateID = dr("trnCreateID")
		End If
		If IsDBNull(dr("trnCreateTS")) = False Then
			dttCreateTS = dr("trnCreateTS")
		End If
		If IsDBNull(dr("trnInactiveID")) = False Then
			intInactiveID = dr("trnInactiveID")
		End If
		If IsDBNull(dr("trnInactiveTS")) = False Then
			dttInactiveTS = dr("trnInactiveTS")
		End If
		If IsDBNull(dr("trnReversedReasonID")) = False Then
			intReversedReasonID = dr("trnReversedReasonID")
		End If
	End Sub

	''' <summary>
	''' UBound throws on the Nothing array, and the catch turns that into -1 so the first message
	''' lands at index 0. With two stored messages UB is 1, the array grows to three slots and the
	''' new message goes to index 2.
	''' </summary>
	Private Sub AddToErrors(ByVal ErrorMessage As String)
		Dim UB As Integer

		Try
			UB = UBound(strErrors)
		Catch ex As Exception
			UB = -1
		End Try

		ReDim Preserve strErrors(UB + 1)
		strErrors(UB + 1) = ErrorMessage

	End Sub

	''' <summary>
	''' A Nothing string is sent as an empty string. The insert uses these placeholders only for
	''' non-Nothing fields, while the update always names all three, so there a Nothing field stores
	''' an empty string.
	''' </summary>
	Private Sub AddTextParameters(ByVal cmd As SqlClient.SqlCommand)
		cmd.Parameters.AddWithValue("@trnAccountName", If(strAccountName, ""))
		cmd.Parameters.AddWithValue("@trnReference", If(strReference, ""))
		cmd.Parameters.AddWithValue("@trnDescription", If(strDescription, ""))
	End Sub

	''' <summary>
	''' The result is decided at the end by whether TrnID is above zero, not by the row count alone.
	''' An insert that succeeds but whose identity read fails leaves TrnID at zero or below and
	''' returns False.
	''' </summary>
	Private Function AddNew() As Boolean
		Dim DBCmd As SqlClient.SqlCommand
		Dim DBConn As SqlClient.SqlConnection

		If GG.ConnectToDatabase(DBConn, "") = False Then
			MsgBox(GG.ErrorsAll)
			Return False
		End If

		Dim strSQLInsert As String = BuildInsertSQL()
		Dim ans As Boolean = False
		Dim reccount As Integer = 0

		Try
			DBCmd = New SqlClient.SqlCommand(strSQLInsert, DBConn)
			DBCmd.CommandType = CommandType.Text
			AddTextParameters(DBCmd)
			' If the insert throws, reccount stays 0 and the identity step below is skipped.
			reccount = DBCmd.ExecuteNonQuery()

		Catch ex As Exception
			AddToErrors(ex.Message)
		End Try

		' The new row's number is read back as the last identity value made on this connection.
		If reccount > 0 Then
			Try
				strSQLInsert = "SELECT CAST(@@IDENTITY AS int)"

				DBCmd = New SqlClient.SqlCommand(strSQLInsert, DBConn)

				Dim reader As SqlClient.SqlDataReader = DBCmd.ExecuteReader()
				If reader.Read Then
					' Item(0) is converted to Integer, and TrnID is set only when a row comes
					' back.
					intTrnID = reader.Item(0)
				End If

				ans = True

			Catch ex As Exception
				AddToErrors(ex.Message)

			End Try
		End If

		DBCmd.Dispose()
		DBConn.Close()

		GG.Dispose()

		If Me.TrnID > 0 Then
			ans = True
		Else
			ans = False
		End If

		Return ans
	End Function

	''' <summary>
	''' Each included column appends ", name" to SQL1 and ", value" to SQL2 at the same step, so
	''' both lists stay in the same order. IsNothing on a value-type field is always False, so
	''' numeric columns are dropped only by their explicit zero or default-date tests. For example,
	''' LoadID 5, amount 12.5 and all else default yields trnLoadID, trnTypeID, trnPaymentAmount,
	''' trnArrangementID, trnStatus, trnCreateID, trnInactiveID and trnReversedReasonID, with values
	''' 5, the type's numeric value, 12.5 and then five zeros.
	''' </summary>
	Private Function BuildInsertSQL() As String
		Dim SQL As String
		Dim SQL1 As String = ""
		Dim SQL2 As String = ""

		SQL1 &= ", trnLoadID"
		SQL2 &= ", " & intLoadID.ToString & " "

		' Only the zero test matters here, so a BusinessID of 0 is left out of the column list.
		If IsNothing(intBusinessID) = False And intBusinessID <> 0 Then
			SQL1 &= ", trnBusinessID"
			SQL2 &= ", " & intBusinessID.ToString & " "
        End If

        If IsNothing(intTypeID) = False Then
            SQL1 &= ", trnTypeID"
            SQL2 &= ", " & CType(intTypeID, Integer).ToString & " "
        End If

		If IsNothing(intAccountID) = False And intAccountID <> 0 Then
			SQL1 &= ", trnAccountID"
			SQL2 &= ", " & intAccountID.ToString & " "
		End If

		If IsNothing(strAccountName) = False Then
			SQL1 &= ", trnAccountName "
			SQL2 &= ", @trnAccountName "
		End If

        ' Comparing with Nothing tests for the Date default, so an unset payment date is left out.
        If IsNothing(dttPaymentDate) = False And dttPaymentDate <> Nothing Then
			SQL1 &= ", trnPaymentDate "
            SQL2 &= ", '" & GG.ConvertDateToSQLServerFormat(dttPaymentDate, True, True) & "' "
		End If

        If IsNothing(dblPaymentAmount) = False Then
			SQL1 &= ", trnPaymentAmount "
			' The invariant culture writes a dot as the decimal separator whatever the machine's
			' locale, so 12.5 never becomes "12,5" inside the SQL.
			SQL2 &= ", " & dblPaymentAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
		End If

		If IsNothing(strReference) = False Then
			SQL1 &= ", trnReference "
			SQL2 &= ", @trnReference "
		End If

		If IsNothing(strDescription) = False Then
			SQL1 &= ", trnDescription "
			SQL2 &= ", @trnDescription "
		End If

		If IsNothing(intArrangementID) = False Then
			SQL1 &= ", trnArrangementID "
            SQL2 &= ", " & intArrangementID.ToString & " "
		End If

		If IsNothing(intStatus) = False Then
            SQL1 &= ", trnStatus "
            SQL2 &= ", " & intStatus.ToString & " "
		End If

		If IsNothing(intCreateID) = False Then
			SQL1 &= ", trnCreateID "
			SQL2 &= ", " & intCreateID & " "
		End If

		If IsNothing(dttCreateTS) = False And dttCreateTS <> Nothing Then
			SQL1 &= ", trnCreateTS "
			SQL2 &= ", '" & GG.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
		End If

		If IsNothing(intInactiveID) = False Then
			SQL1 &= ", trnInactiveID "
			SQL2 &= ", " & intInactiveID & " "
		End If

		If IsNothing(dttInactiveTS) = False And dttInactiveTS <> Nothing Then
			SQL1 &= ", trnInactiveTS "
			SQL2 &= ", '" & GG.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
		End If

		If IsNothing(intReversedReasonID) = False Then
			SQL1 &= ", trnReversedReasonID "
			SQL2 &= ", " & intReversedReasonID.ToString & " "
		End If

		' Mid from position 3 drops the leading ", " of each list. SQL1 is never empty, because
		' trnLoadID is always added.
		SQL = "INSERT INTO tblTransactionMaster ( " & Mid(SQL1, 3) & ") " & Environment.NewLine & _
			"VALUES ( " & Mid(SQL2, 3) & ") "

		Return SQL
	End Function

	''' <summary>
	''' Returns True only when at least one row with this trnID was changed, so a row that no longer
	''' exists gives False. Exceptions reach the caller after the Finally closes the connection.
	''' </summary>
	Private Function UpdateRecord() As Boolean
		Dim DBCmd As SqlClient.SqlCommand
		Dim DBConn As SqlClient.SqlConnection

		If GG.ConnectToDatabase(DBConn, "") = False Then
			MsgBox(GG.ErrorsAll)
			Return False
		End If

		Dim strSQL As String = BuildUpdateSQL()

		DBCmd = New SqlClient.SqlCommand(strSQL, DBConn)
		Dim ans As Boolean = False
		Try
		DBCmd.CommandType = CommandType.Text
		AddTextParameters(DBCmd)
		Dim RecCount As Integer = DBCmd.ExecuteNonQuery()

		If RecCount > 0 Then
			ans = True
		End If

		Finally
		DBCmd.Dispose()
		DBConn.Close()

		GG.Dispose()
		End Try

		Return ans
	End Function

	''' <summary>
	''' IsDBNull is False for all these fields, since none of them can hold DBNull, so every column
	''' is set except the two date checks below. A comma goes before a field only when strFields
	''' already has text.
	''' </summary>
	Private Function BuildUpdateSQL() As String
		Dim SQL As String

		SQL = "UPDATE tblTransactionMaster "

		Dim strFields As String = ""

		If IsDBNull(intLoadID) = False Then
			If Trim(strFields) <> "" Then strFields &= ","
			strFields &= "trnLoadID = " & intLoadID & " "
		End If

		If IsDBNull(intBusinessID) = False Then
			If Trim(strFields) <> "" Then strFields &= ","
			strFields &= "trnBusinessID = " & intBusinessID & " "
        End If

        If IsDBNull(intTypeID) = False Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "trnTypeID = " & CType(intTypeID, Integer).ToString & " "
        End If

		If IsDBNull(intAccountID) = False Then
			If Trim(strFields) <> "" Then strFields &= ","
			strFields &= "trnAccountID = " & intAccountID & " "
		End If

		If IsDBNull(strAccountName) = False Then
			If Trim(strFields) <> "" Then strFields &= ","
			strFields &= "trnAccountName = @trnAccountName "
		End If

		If IsDBNull(dttPaymentDate) = False Then
			If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "trnPaymentDate = '" & GG.ConvertDateToSQLServerFormat(dttPaymentDate, True, True) & "' "
		End If

        If IsDBNull(dblPaymentAmount) = False Then
			If Trim(strFields) <> "" Then strFields &= ","
			strFields &= "trnPaymentAmount = " & dblPaymentAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
		End If

		If IsDBNull(strReference) = False Then
			If Trim(strFields) <> "" Then strFields &= ","
			strFields &= "trnReference = @trnReference "
		End If

		If IsDBNull(strDescription) = False Then
			If Trim(strFields) <> "" Then strFields &= ","
			strFields &= "trnDescription  = @trnDescription "
		End If

		If IsDBNull(intArrangementID) = False Then
			If Trim(strFields) <> "" Then strFields &= ","
			strFields &= "trnArrangementID = " & intArrangementID & " "
		End If

		If IsDBNull(intStatus) = False Then
			If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "trnStatus = " & intStatus & " "
		End If

		If IsDBNull(intCreateID) = False Then
			If Trim(strFields) <> "" Then strFields &= ","
			strFields &= "trnCreateID = " & intCreateID & " "
		End If

		' A default CreateTS is left out, so the stored creation time stays as it is.
		If IsDBNull(dttCreateTS) = False And dttCreateTS <> Nothing Then
			If Trim(strFields) <> "" Then strFields &= ","
			strFields &= "trnCreateTS = '" & GG.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
		End If

		If IsDBNull(intInactiveID) = False Then
			If Trim(strFields) <> "" Then strFields &= ","
			strFields &= "trnInactiveID = " & intInactiveID & " "
		End If

		If IsDBNull(dttInactiveTS) = False Then
			If Trim(strFields) <> "" Then strFields &= ","
			' A default InactiveTS is written as SQL NULL, which clears the stored value instead
			' of skipping the column.
			strFields &= "trnInactiveTS = " & If(dttInactiveTS = Nothing, "NULL ", "'" & GG.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' ")
		End If

		If IsDBNull(intReversedReasonID) = False Then
			If Trim(strFields) <> "" Then strFields &= ","
			strFields &= "trnReversedReasonID = " & intReversedReasonID & " "
		End If

		' strFields always holds at least the trnLoadID assignment at this point, so SET is always
		' added.
		If Trim(strFields) <> "" Then
			SQL &= "SET " & strFields & " "
		End If

		' Save calls this only when intTrnID is above zero, so the WHERE clause targets the loaded
		' or earlier-inserted row.
		SQL &= "WHERE trnID = " & intTrnID

		Return SQL
	End Function

End Class
