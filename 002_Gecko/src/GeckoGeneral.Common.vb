' Gives the rest of the program shared database, formatting and email helpers. ConnectToDatabase
' builds a connection from application settings. GetData, the GetDataTable pair, GetDataRow,
' GetDataSet and ExecCommand each open their own connection through it, run raw SQL text, and
' close it again. Dropdown loaders bind the results to list controls. The email methods load
' template text, replace angle-bracket placeholders, send the result over SMTP and log it through
' clsGeckoStoredProcedures. Failures are appended to mstrErrors by AddToErrors, and callers read
' them back as one string through ErrorsAll.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Net.Mail
Imports SortOrder = System.Windows.Forms.SortOrder

Partial Public Class GeckoGeneral

#Region "Declarations"

    ''' <summary>
    ''' Business ID passed to the constructor that takes one; the parameterless constructor stores
    ''' -1 instead.
    ''' </summary>
    Private mintBusinessID As Integer
    ''' <summary>
    ''' Messages collected by AddToErrors across every call on this instance; nothing in this class
    ''' clears them, so ErrorsAll also reports failures from earlier calls.
    ''' </summary>
    Private mstrErrors() As String

#End Region

#Region "Properties Implementation"

    Public ReadOnly Property ErrorsAll() As String
      Get
        ' A newline follows every message, so two errors A and B give A, newline, B, newline; with
        ' nothing recorded the result is an empty string.
        Dim strStringReturn As String = ""

        If IsNothing(mstrErrors) = False Then
          For Each strError As String In mstrErrors
            strStringReturn = strStringReturn & strError & System.Environment.NewLine
          Next
        End If

        Return strStringReturn

      End Get
    End Property

#End Region

