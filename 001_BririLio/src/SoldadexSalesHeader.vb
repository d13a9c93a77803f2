''' <summary>
''' Keeps one sales header row from tblSalesHeader in memory and reads and writes it with SQL text
''' built from its fields. The two-argument constructor loads the row by header ID and business ID.
''' Save inserts through AddNew when the object holds no header ID and updates through UpdateRecord
''' otherwise, and either path stores an invoice number numbered per business. Database failures
''' during an insert are collected through AddToErrors and read back through Errors and ErrorsAll,
''' while update failures are rethrown. Line counts, class types, contacts and the balance are not
''' cached: each read of those properties runs its own query.
''' </summary>
Public Class SoldadexSalesHeader

    ''' <summary>
    ''' Shared helper that supplies connections, date formatting and text escaping; AddNew and
    ''' UpdateRecord call its Dispose when they finish.
    ''' </summary>
    Dim SoldadexGen As New ElrotraGeneral()
    ''' <summary>
    ''' Stays Nothing until the first message is recorded; AddToErrors grows it by one slot per
    ''' message.
    ''' </summary>
    Dim strErrors As String()

#Region "Properties"
    ''' <summary>
    ''' Zero means the header has not been stored. Only the constructor, the load and the read-back
    ''' in AddNew set it, and Save uses it to choose between insert and update.
    ''' </summary>
    Private intSlhID As Integer
    Public ReadOnly Property slhID() As Integer
        Get
            Return intSlhID
        End Get
    End Property

    Private intAccountID As Integer
    Public Property AccountID() As Integer
        Get
            Return intAccountID
        End Get
        Set(ByVal value As Integer)
            intAccountID = value
        End Set
    End Property

    ''' <summary>
    ''' An unset DateTime equals CDate("0:00:00"), the minimum date, and the SQL builders treat that
    ''' value as having no date.
    ''' </summary>
    Private dttSaleDate As DateTime
    Public Property SaleDate() As DateTime
        Get
            Return dttSaleDate
        End Get
        Set(ByVal value As DateTime)
            dttSaleDate = value
        End Set
    End Property

    Private strDescription As String
    Public Property Description() As String
        Get
            Return strDescription
        End Get
        Set(ByVal value As String)
            strDescription = value
        End Set
    End Property

    Private strNotes As String
    Public Property Notes() As String
        Get
            Return strNotes
        End Get
        Set(ByVal value As String)
            strNotes = value
        End Set
    End Property

    Private intPromotionID As Integer
    Public Property PromotionID() As Integer
        Get
            Return intPromotionID
        End Get
        Set(ByVal value As Integer)
            intPromotionID = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as 1 or 0. InitialiseObject starts it at True, unlike Active.
    ''' </summary>
    Private blnStatus As Boolean
    Public Property Status() As Boolean
        Get
            Return blnStatus
        End Get
        Set(ByVal value As Boolean)
            blnStatus = value
        End Set
    End Property

    Private intCreateID As Integer
    Public Property CreateID() As Integer
        Get
            Return intCreateID
        End Get
        Set(ByVal value As Integer)
            intCreateID = value
        End Set
    End Property

    Private dttCreateTS As DateTime
    Public Property CreateTS() As DateTime
        Get
            Return dttCreateTS
        End Get
        Set(ByVal value As DateTime)
            dttCreateTS = value
        End Set
    End Property

    Private intInactiveID As Integer
    Public Property InactiveID() As Integer
        Get
            Return intInactiveID
        End Get
        Set(ByVal value As Integer)
            intInactiveID = value
        End Set
    End Property

    Private dttInactiveTS As DateTime
    Public Property InactiveTS() As DateTime
        Get
            Return dttInactiveTS
        End Get
        Set(ByVal value As DateTime)
            dttInactiveTS = value
        End Set
    End Property

    ''' <summary>
    ''' InitialiseObject does not set this field, so a new object starts with False.
    ''' </summary>
    Private blnActive As Boolean
    Public Property Active() As Boolean
        Get
            Return blnActive
        End Get
        Set(ByVal value As Boolean)
            blnActive = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Nothing when no error has been recorded, so callers must check before looping.
    ''' </summary>
    Public ReadOnly Property Errors As String()
        Get
            Return strErrors
        End Get
    End Property

    ''' <summary>
    ''' Puts a line break after each message, so "A" and "B" give "A", break, "B", break; with no
    ''' errors it returns an empty string.
    ''' </summary>
    Public ReadOnly Property ErrorsAll As String
        Get
            Dim strAllErrors As String = ""

            If Errors Is Nothing Then
                Return strAllErrors
            End If

            For Each strError As String In Errors
                strAllErrors += strError & Environment.NewLine
            Next

            Return strAllErrors
        End Get
    End Property

    ''' <summary>
    ''' Counts the tblSalesLines rows that point at this header, on a connection of its own for each
    ''' read. With the default True only rows with sllStatus = 1 are counted.
    ''' </summary>
    Public ReadOnly Property Lines(Optional ByVal ActiveStatusOnly As Boolean = True) As Integer
        Get
            Dim cmdLineCount As SqlClient.SqlCommand
            Dim cnnConnection As SqlClient.SqlConnection
            Dim drReader As SqlClient.SqlDataReader

            Dim intLineCount As Integer = 0

            cnnConnection = SoldadexGen.ConnectToDatabase()
            ' -1 means no connection could be opened, which callers can tell apart from a real
            ' count of 0.
            If Not cnnConnection.State = ConnectionState.Open Then
                Return -1
            End If

            ' Before the header is saved, slhID is 0, so the query looks for lines attached to
            ' header 0.
            Dim strSQL As String = "SELECT Count(*) FROM tblSalesLines (NOLOCK) " & _
                                   "WHERE sllSalesHeaderID = " & slhID.ToString()

            If ActiveStatusOnly Then
                strSQL += " AND sllStatus = 1 "
            End If

            cmdLineCount = New SqlClient.SqlCommand(strSQL, cnnConnection)
            drReader = cmdLineCount.ExecuteReader()

            If drReader.HasRows Then
                drReader.Read()
                ' Count(*) comes back as the only column of the single row read here.
                intLineCount = drReader.Item(0)
            Else
                intLineCount = 0
            End If

            drReader.Close()

            cmdLineCount.Dispose()
            cnnConnection.Close()
            cnnConnection.Dispose()

            Return intLineCount
        End Get
    End Property

    ''' <summary>
    ''' Default property, so header(False) counts every line and header(True) counts only the active
    ''' ones.
    ''' </summary>
    Default Public ReadOnly Property LineCount(ByVal ActiveStatusOnly As Boolean) As Integer
        Get
            Return Lines(ActiveStatusOnly)
        End Get
    End Property

    ''' <summary>
    ''' Runs GetValidClassTypes on every read, and returns Nothing when the header has no active
    ''' class types.
    ''' </summary>
    Public ReadOnly Property ValidClassTypes As Integer()
        Get
            Return GetValidClassTypes()
        End Get
    End Property

    ''' <summary>
    ''' Runs GetValidContacts on every read, and returns Nothing when the header has no active
    ''' contacts.
    ''' </summary>
    Public ReadOnly Property ValidContacts As Integer()
        Get
            Return GetValidContacts()
        End Get
    End Property

    ''' <summary>
    ''' Runs a database query on every read; see GetSaleBalance.
    ''' </summary>
    Public ReadOnly Property SaleBalance As Double
        Get
            Return GetSaleBalance()
        End Get
    End Property

    Private intGeckoArrangementID As Integer
    Public Property GeckoArrangementID() As Integer
        Get
            Return intGeckoArrangementID
        End Get
        Set(ByVal value As Integer)
            intGeckoArrangementID = value
        End Set
    End Property

    ''' <summary>
    ''' Limits the load, the update's WHERE clause and invoice numbering to one business. It starts
    ''' at -1 until it is set or loaded.
    ''' </summary>
    Private intBusinessID As Integer
    Public Property BusinessID() As Integer
        Get
            Return intBusinessID
        End Get
        Set(ByVal value As Integer)
            intBusinessID = value
        End Set
    End Property

    ''' <summary>
    ''' Numbered separately within each business. Zero or less means no number is held yet.
    ''' </summary>
    Private intInvoiceID As Integer
    Public Property InvoiceID() As Integer
        Get
            Return intInvoiceID
        End Get
        Set(ByVal value As Integer)
            intInvoiceID = value
        End Set
    End Property

