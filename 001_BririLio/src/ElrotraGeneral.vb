Option Explicit On

Imports System.Data.SqlClient
Imports SortOrder = System.Windows.Forms.SortOrder
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine


''' <summary>
''' Gathers the shared helpers a Windows Forms client uses against its SQL Server database. They
''' open connections from saved settings, run text SQL into datasets, tables, rows or readers, and
''' read and write the tblGeneralLookup code/value lists. They also resolve tblSource parent chains,
''' bind combo boxes, export results as simple XML files and show Crystal Reports documents. Methods
''' that touch the database get a fresh connection from ConnectToDatabase, directly or through the
''' GetData/GetDataTable family, and many check its State first, because that method hands back an
''' unopened connection instead of throwing. Many failures are recorded through AddToErrors into the
''' instance's strErrors array, read back through Errors and ErrorsAll, so a caller should test a
''' method's return value and then read those properties on the same instance. SQL text is built by
''' concatenation, with string values passed through DelimiterCheck to double their apostrophes.
''' </summary>
Public Class ElrotraGeneral

    ''' <summary>
    ''' Chooses which payment batches LoadDropDown_PaymentBatches returns: All adds no pmbOpen
    ''' condition, OpenOnly adds pmbOpen = 1 and ClosedOnly adds pmbOpen = 0.
    ''' </summary>
    Enum PaymentBatchStatus
        All = 0
        OpenOnly = 1
        ClosedOnly = 2
    End Enum

    Enum CorrespondenceType
        Email = 0
    End Enum

    ''' <summary>
    ''' Picks the ORDER BY column in GeneralLookupItemGet: ByIndex sorts on gluIndex and ByValue on
    ''' gluValue. The direction comes separately from a SortOrder, and SortOrder.None drops the
    ''' ORDER BY whatever this says.
    ''' </summary>
    Enum GeneralLookupSort
        ByIndex = 0
        ByValue
    End Enum

    ''' <summary>
    ''' Lookup groups stored as gluCode strings in tblGeneralLookup. A member without an explicit
    ''' value counts on from the one before it, so Unknown is 0 and Relationship 1 through
    ''' EnrollOnlyWithSale 8. ContactNoteType then jumps to 10, and the members after it run from 11
    ''' (BusinessName) to 20 (CorrespondenceType). Inserting or reordering members above an implicit
    ''' one shifts its number.
    ''' </summary>
    Enum GeneralLookupCode
        Unknown
        Relationship
        ContactTitle
        DefaultAccountStatus
        ContactDetailType
        DayOfWeek
        ItemType
        PaymentMethod
        EnrollOnlyWithSale
        ContactNoteType = 10
        BusinessName
        BusinessLogo
        DefaultPaymentBatch
        OnlineRegistration
        Disclaimer
        TriggerEffectType
        TriggerSparkType
        GradingStyle
        EmailSettings
        CorrespondenceType
        ''' <summary>
        ''' From here on each value is pinned (87, 90, 91, 95, 99) instead of following the
        ''' sequence, so a member added after GeckoBusinessID without a value would get 100, not 21.
        ''' </summary>
        DefaultPaymentMethodID = 87
        ArngType = 90
        ArngFrequency = 91
        BankAccountType = 95
        GeckoBusinessID = 99
    End Enum

    Enum BankAccountType
        SavingsAccount = 0
        MasterCard = 1
        VisaCard = 2
        AMEX = 3
    End Enum

    Enum TriggerEffectType
        AccountStatusChange = 0
    End Enum

    ''' <summary>
    ''' Names a predefined lookup list for the LoadDropdown_GeneralLookup overload that takes an
    ''' item; with a single member, its value is 0.
    ''' </summary>
    Enum GeneralLookupItem
        PaymentMethods_FromExternalBillingComapny
    End Enum

#Region "Class Level Variables"

    ''' <summary>
    ''' Connection that Finalise closes if open; the data methods below each work through their own
    ''' connection from ConnectToDatabase instead.
    ''' </summary>
    Private sqlconElrotra As SqlClient.SqlConnection
    ''' <summary>
    ''' Messages gathered by AddToErrors in the order they happened; it stays Nothing until the
    ''' first one, which is why Errors can return Nothing and ErrorsAll guards against it.
    ''' </summary>
    Private strErrors() As String

#End Region

#Region "Public Properties"

    Public ReadOnly Property SettingsFilePath() As String
        Get
            ' Joins folder and file name without adding a separator, so pstrApplicationFolder must
            ' already end with one for the path to point inside that folder.
            SettingsFilePath = pstrApplicationFolder & "Elrotra.xml"
        End Get
    End Property

    ''' <summary>
    ''' Hands back the error array itself, not a copy, so a caller changing an element changes what
    ''' later readers see; it is Nothing until an error has been recorded.
    ''' </summary>
    Public ReadOnly Property Errors() As String()
        Get
            Errors = strErrors
        End Get
    End Property

    ''' <summary>
    ''' Puts a line break after every recorded error, the last one included: errors x and y give x,
    ''' newline, y, newline. With no errors the If substitutes an empty array, so the result is an
    ''' empty string rather than an exception.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim A As String
            ErrorsAll = ""
            For Each A In If(Me.Errors, New String() {})
                ErrorsAll &= A & Environment.NewLine
            Next
        End Get
    End Property

#End Region