#Region "Constructors + Common Functions"

    Public Sub New()
      Me.mintBusinessID = -1
    End Sub

    Public Sub Finalise()

    End Sub

    Public Sub Dispose()
      Finalise()
    End Sub

    Public Sub New(ByVal BusinessID As Integer)
      Me.mintBusinessID = BusinessID
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a SQL string literal: it's becomes
    ''' it''s. An empty or Nothing input returns an empty string, since Len gives 0 and the loop
    ''' never runs.
    ''' </summary>
    Public Function DelimiterCheck(ByVal InString As String) As String

      Dim lPos As Integer
      Dim strString As String = "", strChars As String = ""

      For lPos = 1 To Len(InString)
        strChars = Mid(InString, lPos, 1)
        If strChars <> "'" Then
          strString = strString & strChars
        Else
          strString = strString & "''"
        End If
      Next

      DelimiterCheck = strString

    End Function

    ''' <summary>
    ''' Checks all Point or Instore on finance arrangements for Credit Card Expiry and sends emails to businesses, if required
    ''' </summary>
    ''' <param name="AccountIDs">Returns an array of Account IDs that have been advised</param>
    ''' <returns>True = Completed OK</returns>
    Public Function CreditCardExpiryCheck(ByRef AccountIDs() As String) As Boolean

      Dim retbln As Boolean = True

      Dim dt As DataTable
      Dim strSQL, strEmailText As String

      'Get the email template
      strSQL = "SELECT * From tblCorrespondenceMaster Where corTypeID = 5 and corStatus = 1; "
      ' The email text stays empty unless exactly one active template row is found; zero or
      ' several rows record an error and stop the check before any arrangement is read.
      strEmailText = ""
      If GetDataTable(strSQL, dt) = False Then
        retbln = False
      ElseIf dt.Rows.Count = 1 Then
        Dim drCorrespondence As DataRow
        drCorrespondence = dt.Rows(0)
        strEmailText = drCorrespondence("corText")
      Else
        AddToErrors("Cannot get Correspondence Template")
        retbln = False
      End If

      ' The same dt variable is reused for the arrangement list, and this query runs only when the
      ' template loaded.
      strSQL = "EXEC ArrangementsByCreditCard; "

      If retbln AndAlso GetDataTable(strSQL, dt) Then

        Dim objBankAccount As New GGtblBankAccount

        Dim strPasswordDecrypted As String
        Dim count As Integer = 0

        'Loop through all records
        For Each dr As DataRow In dt.Rows

          'Get the decrypted card expiry first
          strPasswordDecrypted = objBankAccount.BankAccountNumber_Decrypt(dr("bacNumber2"))

          ' The decrypted value is read as MMYY, two month digits then two year digits; any other
          ' trimmed length skips the row without recording an error.
          If strPasswordDecrypted.Trim.Length = 4 Then

            'Check Month
            Dim intMonth As Integer
            ' CInt throws when the first two characters are not numeric, and this method has no
            ' handler around it.
            intMonth = CInt(strPasswordDecrypted.Substring(0, 2))

            If intMonth > 0 And intMonth <= 12 Then

              Dim strDateString As String
              ' Month digits 07 give July, so the string reads 20YY-July-01, the first day of the
              ' expiry month, which CDate then parses.
              strDateString = "20" & strPasswordDecrypted.Substring(2, 2) & "-" & MonthName(intMonth, False) & "-" & "01"

              ' Because the comparison uses the first day of the expiry month, a card counts as
              ' expired as soon as that month begins; the row also needs both contact columns
              ' present and an address that passes EmailAddressCheck.
              If CDate(strDateString) < Now AndAlso Not IsDBNull(dr("rngEmailTo")) AndAlso _
                 Not IsDBNull(dr("rngEmailAddress")) AndAlso EmailAddressCheck(dr("rngEmailAddress")) Then
                ' Send Email
                If SendEmail(5, strEmailText, _
                             dr("busShortName") & " - " & "Credit Card Expiry", _
                             dr("rngEmailTo"), _
                             dr("rngEmailAddress"), _
                             dr("busFullName"), Date.MinValue) Then

                  ' AccountIDs grows by one slot per sent email, each entry being
                  ' busID-rngAccountID; when nothing is sent the caller's array is left untouched.
                  ReDim Preserve AccountIDs(count)
                  AccountIDs(count) = dr("busID") & "-" & dr("rngAccountID")
                  count += 1

                Else
                  ' The first failed send ends the loop and the method returns False, but IDs
                  ' already added stay in AccountIDs.
                  retbln = False
                  Exit For

                End If

              End If
            End If
          End If
        Next

      Else
        retbln = False

      End If

      Return retbln

    End Function

    ''' <summary>
    ''' Converts a supplied date to a SQL Server date string
    ''' </summary>
    ''' <param name="d">Date to convert</param>
    ''' <param name="DatePart">Optional: should the Date be included in the output</param>
    ''' <param name="TimePart">Optional: should the Time be included in the output</param>
    Public Function ConvertDateToSQLServerFormat(ByVal d As DateTime, Optional ByVal DatePart As Boolean = True, Optional ByVal TimePart As Boolean = True) As String
      Dim strDate As String = ""

      ' Only minutes are zero padded: month 3 and day 4 give year-3-4, and 9:05:07 gives 9:05:7.
      ' With DatePart False, Trim removes the leading space; with both flags False the result is
      ' empty.
      If DatePart Then
        strDate = Year(d) & "-" & Month(d) & "-" & Microsoft.VisualBasic.DateAndTime.Day(d)
      End If

      If TimePart Then
        strDate = strDate & " " & Hour(d) & ":" & Format(Minute(d), "00") & ":" & Second(d)
      End If

      Return Trim(strDate)

    End Function

    ''' <summary>
    ''' Always replaces con with a new connection and returns it open on success, leaving the caller
    ''' to close it. ServerName receives the configured server even when opening fails. Any failure
    ''' is recorded in the error list and returns False.
    ''' </summary>
    Public Function ConnectToDatabase(ByRef con As SqlConnection, Optional ByRef ServerName As String = "") As Boolean

      con = New SqlConnection()
      Dim bln As Boolean = True
      Dim strConnect As String = ""

      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
      'Live Server Details
      Dim Server As String = My.Settings.DatabaseServer
      Dim DatabaseName As String = "PritazaGecko"
      Dim UserID As String = My.Settings.DatabaseUserName
      Dim Password As String = My.Settings.DatabasePassword

      strConnect = "Data Source = " & Server & ";User Id=" & UserID & ";Password=" & Password & ";Database = " & DatabaseName
      ServerName = Server
      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

      strConnect += ";Connection Timeout=10"
      ' A connection attempt gives up after 10 seconds because of the timeout appended to the
      ' string.
      con.ConnectionString = strConnect

      Try
        con.Open()
      Catch ex As Exception
        AddToErrors("Cannot Connect to the Pritaza Gecko Database" & System.Environment.NewLine & "Please verify your internet connection, including any firewalls." & System.Environment.NewLine)
        AddToErrors(ex.Message)
        bln = False
      End Try

      ' Covers Open returning without an exception but leaving the connection not open; the bln
      ' test prevents a second message after a caught exception.
      If (con.State <> ConnectionState.Open) And bln = True Then
        AddToErrors("Cannot Open A Connection To The Database")
        bln = False
      End If

      Return bln

    End Function

#End Region

#Region "GetData: Custom Functions to retrun data from a SQL Server database"

    ''' <summary>
    ''' Fills a new DataSet with every result set the SQL returns. Exceptions from Fill reach the
    ''' caller, but the Finally still closes the connection. When the connection fails, ds is set to
    ''' Nothing and False is returned.
    ''' </summary>
    Public Function GetData(ByVal SQL As String, ByRef ds As DataSet) As Boolean

      Dim blnRow As Boolean = True
      Dim con As SqlConnection
      Dim adp As SqlDataAdapter
      Dim cmd As SqlCommand

      If ConnectToDatabase(con) = True Then

        If con.State <> ConnectionState.Open Then Return False
        cmd = New SqlCommand(SQL, con)

        cmd.CommandType = CommandType.Text
        adp = New SqlDataAdapter
        adp.SelectCommand = cmd

        ds = New DataSet
        ' The invariant locale makes sorting and string comparison inside the DataSet independent
        ' of the machine's culture.
        ds.Locale = System.Globalization.CultureInfo.InvariantCulture
        Try
          adp.Fill(ds)
        Finally
          con.Close()
        End Try

      Else
        blnRow = False
        ds = Nothing

      End If

      Return blnRow

    End Function

    ''' <summary>
    ''' Returns only the first table of the result. Any exception while running the query is
    ''' recorded and returns False; dt then keeps whatever value the caller passed in.
    ''' </summary>
    Public Function GetDataTable(ByVal SQL As String, ByRef dt As DataTable) As Boolean

      Dim blnRow As Boolean = True
      Dim con As SqlConnection
      If ConnectToDatabase(con) = True Then

        Try
          Dim cmd As New SqlCommand(SQL, con)
          Dim ada As New SqlDataAdapter
          ada.SelectCommand = cmd

          Dim ds As New DataSet
          ds.Locale = System.Globalization.CultureInfo.InvariantCulture
          ada.Fill(ds)
          dt = ds.Tables(0)

        Catch ex As Exception
          blnRow = False
          AddToErrors(ex.Message)

        End Try

      Else
        blnRow = False
        dt = Nothing

      End If

      ' con is never Nothing here, because ConnectToDatabase assigns a new connection before it
      ' tries to open it.
      If con.State = ConnectionState.Open Then
        con.Close()
      End If

      Return blnRow

    End Function

    ''' <summary>
    ''' The result of ConnectToDatabase is not checked. If the connection did not open,
    ''' ExecuteNonQuery throws, and the handler records that and returns False with RowsAffected
    ''' unchanged. GeneralLookupItemSet reads RowsAffected to treat zero updated rows as failure.
    ''' </summary>
    Public Function ExecCommand(ByVal SQL As String, Optional ByRef RowsAffected As Integer = 0) As Boolean

      Dim retbool As Boolean = True
      Dim con As New SqlClient.SqlConnection()

      Try

        ConnectToDatabase(con)
        Dim cmd As New SqlCommand(SQL, con)
        RowsAffected = cmd.ExecuteNonQuery

      Catch ex As Exception
        AddToErrors(ex.Message)
        retbool = False
      Finally
        con.Close()
      End Try

      Return retbool

    End Function

    ''' <summary>
    ''' Returns the first row of the first table, or Nothing when the query returns no rows. With no
    ''' Catch block, query errors reach the caller after the Finally has closed the connection.
    ''' </summary>
    Public Function GetDataRow(ByVal SQL As String) As DataRow

      Dim dr As DataRow
      Dim con As New SqlClient.SqlConnection()
      ConnectToDatabase(con)

      Try
        Dim cmd As New SqlCommand(SQL, con)
        Dim ada As New SqlDataAdapter
        ada.SelectCommand = cmd

        Dim ds As New DataSet
        ds.Locale = System.Globalization.CultureInfo.InvariantCulture
        ada.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)

        If dt.Rows.Count > 0 Then
          dr = dt.Rows(0)
        End If

      Finally
        If con.State = ConnectionState.Open Then
          con.Close()
        End If
      End Try

      Return dr

    End Function

    ''' <summary>
    ''' Returns the first table directly instead of a success flag: Nothing when the connection
    ''' fails or the query throws, with the exception message added to the error list.
    ''' </summary>
    Public Function GetDataTable(ByVal SQL As String) As DataTable

      Dim dt As DataTable
      Dim con As SqlConnection

      If ConnectToDatabase(con) = True Then

        Try
          Dim cmd As New SqlCommand(SQL, con)
          Dim ada As New SqlDataAdapter()
          ada.SelectCommand = cmd
          Dim ds As New DataSet
          ds.Locale = System.Globalization.CultureInfo.InvariantCulture
          ada.Fill(ds)
          dt = ds.Tables(0)
        Catch ex As Exception
          AddToErrors(ex.Message)
        End Try

      Else
        dt = Nothing
      End If

      If con.State = ConnectionState.Open Then
        con.Close()
      End If

      Return dt

    End Function

    ''' <summary>
    ''' Returns Nothing when the connection does not open. Unlike GetData, Fill here has no Try
    ''' block, so a query error goes straight to the caller.
    ''' </summary>
    Public Function GetDataSet(ByVal SQL As String) As DataSet

      Dim con As New SqlClient.SqlConnection()
      Dim cmd As SqlCommand
      Dim ada As SqlDataAdapter
      Dim ds As DataSet

      ConnectToDatabase(con)
      If con.State <> ConnectionState.Open Then Return Nothing

      cmd = New SqlCommand(SQL, con)
      cmd.CommandType = CommandType.Text
      ada = New SqlDataAdapter
      ada.SelectCommand = cmd

      ds = New DataSet
      ds.Locale = System.Globalization.CultureInfo.InvariantCulture
      ada.Fill(ds)
      con.Close()

      Return ds

    End Function

    ''' <summary>
    ''' Copies the reader's current result set into a new DataSet with one table. Column names and
    ''' types come from the ColumnName and DataType values of the schema table, so two result
    ''' columns with the same name make Columns.Add throw. The reader is read to the end of this
    ''' result set and is not closed here.
    ''' </summary>
    Public Function GetDataSet(ByVal reader As SqlDataReader) As DataSet

      Dim ds As New DataSet
      Dim dt As DataTable
      Dim row As DataRow
      Dim newRow As DataRow
      Dim i As Integer
      Dim strName As String
      Dim dc As DataColumn
      Dim schemaTable As DataTable = reader.GetSchemaTable

      ' Create the table
      dt = New DataTable

      ' Use the schema table to create the column definitions
      For i = 0 To schemaTable.Rows.Count - 1
        row = schemaTable.Rows(i)
        strName = CStr(row("ColumnName"))

        ' Finally, create a column and add to the datatable
        dc = New DataColumn(strName, CType(row("DataType"), Type))
        dt.Columns.Add(dc)
      Next

      ' Add the datatable to the dataset
      ds.Tables.Add(dt)

      ' Start cycling through the DataReader, adding each row to the DataTable
      Do While reader.Read()
        newRow = dt.NewRow
        For i = 0 To reader.FieldCount - 1
          ' Values are copied by ordinal, so field i of each record fills the column built from
          ' schema row i; DBNull values are stored unchanged.
          newRow(i) = reader.GetValue(i)
        Next
        dt.Rows.Add(newRow)
      Loop

      GetDataSet = ds

    End Function

#End Region

#Region "Dropdowns/Comboboxes"

    ''' <summary>
    ''' Container is late bound, so any list control exposing Items, DisplayMember, ValueMember and
    ''' DataSource can be passed. luCode goes through DelimiterCheck before it is placed in the SQL.
    ''' When the query fails the control is left unbound and False is returned.
    ''' </summary>
    Public Function LoadDropdown_GeneralLookup(ByRef Container As Object, ByVal luCode As String, _
                                               Optional ByVal ActiveStatusOnly As Boolean = True, _
                                               Optional ByVal Sort As SortOrder = SortOrder.Ascending) As Boolean

      Dim retbln As Boolean = False
      Container.Items.Clear()

      Dim dt As DataTable
      Dim strSQL As String = "SELECT gluIndex, gluValue FROM tblGeneralLookup (NoLock) " & _
                             "WHERE gluCode = '" & DelimiterCheck(luCode) & "' "

      If ActiveStatusOnly Then
        strSQL = strSQL & "And gluStatus = 1 "
      End If

      ' SortOrder.None keeps the lookup's own index order, while the other two values sort
      ' alphabetically by the displayed text.
      Select Case Sort
        Case SortOrder.None
          strSQL = strSQL & " ORDER BY gluIndex "
        Case SortOrder.Ascending
          strSQL = strSQL & " ORDER BY gluValue ASC"
        Case SortOrder.Descending
          strSQL = strSQL & " ORDER BY gluValue DESC"
      End Select

      retbln = GetDataTable(strSQL, dt)
      If retbln Then
        Container.DisplayMember = "gluValue"
        Container.ValueMember = "gluIndex"
        Container.DataSource = dt
      End If

      Return retbln

    End Function

    ''' <summary>
    ''' Binds the active account statuses ordered by description; on failure the combo box keeps its
    ''' previous contents and False is returned.
    ''' </summary>
    Public Function LoadDropdown_AccountStatuses(ByRef cbo As ComboBox) As Boolean

      Dim retbln As Boolean = True
      Dim dt As DataTable
      Dim strSQL As String = "SELECT * FROM tblAccountStatus WHERE acsStatus = 1 ORDER BY acsDescription "

      If GetDataTable(strSQL, dt) Then
        cbo.DataSource = dt
        cbo.ValueMember = "acsID"
        cbo.DisplayMember = "acsDescription"
      Else
        retbln = False
      End If

      Return retbln

    End Function

    ''' <summary>
    ''' Clears the current binding first, so after a failed query the control is left empty.
    ''' WhereClause works as a suburb prefix: Ab becomes Like 'Ab%'. CountryID, though passed ByRef,
    ''' is only read.
    ''' </summary>
    Public Function LoadDropDown_Suburbs(ByRef Container As Object, _
                                         ByRef CountryID As Integer, _
                                         Optional ByRef WhereClause As String = "", _
                                         Optional ByVal ActiveStatusOnly As Boolean = True, _
                                         Optional ByVal Sort As SortOrder = SortOrder.Ascending) As Boolean

      'This function loads the dropdown box associated with the container specified
      Dim retbln As Boolean = True
      Container.DataSource = Nothing

      Dim dt As DataTable
      Dim strSQL As String = "Select pcdID, pcdSuburb From tblPostcodes (NoLock) " & _
                             "Where pcdCountryID = " & CountryID.ToString & " "
      If WhereClause.Length > 0 Then
        strSQL = strSQL & " And pcdSuburb Like '" & DelimiterCheck(WhereClause) & "%' "
      End If

      ' With SortOrder.None no ORDER BY is added, so rows arrive in whatever order the database
      ' returns them.
      Select Case Sort
        Case SortOrder.Ascending
          strSQL = strSQL & " ORDER BY pcdSuburb ASC"
        Case SortOrder.Descending
          strSQL = strSQL & " ORDER BY pcdSuburb DESC"
      End Select

      If GetDataTable(strSQL, dt) Then
        Container.DataSource = dt
        Container.ValueMember = "pcdID"
        Container.DisplayMember = "pcdSuburb"
      Else
        retbln = False
      End If

      Return retbln

    End Function

#End Region

#Region "Padding Functions"

    ''' <summary>
    ''' Left-pads a decimal with zeros to ToLength characters; a longer value is returned whole. The
    ''' point is located with InStr on a dot, which relies on CStr writing the value with a dot.
    ''' </summary>
    Public Function PadDecimal(ByVal Number As Decimal, ByVal ToLength As Integer, _
                               Optional ByVal RemoveDecimalPoint As Boolean = False, _
                               Optional ByVal DecimalPlaces As Integer = 0) As String

      Dim intPos, intDecimals As Short
      Dim strNumber As String = CStr(Number)

      intPos = InStr(strNumber, ".")
      If intPos = 0 Then
        intPos = Len(strNumber)
      End If

      ' For 12.5 with DecimalPlaces 2, intPos is 3 and intDecimals is 1, so one zero is added to
      ' give 12.50; RemoveDecimalPoint makes that 1250, and ToLength 6 then yields 001250.
      intDecimals = strNumber.Length - intPos
      If intDecimals < DecimalPlaces Then
        Dim intZeros As Short = DecimalPlaces - intDecimals
        For intCount As Short = 0 To intZeros - 1
          strNumber = strNumber & "0"
        Next
      End If

      If RemoveDecimalPoint Then
        strNumber = strNumber.Replace(".", "")
      End If

      Do While Len(strNumber) < ToLength
        strNumber = "0" & strNumber
      Loop

      Return strNumber

    End Function

    ''' <summary>
    ''' Left-pads with zeros: 42 with ToLength 5 gives 00042; a number already ToLength long or
    ''' longer is returned unchanged.
    ''' </summary>
    Public Function PadNumber(ByVal Number As Long, ByVal ToLength As Integer) As String

      Dim strNumber As String = CStr(Number)

      Do While Len(strNumber) < ToLength
        strNumber = "0" & strNumber
      Loop

      Return strNumber

    End Function

    ''' <summary>
    ''' LeftToRight keeps the text on the left and appends NewCharacter, while RightToLeft prepends
    ''' it: AB padded with * to 4 gives AB** or **AB. Truncation in both modes keeps the leftmost
    ''' ToLength characters, so ABCDEF becomes ABCD. Without TruncateToLength a longer string is
    ''' returned unchanged, as is any string when al is neither value.
    ''' </summary>
    Public Function PadString(ByVal ExistingString As String, ByVal NewCharacter As Char, ByVal ToLength As Integer, _
                              Optional ByVal al As Alignment = Alignment.LeftToRight, _
                              Optional ByVal TruncateToLength As Boolean = False) As String

      If al = Alignment.LeftToRight Then
        If TruncateToLength And Len(ExistingString) > ToLength Then
          ExistingString = ExistingString.Substring(0, ToLength)
        Else
          Do While Len(ExistingString) < ToLength
            ExistingString = ExistingString & NewCharacter
          Loop
        End If
      ElseIf al = Alignment.RightToLeft Then
        If TruncateToLength And Len(ExistingString) > ToLength Then
          ExistingString = ExistingString.Substring(0, ToLength)
        Else
          Do While Len(ExistingString) < ToLength
            ExistingString = NewCharacter & ExistingString
          Loop
        End If
      End If

      Return ExistingString

    End Function

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Emails upcoming-payment notices for the arrangements returned by the stored procedure,
    ''' skipping rows with missing data, invalid addresses or a recent send, and logs each body it
    ''' sends. A template load failure always shows a message box, whatever ShowResult says. Returns
    ''' False if any template, query, send or log step failed, even when other emails went out.
    ''' </summary>
    Public Function PaymentNotificationsSend(Optional ByVal ShowResult As Boolean = False) As Boolean

      Dim dt As DataTable
      Dim retbln As Boolean = True
      Dim mCount As Integer = 0
      Dim strEmailText, strBody, strEmailTextAlternate As String

      Dim objGeckoSPs As New clsGeckoStoredProcedures
      strEmailText = ""
      strEmailTextAlternate = ""
      If objGeckoSPs.CorrespondenceMasterGetText(strEmailText, GeckoGeneral.EmailType.UpcomingPayment) = False Then
        MessageBox.Show(objGeckoSPs.ErrorsAll, "Error(s) Getting Arrangements", MessageBoxButtons.OK, MessageBoxIcon.Error)
        retbln = False
      End If
      If objGeckoSPs.CorrespondenceMasterGetText(strEmailTextAlternate, CType(6, GeckoGeneral.EmailType)) = False Then
        MessageBox.Show(objGeckoSPs.ErrorsAll, "Error(s) Getting Arrangements", MessageBoxButtons.OK, MessageBoxIcon.Error)
        retbln = False
      End If

      'Get all rows for arrangements with a payment date range of today and the next 3 days
      If retbln Then
        retbln = objGeckoSPs.CorrespondenceCheckByArrangement(dt, GeckoGeneral.EmailType.UpcomingPayment, 4)
      End If

      If retbln Then
        If IsNothing(dt) = False Then
          For Each dr As DataRow In dt.Rows
            ' Or evaluates all three columns; any null skips the row without setting retbln to
            ' False.
            If IsDBNull(dr("rngEmailTo")) Or _
              IsDBNull(dr("rngEmailAddress")) Or IsDBNull(dr("rngPaymentDateNext")) Then

              If ShowResult Then
                MessageBox.Show("Unable to send email due to Null in Arrangement Data!" & System.Environment.NewLine & _
                                "To ArrangementID is " & dr("rngID"), _
                              "Unable To Send", MessageBoxButtons.OK, MessageBoxIcon.Error)
              End If
            Else
              'Check the email address for validity
              If EmailAddressCheck(dr("rngEmailAddress")) Then

                'Check to see if email has already been sent within the last 8 days
                Dim blnSentRecently As Boolean = False

                ' blnSentRecently set to True means the row is skipped. A row is emailed when
                ' LastSent is null, or when LastSent falls more than 8 days before today plus 4.
                ' If the last email went 5 days ago the gap is 9, so it sends again. If it went 4
                ' days ago the gap is 8, so it skips.
                If IsDBNull(dr("LastSent")) Then
                  blnSentRecently = False
                Else
                  Dim datDaysBefore As DateTime
                  datDaysBefore = DateAdd(DateInterval.Day, 4, Date.Now.Date)
                  If DateDiff(DateInterval.Day, CDate(dr("LastSent")), datDaysBefore) <= 8 Then
                    blnSentRecently = True
                  End If
                End If

                If blnSentRecently = False Then

                  ' A new SMTP client is created for each row from the configured host, port and
                  ' credentials.
                  Dim smtpClient As New System.Net.Mail.SmtpClient(My.Settings.SmtpHost, My.Settings.SmtpPort)
                  smtpClient.Credentials = New System.Net.NetworkCredential(My.Settings.SmtpUserName, My.Settings.SmtpPassword)

                  Dim blnEmailStatus As Boolean = False

                  ' strBody is rebuilt from the template for every row, so placeholders filled
                  ' for one debtor never carry into the next. Business 15 gets the template
                  ' fetched as type 6, and every other business gets the UpcomingPayment template.
                  Select Case dr("busID")
                    Case 15
                      strBody = strEmailTextAlternate
                    Case Else
                      strBody = strEmailText
                  End Select

                  Dim msgResult As DialogResult
                  ' Each pass resets msgResult to None, so only choosing Retry in the error prompt
                  ' repeats the send; a success or Ignore leaves the loop, and Abort also ends the
                  ' row loop below. The prompt appears even when ShowResult is False.
                  Do
                  msgResult = DialogResult.None
                  Dim mailMessage As New System.Net.Mail.MailMessage
                  Try
                    blnEmailStatus = False
                    mailMessage.From = New MailAddress("DoNotReply@payments.example", "The Pritaza Gecko Payment System")
                    mailMessage.To.Add(dr.Item("rngEmailAddress"))
                    mailMessage.Subject = "Upcoming Payment Notification"
                    ' On a retry the placeholders were already replaced in strBody, so these
                    ' Replace calls find nothing and the same text is sent again.
                    strBody = strBody.Replace("<rngEmailTo>", dr("rngEmailTo"))
                    strBody = strBody.Replace("<busFullName>", dr("busFullName"))

                    Dim strPaymentAmount As String
                    ' The amount is inserted as the raw column value after a dollar sign, with no
                    ' number formatting applied here.
                    strPaymentAmount = "<strong>" & "$" & dr("PaymentAmount") & "</strong>"

                    strBody = strBody.Replace("<rngPaymentAmount>", strPaymentAmount)
                    Dim strDateNext As String
                    strDateNext = "<strong>" & Format(dr("rngPaymentDateNext"), "dddd dd-MMM-yyyy") & "</strong>"
                    strBody = strBody.Replace("<rngPaymentDateNext>", strDateNext)

                    ' Template <crlf> markers become paragraph tags because the body is sent as
                    ' HTML.
                    strBody = strBody.Replace("<crlf>", "<p>")

                    mailMessage.Body = strBody
                    mailMessage.IsBodyHtml = True
                    smtpClient.Send(mailMessage)
                    blnEmailStatus = True

                    mCount += 1
                  Catch ex As System.Exception
                    msgResult = MessageBox.Show("Unable to send email due to error (see details below). " & System.Environment.NewLine & _
                                                "To Contact = " & dr("rngEmailTo") & " and Email Address = " & dr("rngEmailAddress") & " " & System.Environment.NewLine & _
                                                "Do you wish to: " & System.Environment.NewLine & System.Environment.NewLine & _
                                                "   Abort - Exit this function and send no further emails, " & System.Environment.NewLine & _
                                                "   Retry - Try to send this email again, or  " & System.Environment.NewLine & _
                                                "   Ignore - Skip this email account and attempt the next. " & _
                                                System.Environment.NewLine & System.Environment.NewLine & _
                                                "Error Details: " & ex.Message & System.Environment.NewLine, _
                                                "Unable To Send", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2)
                    ' retbln stays False from here on, even if a later retry sends the email.
                    retbln = False
                  End Try
                  mailMessage.Dispose()
                  Loop While msgResult = DialogResult.Retry
                  ' Abort skips the remaining rows, yet the sent-count message below is still
                  ' shown when ShowResult is True.
                  If msgResult = DialogResult.Abort Then Exit For

                  'If the email was sent, log it
                  If blnEmailStatus Then
                    ' The log entry always uses the UpcomingPayment type, including for business
                    ' 15's alternate template, and stores the body after its placeholders were
                    ' filled.
                    If objGeckoSPs.CorrespondenceLogInsert(GeckoGeneral.EmailType.UpcomingPayment, _
                                                     dr("rngID"), strBody, dr("rngEmailAddress"), 1) = False Then
                      retbln = False
                      AddToErrors(objGeckoSPs.ErrorsAll)
                      If ShowResult Then
                        MessageBox.Show(objGeckoSPs.ErrorsAll, "Error(s) - CorrespondenceLogInsert", MessageBoxButtons.OK, MessageBoxIcon.Error)
                      End If
                    End If
                  End If

                End If 'blnSentRecently = False
              End If 'EmailAddressCheck
            End If 'IsDBNull(dr("rngEmailTo"))
          Next
        End If
        If ShowResult Then
          MessageBox.Show(mCount.ToString & " Email(s) Were Sent", "Success!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
      Else
        ' Reached when a template or the arrangement query failed; the stored-procedure object's
        ' errors are copied into this instance's error list.
        retbln = False
        AddToErrors(objGeckoSPs.ErrorsAll)
        If ShowResult Then
          MessageBox.Show(objGeckoSPs.ErrorsAll, "Error(s) Getting Arrangements", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
      End If

      Return retbln

    End Function

    ''' <summary>
    ''' Sends one templated email and logs it under CorrespondenceID with arrangement ID 0. An
    ''' address that fails EmailAddressCheck sends nothing and still returns True. Send errors are
    ''' recorded instead of shown, and the recorded text leaves out the exception message.
    ''' </summary>
    Private Function SendEmail(ByVal CorrespondenceID As Integer, _
                               ByVal CorrespondenceTemplate As String, _
                               ByVal EmailSubject As String, _
                               ByVal EmailTo As String, _
                               ByVal EmailAddress As String, _
                               ByVal BusinessName As String, _
                               ByVal PaymentDateNext As DateTime) As Boolean

      Dim retbln As Boolean = True

      'Check the email address for validity
      If EmailAddressCheck(EmailAddress) Then

        Dim smtpClient As New System.Net.Mail.SmtpClient(My.Settings.SmtpHost, My.Settings.SmtpPort)
        smtpClient.Credentials = New System.Net.NetworkCredential(My.Settings.SmtpUserName, My.Settings.SmtpPassword)

        Dim blnEmailStatus As Boolean = False
        Dim strBody As String = CorrespondenceTemplate

        Dim mailMessage As New System.Net.Mail.MailMessage
        Try
          blnEmailStatus = False
          mailMessage.From = New MailAddress("DoNotReply@payments.example", "The Pritaza Gecko Payment System")
          mailMessage.To.Add(EmailAddress)
          mailMessage.Subject = EmailSubject
          strBody = strBody.Replace("<rngEmailTo>", EmailTo)
          strBody = strBody.Replace("<busFullName>", BusinessName)
          Dim strDateNext As String
          strDateNext = "<strong>" & Format(PaymentDateNext, "dddd dd-MMM-yyyy") & "</strong>"
          strBody = strBody.Replace("<rngPaymentDateNext>", strDateNext)
          ' Only three placeholders are filled here, so any <rngPaymentAmount> in the template
          ' stays in the sent text.
          strBody = strBody.Replace("<crlf>", "<p>")

          mailMessage.Body = strBody
          mailMessage.IsBodyHtml = True
          smtpClient.Send(mailMessage)
          blnEmailStatus = True
        Catch ex As System.Exception
          AddToErrors("Unable to send email due to error (see details below). " & System.Environment.NewLine & _
                      "To Contact = " & EmailTo & " and Email Address = " & EmailAddress & " " & System.Environment.NewLine)
          retbln = False
        End Try
        mailMessage.Dispose()

        'If the email was sent, log it
        If blnEmailStatus Then
          Dim objGeckoSPs As New clsGeckoStoredProcedures
          If objGeckoSPs.CorrespondenceLogInsert(CorrespondenceID, _
                                           0, strBody, EmailAddress, 1) = False Then
            retbln = False
            AddToErrors(objGeckoSPs.ErrorsAll)
          End If
          objGeckoSPs = Nothing
        End If

      End If

      Return retbln

    End Function


#End Region

#Region "Errors Functions"

    ''' <summary>
    ''' On the first call mstrErrors is still Nothing, so UBound throws and the handler turns that
    ''' into -1, putting the message at index 0; each later call grows the array by one slot.
    ''' </summary>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
      Dim intUpperBound As Integer = 0
      Try
        intUpperBound = UBound(mstrErrors)
      Catch ex As System.Exception
        intUpperBound = -1
      End Try
      ReDim Preserve mstrErrors(intUpperBound + 1)
      mstrErrors(intUpperBound + 1) = ErrorMessage
    End Sub

#End Region

End Class