#Region "Methods"
    ''' <summary>
    ''' Creates an unsaved header with slhID 0, so the first Save inserts it.
    ''' </summary>
    Public Sub New()
        InitialiseObject()
    End Sub

    ''' <summary>
    ''' Both IDs must be assigned before the load, because the load query filters on both.
    ''' </summary>
    Public Sub New(ByVal BusinessID As Integer, ByVal SalesHeaderID As Integer)

        InitialiseObject()

        intSlhID = SalesHeaderID
        intBusinessID = BusinessID

        ' If no row matches both IDs, slhID is reset to 0 and the object acts as a new, unsaved
        ' header.
        LoadBySalesHeaderID()

    End Sub

    ''' <summary>
    ''' Inserts when slhID &lt;= 0 and otherwise updates. A new sale with no invoice number takes the
    ''' next one in its insert; a stored sale with none is given one here. Both paths write
    ''' slhInvoiceID, so the number is stored either way.
    ''' </summary>
    Public Function Save() As Boolean
        '    ' Purpose:    Saves the details into the database
        '    ' Returns:    True if successfull, else false

        If intInvoiceID <= 0 And slhID > 0 Then
            intInvoiceID = GetNextInvoiceID()
        End If

        ' A header that is not yet stored, or was not found on load, goes to the insert path.
        If slhID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If

    End Function

    ''' <summary>
    ''' Sets the defaults that the SQL builders depend on: 0 for IDs and the minimum date for dates,
    ''' so unset dates are left out of an insert.
    ''' </summary>
    Private Sub InitialiseObject()

        'for each of the properties set them to some sort of initial/empty value

        intSlhID = 0
        intAccountID = 0
        dttSaleDate = Nothing
        strDescription = Nothing
        strNotes = Nothing
        blnStatus = True
        intPromotionID = 0
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing

        intGeckoArrangementID = 0

        ' Uses -1 rather than 0 for "not set", so an unset business matches no stored row.
        intBusinessID = -1

        ' Goes through the property setter, which writes the same intInvoiceID field.
        InvoiceID = 0

    End Sub

    ''' <summary>
    ''' Loads one row only when both intSlhID and intBusinessID match it. When the connection cannot
    ''' be opened, the fields keep their initial values.
    ''' </summary>
    Private Sub LoadBySalesHeaderID()

        Dim cmdSelect As SqlClient.SqlCommand
        Dim cnnConnection As SqlClient.SqlConnection
        Dim drReader As SqlClient.SqlDataReader = Nothing
        Dim strSQL As String

        cnnConnection = SoldadexGen.ConnectToDatabase()
        If Not cnnConnection.State = ConnectionState.Open Then
            Exit Sub
        End If

        ' A header ID that belongs to a different business finds no row.
        strSQL = "SELECT * FROM tblSalesHeader " & _
                 " WHERE slhID = " & intSlhID.ToString() & _
                 " AND slhBusinessID = " & intBusinessID.ToString() & "; "

        cmdSelect = New SqlClient.SqlCommand(strSQL, cnnConnection)
        Try
            drReader = cmdSelect.ExecuteReader()

            If drReader.HasRows Then
                drReader.Read()
                PopulateObjectFromRecord(drReader)

            Else
                ' Clearing the ID makes a later Save insert a new row rather than update a missing
                ' one.
                intSlhID = 0
            End If

        Finally
            ' Runs even when PopulateObjectFromRecord throws on a type conversion, so the reader
            ' and connection are always released.
            If drReader IsNot Nothing Then drReader.Close()

            cmdSelect.Dispose()
            cnnConnection.Close()
            cnnConnection.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Copies each column into its field. A NULL column leaves the field at the value
    ''' InitialiseObject gave it. Each assignment relies on VB's implicit conversion from Object to
    ''' the field's type.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlClient.SqlDataReader)

        If IsDBNull(dr("slhID")) = False Then
            intSlhID = dr("slhID")
        End If

        If IsDBNull(dr("slhAccountID")) = False Then
            intAccountID = dr("slhAccountID")
        End If

        If IsDBNull(dr("slhSaleDate")) = False Then
            dttSaleDate = dr("slhSaleDate")
        End If

        If IsDBNull(dr("slhDescription")) = False Then
            strDescription = dr("slhDescription")
        End If

        If IsDBNull(dr("slhNotes")) = False Then
            strNotes = dr("slhNotes")
        End If

        If IsDBNull(dr("slhPromotionID")) = False Then
            intPromotionID = dr("slhPromotionID")
        End If

        If IsDBNull(dr("slhStatus")) = False Then
            blnStatus = dr("slhStatus")
        End If

        If IsDBNull(dr("slhCreateID")) = False Then
            intCreateID = dr("slhCreateID")
        End If

        If IsDBNull(dr("slhCreateTS")) = False Then
            dttCreateTS = dr("slhCreateTS")
        End If

        If IsDBNull(dr("slhInactiveID")) = False Then
            intInactiveID = dr("slhInactiveID")
        End If

        If IsDBNull(dr("slhInactiveTS")) = False Then
            dttInactiveTS = dr("slhInactiveTS")
        End If

        If IsDBNull(dr("slhActive")) = False Then
            blnActive = dr("slhActive")
        End If

        If IsDBNull(dr("slhGeckoArrangementID")) = False Then
            intGeckoArrangementID = dr("slhGeckoArrangementID")
        End If

        If IsDBNull(dr("slhBusinessID")) = False Then
            intBusinessID = dr("slhBusinessID")
        End If

        If IsDBNull(dr("slhInvoiceID")) = False Then
            intInvoiceID = dr("slhInvoiceID")
        End If

    End Sub

    ''' <summary>
    ''' Appends one message to strErrors, creating the array when it does not exist yet.
    ''' </summary>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim intErrorNumber As Integer

        Try
            ' UBound throws on an array that is Nothing; the Catch turns that into -1, so the
            ' first message goes to index 0.
            intErrorNumber = UBound(strErrors)
        Catch ex As Exception
            intErrorNumber = -1
        End Try

        ' Preserve keeps the earlier messages while the array grows by one.
        ReDim Preserve strErrors(intErrorNumber + 1)
        strErrors(intErrorNumber + 1) = ErrorMessage
    End Sub

    ''' <summary>
    ''' Inserts the row, then reads back the new slhID and the invoice number the insert assigned.
    ''' Success is decided at the end only by whether slhID became positive.
    ''' </summary>
    Private Function AddNew() As Boolean
        '    ' Purpose:    This adds a new SoldadexSalesHeader into the database
        '    ' returns:    True if successfull, else false

        Dim blnSuccess As Boolean   'status returned from this function
        Dim cmdInsert As SqlClient.SqlCommand
        Dim cnnConnection As SqlClient.SqlConnection
        Dim intRowsAffected As Integer
        Dim strSQL As String

        cnnConnection = SoldadexGen.ConnectToDatabase()

        ' The SQL is built from the field values as they are at this point; later changes to the
        ' fields are not included.
        strSQL = BuildInsertSQL()

        'set the success flag to false
        blnSuccess = False

        intRowsAffected = 0

        Dim intNewID As Integer = 0
        Dim objNewID As Object

        'do the actual insert to the db
        Try
            ' The same batch returns the identity value the insert generated.
            cmdInsert = New SqlClient.SqlCommand(strSQL & Environment.NewLine & "SELECT CAST(SCOPE_IDENTITY() AS INT);", cnnConnection)
            cmdInsert.CommandType = CommandType.Text
            ' The INSERT returns no rows, so the scalar is the identity value from the trailing
            ' SELECT.
            objNewID = cmdInsert.ExecuteScalar()
            ' A Nothing or DBNull result leaves intRowsAffected at 0, so the read-back below is
            ' skipped.
            If objNewID IsNot Nothing AndAlso Not IsDBNull(objNewID) Then
                intNewID = objNewID
                intRowsAffected = 1
            End If

        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try

        If intRowsAffected > 0 Then

            Dim drReader As SqlClient.SqlDataReader

            Try
                ' Reads back the row whose slhID the insert batch returned.
                strSQL = "SELECT TOP 1 slhID, slhInvoiceID FROM tblSalesHeader " & _
                         "WHERE slhID = " & intNewID.ToString() & _
                         " AND slhBusinessID = " & intBusinessID.ToString() & _
                         " ORDER BY slhID DESC;"

                cmdInsert = New SqlClient.SqlCommand(strSQL, cnnConnection)

                drReader = cmdInsert.ExecuteReader()
                ' Also picks up an invoice number that was assigned by the subquery in the insert
                ' rather than supplied by the caller.
                If drReader.Read() Then
                    'there is a new record
                    intSlhID = drReader.Item(0)
                    intInvoiceID = drReader.Item(1)

                End If

                ' This is set even when no row was read. The slhID check below gives the final
                ' result.
                blnSuccess = True

            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try

        End If

        ' cmdInsert here is the read-back command when the read-back ran, and otherwise the insert
        ' command.
        cmdInsert.Dispose()
        cnnConnection.Close()
        SoldadexGen.Dispose()

        'perform the last minute check on the ID, incase the AddToErrors got triggered above but the above was still OK
        If slhID > 0 Then
            blnSuccess = True
        Else
            blnSuccess = False
        End If

        Return blnSuccess

    End Function

    ''' <summary>
    ''' Builds an INSERT listing only the columns that have values. Each column and value is added
    ''' with a leading ", ", and the Mid calls at the end strip the first one.
    ''' </summary>
    Private Function BuildInsertSQL() As String

        Dim strSQL As String
        Dim strInsFieldNames As String
        Dim strInsFieldData As String

        'enter each of the fields required to be inserted
        '---------------------------------------------------

        If IsNothing(intAccountID) = False Then
            ' Integer and Boolean fields are boxed when passed to IsNothing and a boxed value is
            ' never Nothing, so these columns are always included.
            strInsFieldNames += ", slhAccountID "
            strInsFieldData += ", " & intAccountID.ToString() & " "
        End If

        ' An unset date equals CDate("0:00:00"), so the column is left out of the insert entirely
        ' rather than written.
        If IsNothing(dttSaleDate) = False And dttSaleDate <> CDate("0:00:00") Then
            strInsFieldNames += ", slhSaleDate "
            strInsFieldData += ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttSaleDate, True, False) & "' "
        End If

        If IsNothing(strDescription) = False Then
            strInsFieldNames += ", slhDescription "
            ' Text passes through DelimiterCheck before it is placed between single quotes in the
            ' SQL.
            strInsFieldData += ", '" & SoldadexGen.DelimiterCheck(strDescription) & "' "
        End If

        If IsNothing(strNotes) = False Then
            strInsFieldNames += ", slhNotes "
            strInsFieldData += ", '" & SoldadexGen.DelimiterCheck(strNotes) & "' "
        End If

        If IsNothing(intPromotionID) = False Then
            strInsFieldNames += ", slhPromotionID "
            strInsFieldData += ", " & intPromotionID.ToString() & " "
        End If

        If IsNothing(blnStatus) = False Then
            strInsFieldNames += ", slhStatus "
            ' Boolean.GetHashCode gives 1 for True and 0 for False, which is the form the bit
            ' column receives.
            strInsFieldData += ", " & blnStatus.GetHashCode() & " "
        End If

        If IsNothing(intCreateID) = False Then
            strInsFieldNames += ", slhCreateID "
            strInsFieldData += ", " & intCreateID & " "
        End If

        If IsNothing(dttCreateTS) = False And dttCreateTS <> CDate("0:00:00") Then
            strInsFieldNames += ", slhCreateTS "
            strInsFieldData += ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If

        If IsNothing(intInactiveID) = False Then
            strInsFieldNames += ", slhInactiveID "
            strInsFieldData += ", " & intInactiveID & " "
        End If

        If IsNothing(dttInactiveTS) = False And dttInactiveTS <> CDate("0:00:00") Then
            strInsFieldNames += ", slhInactiveTS "
            strInsFieldData += ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If

        If IsNothing(blnActive) = False Then
            strInsFieldNames += ", slhActive "
            strInsFieldData += ", " & blnActive.GetHashCode() & " "
        End If

        If IsNothing(intGeckoArrangementID) = False Then
            strInsFieldNames += ", slhGeckoArrangementID "
            strInsFieldData += ", " & intGeckoArrangementID.ToString() & " "
        End If

        If IsNothing(intBusinessID) = False Then
            strInsFieldNames += ", slhBusinessID "
            strInsFieldData += ", " & intBusinessID.ToString() & " "
        End If

        If IsNothing(intInvoiceID) = False Then
            strInsFieldNames += ", slhInvoiceID "
            ' Without a number the insert takes the business's highest plus one under a lock, so
            ' two sales saved at once do not share it.
            strInsFieldData += ", " & If(intInvoiceID > 0, intInvoiceID.ToString(), "(SELECT ISNULL(MAX(slhInvoiceID), 0) + 1 FROM tblSalesHeader WITH (UPDLOCK, HOLDLOCK) WHERE slhBusinessID = " & intBusinessID.ToString() & ")") & " "
        End If

        ' Mid(..., 3) skips the leading ", ": for example, ", slhAccountID , slhNotes " becomes
        ' "slhAccountID , slhNotes ".
        strSQL = "INSERT INTO tblSalesHeader ( " & Mid(strInsFieldNames, 3) & ") " & Environment.NewLine & _
                 "VALUES ( " & Mid(strInsFieldData, 3) & "); "

        Return strSQL

    End Function

    ''' <summary>
    ''' Returns True only when the UPDATE matched at least one row. Exceptions are not added to
    ''' Errors: they are rethrown after the command and connection are released.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        Dim blnSuccess As Boolean   'status returned from this function
        Dim cmdUpdate As SqlClient.SqlCommand
        Dim cnnConnection As SqlClient.SqlConnection
        Dim intRowsAffected As Integer
        Dim strSQL As String

        cnnConnection = SoldadexGen.ConnectToDatabase()

        strSQL = BuildUpdateSQL()

        cmdUpdate = New SqlClient.SqlCommand(strSQL, cnnConnection)
        cmdUpdate.CommandType = CommandType.Text

        Try
            ' ExecuteNonQuery returns the number of rows the WHERE clause matched on slhID and
            ' slhBusinessID.
            intRowsAffected = cmdUpdate.ExecuteNonQuery()
        Catch ex As Exception
            ' The cleanup is repeated here because the Throw below leaves the method before the
            ' normal cleanup runs.
            cmdUpdate.Dispose()
            cnnConnection.Close()
            SoldadexGen.Dispose()
            Throw
        End Try

        'set the success flag to false
        blnSuccess = False

        ' Zero rows, for example a header ID that belongs to another business, gives False without
        ' an exception.
        If intRowsAffected > 0 Then
            blnSuccess = True
        End If

        cmdUpdate.Dispose()
        cnnConnection.Close()
        SoldadexGen.Dispose()

        Return blnSuccess

    End Function

    ''' <summary>
    ''' Builds an UPDATE that sets every column this object maps, joined by commas, and limits it to
    ''' this header and business.
    ''' </summary>
    Private Function BuildUpdateSQL() As String

        Dim strSQL As String
        Dim strUpdFields As String

        strSQL = "UPDATE tblSalesHeader "
        strUpdFields = ""

        If IsNothing(intAccountID) = False Then
            ' A comma is added only after the first assignment, so the list never starts with one.
            If Trim(strUpdFields) <> "" Then
                strUpdFields += ","
            End If
            strUpdFields += "slhAccountID = " & intAccountID.ToString() & " "
        End If

        ' Unlike the insert, dates are written even when unset, so an unset date is sent as
        ' NULL.
        If IsNothing(dttSaleDate) = False Then
            If Trim(strUpdFields) <> "" Then
                strUpdFields += ","
            End If
            If dttSaleDate <> CDate("0:00:00") Then
                strUpdFields += "slhSaleDate = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttSaleDate, True, False) & "' "
            Else
                strUpdFields += "slhSaleDate = NULL "
            End If
        End If

        If IsNothing(strDescription) = False Then
            If Trim(strUpdFields) <> "" Then
                strUpdFields += ","
            End If
            strUpdFields += "slhDescription = '" & SoldadexGen.DelimiterCheck(strDescription) & "' "
        End If

        If IsNothing(strNotes) = False Then
            If Trim(strUpdFields) <> "" Then
                strUpdFields += ","
            End If
            strUpdFields += "slhNotes = '" & SoldadexGen.DelimiterCheck(strNotes) & "' "
        End If

        If IsNothing(intPromotionID) = False Then
            If Trim(strUpdFields) <> "" Then
                strUpdFields += ","
            End If
            strUpdFields += "slhPromotionID = " & intPromotionID.ToString() & " "
        End If

        If IsNothing(blnStatus) = False Then
            If Trim(strUpdFields) <> "" Then
                strUpdFields += ","
            End If
            strUpdFields += "slhStatus = " & blnStatus.GetHashCode() & " "
        End If

        If IsNothing(intCreateID) = False Then
            If Trim(strUpdFields) <> "" Then
                strUpdFields += ","
            End If
            strUpdFields += "slhCreateID = " & intCreateID & " "
        End If

        If IsNothing(dttCreateTS) = False Then
            If Trim(strUpdFields) <> "" Then
                strUpdFields += ","
            End If
            If dttCreateTS <> CDate("0:00:00") Then
                strUpdFields += "slhCreateTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
            Else
                strUpdFields += "slhCreateTS = NULL "
            End If
        End If

        If IsNothing(intInactiveID) = False Then
            If Trim(strUpdFields) <> "" Then
                strUpdFields += ","
            End If
            strUpdFields += "slhInactiveID = " & intInactiveID & " "
        End If

        If IsNothing(dttInactiveTS) = False Then
            If Trim(strUpdFields) <> "" Then
                strUpdFields += ","
            End If
            If dttInactiveTS <> CDate("0:00:00") Then
                strUpdFields += "slhInactiveTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
            Else
                strUpdFields += "slhInactiveTS = NULL "
            End If
        End If

        If IsNothing(blnActive) = False Then
            If Trim(strUpdFields) <> "" Then
                strUpdFields += ","
            End If
            strUpdFields += "slhActive = " & blnActive.GetHashCode() & " "
        End If

        If IsNothing(intGeckoArrangementID) = False Then
            If Trim(strUpdFields) <> "" Then
                strUpdFields += ","
            End If
            strUpdFields += "slhGeckoArrangementID = " & intGeckoArrangementID.ToString() & " "
        End If

        If IsNothing(intBusinessID) = False Then
            If Trim(strUpdFields) <> "" Then
                strUpdFields += ","
            End If
            ' BusinessID appears both here and in the WHERE clause, so changing it on a loaded
            ' header matches no row and UpdateRecord returns False.
            strUpdFields += "slhBusinessID = " & intBusinessID.ToString() & " "
        End If

        If IsNothing(intInvoiceID) = False Then
            If Trim(strUpdFields) <> "" Then
                strUpdFields += ","
            End If
            ' Save has already tried to give a stored sale with no invoice number one before this
            ' point.
            strUpdFields += "slhInvoiceID = " & intInvoiceID.ToString() & " "
        End If

        ' The boxed integer fields above always add assignments, so the SET clause is always
        ' present.
        If Trim(strUpdFields) <> "" Then
            strSQL += "SET " & strUpdFields & " "
        End If

        strSQL += "WHERE slhID = " & intSlhID.ToString() & _
                  " AND slhBusinessID = " & intBusinessID.ToString() & "; "

        Return strSQL

    End Function

    ''' <summary>
    ''' Collects the IDs of the header's active class types in ascending order. With no rows the
    ''' array is never dimensioned, so the result is Nothing rather than an empty array.
    ''' </summary>
    Private Function GetValidClassTypes() As Integer()

        Dim intClassTypes() As Integer

        Dim cmdSelect As SqlClient.SqlCommand
        Dim cnnConnection As SqlClient.SqlConnection
        Dim drReader As SqlClient.SqlDataReader
        Dim strSQL As String
        Dim intArrayEntry As Integer

        'set up connection and get 0 based array
        cnnConnection = SoldadexGen.ConnectToDatabase()

        'sctClassTypeID, sctSalesHeaderID, sctStatus
        strSQL = "Select sctClassTypeID From tblSalesClassType " & _
                 "Where sctSalesHeaderID = " & intSlhID.ToString() & " And sctStatus = 1 " & _
                 "Order By sctClassTypeID "

        cmdSelect = New SqlClient.SqlCommand(strSQL, cnnConnection)
        drReader = cmdSelect.ExecuteReader()

        intArrayEntry = 0

        While drReader.Read()
            ' ReDim Preserve grows the array by one element for each row read, keeping the earlier
            ' entries.
            ReDim Preserve intClassTypes(intArrayEntry)
            intClassTypes(intArrayEntry) = drReader.Item("sctClassTypeID")
            intArrayEntry = intArrayEntry + 1
        End While

        drReader.Close()

        cmdSelect.Dispose()
        cnnConnection.Close()
        cnnConnection.Dispose()

        Return intClassTypes

    End Function

    ''' <summary>
    ''' Works like GetValidClassTypes but reads the active contact IDs from tblSalesContact, and
    ''' also returns Nothing when there are none.
    ''' </summary>
    Private Function GetValidContacts() As Integer()

        Dim intValidContacts() As Integer

        Dim cmdSelect As SqlClient.SqlCommand
        Dim cnnConnection As SqlClient.SqlConnection
        Dim drReader As SqlClient.SqlDataReader
        Dim strSQL As String
        Dim intArrayEntry As Integer

        'set up connection and get 0 based array
        cnnConnection = SoldadexGen.ConnectToDatabase()

        'slcContactID, slcSalesHeaderID, slcStatus
        strSQL = "Select slcContactID From tblSalesContact " & _
                 "Where slcSalesHeaderID = " & intSlhID.ToString() & " And slcStatus = 1 " & _
                 "Order By slcContactID "

        cmdSelect = New SqlClient.SqlCommand(strSQL, cnnConnection)
        drReader = cmdSelect.ExecuteReader()

        intArrayEntry = 0
        While drReader.Read()
            ' Grows the array by one element for each contact read; no rows leaves it Nothing.
            ReDim Preserve intValidContacts(intArrayEntry)
            intValidContacts(intArrayEntry) = drReader.Item("slcContactID")
            intArrayEntry = intArrayEntry + 1
        End While

        drReader.Close()

        cmdSelect.Dispose()
        cnnConnection.Close()
        cnnConnection.Dispose()

        Return intValidContacts

    End Function

    ''' <summary>
    ''' The balance comes from the database function fnGetSalesBalance, called with this header's
    ''' ID.
    ''' </summary>
    Private Function GetSaleBalance() As Double

        Dim dblSaleBalance As Double = 0.0

        Dim i As Integer
        Dim cmdSelect As SqlClient.SqlCommand
        Dim cnnConnection As SqlClient.SqlConnection
        Dim drReader As SqlClient.SqlDataReader
        Dim strSQL As String

        cnnConnection = SoldadexGen.ConnectToDatabase()

        strSQL = "SELECT [dbo].[fnGetSalesBalance] (" & intSlhID.ToString() & ") As SaleBalance; "

        cmdSelect = New SqlClient.SqlCommand(strSQL, cnnConnection)
        drReader = cmdSelect.ExecuteReader()

        i = 0
        If drReader.Read() Then
            ' Converted to Double implicitly. If no row comes back, the result stays 0.0.
            dblSaleBalance = drReader.Item("SaleBalance")
        End If

        drReader.Close()

        cmdSelect.Dispose()
        cnnConnection.Close()
        cnnConnection.Dispose()

        Return dblSaleBalance

    End Function

    ''' <summary>
    ''' Returns the highest invoice number stored for this business plus one. Returns 0, after
    ''' showing a message box, when the query fails.
    ''' </summary>
    Private Function GetNextInvoiceID() As Integer

        Dim dtData As DataTable
        Dim strSQL As String
        Dim gen As BririLio.ElrotraGeneral
        Dim dRow As DataRow
        Dim intNextInvoiceID As Integer = 0

        ' Uses the BusinessID property, so the number is scoped to the business held by this
        ' object.
        strSQL = "Select Max(slhInvoiceID) From tblSalesHeader Where slhBusinessId = " & BusinessID.ToString() & "; "

        gen = New BririLio.ElrotraGeneral()

        ' GetDataTable must fill dtData when it returns True, because the code below reads from
        ' it.
        If gen.GetDataTable(strSQL, dtData) = False Then
            ' Only in this branch does the result stay 0, because the increment below is skipped.
            MessageBox.Show(gen.ErrorsAll, "Error(s) Saving InvoiceID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            dRow = dtData.Rows(0)
            If IsDBNull(dRow.Item(0)) Then
                ' With no invoice numbers stored yet, MAX returns NULL, and the first number
                ' becomes 0 + 1 = 1.
                intNextInvoiceID = 0
            Else
                'get the next no
                intNextInvoiceID = dRow.Item(0)
            End If

            ' For example, a stored maximum of 41 gives 42.
            intNextInvoiceID = intNextInvoiceID + 1

        End If

        gen = Nothing

        Return intNextInvoiceID

    End Function

#End Region

End Class