#Region "Preperation for database access"

    ''' <summary>
    ''' Doubles each apostrophe so a value can sit inside a single-quoted SQL literal: O'Neil
    ''' becomes O''Neil. The result is built one character at a time onto the function's own
    ''' unassigned return value. An empty or Nothing input therefore skips the loop and returns
    ''' Nothing, not an empty string; concatenated into SQL with &amp;, that Nothing reads as empty.
    ''' </summary>
    Public Function DelimiterCheck(ByVal InString As String) As String
        'Scan a string for appostrophe's
        ' and replace with double apostrophes.
        Dim intCounter As Integer
        Dim strInChar As String
        ' Mid$ counts from 1, so the counter runs 1 to Len; Len of Nothing is 0.
        For intCounter = 1 To Len(InString)
            strInChar = Mid$(InString, intCounter, 1)
            If strInChar <> "'" Then
                DelimiterCheck = DelimiterCheck & strInChar
            Else
                DelimiterCheck = DelimiterCheck & "''"
            End If
        Next
    End Function

    ''' <summary>
    ''' Escapes the three characters that break XML element text and treats Nothing as an empty
    ''' string. Ampersands are replaced first so the &amp; inside the entities added for &lt; and
    ''' &gt; is not escaped a second time: a&lt;b&amp;c becomes a&amp;lt;b&amp;amp;c. Quotes and
    ''' apostrophes pass through unchanged, so the result suits element content, not a quoted
    ''' attribute.
    ''' </summary>
    Public Function CharacterCheckForXML(ByVal InString As String) As String
        Dim A As String
        A = If(InString, "")
        A = A.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")
        CharacterCheckForXML = A
    End Function

    ''' <summary>
    ''' Builds year-month-day and hour:minute:second parts from the date's own components. Only the
    ''' minute is zero-padded, so month 3, day 7 at 14:05:09 give -3-7 and 14:05:9; Hour yields the
    ''' 24-hour value. With DatePart False the string begins with the space before the time, which
    ''' the final Trim removes, and with both flags False the result is an empty string.
    ''' </summary>
    Public Function ConvertDateToSQLServerFormat(ByVal TheDate As Date, Optional ByVal DatePart As Boolean = True, Optional ByVal TimePart As Boolean = True) As String
        'This function accepts a Date as the parameter
        'and transforms the date into a formatted string
        'for the creation of a SQL Statement.
        ' ** This is generally not required for the latest
        'version of SQL Server. Suitable for MS Access.

        ' *** NOTICE. Something is pattchy between
        ' the use of US date formats and the
        ' way the database accepts date input.

        Dim strDateOut As String = ""
        If DatePart Then
            strDateOut = Year(TheDate) & "-" & Month(TheDate) & "-" & Microsoft.VisualBasic.DateAndTime.Day(TheDate)
        End If
        If TimePart Then
            strDateOut &= " " & Hour(TheDate) & ":" & Format(Minute(TheDate), "00") & ":" & Second(TheDate)
        End If
        ConvertDateToSQLServerFormat = Trim(strDateOut)
    End Function

#End Region

#Region "Forms and Views"

#End Region

#Region "Database Connection and General Access Functions"

    ''' <summary>
    ''' Builds a connection string from the server, user name and password in My.Settings, fixed to
    ''' the PritazaElrotra database with a 60-second connect timeout, and tries to open it. Every
    ''' path returns a new SqlConnection, never Nothing. When the settings file is missing, the
    ''' settings can't be read or Open fails, the connection comes back closed and the reason is
    ''' recorded in Errors. Callers test State before use and, owning the object, dispose it.
    ''' </summary>
    Public Function ConnectToDatabase() As SqlClient.SqlConnection

        ' *** SQL SERVER VERSION ***

        'Return SQL DataBase Connection
        Dim BririLioConnection As New SqlConnection
        Dim connectionstring As String = ""
        Dim stringDataSource As String
        Dim stringUserName As String
        Dim stringPassword As String
        Dim pstrSettingFileName As String = SettingsFilePath
        ' The settings file only gates the call here; the values themselves are read from
        ' My.Settings below, and without the file no connection string is built at all.
        If Not File.Exists(pstrSettingFileName) Then
            Me.AddToErrors("Cannot find file: " & pstrSettingFileName)
            Return BririLioConnection
        End If

        Try
            stringDataSource = My.Settings.DatabaseServer
            stringUserName = My.Settings.DatabaseUserName
            stringPassword = My.Settings.DatabasePassword
        Catch ex As Exception
            Me.AddToErrors("Unknown Data Source")
            Me.AddToErrors(ex.Message)
            Return BririLioConnection
        End Try

        connectionstring = "Data Source = " & stringDataSource & ";" & _
                         "User Id=" & stringUserName & ";" & _
                         "Password=" & stringPassword & ";"

        ' Each part ends with its own semicolon except the database clause, which is why the
        ' timeout clause supplies a leading one.
        connectionstring &= "Database = PritazaElrotra"

        connectionstring &= ";Connection Timeout=60"

        BririLioConnection.ConnectionString = connectionstring

        ' A failed Open is caught and recorded rather than thrown, so the closed connection
        ' returned below is how callers learn of it.
        Try
            BririLioConnection.Open()
        Catch ex As Exception
            Me.AddToErrors(ex.Message)
        End Try

        Return BririLioConnection

    End Function

    ''' <summary>
    ''' Loads the contact through SoldadexContactMaster and, for each flagged note, shows its text
    ''' in a Yes/No box that defaults to No. Yes clears that note's flag and saves it at once, so
    ''' earlier answers stick even if a later note fails, and a failed save shows the note's own
    ''' ErrorsAll. The If turns a Nothing ContactNotes into an empty array, so a contact without
    ''' notes shows nothing.
    ''' </summary>
    Public Sub DisplayFlaggedNotes(ByVal intContactID As Integer)

        Dim actContact As New SoldadexContactMaster(intContactID)

        Try
            For Each note As SoldadexContactNote In If(actContact.ContactNotes, New SoldadexContactNote() {})
                If note.Flag Then
                    Dim notetext As String = note.Text
                    notetext &= Environment.NewLine & Environment.NewLine
                    notetext &= "Do you wish to clear this flag?"
                    Dim res As MsgBoxResult
                    ' MessageBox.Show returns a DialogResult that is stored in a MsgBoxResult and
                    ' compared with DialogResult.Yes below; the test works because both enums give
                    ' Yes the same number.
                    res = MessageBox.Show(notetext, "This Contact has the following Flagged Note:", MessageBoxButtons.YesNo, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button2)
                    If res = Windows.Forms.DialogResult.Yes Then
                        note.Flag = False
                        If Not note.Save() Then MessageBox.Show(note.ErrorsAll, "Flagged Notes", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            Next
        Catch ex As Exception
            ' Any exception, whether from loading the contact or saving a note, ends the loop, so
            ' later flagged notes are not offered; the message is both recorded and shown.
            Me.AddToErrors(ex.Message)
            MessageBox.Show(ex.Message, "Flagged Notes", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "General Lookup Items"

    ''' <summary>
    ''' Maps a code name to its enum member, ignoring case through ToLower, so "PaymentMethod" and
    ''' "paymentmethod" both give PaymentMethod. Names with no case here return Unknown, among them
    ''' Disclaimer, CorrespondenceType and GeckoBusinessID. A Nothing argument throws on ToLower.
    ''' </summary>
    Public Function GeneralLookupItemConvertStringToCode(ByVal LookupCode As String) As GeneralLookupCode
        GeneralLookupItemConvertStringToCode = GeneralLookupCode.Unknown
        Select Case LookupCode.ToLower
            Case "relationship" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.Relationship
            Case "contacttitle" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.ContactTitle
            Case "defaultaccountstatus" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.DefaultAccountStatus
            Case "contactdetailtype" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.ContactDetailType
            Case "dayofweek" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.DayOfWeek
            Case "itemtype" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.ItemType
            Case "paymentmethod" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.PaymentMethod
            Case "emailsettings" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.EmailSettings
            Case "enrollonlywithsale" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.EnrollOnlyWithSale
            Case "contactnotetype" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.ContactNoteType
            Case "businessname" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.BusinessName
            Case "businesslogo" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.BusinessLogo
            Case "defaultpaymentbatch" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.DefaultPaymentBatch
            Case "onlineregistration" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.OnlineRegistration
            Case "triggereffecttype" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.TriggerEffectType
            Case "triggersparktype" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.TriggerSparkType
            Case "gradingstyle" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.GradingStyle
            Case "defaultpaymentmethodid" : GeneralLookupItemConvertStringToCode = GeneralLookupCode.DefaultPaymentMethodID
        End Select
    End Function

    ''' <summary>
    ''' Turns a code into a WHERE fragment padded with spaces and without the WHERE keyword:
    ''' PaymentMethod gives " gluCode = 'PaymentMethod' ". Unknown, DayOfWeek, ItemType,
    ''' CorrespondenceType, ArngType, ArngFrequency and BankAccountType have no case and return an
    ''' empty string, so a caller appending it after WHERE or AND must check for that.
    ''' </summary>
    Public Function GeneralLookupMakeWhereSQL(ByVal LookupCodeID As GeneralLookupCode) As String
        GeneralLookupMakeWhereSQL = ""
        Select Case LookupCodeID
            Case GeneralLookupCode.Relationship : GeneralLookupMakeWhereSQL = " gluCode = 'Relationship' "
            Case GeneralLookupCode.ContactTitle : GeneralLookupMakeWhereSQL = " gluCode = 'ContactTitle' "
            Case GeneralLookupCode.DefaultAccountStatus : GeneralLookupMakeWhereSQL = " gluCode = 'DefaultAccountStatus' "
            Case GeneralLookupCode.ContactDetailType : GeneralLookupMakeWhereSQL = " gluCode = 'ContactDetailType' "
            Case GeneralLookupCode.PaymentMethod : GeneralLookupMakeWhereSQL = " gluCode = 'PaymentMethod' "
            Case GeneralLookupCode.EmailSettings : GeneralLookupMakeWhereSQL = " gluCode = 'EmailSettings' "
            Case GeneralLookupCode.EnrollOnlyWithSale : GeneralLookupMakeWhereSQL = " gluCode = 'EnrollOnlyWithSale' "
            Case GeneralLookupCode.ContactNoteType : GeneralLookupMakeWhereSQL = " gluCode = 'ContactNoteType' "
            Case GeneralLookupCode.BusinessName : GeneralLookupMakeWhereSQL = " gluCode = 'BusinessName' "
            Case GeneralLookupCode.BusinessLogo : GeneralLookupMakeWhereSQL = " gluCode = 'BusinessLogo' "
            Case GeneralLookupCode.DefaultPaymentBatch : GeneralLookupMakeWhereSQL = " gluCode = 'DefaultPaymentBatch' "
            Case GeneralLookupCode.OnlineRegistration : GeneralLookupMakeWhereSQL = " gluCode = 'OnlineRegistration' "
            Case GeneralLookupCode.Disclaimer : GeneralLookupMakeWhereSQL = " gluCode = 'Disclaimer' "
            Case GeneralLookupCode.TriggerEffectType : GeneralLookupMakeWhereSQL = " gluCode = 'TriggerEffectType' "
            Case GeneralLookupCode.TriggerSparkType : GeneralLookupMakeWhereSQL = " gluCode = 'TriggerSparkType' "
            Case GeneralLookupCode.GradingStyle : GeneralLookupMakeWhereSQL = " gluCode = 'GradingStyle' "
            Case GeneralLookupCode.DefaultPaymentMethodID : GeneralLookupMakeWhereSQL = " gluCode = 'DefaultPaymentMethodID' "
            Case GeneralLookupCode.GeckoBusinessID : GeneralLookupMakeWhereSQL = " gluCode = 'GeckoBusinessID' "
        End Select
    End Function

    ''' <summary>
    ''' Finds the gluIndex of the active row with this business, code and exact value through
    ''' GetDataRow, which returns the first row or Nothing. It returns the stored index when found,
    ''' 0 when no active row matches, and -1 when the query throws, with the message added to
    ''' Errors. Because 0 also means not found, a caller can't tell that case from a row whose index
    ''' really is 0.
    ''' </summary>
    Public Function GeneralLookupIndexGet(ByVal BusinessID As Integer, ByVal LookupCode As String, ByVal LookupValue As String) As Integer
        ' Return the current index of the item.
        Dim intCurrentIndex As Integer = -1
        Dim strSQL As String = "SELECT gluIndex FROM tblGeneralLookup WHERE " & _
            "gluBusinessID = " & BusinessID.ToString & " AND gluCode = '" & Me.DelimiterCheck(LookupCode) & "' AND " & _
            "gluValue = '" & Me.DelimiterCheck(LookupValue) & "' AND gluStatus = 1; "
        Dim row As Data.DataRow
        Try
            row = Me.GetDataRow(strSQL)
            If Not IsNothing(row) Then
                intCurrentIndex = CInt(row("gluIndex"))
            Else
                intCurrentIndex = 0
            End If
        Catch ex As Exception
            Me.AddToErrors(ex.Message)
        End Try

        Return intCurrentIndex

    End Function

    ''' <summary>
    ''' Returns the values, not the indexes, of one lookup code for a business as a zero-based
    ''' string array in query order. The result stays Nothing when the connection fails or no rows
    ''' match, so callers test for Nothing rather than for Length 0.
    ''' </summary>
    Public Function GeneralLookupItemGet(ByVal BusinessID As Integer, _
                                         ByVal LookupCode As String, _
                                         Optional ByVal ActiveStatusOnly As Boolean = True, _
                                         Optional ByVal SortDirection As Windows.Forms.SortOrder = Windows.Forms.SortOrder.Ascending, _
                                         Optional ByVal SortBy As GeneralLookupSort = GeneralLookupSort.ByValue) As String()
        'Return a 1 dimensional array of strings containing  the items from the general lookup table
        'that match the requested code.
        GeneralLookupItemGet = Nothing
        Dim contSQL As SqlClient.SqlConnection = Me.ConnectToDatabase
        If contSQL.State <> ConnectionState.Open Then
            Exit Function
        End If
        Dim strSQL As String = "SELECT gluIndex, gluValue FROM tblGeneralLookup "
        strSQL &= " Where gluCode = '" & Me.DelimiterCheck(LookupCode) & "' And gluBusinessID = " & BusinessID.ToString & " "
        If ActiveStatusOnly Then
            strSQL &= "And gluStatus = 1 "
        End If
        ' SortOrder.None skips the whole ORDER BY and SortBy then has no effect; otherwise ByIndex
        ' with Descending, for example, appends " ORDER BY gluIndex  DESC ".
        If SortDirection <> Windows.Forms.SortOrder.None Then
            Select Case SortBy
                Case GeneralLookupSort.ByIndex : strSQL &= " ORDER BY gluIndex "
                Case GeneralLookupSort.ByValue : strSQL &= " ORDER BY gluValue "
            End Select
            Select Case SortDirection
                Case Windows.Forms.SortOrder.Ascending : strSQL &= " ASC "
                Case Windows.Forms.SortOrder.Descending : strSQL &= " DESC "
            End Select
        End If
        Dim objSQLCommand As New SqlClient.SqlCommand(strSQL, contSQL)
        Dim objSQLDataReader As SqlDataReader = objSQLCommand.ExecuteReader()
        Dim ctrRecord As Integer = 0
        While objSQLDataReader.Read
            ' Grows the array by one slot per row while keeping earlier values, so after three
            ' rows its upper bound is 2; CStr throws if a gluValue is NULL.
            ReDim Preserve GeneralLookupItemGet(ctrRecord)
            GeneralLookupItemGet.SetValue(CStr(objSQLDataReader("gluValue")), ctrRecord)
            ctrRecord += 1
        End While
        objSQLDataReader.Close()
        objSQLCommand.Dispose()
        contSQL.Dispose()
    End Function

    ''' <summary>
    ''' Stores a value at a given index of a lookup code. It first updates the active row with that
    ''' business, code and index, and only when no row changed does it insert a new active row
    ''' stamped with pusrCurrent.UserID and the server's SysDateTime(). It returns False when either
    ''' statement throws or the insert changes no rows, with the reason in Errors. An inactive row
    ''' at the same index is not updated, so the insert then adds a second row beside it.
    ''' </summary>
    Public Function GeneralLookupItemSet(ByVal BusinessID As Integer, ByVal LookupCode As String, ByVal Index As Integer, ByVal NewValue As String) As Boolean
        GeneralLookupItemSet = True
        Dim strSQL As String = "UPDATE tblGeneralLookup SET gluValue = '" & _
            Me.DelimiterCheck(NewValue) & "' WHERE gluBusinessID = " & BusinessID.ToString & " " & _
            "AND gluCode = '" & Me.DelimiterCheck(LookupCode) & "' AND gluIndex = " & Index.ToString & " AND gluStatus = 1 "
        ' Starts at -1 so that, if the update throws, the count still reads as nothing changed;
        ' the insert branch is skipped anyway because the result flag is already False.
        Dim intRowsAffected As Integer = -1
        Dim contSQL As SqlClient.SqlConnection = Me.ConnectToDatabase()
        Try
            Dim cmdSQL As New SqlClient.SqlCommand(strSQL, contSQL)
            intRowsAffected = cmdSQL.ExecuteNonQuery
            cmdSQL.Dispose()
        Catch ex As Exception
            Me.AddToErrors(ex.Message)
            GeneralLookupItemSet = False
        End Try
        If GeneralLookupItemSet Then
            ' Zero changed rows means no active row holds this index yet, so the value is added
            ' instead of replaced.
            If intRowsAffected <= 0 Then
                strSQL = "INSERT INTO tblGeneralLookup " & _
                   "(gluBusinessID ,gluCode ,gluIndex ,gluValue ,gluStatus ,gluCreateID ,gluCreateTS) " & _
                   "VALUES (" & BusinessID.ToString & ", '" & Me.DelimiterCheck(LookupCode) & "', " & Index.ToString & ", " & _
                   "'" & Me.DelimiterCheck(NewValue) & "' , 1 , " & pusrCurrent.UserID.ToString & ", SysDateTime() ); "
                Try
                    Dim cmdSQL As New SqlClient.SqlCommand(strSQL, contSQL)
                    intRowsAffected = cmdSQL.ExecuteNonQuery
                    cmdSQL.Dispose()
                Catch ex As Exception
                    Me.AddToErrors(ex.Message)
                    GeneralLookupItemSet = False
                End Try
                If intRowsAffected <= 0 Then
                    Me.AddToErrors("Record was not added to the database")
                    GeneralLookupItemSet = False
                End If
            End If
        End If
        ' The connection may never have opened, so it is closed only when open and disposed either
        ' way.
        If contSQL.State = ConnectionState.Open Then
            contSQL.Close()
        End If
        contSQL.Dispose()
        contSQL = Nothing
    End Function

    ''' <summary>
    ''' Rebuilds the grid's columns by hand, a hidden gluId and a visible gluValue headed with the
    ''' code text, then binds the first table of the query. The connection opened here only proves
    ''' the database is reachable; the data itself comes through GetData, which opens its own.
    ''' Sorting is always by value, and SortOrder.None leaves the rows unordered.
    ''' </summary>
    Public Sub GeneralLookupItemsFillGrid(ByRef ToGrid As DataGridView, ByVal BusinessID As Integer, ByVal LookupCode As String, Optional ByVal ActiveStatusOnly As Boolean = True, Optional ByVal Sort As Windows.Forms.SortOrder = Windows.Forms.SortOrder.Ascending)
        'Fill a datagridview Control with the results of a query

        Dim contSQL As SqlConnection = Me.ConnectToDatabase
        If contSQL.State <> ConnectionState.Open Then
            Exit Sub
        End If

        Dim strSQL As String = "SELECT gluId, gluValue FROM tblGeneralLookup (NoLock) "
        strSQL &= " Where gluCode = '" & Me.DelimiterCheck(LookupCode) & "' And gluBusinessID = " & BusinessID.ToString & " "
        If ActiveStatusOnly Then
            strSQL &= "And gluStatus = 1 "
        End If
        Select Case Sort
            Case SortOrder.Ascending : strSQL &= " ORDER BY gluValue ASC"
            Case SortOrder.Descending : strSQL &= " ORDER BY gluValue DESC"
        End Select

        ' Clearing DataSource before Columns and turning off AutoGenerateColumns keeps the grid
        ' from holding old columns or adding one per result column. Only the two defined below
        ' appear, matched to the data by DataPropertyName.
        ToGrid.DataSource = Nothing
        ToGrid.Columns.Clear()
        ToGrid.AutoGenerateColumns = False

        Dim ctrField As Integer = 0
        ctrField = ToGrid.Columns.Add("gluId", "gluId")
        ToGrid.Columns(ctrField).DataPropertyName = "gluId"
        ToGrid.Columns(ctrField).Visible = False
        ctrField = ToGrid.Columns.Add("gluValue", LookupCode)
        ToGrid.Columns(ctrField).DataPropertyName = "gluValue"
        ' The width is copied once from the grid's current width and does not follow later
        ' resizing.
        ToGrid.Columns(ctrField).Width = ToGrid.Width

        ToGrid.DataSource = Me.GetData(strSQL).Tables(0)

        contSQL.Dispose()

    End Sub

    ''' <summary>
    ''' Returns the highest gluIndex stored for the code and business across rows of any status, so
    ''' inactive rows count too. It returns -1 when the connection fails or the scalar can't be
    ''' converted. MAX over no rows yields DBNull, which CInt rejects, so a code with no rows also
    ''' gives -1, and a caller adding 1 for the next index then gets 0.
    ''' </summary>
    Public Function GeneralLookupItemsGetMaxIndexID(ByVal BusinessId As Integer, ByVal LookupCode As String) As Integer
        ' Return the maximum value of gluIndex in the table for the group lookuop code requested.
        'This is used for adding new items to the group lookup.

        GeneralLookupItemsGetMaxIndexID = 0
        Dim contSQL As SqlConnection = Me.ConnectToDatabase
        If contSQL.State <> ConnectionState.Open Then
            Return -1
        End If
        Dim strSQL As String = "SELECT MAX(gluIndex) FROM tblGeneralLookup (NoLock)  "
        strSQL &= " Where gluCode = '" & Me.DelimiterCheck(LookupCode) & "' And gluBusinessID = " & BusinessId.ToString & " "
        Dim cmdSQL As New SqlClient.SqlCommand(strSQL, contSQL)
        Try
            GeneralLookupItemsGetMaxIndexID = CInt(cmdSQL.ExecuteScalar)
        Catch ex As Exception
            GeneralLookupItemsGetMaxIndexID = -1
        End Try
        contSQL.Dispose()
    End Function

#End Region

#Region "Database Access"

    ''' <summary>
    ''' Runs a text query into a DataSet inside a Using, so the connection is disposed on every
    ''' exit, and passes the SQL text to WriteLog first. It returns Nothing when no connection
    ''' opened. When the query throws, the user sees a message box and the DataSet comes back as it
    ''' stands, possibly with no tables, so callers indexing Tables(0) must allow for both cases.
    ''' </summary>
    Public Function GetData(ByVal SQL As String) As DataSet
        'Get a rowset from the database
        'and load data into a datatable object.
        Dim dsMain As New DataSet
        Try

            modElrotra.WriteLog(SQL, False)

            Using contSQL As SqlClient.SqlConnection = Me.ConnectToDatabase
            If contSQL.State <> ConnectionState.Open Then
                Return Nothing
            End If

            Dim cmdSQL As New SqlClient.SqlCommand(SQL, contSQL)
            cmdSQL.CommandType = CommandType.Text
            Dim daSQL As New SqlClient.SqlDataAdapter
            daSQL.SelectCommand = cmdSQL
            ' Invariant culture keeps the DataSet's string comparisons and formatting independent
            ' of the user's regional settings.
            dsMain.Locale = System.Globalization.CultureInfo.InvariantCulture
            daSQL.Fill(dsMain)
            End Using

        Catch ex As Exception
            MessageBox.Show("There was an error getting the data from the database. " & _
                "The full technical error is: " & Environment.NewLine & Environment.NewLine & _
                ex.Message, "Cannot Fill DataSet", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsMain
    End Function

    ''' <summary>
    ''' Copies a reader's remaining rows into a new one-table DataSet whose columns take their names
    ''' and CLR types from GetSchemaTable. Values are copied by ordinal, which lines up because
    ''' schema rows and fields come from the same reader in the same order. The reader is read to
    ''' its end but not closed; that stays with the caller. Two result columns with the same name
    ''' make Columns.Add throw.
    ''' </summary>
    Public Function GetData(ByVal reader As SqlDataReader) As DataSet
        'This will fill a dataset object using the data in the reader object

        'Obtain the schema of the datareader
        Dim tblSchema As DataTable = reader.GetSchemaTable()

        'This is the object that will be populated with the reader
        'using the exact table schema
        Dim dsMain As New DataSet
        Dim dtMain As New DataTable

        'Define indexes to work with stuff
        Dim intRowIndex As Integer
        Dim intColumnIndex As Integer

        'Create Columns in the new DataTable using the Schema
        'Details from the reader object
        For intRowIndex = 0 To tblSchema.Rows.Count - 1
            Dim dr As DataRow = tblSchema.Rows(intRowIndex)
            Dim strName As String = CStr(dr("ColumnName"))
            Dim dc As New DataColumn(strName, CType(dr("DataType"), Type))
            dtMain.Columns.Add(dc)
        Next

        'Add the datatable to the dataset object
        dsMain.Tables.Add(dtMain)

        'Insert the datat into the dataset object
        'from the datareader
        Dim drNew As DataRow
        While reader.Read()

            ' LOOP INTO ALL THE INDIVIDUAL DATA VALUES INTO THE ROW
            '  WE JUST CREATED IN THE TABLES.
            'Loop into all the individual data fields
            'for each row in the data reader.
            'Each time we create a new row, we need to
            'insert the fields into the same order they 
            'are being progressed in the loop
            drNew = dtMain.NewRow()
            For intColumnIndex = 0 To reader.FieldCount - 1
                ' GetValue hands back DBNull for a NULL field, which the DataRow stores as is.
                drNew(intColumnIndex) = reader.GetValue(intColumnIndex)
            Next

            dtMain.Rows.Add(drNew)    ' add the new row, and fill it.
        End While

        Return dsMain
    End Function

    ''' <summary>
    ''' Returns True when at least one active tblSalesContact row links the contact to the sale.
    ''' Nothing is caught here, so a connection that failed to open surfaces as an exception from
    ''' ExecuteReader, not as False.
    ''' </summary>
    Public Function SaleAndContactCheck(ByVal SalesHeaderID As Integer, ByVal ContactID As Integer) As Boolean
        'Check if a contact is at least in a sale.
        SaleAndContactCheck = False
        Dim contSQL As SqlConnection = Me.ConnectToDatabase
        Dim strSQL As String = "Select slcID From tblSalesContact (NoLock) Where slcSalesHeaderID = " & SalesHeaderID.ToString & " And slcContactID = " & ContactID.ToString & " And slcStatus = 1 "
        Dim cmdSQL As New SqlClient.SqlCommand(strSQL, contSQL)
        Dim sqlReader As SqlClient.SqlDataReader = cmdSQL.ExecuteReader
        If sqlReader.Read Then
            SaleAndContactCheck = True
        End If
        cmdSQL.Dispose()
        contSQL.Dispose()
    End Function

    ''' <summary>
    ''' Finds the newest active source, the highest srcID, with exactly this description for the
    ''' business, and returns its srcID and srcParentID through the ByRef arguments. They are
    ''' assigned only on a match, so after False they keep whatever the caller passed in.
    ''' </summary>
    Public Function SourceLookup(ByVal BusinessID As Short, ByVal SourceText As String, ByRef SourceID As Integer, ByRef ParentID As Integer) As Boolean
        'Lookup the source description and return info about the source.
        SourceLookup = False
        Dim sqlCon As SqlConnection = Me.ConnectToDatabase
        Dim strSQL As String = _
            "Select Top 1 * From tblSource (NoLock) Where srcDescription = '" & _
            Me.DelimiterCheck(SourceText) & "' And srcStatus = 1 And srcBusinessID = " & BusinessID.ToString & " " & _
            "Order By srcID Desc "
        Dim cmdSQL As New SqlClient.SqlCommand(strSQL, sqlCon)
        Dim sqlReader As SqlClient.SqlDataReader = cmdSQL.ExecuteReader
        If sqlReader.Read Then
            SourceLookup = True
            SourceID = CInt(sqlReader("srcID"))
            ParentID = CInt(sqlReader("srcParentID"))
        End If
        cmdSQL.Dispose()
        sqlCon.Dispose()
    End Function

    ''' <summary>
    ''' Resolves a description into up to three levels of the tblSource parent chain. The match is
    ''' found as in the other overload. If its parent is above 0 that parent is read, and if the
    ''' parent's own parent is above 0 that row is read too; each is looked up by srcID alone,
    ''' without the business filter, and must be active. The number of levels attempted decides
    ''' which ByRef outputs receive which IDs.
    ''' </summary>
    Public Function SourceLookup(ByVal BusinessId As Integer, ByVal SourceText As String, ByRef TypeID As Integer, ByRef GeneralID As Integer, ByRef SpecificID As Integer) As Boolean
        'Lookup the source description and return info about the source.
        SourceLookup = False
        Dim sqlDatREader As SqlDataReader
        Dim sqlCon As SqlConnection
        Dim strSQL As String

        Dim intSpecLevel As Integer = 0
        Dim intSpecific_ID As Integer = 0
        Dim intGeneral_ID As Integer = 0
        Dim intType_ID As Integer = 0
        Dim intParent_ID As Integer = 0

        sqlCon = Me.ConnectToDatabase
        ' Level 1 means only the match itself; it becomes 2 and then 3 as each parent step is
        ' attempted, whether or not that step finds an active row.
        intSpecLevel = 1

        strSQL = "Select Top 1 * From tblSource (NoLock) Where srcDescription = '" & Me.DelimiterCheck(SourceText) & "' And srcStatus = 1 And srcBusinessID = " & BusinessId.ToString & " Order By srcID Desc "

        Dim cmdSQL As New SqlClient.SqlCommand(strSQL, sqlCon)
        sqlDatREader = cmdSQL.ExecuteReader
        If sqlDatREader.Read Then
            SourceLookup = True
            intSpecific_ID = CInt(sqlDatREader("SrcID"))
            intParent_ID = CInt(sqlDatREader("srcParentID"))
        End If
        sqlDatREader.Close()
        cmdSQL.Dispose()

        'Look for a general item
        If intParent_ID > 0 Then
            ' A parent above 0 means the match is not at the top. If this read finds no active
            ' row, intParent_ID keeps its value, so the next step reads the same srcID again and
            ' both upper IDs stay 0.
            intSpecLevel = 2
            strSQL = "Select Top 1 * From tblSource (NoLock) Where srcID = " & intParent_ID.ToString & " And srcStatus = 1 Order By srcID Desc "
            cmdSQL = New SqlClient.SqlCommand(strSQL, sqlCon)
            sqlDatREader = cmdSQL.ExecuteReader
            If sqlDatREader.Read Then
                SourceLookup = True
                intGeneral_ID = CInt(sqlDatREader("SrcID"))
                intParent_ID = CInt(sqlDatREader("srcParentID"))
            End If
            sqlDatREader.Close()
            cmdSQL.Dispose()
        End If

        'Look for a type
        If intParent_ID > 0 Then
            intSpecLevel = 3
            strSQL = "Select Top 1 * From tblSource (NoLock) Where srcID = " & intParent_ID.ToString & " And srcStatus = 1 Order By srcID Desc "
            cmdSQL = New SqlClient.SqlCommand(strSQL, sqlCon)
            sqlDatREader = cmdSQL.ExecuteReader
            If sqlDatREader.Read Then
                SourceLookup = True
                intType_ID = CInt(sqlDatREader("SrcID"))
            End If
            sqlDatREader.Close()
            cmdSQL.Dispose()
        End If

        sqlCon.Dispose()

        If SourceLookup Then
            ' Worked example: match 40 with parent 12 whose parent is 3 ends at level 3, giving
            ' SpecificID 40, GeneralID 12 and TypeID 3. If 12 had parent 0, level 2 gives
            ' GeneralID 40 and TypeID 12 and leaves SpecificID untouched, and a top-level match
            ' fills only TypeID. Outputs not named for the level keep the caller's values, and
            ' nothing is assigned when there was no match.
            Select Case intSpecLevel
                Case 1
                    TypeID = intSpecific_ID
                Case 2
                    GeneralID = intSpecific_ID
                    TypeID = intGeneral_ID
                Case 3
                    SpecificID = intSpecific_ID
                    GeneralID = intGeneral_ID
                    TypeID = intType_ID
            End Select
        End If

    End Function

    ''' <summary>
    ''' Reads the account's status through SoldadexAccountMaster under the business in
    ''' pintElrotraBusinessID. It then counts tblAccountStatusClassPermissions rows for that status
    ''' whose class type is the one asked for or 0, so a 0 row grants every class type, and any
    ''' count above 0 allows the enrolment. The query runs on a separate ElrotraGeneral, so its
    ''' messages don't appear in this instance's Errors, and an exception from it is not caught
    ''' here.
    ''' </summary>
    Public Function CheckAccountStatusForEnrollment(ByVal AccountID As Integer, ByVal ClassTypeID As Integer) As Boolean
        'Check if an account is allowed to be enrolled in a type of class.
        'Accepts two parameters, an account ID and Class Type ID
        Dim blnAllowed As Boolean = False
        Dim acct As New SoldadexAccountMaster(pintElrotraBusinessID, AccountID)
        Dim gen As New BririLio.ElrotraGeneral
        Dim strsql As String = "SELECT COUNT(*) FROM tblAccountStatusClassPermissions WHERE scpAccountStatusID = " & acct.AccountStatusID.ToString & " AND ( scpClassTypeID = " & ClassTypeID.ToString & " OR scpClassTypeID = 0 )"
        Dim dt As Data.DataTable = gen.GetDataTable(strsql)
        If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
            Dim row As Data.DataRow = dt.Rows(0)
            ' row(0) is an Object, so this comparison is late-bound against the COUNT(*) value.
            If row(0) > 0 Then
                blnAllowed = True
            End If
        End If
        Return blnAllowed
    End Function

    ''' <summary>
    ''' Passes the message to WriteLog, then appends it to strErrors. UBound throws on an array that
    ''' is still Nothing, which the Catch turns into -1, so the first message lands at index 0 and
    ''' each later one in the next slot: a third error lands at index 2.
    ''' </summary>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        WriteLog(ErrorMessage, False)
        Dim upbound As Integer = 0
        Try
            upbound = UBound(strErrors)
        Catch ex As Exception
            upbound = -1
        End Try
        ReDim Preserve strErrors(upbound + 1)
        strErrors(upbound + 1) = ErrorMessage
    End Sub

    ''' <summary>
    ''' Closes the class-level connection when it is open. Any exception from the check or the
    ''' close, such as when the field holds no connection, is swallowed, so the call never throws.
    ''' </summary>
    Public Sub Finalise()
        'Free memory and allocations

        Try
            If Me.sqlconElrotra.State = ConnectionState.Open Then
                Me.sqlconElrotra.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A plain method that only calls Finalise. The class header declares no IDisposable, so a
    ''' Using block can't reach it and callers call it themselves, as CreateXMLFile does with its
    ''' helper instance.
    ''' </summary>
    Public Sub Dispose()
        Me.Finalise()
    End Sub

    ''' <summary>
    ''' Runs a statement that returns no rows and reports only success. It returns True whenever
    ''' ExecuteNonQuery completes, even if nothing changed. It returns False, with the message in
    ''' Errors, when anything throws, including a connection that never opened. The affected-row
    ''' count is not passed back.
    ''' </summary>
    Public Function ExecCommand(ByVal SQL As String) As Boolean
        'Execute a 'non returning result' SQL command
        WriteLog(SQL, False)
        ExecCommand = True

        Try
            Using sqlConn As SqlConnection = Me.ConnectToDatabase
            Dim cmdSQL As SqlCommand  'Command Object
            cmdSQL = New SqlClient.SqlCommand(SQL, sqlConn)
            Dim NumRows As Integer = cmdSQL.ExecuteNonQuery()
            cmdSQL.Dispose()
            End Using
        Catch ex As Exception
            AddToErrors(ex.Message)
            ExecCommand = False
        End Try

    End Function

    ''' <summary>
    ''' Returns the first row of the query's first table, or Nothing when there are no rows, since
    ''' drResults is then never assigned. Errors are not caught here, so callers such as
    ''' GeneralLookupIndexGet wrap it in a Try. The row stays readable after the Using ends because
    ''' it belongs to the in-memory table, not to the connection.
    ''' </summary>
    Public Function GetDataRow(ByVal SQL As String) As DataRow
        'Returns a datarow. Will return first row only.
        Using sqlConn As SqlConnection = Me.ConnectToDatabase
        Dim sqlCom As New SqlCommand(SQL, sqlConn)
        Dim sqlAdp As New SqlDataAdapter
        sqlAdp.SelectCommand = sqlCom
        Dim dsResults As New DataSet
        dsResults.Locale = System.Globalization.CultureInfo.InvariantCulture
        sqlAdp.Fill(dsResults)
        Dim dtResults As DataTable = dsResults.Tables(0)
        Dim drResults As DataRow
        If dtResults.Rows.Count > 0 Then
            drResults = dtResults.Rows(0)
        End If
        Return drResults
        End Using
    End Function

    ''' <summary>
    ''' Returns the first table of the query; leaving the Using through Return disposes the
    ''' connection. Nothing is caught, so a failed query reaches the caller as an exception; the
    ''' ByRef overload below reports failure as False instead.
    ''' </summary>
    Public Function GetDataTable(ByVal SQL As String) As DataTable
        'Execute a 'returning result' SQL statement
        'In this process, this method should only be used to fill
        'dropdown lists, in all other cases, GetDataSet should
        'always be used.
        'The table is obtained. If reading more than one row
        'the datatable will hold a values in an array.
        'TO OBTAIN A VALUE FROM THIS DATATABLE:
        '1/   Create an object as a datarow
        '2/   Get the row with  sqlTable.Rows(n) where n is a integer.
        'Then. read the values using the name of the column:
        '     drRow1 object and access a value in say the intID field, use:
        ' drRow1("intID").
        WriteLog(SQL, False)

        Using sqlConn As SqlConnection = Me.ConnectToDatabase
        Dim sqlCom As New SqlCommand(SQL, sqlConn)
        Dim sqlAdp As New SqlDataAdapter
        sqlAdp.SelectCommand = sqlCom
        Dim dsResults As New DataSet
        dsResults.Locale = System.Globalization.CultureInfo.InvariantCulture
        sqlAdp.Fill(dsResults)
        Return dsResults.Tables(0)
        End Using

    End Function

    ''' <summary>
    ''' Fills dt with the query's first table and returns True, or returns False with the reason in
    ''' Errors. If the connection did not open, dt is set to Nothing; if the query throws, dt is
    ''' left as it was passed in. The DataSource-based LoadDropdown helpers rely on this form, so a
    ''' failed load leaves their control unbound instead of throwing.
    ''' </summary>
    Public Function GetDataTable(ByVal SQL As String, ByRef dt As Data.DataTable) As Boolean
        'Execute a 'returning result' SQL statement
        'In this process, this method should only be used to fill
        'dropdown lists, in all other cases, GetDataSet should
        'always be used.
        'The table is obtained. If reading more than one row
        'the datatable will hold a values in an array.
        'TO OBTAIN A VALUE FROM THIS DATATABLE:
        '1/   Create an object as a datarow
        '2/   Get the row with  sqlTable.Rows(n) where n is a integer.
        'Then. read the values using the name of the column:
        '     drRow1 object and access a value in say the intID field, use:
        ' drRow1("intID").
        Dim success As Boolean = True
        Dim sqlConn As SqlClient.SqlConnection = Me.ConnectToDatabase()
        If sqlConn.State = ConnectionState.Open Then

            Try
                Dim sqlCom As New SqlClient.SqlCommand(SQL, sqlConn)
                Dim sqlAdp As New SqlDataAdapter
                sqlAdp.SelectCommand = sqlCom
                Dim sqlds As New DataSet
                sqlds.Locale = System.Globalization.CultureInfo.InvariantCulture
                sqlAdp.Fill(sqlds)
                dt = sqlds.Tables(0)
            Catch ex As Exception
                success = False
                Me.AddToErrors(ex.Message)
            End Try

        Else
            success = False
            dt = Nothing
        End If
        ' Closes the connection whichever branch ran, provided it is open.
        If sqlConn.State = ConnectionState.Open Then
            sqlConn.Close()
        End If
        Return success
    End Function

    ''' <summary>
    ''' Same fill as GetData(SQL), but without passing the SQL to WriteLog or catching errors. It
    ''' returns Nothing when the connection didn't open and lets query exceptions reach the caller.
    ''' </summary>
    Public Function GetDataSet(ByVal SQL As String) As DataSet
        'Get a rowset from the database
        'and load data into a datatable object.
        ' ### NOW SIMPLIFIED FUNCTION. Can use
        '  GetData instead.
        Using sqlConn As SqlClient.SqlConnection = Me.ConnectToDatabase
        If sqlConn.State <> ConnectionState.Open Then
            Return Nothing
        End If

        Dim sqlCmd As New SqlClient.SqlCommand(SQL, sqlConn)
        sqlCmd.CommandType = CommandType.Text
        Dim sqlAdapter As New SqlClient.SqlDataAdapter
        sqlAdapter.SelectCommand = sqlCmd
        Dim dsSQLData As New DataSet
        dsSQLData.Locale = System.Globalization.CultureInfo.InvariantCulture

        sqlAdapter.Fill(dsSQLData)

        Return dsSQLData
        End Using
    End Function

    ''' <summary>
    ''' Works exactly like GetData(reader): one table typed from the reader's schema, every
    ''' remaining row copied by ordinal, and the reader left open for the caller.
    ''' </summary>
    Public Function GetDataSet(ByVal reader As SqlDataReader) As DataSet
        'This will fill a dataset object using the data in the reader object

        'Obtain the schema of the datareader
        Dim tblSchema As DataTable = reader.GetSchemaTable()

        'This is the object that will be populated with the reader
        'using the exact table schema
        Dim dsMain As New DataSet
        Dim dtMain As New DataTable

        'Define indexes to work with stuff
        Dim intRowIndex As Integer
        Dim intColumnIndex As Integer

        'Create Columns in the new DataTable using the Schema
        'Details from the reader object
        For intRowIndex = 0 To tblSchema.Rows.Count - 1
            Dim dr As DataRow = tblSchema.Rows(intRowIndex)
            Dim strName As String = CStr(dr("ColumnName"))
            Dim dc As New DataColumn(strName, CType(dr("DataType"), Type))
            dtMain.Columns.Add(dc)
        Next

        'Add the datatable to the dataset object
        dsMain.Tables.Add(dtMain)

        'Insert the datat into the dataset object
        'from the datareader
        Dim drNew As DataRow
        While reader.Read()

            ' LOOP INTO ALL THE INDIVIDUAL DATA VALUES INTO THE ROW
            '  WE JUST CREATED IN THE TABLES.
            'Loop into all the individual data fields
            'for each row in the data reader.
            'Each time we create a new row, we need to
            'insert the fields into the same order they 
            'are being progressed in the loop
            drNew = dtMain.NewRow()
            For intColumnIndex = 0 To reader.FieldCount - 1
                drNew(intColumnIndex) = reader.GetValue(intColumnIndex)
            Next

            dtMain.Rows.Add(drNew)    ' add the new row, and fill it.
        End While

        Return dsMain
    End Function

