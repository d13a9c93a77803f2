''' <summary>
''' Holds one row of tblBankAccountMaster in memory and moves it to and from SQL Server, storing the
''' bank numbers in a scrambled letter form. The properties carry the column values. The ID
''' constructor runs InitialiseObject and then LoadByID, which decodes the three number columns as
''' it reads them. Save picks AddNew or UpdateRecord by whether BacID is set, and each builds its
''' SQL text from the fields and re-encodes the numbers. Failures are gathered by AddToErrors into
''' an array that Errors and ErrorsAll expose, and LoadCombo binds the active accounts of one
''' business and account to a ComboBox.
''' </summary>
Public Class GGtblBankAccount

    ''' <summary>
    ''' Shared helper used for every connection, data table query, name quoting and date formatting
    ''' in this class.
    ''' </summary>
    Dim GG As New Gecko.GeckoGeneral
    ReadOnly Property BacID() As Integer
        Get
            Return intBacID
        End Get
    End Property
    Property TypeID() As Integer
        Get
            Return intTypeID
        End Get
        Set(value As Integer)
            intTypeID = value
        End Set
    End Property
    Property BusinessID() As Integer
        Get
            Return intBusinessID
        End Get
        Set(value As Integer)
            intBusinessID = value
        End Set
    End Property
    Property AccountID() As Integer
        Get
            Return intAccountID
        End Get
        Set(value As Integer)
            intAccountID = value
        End Set
    End Property
    Property AccountName() As String
        Get
            Return strAccountName
        End Get
        Set(value As String)
            strAccountName = value
        End Set
    End Property
    Property Number1() As String
        Get
            Return strNumber1
        End Get
        Set(value As String)
            strNumber1 = value
        End Set
    End Property
    Property Number2() As String
        Get
            Return strNumber2
        End Get
        Set(value As String)
            strNumber2 = value
        End Set
    End Property
    Property Number3() As String
        Get
            Return strNumber3
        End Get
        Set(value As String)
            strNumber3 = value
        End Set
    End Property
    Property Status() As Integer
        Get
            Return intStatus
        End Get
        Set(value As Integer)
            intStatus = value
        End Set
    End Property
    Property CreateID() As Integer
        Get
            Return intCreateID
        End Get
        Set(value As Integer)
            intCreateID = value
        End Set
    End Property
    Property CreateTS() As DateTime
        Get
            Return dttCreateTS
        End Get
        Set(value As DateTime)
            dttCreateTS = value
        End Set
    End Property
    Property InactiveID() As Integer
        Get
            Return intInactiveID
        End Get
        Set(value As Integer)
            intInactiveID = value
        End Set
    End Property
    Property InactiveTS() As DateTime
        Get
            Return dttInactiveTS
        End Get
        Set(value As DateTime)
            dttInactiveTS = value
        End Set
    End Property
    ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property
    ''' <summary>
    ''' Joins every collected message, each followed by a newline, and gives an empty string when no
    ''' error has been recorded yet.
    ''' </summary>
    ReadOnly Property ErrorsAll() As String
        Get
            Dim ErrorMessage As String = ""
            If Not IsNothing(Errors) Then
                For Each strMessage As String In Errors
                    ErrorMessage &= strMessage & Environment.NewLine
                Next
            End If
            Return ErrorMessage
        End Get
    End Property
    ''' <summary>
    ''' Stays Nothing until the first AddToErrors call and grows by one slot per message.
    ''' </summary>
    Dim strErrors() As String
    Dim intBacID As Integer
    Dim intTypeID As Integer
    Dim intAccountID As Integer
    Dim intBusinessID As Integer
    Dim strAccountName As String
    Dim strNumber1 As String
    Dim strNumber2 As String
    Dim strNumber3 As String
    Dim intStatus As Integer
    Dim intCreateID As Integer
    Dim dttCreateTS As DateTime
    Dim intInactiveID As Integer
    Dim dttInactiveTS As DateTime

    Sub New()
        InitialiseObject()
    End Sub
    ''' <summary>
    ''' If no row matches, LoadByID sets BacID back to 0, so a later Save inserts instead of
    ''' updating. If the connection fails to open, the given ID is kept and the other fields keep
    ''' their initial values.
    ''' </summary>
    Sub New(ByVal BankAccountID As Integer)
        InitialiseObject()
        Me.intBacID = BankAccountID
        LoadByID()
    End Sub
    ''' <summary>
    ''' A business is required before anything is written. A BacID of zero or less means the object
    ''' has not been stored yet, so it is inserted; otherwise the existing row is updated.
    ''' </summary>
    Function Save() As Boolean
        If intBusinessID <= 0 Then
            AddToErrors("No Business Values has been passed to the Bank Account Class")
            Return False
        End If
        If intBacID <= 0 Then
            'Insert
            Return AddNew()
        Else
            'update
            Return UpdateRecord()
        End If
    End Function
    ''' <summary>
    ''' Builds three random letters, the first three digits mapped to letters, three more random
    ''' letters, then the remaining digits. For example, "12345" becomes three random letters,
    ''' "WUE", three random letters, "OH", which is 11 characters. Characters other than 0 to 9 add
    ''' nothing to the result, and an empty input returns an empty string.
    ''' </summary>
    Function BankAccountNumber_Encrypt(ByVal AccountNumber As String) As String
        'Purpose : Encrypt Bank account number
        Dim strNumber As String = AccountNumber
        Dim strEncrypted As String = ""
        Dim intCounter As Integer = 1
        ' The counter tracks position in the output layout, so the padding can be inserted before
        ' input characters 1 and 4.
        For Each singleCharacter As Char In strNumber.ToCharArray
            'Check if this is the beginning of Account Number or 9 and 10 digits and 3 random characters
            If intCounter = 1 Then
                strEncrypted &= ThreeRandomLetters()
                intCounter = 4
            ElseIf intCounter = 7 Then
                strEncrypted &= ThreeRandomLetters()
                intCounter = 10
            End If
            'encrypt main account number
            Select Case singleCharacter
                Case "0"
                    strEncrypted &= "X"
                Case "1"
                    strEncrypted &= "W"
                Case "2"
                    strEncrypted &= "U"
                Case "3"
                    strEncrypted &= "E"
                Case "4"
                    strEncrypted &= "O"
                Case "5"
                    strEncrypted &= "H"
                Case "6"
                    strEncrypted &= "F"
                Case "7"
                    strEncrypted &= "V"
                Case "8"
                    strEncrypted &= "Q"
                Case "9"
                    strEncrypted &= "N"
            End Select
            intCounter += 1
        Next
        Return strEncrypted
    End Function
    ''' <summary>
    ''' Reverses BankAccountNumber_Encrypt by skipping output positions 1 to 3 and 7 to 9, which
    ''' hold the padding, and mapping every other letter back to its digit. The padding letters
    ''' share none with the digit map, so any stray padding letter would be dropped rather than
    ''' turned into a digit.
    ''' </summary>
    Function BankAccountNumber_Decrypt(ByVal EncryptedString As String) As String
        'Purpose : Decrypt Bank account number'
        Dim strNumber As String = EncryptedString

        Dim strDecrypted As String = ""
        Dim intCounter As Integer = 1
        For Each singleCharacter As Char In strNumber.ToCharArray
            ' Positions 1 to 3 hold the first group of random letters and are skipped without
            ' decoding.
            If intCounter = 1 Or intCounter = 2 Or intCounter = 3 Then
                intCounter += 1
            ElseIf intCounter = 7 Or intCounter = 8 Or intCounter = 9 Then
                intCounter += 1
            Else
                Select Case singleCharacter
                    Case "X"
                        strDecrypted &= "0"
                    Case "W"
                        strDecrypted &= "1"
                    Case "U"
                        strDecrypted &= "2"
                    Case "E"
                        strDecrypted &= "3"
                    Case "O"
                        strDecrypted &= "4"
                    Case "H"
                        strDecrypted &= "5"
                    Case "F"
                        strDecrypted &= "6"
                    Case "V"
                        strDecrypted &= "7"
                    Case "Q"
                        strDecrypted &= "8"
                    Case "N"
                        strDecrypted &= "9"
                End Select
                intCounter += 1
            End If

        Next
        Return strDecrypted
    End Function
    ''' <summary>
    ''' The combo is emptied first, so on failure it is left blank and the exception message is
    ''' added to Errors. The result is True whenever no exception occurs.
    ''' </summary>
    Function LoadCombo(ByRef cbo As ComboBox, ByVal BusinessID As Integer, ByVal AccountID As Integer) As Boolean
        Dim tblBankAccount As DataTable
        Dim strSQL As String
        Dim blnResult As Boolean = False

        cbo.DataSource = Nothing
        cbo.Items.Clear()

        Try
            ' The join to tblGeneralLookup supplies gluValue, the account type text shown in front
            ' of each number. Only rows with bacStatus = 1 are listed, ordered by type and then by
            ' ID.
            strSQL = "SELECT * FROM tblBankAccountMaster" & _
                        " JOIN tblGeneralLookup On bacTypeID = gluIndex And gluCode = 'BankAccountType'" & _
                        " WHERE bacBusinessID = " & BusinessID.ToString & _
                        " AND bacAccountID = " & AccountID.ToString & _
                        " AND bacStatus = 1" & _
                        " ORDER BY bacTypeID ," & _
                        " bacID "

            blnResult = GG.GetDataTable(strSQL, tblBankAccount)
            'Decrypt Number2 before loading info in combo 
            Dim row As DataRow
            ' Rewrites bacNumber2 in the in-memory table only, for example to "type - 12345", so
            ' the combo displays readable text while bacID stays the selected value.
            For Each row In tblBankAccount.Rows
                row("bacNumber2") = row("gluValue") & " - " & BankAccountNumber_Decrypt(row("bacNumber2"))
            Next
            cbo.DisplayMember = "bacNumber2"
            cbo.ValueMember = "bacID"
            ' Assigned after DisplayMember and ValueMember, so the binding uses those columns.
            cbo.DataSource = tblBankAccount

            blnResult = True
        Catch ex As Exception
            AddToErrors(ex.Message)
            blnResult = False
        End Try
        Return blnResult
    End Function
    ''' <summary>
    ''' For the Integer fields, Nothing means 0. For dttCreateTS it means the default DateTime,
    ''' which the SQL builders compare against #12:00:00 AM# to detect an unset date.
    ''' </summary>
    Private Sub InitialiseObject()
        intBacID = 0
        intBusinessID = 0
        intAccountID = 0
        strAccountName = Nothing
        strNumber1 = Nothing
        strNumber2 = Nothing
        strNumber3 = Nothing
        intStatus = Nothing
        intCreateID = Nothing
        dttCreateTS = Nothing
    End Sub
    ''' <summary>
    ''' Reads one row by bacID into the fields. The connection is closed in Finally whether or not
    ''' the read succeeds.
    ''' </summary>
    Private Sub LoadByID()
        ' Connect to the Database
        Dim cnnDb As New SqlClient.SqlConnection
        ' Initialise the Database Connection
        GG.ConnectToDatabase(cnnDb, "")
        ' When no connection can be opened, the method returns without loading or reporting
        ' anything.
        If cnnDb.State <> ConnectionState.Open Then
            Exit Sub
        End If
        ' The NOLOCK hint lets this read proceed without waiting on locks held by other writers of
        ' the table.
        Dim strSQL As String = "SELECT * FROM tblBankAccountMaster (NOLOCK)" & _
            " WHERE bacID = " & Me.BacID
        Dim MyCmd As New SqlClient.SqlCommand(strSQL, cnnDb)
        Try
            Dim dbReader As SqlClient.SqlDataReader = MyCmd.ExecuteReader
            If dbReader.HasRows Then
                dbReader.Read()
                PopulateObjectFromRecord(dbReader)
            Else
                Me.intBacID = 0
            End If
            dbReader.Close()
            MyCmd.Dispose()
        Finally
            cnnDb.Close()
            cnnDb.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Each column is copied only when it is not DBNull, so a null column leaves the field at its
    ''' initial value. The number columns are decoded here, so the properties always hold plain
    ''' digits.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlClient.SqlDataReader)
        If Not IsDBNull(dr("bacID")) Then Me.intBacID = dr("bacID")
        If Not IsDBNull(dr("bacTypeID")) Then Me.intTypeID = dr("bacTypeID")
        If Not IsDBNull(dr("bacBusinessID")) Then Me.intBusinessID = dr("bacBusinessID")
        If Not IsDBNull(dr("bacAccountID")) Then Me.intAccountID = dr("bacAccountID")
        If Not IsDBNull(dr("bacAccountName")) Then Me.strAccountName = dr("bacAccountName")
        If Not IsDBNull(dr("bacNumber1")) Then Me.strNumber1 = BankAccountNumber_Decrypt(dr("bacNumber1"))
        If Not IsDBNull(dr("bacNumber2")) Then Me.strNumber2 = BankAccountNumber_Decrypt(dr("bacNumber2"))
        If Not IsDBNull(dr("bacNumber3")) Then Me.strNumber3 = BankAccountNumber_Decrypt(dr("bacNumber3"))
        If Not IsDBNull(dr("bacStatus")) Then Me.intStatus = dr("bacStatus")
        If Not IsDBNull(dr("bacCreateID")) Then Me.intCreateID = dr("bacCreateID")
        If Not IsDBNull(dr("bacCreateTS")) Then Me.dttCreateTS = dr("bacCreateTS")
        If Not IsDBNull(dr("bacInactiveID")) Then Me.intInactiveID = dr("bacInactiveID")
        If Not IsDBNull(dr("bacInactiveTS")) Then Me.dttInactiveTS = dr("bacInactiveTS")

    End Sub
    ''' <summary>
    ''' Before the first error the array is Nothing and UBound throws; the Catch turns that into -1,
    ''' so the first message lands at index 0.
    ''' </summary>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        ' Add the Latest Error Message to the Collection of Error Messages
        Dim intCounter As Integer
        Try
            intCounter = UBound(strErrors)
        Catch ex As Exception
            intCounter = -1
        End Try
        ' ReDim Preserve keeps earlier messages while adding exactly one new slot at the end.
        ReDim Preserve strErrors(intCounter + 1)
        strErrors(intCounter + 1) = ErrorMessage
    End Sub
    ''' <summary>
    ''' Runs the insert and then reads back the new identity on the same connection. The final
    ''' result depends only on whether BacID ended up greater than 0, and failures are added to
    ''' Errors rather than thrown.
    ''' </summary>
    Private Function AddNew() As Boolean
        ' Connect to the Database
        Dim cnnDB As New SqlClient.SqlConnection
        ' Initialise the Database Connection
        GG.ConnectToDatabase(cnnDB, "")
        ' Build and execute Insert SQL
        Dim strSQL As String = Me.BuildInsertSQL
        AddNew = False

        Dim intNumRows As Integer = 0
        Dim newCmd As SqlClient.SqlCommand
        Try
            newCmd = New SqlClient.SqlCommand(strSQL, cnnDB)
            newCmd.CommandType = CommandType.Text
            intNumRows = newCmd.ExecuteNonQuery
        Catch ex As SqlClient.SqlException
            Me.AddToErrors(ex.Message)
        Catch ex As Exception
            Me.AddToErrors(ex.Message)
        End Try
        ' The identity is queried only if the insert reported a row, so a failed insert leaves
        ' BacID at 0 and the result False.
        If intNumRows > 0 Then
            Try
                ' Get the Identity Value from the RECENTLY INSERTED RECORD in the database
                strSQL = "SELECT CAST(@@IDENTITY AS INT)"

                newCmd = New SqlClient.SqlCommand(strSQL, cnnDB)
                Dim dbReader As SqlClient.SqlDataReader = newCmd.ExecuteReader
                If dbReader.Read Then
                    Me.intBacID = dbReader(0)
                End If
                AddNew = True
            Catch ex As SqlClient.SqlException
                Me.AddToErrors(ex.Message)
            Catch ex As Exception
                Me.AddToErrors(ex.Message)
            End Try
        End If
        ' Close the Database Connection
        newCmd.Dispose()
        cnnDB.Close()
        GG.Dispose()
        ' This check overrides the earlier AddNew assignments.
        If Me.BacID > 0 Then
            AddNew = True
        Else
            AddNew = False
        End If
    End Function
    ''' <summary>
    ''' Each present value is appended with a leading ", ", and Mid(..., 3) removes the first one.
    ''' Integer fields are always included because IsNothing is False for a value type. String
    ''' fields are included only when not Nothing, and dates only when not the default value.
    ''' </summary>
    Private Function BuildInsertSQL() As String

        Dim strSQLColumns As String = ""
        Dim strSQLValues As String = ""
        Dim strSQLInsert As String

        If Not IsNothing(intTypeID) Then
            strSQLColumns &= ", bacTypeID"
            strSQLValues &= ", " & intTypeID.ToString & " "
        End If
        If Not IsNothing(intBusinessID) Then
            strSQLColumns &= ", bacBusinessID"
            strSQLValues &= ", " & intBusinessID.ToString & " "
        End If
        If Not IsNothing(intAccountID) Then
            strSQLColumns &= ", bacAccountID"
            strSQLValues &= ", " & intAccountID.ToString & " "
        End If
        If Not IsNothing(strAccountName) Then
            strSQLColumns &= ", bacAccountName"
            strSQLValues &= ", '" & GG.DelimiterCheck(strAccountName) & "' "
        End If
        ' Plain digits held in the object are re-encoded here, so the table only ever receives the
        ' letter form.
        If Not IsNothing(strNumber1) Then
            strSQLColumns &= ", bacNumber1 "
            strSQLValues &= ", '" & BankAccountNumber_Encrypt(strNumber1) & "' "
        End If
        If Not IsNothing(strNumber2) Then
            strSQLColumns &= ", bacNumber2 "
            strSQLValues &= ", '" & BankAccountNumber_Encrypt(strNumber2) & "' "
        End If
        If Not IsNothing(strNumber3) Then
            strSQLColumns &= ", bacNumber3 "
            strSQLValues &= ", '" & BankAccountNumber_Encrypt(strNumber3) & "' "
        End If
        If Not IsNothing(intStatus) Then
            strSQLColumns &= ", bacStatus "
            strSQLValues &= ", " & intStatus.ToString & " "
        End If
        If Not IsNothing(intCreateID) Then
            strSQLColumns &= ", bacCreateID "
            strSQLValues &= ", " & intCreateID & " "
        End If
        ' Comparing to #12:00:00 AM# skips a DateTime left at its default, so the column keeps its
        ' database default.
        If Not IsNothing(dttCreateTS) And dttCreateTS <> #12:00:00 AM# Then
            strSQLColumns &= ", bacCreateTS "
            strSQLValues &= ", '" & GG.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If Not IsNothing(intInactiveID) Then
            strSQLColumns &= ", bacInactiveID "
            strSQLValues &= ", " & intInactiveID & " "
        End If
        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> #12:00:00 AM# Then
            strSQLColumns &= ", bacInactiveTS "
            strSQLValues &= ", '" & GG.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If

        ' For example, with only the integers set, the columns start "bacTypeID, bacBusinessID,
        ' ..." and the values start with the TypeID, each list without a leading comma.
        strSQLInsert = "INSERT INTO tblBankAccountMaster ( " & _
                       Mid(strSQLColumns, 3) & ") " & Environment.NewLine & _
                       "VALUES ( " & Mid(strSQLValues, 3) & ") "
        Return strSQLInsert
    End Function
    ''' <summary>
    ''' Returns True when at least one row was affected. There is no Catch, so a database exception
    ''' reaches the caller of Save, although the connection is still closed in Finally.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        ' Connect to the Database
        Dim cnnDB As New SqlClient.SqlConnection
        ' Initialise the Database Connection
        GG.ConnectToDatabase(cnnDB, "")
        ' Build and execute Update SQL
        Dim strSQL As String = Me.BuildUpdateSQL
        Dim newCmd As New SqlClient.SqlCommand(strSQL, cnnDB)
        Try
            newCmd.CommandType = CommandType.Text
            Dim intNumRows As Integer = newCmd.ExecuteNonQuery
            UpdateRecord = False
            If intNumRows > 0 Then
                UpdateRecord = True
            End If
            newCmd.Dispose()
        Finally
            ' Close the Database Connection
            cnnDB.Close()
            GG.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' IsDBNull is False for every field value held here, so the integer columns, the account name
    ''' and bacCreateTS are always written. The numbers are written only when not Nothing, and
    ''' bacInactiveTS only when not the default date.
    ''' </summary>
    Private Function BuildUpdateSQL() As String
        Dim strSQL As String = "UPDATE tblBankAccountMaster "

        Dim strSQLSet As String = ""
        If Not IsDBNull(intTypeID) Then
            ' A comma is added only once a clause already exists, so the first clause has no
            ' leading separator.
            If Trim(strSQLSet) <> "" Then strSQLSet &= ","
            strSQLSet &= "bacTypeID = " & intTypeID & " "
        End If
        If Not IsDBNull(intBusinessID) Then
            If Trim(strSQLSet) <> "" Then strSQLSet &= ","
            strSQLSet &= "bacBusinessID = " & intBusinessID & " "
        End If
        If Not IsDBNull(intAccountID) Then
            If Trim(strSQLSet) <> "" Then strSQLSet &= ","
            strSQLSet &= "bacAccountID = " & intAccountID & " "
        End If
        If Not IsDBNull(strAccountName) Then
            If Trim(strSQLSet) <> "" Then strSQLSet &= ","
            strSQLSet &= "bacAccountName = '" & GG.DelimiterCheck(strAccountName) & "' "
        End If
        If Not IsNothing(strNumber1) Then
            If Trim(strSQLSet) <> "" Then strSQLSet &= ","
            strSQLSet &= "bacNumber1 = '" & BankAccountNumber_Encrypt(strNumber1) & "' "
        End If
        If Not IsNothing(strNumber2) Then
            If Trim(strSQLSet) <> "" Then strSQLSet &= ","
            strSQLSet &= "bacNumber2 = '" & BankAccountNumber_Encrypt(strNumber2) & "' "
        End If
        If Not IsNothing(strNumber3) Then
            If Trim(strSQLSet) <> "" Then strSQLSet &= ","
            strSQLSet &= "bacNumber3 = '" & BankAccountNumber_Encrypt(strNumber3) & "' "
        End If
        If Not IsDBNull(intStatus) Then
            If Trim(strSQLSet) <> "" Then strSQLSet &= ","
            strSQLSet &= "bacStatus = " & intStatus & " "
        End If
        If Not IsDBNull(intCreateID) Then
            If Trim(strSQLSet) <> "" Then strSQLSet &= ","
            strSQLSet &= "bacCreateID = " & intCreateID & " "
        End If
        If Not IsDBNull(dttCreateTS) Then
            If Trim(strSQLSet) <> "" Then strSQLSet &= ","
            strSQLSet &= "bacCreateTS = '" & GG.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If Not IsDBNull(intInactiveID) Then
            If Trim(strSQLSet) <> "" Then strSQLSet &= ","
            strSQLSet &= "bacInactiveID = " & intInactiveID & " "
        End If
        If Not IsDBNull(dttInactiveTS) And dttInactiveTS <> #12:00:00 AM# Then
            If Trim(strSQLSet) <> "" Then strSQLSet &= ","
            strSQLSet &= "bacInactiveTS = '" & GG.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If
        ' SET is added only when at least one clause was built.
        If Trim(strSQLSet) <> "" Then
            strSQL &= "SET " & strSQLSet & " "
        End If

        ' The row is chosen by the key loaded or assigned earlier. Save only reaches this path
        ' when BacID is greater than 0.
        strSQL &= "WHERE bacID = " & intBacID

        BuildUpdateSQL = strSQL
    End Function
    ''' <summary>
    ''' Supplies the padding letters for BankAccountNumber_Encrypt.
    ''' </summary>
    Private Function ThreeRandomLetters() As String
        Dim strLetters As String = ""

        Dim r As New Random()

        For intCounter As Integer = 1 To 3
            ' Next(9) returns 0 to 8, choosing one letter from the set for each of the three
            ' passes.
            Select Case r.Next(9)
                Case 0
                    strLetters &= "A"
                Case 1
                    strLetters &= "Z"
                Case 2
                    strLetters &= "B"
                Case 3
                    strLetters &= "R"
                Case 4
                    strLetters &= "Z"
                Case 5
                    strLetters &= "M"
                Case 6
                    strLetters &= "K"
                Case 7
                    strLetters &= "L"
                Case 8
                    strLetters &= "T"
                Case 9
                    strLetters &= "S"
            End Select
        Next

        Return strLetters

    End Function
End Class