#End Region

#Region "Lookup Arrays"

    ''' <summary>
    ''' Linear search that stops at the first match; a Nothing array returns False instead of
    ''' throwing, and an empty array skips the loop and also returns False.
    ''' </summary>
    Public Function ArrayHasValue(ByVal ArrayToSearch() As Integer, ByVal ValueSeachingFor As Integer) As Boolean
        ' Use this to see if an array has a matching value in it.
        ' It simply loops through the array and returns true
        ' if it is found. If it is not found then it returns false.
        If IsNothing(ArrayToSearch) Then
            ArrayHasValue = False
            Exit Function
        End If
        Dim intCounter1 As Integer
        For intCounter1 = 0 To ArrayToSearch.Length - 1
            If ArrayToSearch(intCounter1) = ValueSeachingFor Then
                ArrayHasValue = True
                Exit Function
            End If
        Next
        ArrayHasValue = False
    End Function

    ''' <summary>
    ''' Same search for strings using VB's = operator, under which a Nothing element and an empty
    ''' string count as equal; a Nothing array returns False.
    ''' </summary>
    Public Function ArrayHasValue(ByVal ArrayToSearch() As String, ByVal ValueSeachingFor As String) As Boolean
        ' Use this to see if an array has a matching value in it.
        ' It simply loops through the array and returns true
        ' if it is found. If it is not found then it returns false.
        If IsNothing(ArrayToSearch) Then
            ArrayHasValue = False
            Exit Function
        End If
        Dim intCounter1 As Integer
        For intCounter1 = 0 To ArrayToSearch.Length - 1
            If ArrayToSearch(intCounter1) = ValueSeachingFor Then
                ArrayHasValue = True
                Exit Function
            End If
        Next
        ArrayHasValue = False
    End Function

#End Region

#Region "Load Comboboxes"

    ''' <summary>
    ''' Binds the business's account statuses, with acsID as value and acsDescription as text, to
    ''' any control reached late-bound through Object. The control must expose DataSource,
    ''' ValueMember, DisplayMember and SelectedItem. SortOrder.None leaves the rows unordered, and
    ''' the result is False only when GetDataTable fails.
    ''' </summary>
    Public Function LoadDropdown_AccountStatuses(ByRef Container As Object, _
                                              ByVal BusinessID As Integer, _
                                              Optional ByVal ActiveStatusOnly As Boolean = True, _
                                              Optional ByVal Sort As Windows.Forms.SortOrder = Windows.Forms.SortOrder.Ascending) As Boolean
        Dim sqlDataTable As Data.DataTable
        Dim strSQL As String = "SELECT acsID, acsDescription FROM tblAccountStatus " & Environment.NewLine & _
            "WHERE acsBusinessID = " & BusinessID.ToString & " "
        If ActiveStatusOnly Then
            strSQL &= "AND acsStatus = 1 "
        End If
        Select Case Sort
            Case SortOrder.Ascending : strSQL &= " ORDER BY acsDescription ASC"
            Case SortOrder.Descending : strSQL &= " ORDER BY acsDescription DESC"
        End Select
        ' Clearing DataSource first keeps the previous list from lingering when the load fails.
        Container.DataSource = Nothing
        LoadDropdown_AccountStatuses = True
        If GetDataTable(strSQL, sqlDataTable) Then
            Container.DataSource = sqlDataTable
            Container.ValueMember = "acsID"
            Container.DisplayMember = "acsDescription"
            ' Setting SelectedItem to Nothing after binding leaves no entry chosen, so the user
            ' starts from an empty selection.
            Container.SelectedItem = Nothing
        Else
            LoadDropdown_AccountStatuses = False
        End If
    End Function

    ''' <summary>
    ''' Loads the sources whose srcParentID equals ParentID for the business, so the control lists
    ''' one level of the source tree at a time, with srcID as value and srcDescription as text. The
    ''' line break after the business ID separates it from the optional AND that follows.
    ''' </summary>
    Public Function LoadDropdown_AccountSources(ByRef Container As Object, _
                                                ByVal ParentID As Integer, _
                                                ByVal BusinessID As Integer, _
                                                Optional ByVal ActiveStatusOnly As Boolean = True, _
                                                Optional ByVal Sort As Windows.Forms.SortOrder = Windows.Forms.SortOrder.Ascending) As Boolean
        'Fill a combobox with items from the Source table
        Dim sqlDataTable As Data.DataTable
        Dim strSQL As String = "SELECT srcID, srcDescription FROM tblSource (NoLock) WHERE srcParentID = " & ParentID.ToString & " AND srcBusinessID = " & BusinessID.ToString & Environment.NewLine
        If ActiveStatusOnly Then
            strSQL &= "AND srcStatus = 1 "
        End If
        Select Case Sort
            Case SortOrder.Ascending : strSQL &= " ORDER BY srcDescription ASC"
            Case SortOrder.Descending : strSQL &= " ORDER BY srcDescription DESC"
        End Select
        Container.DataSource = Nothing
        LoadDropdown_AccountSources = True
        If GetDataTable(strSQL, sqlDataTable) Then
            Container.DataSource = sqlDataTable
            Container.ValueMember = "srcID"
            Container.DisplayMember = "srcDescription"
            Container.SelectedItem = Nothing
        Else
            LoadDropdown_AccountSources = False
        End If
    End Function

    ''' <summary>
    ''' Loads the business's class types with ctpID as value and ctpName as text, ordered by name
    ''' unless Sort is None; it returns False only when the query fails.
    ''' </summary>
    Public Function LoadDropdown_ClassTypes(ByRef Container As Object, _
                                            ByVal BusinessID As Integer, _
                                            Optional ByVal ActiveStatusOnly As Boolean = True, _
                                            Optional ByVal Sort As Windows.Forms.SortOrder = Windows.Forms.SortOrder.Ascending) As Boolean
        'Fill a combobox with the class types

        Dim sqlDataTable As Data.DataTable
        Dim strSQL As String = ""
        strSQL = "SELECT ctpID, ctpName FROM tblClassType WHERE ctpBusinessID = " & BusinessID.ToString & " " & Environment.NewLine
        If ActiveStatusOnly Then
            strSQL &= "AND ctpStatus = 1 "
        End If
        Select Case Sort
            Case SortOrder.Ascending : strSQL &= " ORDER BY ctpName ASC"
            Case SortOrder.Descending : strSQL &= " ORDER BY ctpName DESC"
        End Select
        Container.DataSource = Nothing
        LoadDropdown_ClassTypes = True
        If GetDataTable(strSQL, sqlDataTable) Then
            Container.DataSource = sqlDataTable
            Container.ValueMember = "ctpID"
            Container.DisplayMember = "ctpName"
            Container.SelectedItem = Nothing
        Else
            LoadDropdown_ClassTypes = False
        End If

    End Function

    ''' <summary>
    ''' Lists one account's contacts with first and last name joined by a space and trimmed, so an
    ''' empty first name leaves no leading space. The value is conID, and sorting is by first name
    ''' only.
    ''' </summary>
    Public Function LoadDropdown_Contacts(ByRef Container As Object, _
                                          ByVal BusinessID As Integer, _
                                          ByVal AccountID As Integer, _
                                          Optional ByVal ActiveStatusOnly As Boolean = True, _
                                          Optional ByVal Sort As Windows.Forms.SortOrder = Windows.Forms.SortOrder.Ascending) As Boolean
        'Fill a combobox with contacts for a particular account
        Dim sqlDataTable As Data.DataTable
        Dim strSQL As String = "SELECT conID, RTrim(LTrim(conFirstName + ' ' + conLastName )) As ContactName FROM tblContactMaster (NoLock) WHERE conAccountID = " & AccountID.ToString & " AND conBusinessID = " & BusinessID.ToString & " " & Environment.NewLine
        If ActiveStatusOnly Then
            strSQL &= "AND conStatus = 1 "
        End If
        Select Case Sort
            Case SortOrder.Ascending : strSQL &= " ORDER BY conFirstName ASC"
            Case SortOrder.Descending : strSQL &= " ORDER BY conFirstName DESC"
        End Select
        Container.DataSource = Nothing
        LoadDropdown_Contacts = True
        If GetDataTable(strSQL, sqlDataTable) Then
            Container.DataSource = sqlDataTable
            Container.ValueMember = "conID"
            Container.DisplayMember = "ContactName"
            Container.SelectedItem = Nothing
        Else
            LoadDropdown_Contacts = False
        End If
    End Function

    ''' <summary>
    ''' Loads active lookup values for a code with gluIndex as the value, so a selection matches the
    ''' index used by GeneralLookupItemSet and GeneralLookupIndexGet. Items is cleared as well as
    ''' DataSource, so a control filled earlier through its item list also starts empty.
    ''' </summary>
    Public Function LoadDropdown_GeneralLookup(ByRef Container As Object, _
                                               ByVal BusinessID As Integer, _
                                               ByVal Code As String, _
                                               Optional ByVal Sort As Windows.Forms.SortOrder = Windows.Forms.SortOrder.Ascending) As Boolean
        'Fill a combobox with the items from the GeneralLookup table
        Dim sqlDataTable As Data.DataTable
        Dim strSQL As String
        Container.DataSource = Nothing
        Container.Items.Clear()
        strSQL = "SELECT gluIndex, gluValue FROM tblGeneralLookup  WHERE gluBusinessID = " & BusinessID.ToString & " AND gluCode = '" & Me.DelimiterCheck(Code) & "' "
        strSQL &= "And gluStatus = 1 "
        Select Case Sort
            ' Here SortOrder.None orders by gluIndex instead of leaving rows unordered as the
            ' other loaders do.
            Case SortOrder.None : strSQL &= " ORDER BY gluIndex "
            Case SortOrder.Ascending : strSQL &= " ORDER BY gluValue ASC"
            Case SortOrder.Descending : strSQL &= " ORDER BY gluValue DESC"
        End Select
        LoadDropdown_GeneralLookup = True
        If GetDataTable(strSQL, sqlDataTable) Then
            Container.DataSource = sqlDataTable
            Container.ValueMember = "gluIndex"
            Container.DisplayMember = "gluValue"
            Container.SelectedItem = Nothing
        Else
            LoadDropdown_GeneralLookup = False
        End If
    End Function

    ''' <summary>
    ''' Fills a combobox with a lookup list named by item: the business's payment methods for a billing company's file.
    ''' </summary>
    Public Function LoadDropdown_GeneralLookup(ByRef Container As Object, ByVal Item As GeneralLookupItem, ByVal ActiveStatusOnly As Boolean, Optional ByVal Sort As Windows.Forms.SortOrder = Windows.Forms.SortOrder.Ascending) As Boolean
        ' Delegates to the string-code overload for the PaymentMethod code under the business in
        ' pintElrotraBusinessID with the given Sort, so the list holds active rows only, with
        ' gluIndex as the value.
        Return LoadDropdown_GeneralLookup(Container, pintElrotraBusinessID, "PaymentMethod", Sort)
    End Function

    ''' <summary>
    ''' Loads active gradings of one style for the business in pintElrotraBusinessID, in grdSort
    ''' order, with grdID as value and grdName as text; GradingStyle is passed ByRef but only read.
    ''' </summary>
    Public Function LoadDropDown_Gradings(ByRef Container As Object, ByRef GradingStyle As Integer) As Boolean
        'This combo loads the available Gradings associated
        'with the grading style requested

        Dim sqlDataTable As DataTable = Nothing
        Dim strSQL As String = "SELECT grdID, grdName FROM tblGradeMaster (NoLock) WHERE grdStyleID = " & GradingStyle.ToString & " AND grdBusinessID = " & pintElrotraBusinessID.ToString & " "

        strSQL &= "AND grdStatus = 1 "
        strSQL &= " ORDER BY grdSort ASC"

        Container.DataSource = Nothing
        LoadDropDown_Gradings = True

        'Fill combooh
        If Me.GetDataTable(strSQL, sqlDataTable) Then
            Container.DataSource = sqlDataTable
            Container.ValueMember = "grdID"
            Container.DisplayMember = "grdName"
            Container.SelectedItem = Nothing
        Else
            LoadDropDown_Gradings = False
        End If

    End Function

    ''' <summary>
    ''' Loads the business's instructors, showing title and name joined and trimmed while sorting by
    ''' name alone; the value is insID.
    ''' </summary>
    Public Function LoadDropDown_Instructors(ByRef Container As Object, _
                                             ByVal BusinessID As Integer, _
                                             Optional ByVal ActiveStatusOnly As Boolean = True, _
                                             Optional ByVal Sort As Windows.Forms.SortOrder = Windows.Forms.SortOrder.Ascending) As Boolean
        'Populate a combobox control with the items from the instructor table.
        Dim sqlDataTable As Data.DataTable
        Dim strSQL As String = ""
        strSQL = "SELECT insID, LTrim(RTrim(insTitle + ' ' + insName)) As Instructor FROM tblInstructors WHERE insBusinessID = " & BusinessID.ToString & " " & Environment.NewLine
        If ActiveStatusOnly Then
            strSQL &= " AND insStatus = 1 "
        End If
        Select Case Sort
            Case SortOrder.Ascending : strSQL &= " ORDER BY insName ASC"
            Case SortOrder.Descending : strSQL &= " ORDER BY insName DESC"
        End Select
        Container.DataSource = Nothing
        LoadDropDown_Instructors = True
        If GetDataTable(strSQL, sqlDataTable) Then
            Container.DataSource = sqlDataTable
            Container.ValueMember = "insID"
            Container.DisplayMember = "Instructor"
            Container.SelectedItem = Nothing
        Else
            LoadDropDown_Instructors = False
        End If
    End Function

    ''' <summary>
    ''' Fills the control's Items list, not its DataSource, with one ListItem per row built from
    ''' itmName and itmID as text. Items are cleared before connecting. A failed connection
    ''' therefore leaves the list empty and returns False, the function's default value, while
    ''' success returns True. Query errors are not caught.
    ''' </summary>
    Public Function LoadDropDown_ItemMaster(ByRef Container As Object, _
                                            ByVal BusinessID As Integer, _
                                            Optional ByVal ActiveStatusOnly As Boolean = True, _
                                            Optional ByVal Sort As Windows.Forms.SortOrder = Windows.Forms.SortOrder.Ascending, _
                                            Optional ByVal ClassesOnly As Boolean = False) As Boolean
        'Load a combobox with item master items.
        'Modified to add only 'classes' (items of type zero)
        Container.Items.Clear()
        Dim con As SqlConnection = Me.ConnectToDatabase
        If con.State = ConnectionState.Open Then
            Dim strSQL As String = "SELECT itmID, itmName FROM tblItemMaster WHERE itmBusinessID = " & BusinessID.ToString & Environment.NewLine & " "
            If ActiveStatusOnly Then
                strSQL &= "AND itmStatus = 1 "
            End If
            If ClassesOnly Then
                ' The base query already holds WHERE, so the AND branch is the one taken;
                ' ClassesOnly narrows the list to items with itmTypeID 0.
                If strSQL.Contains("WHERE") Then
                    strSQL &= "AND itmTypeID = 0 "
                Else
                    strSQL &= "WHERE itmTypeID = 0 "
                End If
            End If
            Select Case Sort
                Case SortOrder.Ascending : strSQL &= " ORDER BY itmName ASC"
                Case SortOrder.Descending : strSQL &= " ORDER BY itmName DESC"
            End Select
            Dim cmd As New SqlCommand(strSQL, con)
            Dim rd As SqlDataReader = cmd.ExecuteReader
            Do While rd.Read
                Container.Items.Add(New ListItem(CStr(rd("itmName")), CStr(rd("itmID"))))
            Loop
            rd.Close()
            cmd.Dispose()
            con.Dispose()
            Return True
        End If
    End Function

    ''' <summary>
    ''' Same Items-list pattern for the business's packages: one ListItem per row from pkgName and
    ''' pkgID, True on success and False when the connection fails.
    ''' </summary>
    Public Function LoadDropDown_PackageMaster(ByRef Container As Object, _
                                               ByVal BusinessID As Integer, _
                                               Optional ByVal ActiveStatusOnly As Boolean = True, _
                                               Optional ByVal Sort As Windows.Forms.SortOrder = Windows.Forms.SortOrder.Ascending) As Boolean
        'Load a package master combobox with relevant pacakges
        LoadDropDown_PackageMaster = False
        Container.Items.Clear()
        Dim con As SqlConnection = Me.ConnectToDatabase
        If con.State = ConnectionState.Open Then
            Dim strSQL As String = "SELECT pkgID, pkgName FROM tblPackageMaster WHERE pkgBusinessID = " & BusinessID.ToString & " " & Environment.NewLine
            If ActiveStatusOnly Then
                strSQL &= " AND pkgStatus = 1 "
            End If
            Select Case Sort
                Case SortOrder.Ascending : strSQL &= " ORDER BY pkgName ASC"
                Case SortOrder.Descending : strSQL &= " ORDER BY pkgName DESC"
            End Select
            Dim cmd As New SqlCommand(strSQL, con)
            Dim rd As SqlDataReader = cmd.ExecuteReader
            Do While rd.Read
                Container.Items.Add(New ListItem(CStr(rd("pkgName")), CStr(rd("pkgID"))))
            Loop
            rd.Close()
            cmd.Dispose()
            con.Dispose()
            Return True
        End If
    End Function

    ''' <summary>
    ''' Lists the items inside one package by joining tblPackageItems to tblItemMaster on pkiItemID.
    ''' Each entry shows the item's name but carries pkiID, the package-item row's ID, not itmID. It
    ''' returns False only when the connection does not open.
    ''' </summary>
    Public Function LoadDropDown_PackageItems(ByRef Container As Object, _
                                         ByRef PackageID As Integer, _
                                         Optional ByVal ActiveStatusOnly As Boolean = True, _
                                         Optional ByVal Sort As Windows.Forms.SortOrder = Windows.Forms.SortOrder.Ascending) As Boolean
        Container.Items.Clear()
        LoadDropDown_PackageItems = False
        Dim contSQL As SqlConnection = Me.ConnectToDatabase
        If contSQL.State = ConnectionState.Open Then
            Dim strSQL As String = "Select pkiID, itmName From tblPackageItems (NoLock) Inner Join tblItemMaster (NoLock) On pkiItemID = itmID " & _
                                    "Where pkiPackageID = " & PackageID.ToString & " "
            If ActiveStatusOnly Then
                strSQL &= "And pkiStatus = 1 "
            End If
            Select Case Sort
                Case SortOrder.Ascending : strSQL &= " ORDER BY itmName ASC"
                Case SortOrder.Descending : strSQL &= " ORDER BY itmName DESC"
            End Select
            LoadDropDown_PackageItems = True
            Dim cmdSQL As New SqlClient.SqlCommand(strSQL, contSQL)
            Dim rdrSQL As SqlClient.SqlDataReader = cmdSQL.ExecuteReader
            Do While rdrSQL.Read
                Container.Items.Add(New ListItem(CStr(rdrSQL("itmName")), CStr(rdrSQL("pkiID"))))
            Loop
            rdrSQL.Close()
            cmdSQL.Dispose()
            contSQL.Dispose()
        End If
    End Function

    ''' <summary>
    ''' Loads payment batches for the business, filtered by open state and status and sorted by
    ''' pmbDateOpen, not by the displayed pmbName. OpenOnly with ActiveStatusOnly adds " AND pmbOpen
    ''' = 1  And pmbStatus = 1 ", while All adds no pmbOpen test.
    ''' </summary>
    Public Function LoadDropDown_PaymentBatches(ByRef Container As Object, _
                                                ByVal BusinessID As Integer, _
                                                ByVal OpenBatches As PaymentBatchStatus, _
                                                Optional ByVal ActiveStatusOnly As Boolean = True, _
                                                Optional ByVal Sort As Windows.Forms.SortOrder = Windows.Forms.SortOrder.Ascending) As Boolean

        'Created making use of datatable method: 16/6/2010
        'Turn the loading of payment batches into a dataset can
        'be used both because the dataTable can be returned or
        'nothing is returned.

        Dim sqlDataTable As Data.DataTable
        Dim strSQL As String = "Select pmbID, pmbName From tblPaymentBatch Where pmbBusinessID = " & BusinessID.ToString & " " & Environment.NewLine
        Dim PaymentBatchWhere As String = ""

        Select Case OpenBatches
            Case PaymentBatchStatus.OpenOnly : PaymentBatchWhere &= " AND pmbOpen = 1 "
            Case PaymentBatchStatus.ClosedOnly : PaymentBatchWhere &= " AND pmbOpen = 0 "
        End Select
        If ActiveStatusOnly Then
            PaymentBatchWhere &= " And pmbStatus = 1 "
        End If
        strSQL &= PaymentBatchWhere
        Select Case Sort
            Case SortOrder.Ascending : strSQL &= " ORDER BY pmbDateOpen ASC"
            Case SortOrder.Descending : strSQL &= " ORDER BY pmbDateOpen DESC"
        End Select

        Container.DataSource = Nothing
        LoadDropDown_PaymentBatches = True
        If GetDataTable(strSQL, sqlDataTable) Then

            Container.DataSource = sqlDataTable
            Container.ValueMember = "pmbID"
            Container.DisplayMember = "pmbName"
            Container.SelectedItem = Nothing
        Else
            LoadDropDown_PaymentBatches = False
        End If

    End Function

    ''' <summary>
    ''' Lists a country's suburbs whose name starts with WhereClause, through LIKE with a trailing
    ''' %, and lists them all when WhereClause is empty. CountryID and WhereClause are passed ByRef
    ''' but only read.
    ''' </summary>
    Public Function LoadDropDown_Suburbs(ByRef Container As Object, _
                                         ByRef CountryID As Integer, _
                                         Optional ByRef WhereClause As String = "", _
                                         Optional ByVal ActiveStatusOnly As Boolean = True, _
                                         Optional ByVal Sort As Windows.Forms.SortOrder = Windows.Forms.SortOrder.Ascending) As Boolean
        'Populate the required combobox control with suburbs that match the
        'search criteria in the whereclause parameter.
        'If the parametr is blank, then no wehre is applied.

        Dim strSQL As String = "Select pcdID, pcdSuburb From tblPostcodes Where pcdCountryID = " & CountryID.ToString & " "
        If WhereClause.Length > 0 Then
            ' Apostrophes are doubled, but % and _ typed into WhereClause still act as LIKE
            ' wildcards, so St_ matches any suburb starting with St plus one more character.
            strSQL &= " And pcdSuburb Like '" & Me.DelimiterCheck(WhereClause) & "%' "
        End If

        Select Case Sort
            Case SortOrder.Ascending : strSQL &= " ORDER BY pcdSuburb ASC"
            Case SortOrder.Descending : strSQL &= " ORDER BY pcdSuburb DESC"
        End Select

        Dim dtList As DataTable

        Container.DataSource = Nothing
        LoadDropDown_Suburbs = True
        If Me.GetDataTable(strSQL, dtList) Then

            Container.DataSource = dtList
            Container.ValueMember = "pcdID"
            Container.DisplayMember = "pcdSuburb"
            Container.SelectedItem = Nothing
        Else
            LoadDropDown_Suburbs = False
        End If

    End Function

#End Region

    ''' <summary>
    ''' Returns the English month name for 1 to 12, whatever the current culture, and an empty
    ''' string for any other number.
    ''' </summary>
    Public Function MonthAsWord(ByVal MonthNum As Integer) As String
        'Receive an integer and return the month as a word
        MonthAsWord = ""
        Select Case MonthNum
            Case 1 : MonthAsWord = "January"
            Case 2 : MonthAsWord = "February"
            Case 3 : MonthAsWord = "March"
            Case 4 : MonthAsWord = "April"
            Case 5 : MonthAsWord = "May"
            Case 6 : MonthAsWord = "June"
            Case 7 : MonthAsWord = "July"
            Case 8 : MonthAsWord = "August"
            Case 9 : MonthAsWord = "September"
            Case 10 : MonthAsWord = "October"
            Case 11 : MonthAsWord = "November"
            Case 12 : MonthAsWord = "December"
        End Select
    End Function

#Region "XML Functions"

    ''' <summary>
    ''' Runs a text query and writes its result as simple XML. The root element is RecordsetName
    ''' plus s, each row is one RecordsetName element, and each column is one child named after the
    ''' field with spaces turned into underscores. The connection comes from a separate
    ''' ElrotraGeneral, so connection messages gather there. Exceptions here, including a failed
    ''' open surfacing at ExecuteReader, land in this instance's Errors and return False.
    ''' </summary>
    Public Function CreateXMLFile(ByVal ToFileName As String, _
                                  ByVal StoredProcedureCommand As String, _
                                  ByVal RecordsetName As String) As Boolean
        CreateXMLFile = True
        Try
            Dim intRowCount As Integer = 0
            Dim intFieldIndex As Integer
            Dim cnSQL As New SqlClient.SqlConnection
            Dim objGeneral As ElrotraGeneral = New BririLio.ElrotraGeneral
            cnSQL = objGeneral.ConnectToDatabase
            Using cnSQL
            Using sw As New StreamWriter(ToFileName, False)
            sw.WriteLine("<" & RecordsetName & "s>")
            Dim cmdSQL As New SqlClient.SqlCommand(StoredProcedureCommand, cnSQL)
            cmdSQL.CommandType = CommandType.Text
            ' A CommandTimeout of 0 lets the query run with no time limit.
            cmdSQL.CommandTimeout = 0
            Using drSQL As SqlClient.SqlDataReader = cmdSQL.ExecuteReader
            ' HasRows is read before the first Read so the loop knows whether the pass it always
            ' makes is over a real row.
            Dim blnHasRows As Boolean = drSQL.HasRows
            Dim strFieldName As String
            Dim strFieldValue As String
            ' VB's And evaluates both sides, so Read runs on every test. With no rows the first
            ' Read is False but the count is 0, so one record with every field empty is written,
            ' keeping the column names in the file, and the next test ends the loop. With three
            ' rows the loop writes three records and stops on the fourth Read.
            Do While Not (drSQL.Read = False And intRowCount > 0)
                sw.WriteLine("  <" & RecordsetName & ">")
                For intFieldIndex = 0 To drSQL.FieldCount - 1
                    strFieldName = drSQL.GetName(intFieldIndex)
                    strFieldName = strFieldName.Replace(" ", "_")
                    strFieldValue = ""
                    If blnHasRows Then
                        If Not IsDBNull(drSQL(intFieldIndex)) Then
                            strFieldValue = CStr(drSQL(intFieldIndex))
                        End If
                        ' Values are not turned into XML entities: & becomes " and ", > becomes "
                        ' {GT} " and < becomes " {LT} ", so readers of the file see these
                        ' substitutes.
                        strFieldValue = strFieldValue.Replace("&", " and ")
                        strFieldValue = strFieldValue.Replace(">", " {GT} ")
                        strFieldValue = strFieldValue.Replace("<", " {LT} ")
                        ' The test uses the field's runtime type, so a NULL field reports
                        ' System.DBNull and falls through. DateTime values are cut to yyyy-MM-dd,
                        ' dropping the time, and the Decimal case leaves the CStr text as is.
                        Select Case drSQL(intFieldIndex).GetType.ToString
                            Case "System.Decimal"
                            Case "System.DateTime"
                                If IsDate(strFieldValue) Then
                                    strFieldValue = Format(CDate(strFieldValue), "yyyy-MM-dd")
                                End If
                        End Select
                    End If
                    sw.WriteLine("    <" & strFieldName & ">" & strFieldValue & "</" & strFieldName & ">")
                Next
                sw.WriteLine("  </" & RecordsetName & ">")
                intRowCount += 1
                ' DoEvents lets the window repaint and handle input between rows during a long
                ' export.
                Application.DoEvents()
            Loop
            drSQL.Close()
            End Using
            cmdSQL.Dispose()
            cnSQL.Dispose()
            objGeneral.Dispose()
            sw.WriteLine("</" & RecordsetName & "s>")
            sw.Close()
            End Using
            End Using
        Catch ex As Exception
            Me.AddToErrors(ex.Message)
            CreateXMLFile = False
        End Try
    End Function

    ''' <summary>
    ''' Writes an in-memory DataTable in the same layout as the query overload, with the same
    ''' character substitutions and date trimming; an exception goes to Errors and makes the result
    ''' False.
    ''' </summary>
    Public Function CreateXMLFile(ByVal ToFileName As String, _
                                  ByVal FromDT As DataTable, _
                                  ByVal RecordsetName As String) As Boolean

        CreateXMLFile = True

        Try

            Dim sw As New StreamWriter(ToFileName, False)
            sw.WriteLine("<" & RecordsetName & "s>")

            Dim intRowIndex As Integer
            Dim intRowCount As Integer
            Dim intColumnIndex As Integer
            Dim intColumnCount As Integer
            Dim dr As DataRow
            Dim strColumnName As String
            Dim strColumnValue As String

            'Loop through all available rows in the recordset
            intRowIndex = 0
            intRowCount = FromDT.Rows.Count
            intColumnCount = FromDT.Columns.Count
            ' With no rows the first pass uses a detached NewRow whose columns hold their defaults
            ' or DBNull, so the file still gets one record carrying the column names, and the
            ' second test, index 1 with count 0, stops. With three rows the index runs 0 to 2 and
            ' the loop ends when it reaches 3.
            Do While Not (intRowIndex > 0 And intRowIndex >= intRowCount)
                dr = If(intRowCount > 0, FromDT.Rows(intRowIndex), FromDT.NewRow())

                sw.WriteLine("  <" & RecordsetName & ">")

                For intColumnIndex = 0 To intColumnCount - 1
                    strColumnName = FromDT.Columns(intColumnIndex).ColumnName
                    strColumnName = strColumnName.Replace(" ", "_")
                    strColumnValue = ""
                    If Not IsDBNull(dr(intColumnIndex)) Then
                        strColumnValue = CStr(dr(intColumnIndex))
                    End If
                    strColumnValue = strColumnValue.Replace("&", " and ")
                    strColumnValue = strColumnValue.Replace(">", " {GT} ")
                    strColumnValue = strColumnValue.Replace("<", " {LT} ")
                    ' A DBNull value reports System.DBNull here and is written as an empty
                    ' element.
                    Select Case dr(intColumnIndex).GetType.ToString
                        Case "System.Decimal"
                        Case "System.DateTime"
                            If IsDate(strColumnValue) Then
                                strColumnValue = Format(CDate(strColumnValue), "yyyy-MM-dd")
                            End If
                    End Select
                    sw.WriteLine("    <" & strColumnName & ">" & strColumnValue & "</" & strColumnName & ">")
                Next

                sw.WriteLine("  </" & RecordsetName & ">")

                intRowIndex += 1
                Application.DoEvents()

            Loop

            sw.WriteLine("</" & RecordsetName & "s>")
            sw.Close()

        Catch ex As Exception
            Me.AddToErrors(ex.Message)
            CreateXMLFile = False
        End Try

    End Function

#End Region

#Region "Crystal Reports"

    ''' <summary>
    ''' Opens a Crystal Reports document in a new frmReportViewer window, setting the paper
    ''' orientation before the viewer loads it and using the report's summary title as the caption.
    ''' Without a parent form the window shows maximized on its own; with one it becomes an MDI
    ''' child at half the parent's size. Show returns at once, so the viewer stays open after this
    ''' method ends.
    ''' </summary>
    Public Sub DisplayReport(ByVal rpt As ReportDocument, _
                             ByVal orientation As CrystalDecisions.Shared.PaperOrientation, _
                             Optional ByVal MdiParentForm As Form = Nothing)
        'Display the given report.
        'Allows the passing in of a parent form and makes the report
        'document an mdichild.

        Dim frmRep As New frmReportViewer

        With frmRep
            ' Orientation is set on the document before it is bound and refreshed, so the first
            ' rendering already uses it.
            rpt.PrintOptions.PaperOrientation = orientation
            .CrystalReportViewer1.ReportSource = rpt
            .CrystalReportViewer1.RefreshReport()
            .Text = rpt.SummaryInfo.ReportTitle
            .WindowState = FormWindowState.Maximized
            If Not IsNothing(MdiParentForm) Then
                .MdiParent = MdiParentForm
                ' Switching to Normal lets the Height and Width set next define the visible size
                ' of the child.
                .WindowState = FormWindowState.Normal
                ' CInt rounds halves to even, so a parent 801 pixels high gives a child 400 high
                ' and one 803 high gives 402.
                .Height = CInt(MdiParentForm.Height / 2)
                .Width = CInt(MdiParentForm.Width / 2)
                .BringToFront()
            End If
            .Show()
        End With

    End Sub

#End Region

End Class
