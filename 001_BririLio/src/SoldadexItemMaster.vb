' Loads, holds and saves one row of tblItemMaster as an object with one property per column. A
' caller either constructs it empty, or passes an item id so the constructor reads that row
' through LoadByItemID and PopulateObjectFromRecord. The caller then sets properties and calls
' Save, which inserts when ItemID is zero or less and updates otherwise. Every database step gets
' its connection from the shared SoldadexGen helper. Insert failures are collected into the Errors
' array, while update failures surface as exceptions.
Imports System.Data.SqlClient

Public Class SoldadexItemMaster

    'General Class-Level Variables
    Dim SoldadexGen As New ElrotraGeneral

    ' Properties Class-Level Variables
    Dim strErrors() As String

    ' Data Class-Level Variables
    Private intItmID As Integer
    ''' <summary>
    ''' Left as Nothing by InitialiseObject, and both SQL builders skip the itmName column while it
    ''' stays Nothing. Every other field is a value type and is always written.
    ''' </summary>
    Private strName As String
    Private intTypeID As Integer
    Private intValidYears As Integer
    Private intValidMonths As Integer
    Private intValidDays As Integer
    Private intValidClasses As Integer
    Private dblPriceBase As Double
    Private dblPriceTax As Double
    Private blnAutoGenerates As Boolean
    Private intAutoGenerateNum As Integer
    Private blnStatus As Boolean
    Private intCreateID As Integer
    ''' <summary>
    ''' Date.MinValue (the Nothing value for Date) marks an unset timestamp. An insert swaps it for
    ''' Now, and an update writes it as NULL.
    ''' </summary>
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    ''' <summary>
    ''' Left at Date.MinValue, the insert omits the column and the update writes NULL.
    ''' </summary>
    Private dttInactiveTS As Date
    Private intGeckoArngTypeID As Integer
    Private intBusinessID As Integer
    Private blnExpires As Boolean
    Private intExpiresIn As Integer
    Private intExpirePeriodID As Integer
    Private blnPermitClasses As Boolean
    Private intPermitValue As Integer
    Private intPermitPeriodID As Integer


    ''' <summary>
    ''' Read-only to callers, and changed only by the constructor, by LoadByItemID when no row is
    ''' found, and by AddNew after a successful insert. A value of 0 or less steers Save to an
    ''' insert.
    ''' </summary>
    Public ReadOnly Property ItemID() As Integer
        Get
            Return intItmID
        End Get
    End Property

    Public Property Name() As String
        Get
            Return strName
        End Get

        Set(ByVal value As String)
            strName = value
        End Set
    End Property

    Public Property TypeID() As Integer
        Get
            Return intTypeID
        End Get

        Set(ByVal value As Integer)
            intTypeID = value
        End Set
    End Property

    Public Property ValidYears() As Integer
        Get
            Return intValidYears
        End Get

        Set(ByVal value As Integer)
            intValidYears = value
        End Set
    End Property

    Public Property ValidMonths() As Integer
        Get
            Return intValidMonths
        End Get

        Set(ByVal value As Integer)
            intValidMonths = value
        End Set
    End Property

    Public Property ValidDays() As Integer
        Get
            Return intValidDays
        End Get

        Set(ByVal value As Integer)
            intValidDays = value
        End Set
    End Property

    Public Property ValidClasses() As Integer
        Get
            Return intValidClasses
        End Get

        Set(ByVal value As Integer)
            intValidClasses = value
        End Set
    End Property

    Public Property PriceBase() As Double
        Get
            Return dblPriceBase
        End Get

        Set(ByVal value As Double)
            dblPriceBase = value
        End Set
    End Property

    Public Property PriceTax() As Double
        Get
            Return dblPriceTax
        End Get

        Set(ByVal value As Double)
            dblPriceTax = value
        End Set
    End Property

    Public Property AutoGenerates() As Boolean
        Get
            Return blnAutoGenerates
        End Get

        Set(ByVal value As Boolean)
            blnAutoGenerates = value
        End Set
    End Property

    Public Property AutoGenerateNum() As Integer
        Get
            Return intAutoGenerateNum
        End Get

        Set(ByVal value As Integer)
            intAutoGenerateNum = value
        End Set
    End Property

    Public Property Status() As Boolean
        Get
            Return blnStatus
        End Get

        Set(ByVal value As Boolean)
            blnStatus = value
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

    Public Property GeckoArngTypeID() As Integer
        Get
            Return intGeckoArngTypeID
        End Get

        Set(ByVal value As Integer)
            intGeckoArngTypeID = value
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

    Public Property Expires() As Boolean
        Get
            Return blnExpires
        End Get

        Set(ByVal value As Boolean)
            blnExpires = value
        End Set
    End Property

    Public Property ExpiresIn() As Integer
        Get
            Return intExpiresIn
        End Get

        Set(ByVal value As Integer)
            intExpiresIn = value
        End Set
    End Property

    Public Property ExpirePeriodID() As Integer
        Get
            Return intExpirePeriodID
        End Get

        Set(ByVal value As Integer)
            intExpirePeriodID = value
        End Set
    End Property

    Public Property PermitClasses() As Boolean
        Get
            Return blnPermitClasses
        End Get

        Set(ByVal value As Boolean)
            blnPermitClasses = value
        End Set
    End Property

    Public Property PermitValue() As Integer
        Get
            Return intPermitValue
        End Get

        Set(ByVal value As Integer)
            intPermitValue = value
        End Set
    End Property

    Public Property PermitPeriodID() As Integer
        Get
            Return intPermitPeriodID
        End Get

        Set(ByVal value As Integer)
            intPermitPeriodID = value
        End Set
    End Property


    ''' <summary>
    ''' Stays Nothing until AddToErrors first runs, so callers must check for Nothing before reading
    ''' it.
    ''' </summary>
    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property

    ''' <summary>
    ''' Joins every collected message, putting a newline after each one, including the last. With
    ''' two errors "a" and "b" it returns "a" &amp; NewLine &amp; "b" &amp; NewLine.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim ReturnValue As String = ""

            ' With no errors recorded the array is Nothing, so an empty string is returned instead
            ' of looping.
            If Errors Is Nothing Then Return ReturnValue
            For Each strValue As String In Errors
                ReturnValue = ReturnValue & strValue & Environment.NewLine
            Next

            Return ReturnValue
        End Get
    End Property


    ''' <summary>
    ''' Gives a blank item whose ItemID is 0, so the first Save inserts it.
    ''' </summary>
    Public Sub New()
        InitialiseObject()
    End Sub
    ''' <summary>
    ''' The id is stored before LoadByItemID runs because the SELECT is built from ItemID.
    ''' </summary>
    Public Sub New(ItemID As Integer)
        InitialiseObject()
        intItmID = ItemID
        ' If the connection does not open, the load exits early and the passed id is kept with
        ' default field values, so a later Save would update that id. If no row matches, the id is
        ' reset to 0 and Save will insert.
        LoadByItemID()

    End Sub

    ''' <summary>
    ''' Chooses insert or update from ItemID alone. After AddNew succeeds, ItemID holds the new id,
    ''' so a second Save on the same object updates that row.
    ''' </summary>
    Public Function Save() As Boolean
        ' An id of 0 or a negative id both mean "not stored yet".
        If ItemID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If
    End Function

    ''' <summary>
    ''' Sets the defaults that both a new item and a freshly loaded one start from.
    ''' PopulateObjectFromRecord overwrites only the non-NULL columns, so these values survive for
    ''' any NULL column.
    ''' </summary>
    Private Sub InitialiseObject()
        intItmID = 0
        strName = Nothing
        intTypeID = 0
        intValidYears = 0
        intValidMonths = 0
        intValidDays = 0
        intValidClasses = 0
        dblPriceBase = 0
        dblPriceTax = 0
        blnAutoGenerates = False
        intAutoGenerateNum = 0
        ' New items default to a status of True, which is written as 1.
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing
        intBusinessID = 0
        blnExpires = False
        intExpiresIn = 0
        intExpirePeriodID = 0
        blnPermitClasses = False
        intPermitValue = 0
        intPermitPeriodID = 0
    End Sub

    ''' <summary>
    ''' Reads the row named by ItemID into the fields. It opens and closes its own connection and
    ''' relies on PopulateObjectFromRecord for the column mapping.
    ''' </summary>
    Private Sub LoadByItemID()
        'Connect and open database
        Dim SQLCmd As SqlCommand
        Dim PC_DB As SqlConnection = SoldadexGen.ConnectToDatabase
        ' If the connection did not open, nothing is read and the fields keep their defaults.
        If (PC_DB.State <> ConnectionState.Open) Then Exit Sub

        'Build SQL and retrieve object
        Dim strSQL As String = "SELECT * FROM tblItemMaster (NOLOCK) WHERE itmID = " & ItemID.ToString
        ' The id is an Integer turned into text, so the WHERE clause holds only digits and an
        ' optional minus sign.
        SQLCmd = New SqlCommand(strSQL, PC_DB)

        Dim dr As SqlDataReader = Nothing
        Try
            dr = SQLCmd.ExecuteReader

            ' Only the first row is read. itmID is expected to pick out a single row.
            If (dr.HasRows) Then
                dr.Read()
                PopulateObjectFromRecord(dr)
            Else
                ' A missing row sets ItemID back to 0, so callers can test ItemID > 0 to see
                ' whether the load found anything, and Save will then insert.
                intItmID = 0
            End If
        Finally
            ' The Finally block closes the reader, command and connection even when the query
            ' throws. The exception itself still propagates to the constructor's caller.
            If dr IsNot Nothing Then dr.Close()
            SQLCmd.Dispose()
            PC_DB.Close()
            PC_DB.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Copies each column into its field by name, so a missing column name raises an exception
    ''' here. A NULL column leaves the field at its InitialiseObject default; for example, a NULL
    ''' itmStatus keeps Status True.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlDataReader)

        ' itmID is copied as well, so after a load ItemID equals the database key.
        If IsDBNull(dr("itmID")) = False Then intItmID = CInt(dr("itmID"))
        If IsDBNull(dr("itmName")) = False Then strName = CStr(dr("itmName"))
        If IsDBNull(dr("itmTypeID")) = False Then intTypeID = CInt(dr("itmTypeID"))
        If IsDBNull(dr("itmValidYears")) = False Then intValidYears = CInt(dr("itmValidYears"))
        If IsDBNull(dr("itmValidMonths")) = False Then intValidMonths = CInt(dr("itmValidMonths"))
        If IsDBNull(dr("itmValidDays")) = False Then intValidDays = CInt(dr("itmValidDays"))
        If IsDBNull(dr("itmValidClasses")) = False Then intValidClasses = CInt(dr("itmValidClasses"))
        If IsDBNull(dr("itmPriceBase")) = False Then dblPriceBase = CDbl(dr("itmPriceBase"))
        If IsDBNull(dr("itmPriceTax")) = False Then dblPriceTax = CDbl(dr("itmPriceTax"))
        If IsDBNull(dr("itmAutoGenerates")) = False Then blnAutoGenerates = CBool(dr("itmAutoGenerates"))
        If IsDBNull(dr("itmAutoGenerateNum")) = False Then intAutoGenerateNum = CInt(dr("itmAutoGenerateNum"))
        If IsDBNull(dr("itmStatus")) = False Then blnStatus = CBool(dr("itmStatus"))
        If IsDBNull(dr("itmCreateID")) = False Then intCreateID = CInt(dr("itmCreateID"))
        If IsDBNull(dr("itmCreateTS")) = False Then dttCreateTS = CDate(dr("itmCreateTS"))
        If IsDBNull(dr("itmInactiveID")) = False Then intInactiveID = CInt(dr("itmInactiveID"))
        If IsDBNull(dr("itmInactiveTS")) = False Then dttInactiveTS = CDate(dr("itmInactiveTS"))
        If IsDBNull(dr("itmGeckoArngTypeID")) = False Then intGeckoArngTypeID = CInt(dr("itmGeckoArngTypeID"))
        If IsDBNull(dr("itmBusinessID")) = False Then intBusinessID = CInt(dr("itmBusinessID"))
        If IsDBNull(dr("itmExpires")) = False Then blnExpires = CBool(dr("itmExpires"))
        If IsDBNull(dr("itmExpiresIn")) = False Then intExpiresIn = CInt(dr("itmExpiresIn"))
        If IsDBNull(dr("itmExpirePeriodID")) = False Then intExpirePeriodID = CInt(dr("itmExpirePeriodID"))
        If IsDBNull(dr("itmPermitClasses")) = False Then blnPermitClasses = CBool(dr("itmPermitClasses"))
        If IsDBNull(dr("itmPermitValue")) = False Then intPermitValue = CInt(dr("itmPermitValue"))
        If IsDBNull(dr("itmPermitPeriodID")) = False Then intPermitPeriodID = CInt(dr("itmPermitPeriodID"))

    End Sub

    ''' <summary>
    ''' Grows strErrors by one slot and puts the message at the end. The array starts as Nothing, so
    ''' the first call must size it from scratch.
    ''' </summary>
    Private Sub AddToErrors(ByVal ErrorMessage As String)

            'Redimension Array
        Dim lUBound As Integer
        Try
            ' UBound throws on a Nothing array, which is how the first call is detected.
            lUBound = UBound(strErrors)
        Catch ex As Exception
            ' -1 makes the next lines create index 0. On a second call UBound returns 0, the array
            ' grows to two slots and the message goes into index 1.
            lUBound = -1
        End Try
        ' Preserve keeps the messages already stored while the array grows.
        ReDim Preserve strErrors(lUBound + 1)

            'Assign Value
        strErrors(lUBound + 1) = ErrorMessage
    End Sub

    ''' <summary>
    ''' Inserts the fields as a new row, then looks the row up again to learn its itmID. Errors from
    ''' either step are recorded in Errors, not thrown. The return value depends only on whether
    ''' ItemID ends up greater than 0.
    ''' </summary>
    Private Function AddNew() As Boolean
        Dim retVal As Boolean
        Dim ICmd As SqlCommand = Nothing
        Dim PC_DB As SqlConnection = SoldadexGen.ConnectToDatabase
        Dim strCmd As String = BuildInsertSQL()
        ' This starting value is overwritten at the end from ItemID, so setting it to True in the
        ' lookup block has no effect on the result.
        retVal = False

        Dim intRecsAffected As Integer = 0
        ' The insert SQL is built before the command, so the CreateTS defaulting in BuildInsertSQL
        ' has already changed the field by this point.
        Try
            ICmd = New SqlCommand(strCmd, PC_DB)
            ICmd.CommandType = CommandType.Text
            intRecsAffected = ICmd.ExecuteNonQuery()
        Catch ex As Exception
            ' A failed insert leaves intRecsAffected at 0, so the id lookup is skipped and ItemID
            ' stays at 0 or less.
            AddToErrors(ex.Message)
        End Try

        ' The lookup runs only when the insert reported at least one affected row.
        If (intRecsAffected > 0) Then
            Try
                ' The new id is taken as the highest itmID with this name under
                ' intBusinessID.
                strCmd = "SELECT TOP 1 itmID FROM tblItemMaster " &
                " WHERE itmName = '" & SoldadexGen.DelimiterCheck(strName) & "'" &
                " AND itmBusinessID = " & intBusinessID.ToString &
                " ORDER BY itmID DESC;"
                ' The query relies on itmID growing with each insert. Two items with the same name
                ' and business id would both match, and the TOP 1 picks the one with the larger
                ' itmID.
                ICmd = New SqlCommand(strCmd, PC_DB)
                Dim dr As SqlDataReader = ICmd.ExecuteReader
                ' With no matching row, intItmID is left unchanged and the method returns False.
                If dr.Read() Then
                    intItmID = CInt(dr(0))
                End If
                retVal = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If

        ' The connection is closed and the helper's Dispose is called whether or not the insert
        ' worked.
        ICmd.Dispose()
        PC_DB.Close()
        SoldadexGen.Dispose()
        ' Success is judged by whether an id was obtained. An insert that ran but whose lookup
        ' found nothing still returns False.
        If ItemID > 0 Then
            retVal = True
        Else
            retVal = False
        End If

        Return retVal
    End Function
    ''' <summary>
    ''' Builds "INSERT INTO tblItemMaster (cols) VALUES (vals)". Each column and value is added with
    ''' a leading ", ", and Mid(…, 3) strips the first pair of characters. For example, ", itmName ,
    ''' itmTypeID " becomes "itmName , itmTypeID ".
    ''' </summary>
    Private Function BuildInsertSQL() As String
        Dim strFields As String = Nothing
        Dim strValues As String = Nothing
        Dim strSQL As String

        'itmName
        If IsNothing(strName) = False Then
            ' IsNothing is False for any value type, so only this string column can ever be left
            ' out. All the Integer, Double, Boolean and Date checks below always pass.
            strFields = strFields & ", itmName "
            strValues = strValues & ", '" & SoldadexGen.DelimiterCheck(strName) & "' "
        End If

        'itmTypeID
        If IsNothing(intTypeID) = False Then
            ' Integers are concatenated as bare numbers, so no quoting is added around them.
            strFields = strFields & ", itmTypeID "
            strValues = strValues & ", " & intTypeID.ToString & " "
        End If

        'itmValidYears
        If IsNothing(intValidYears) = False Then
            strFields = strFields & ", itmValidYears "
            strValues = strValues & ", " & intValidYears.ToString & " "
        End If

        'itmValidMonths
        If IsNothing(intValidMonths) = False Then
            strFields = strFields & ", itmValidMonths "
            strValues = strValues & ", " & intValidMonths.ToString & " "
        End If

        'itmValidDays
        If IsNothing(intValidDays) = False Then
            strFields = strFields & ", itmValidDays "
            strValues = strValues & ", " & intValidDays.ToString & " "
        End If

        'itmValidClasses
        If IsNothing(intValidClasses) = False Then
            strFields = strFields & ", itmValidClasses "
            strValues = strValues & ", " & intValidClasses.ToString & " "
        End If

        'itmPriceBase
        If IsNothing(dblPriceBase) = False Then
            strFields = strFields & ", itmPriceBase "
            ' The invariant culture always gives a "." decimal separator. For example, 12.5
            ' becomes "12.5", not "12,5", which SQL would read as two values.
            strValues = strValues & ", " & dblPriceBase.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If

        'itmPriceTax
        If IsNothing(dblPriceTax) = False Then
            strFields = strFields & ", itmPriceTax "
            strValues = strValues & ", " & dblPriceTax.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If

        'itmAutoGenerates
        If IsNothing(blnAutoGenerates) = False Then
            strFields = strFields & ", itmAutoGenerates "
            ' Boolean.GetHashCode returns 1 for True and 0 for False, so flags are written as the
            ' digits 1 and 0.
            strValues = strValues & ", " & blnAutoGenerates.GetHashCode & " "
        End If

        'itmAutoGenerateNum
        If IsNothing(intAutoGenerateNum) = False Then
            strFields = strFields & ", itmAutoGenerateNum "
            strValues = strValues & ", " & intAutoGenerateNum.ToString & " "
        End If

        'itmStatus
        If IsNothing(blnStatus) = False Then
            strFields = strFields & ", itmStatus "
            strValues = strValues & ", " & blnStatus.GetHashCode & " "
        End If

        'itmCreateID
        If IsNothing(intCreateID) = False Then
            strFields = strFields & ", itmCreateID "
            strValues = strValues & ", " & intCreateID & " "
        End If

        'itmCreateTS
        If IsNothing(dttCreateTS) Or dttCreateTS = Nothing Then dttCreateTS = Now
        ' The line above swaps an unset CreateTS (Date.MinValue) for Now in the field itself.
        ' After an insert, the object keeps that timestamp even when the insert fails.
        strFields = strFields & ", itmCreateTS "
        strValues = strValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "

        'itmInactiveID
        If IsNothing(intInactiveID) = False Then
            strFields = strFields & ", itmInactiveID "
            strValues = strValues & ", " & intInactiveID & " "
        End If

        'itmInactiveTS
        If IsNothing(dttInactiveTS) = False And dttInactiveTS <> Nothing Then
            ' This is the one column besides itmName that can be left out. The insert omits
            ' itmInactiveTS while it is unset, and the update writes NULL instead.
            strFields = strFields & ", itmInactiveTS "
            strValues = strValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If

        'itmGeckoArngTypeID
        If IsNothing(intGeckoArngTypeID) = False Then
            strFields = strFields & ", itmGeckoArngTypeID "
            strValues = strValues & ", " & intGeckoArngTypeID.ToString & " "
        End If

        'itmBusinessID
        If IsNothing(intBusinessID) = False Then
            strFields = strFields & ", itmBusinessID "
            strValues = strValues & ", " & intBusinessID.ToString & " "
        End If

        'itmExpires
        If IsNothing(blnExpires) = False Then
            strFields = strFields & ", itmExpires "
            strValues = strValues & ", " & blnExpires.GetHashCode.ToString & " "
        End If

        'itmExpiresIn
        If IsNothing(intExpiresIn) = False Then
            strFields = strFields & ", itmExpiresIn "
            strValues = strValues & ", " & intExpiresIn.ToString & " "
        End If

        'itmExpirePeriodID
        If IsNothing(intExpirePeriodID) = False Then
            strFields = strFields & ", itmExpirePeriodID "
            strValues = strValues & ", " & intExpirePeriodID.ToString & " "
        End If

        'itmPermitClasses
        If IsNothing(blnPermitClasses) = False Then
            strFields = strFields & ", itmPermitClasses "
            strValues = strValues & ", " & blnPermitClasses.GetHashCode.ToString & " "
        End If

        'itmPermitValue
        If IsNothing(intPermitValue) = False Then
            strFields = strFields & ", itmPermitValue "
            strValues = strValues & ", " & intPermitValue.ToString & " "
        End If

        'itmPermitPeriodID
        If IsNothing(intPermitPeriodID) = False Then
            strFields = strFields & ", itmPermitPeriodID "
            strValues = strValues & ", " & intPermitPeriodID.ToString & " "
        End If

        ' Mid is 1-based, so starting at 3 drops the two-character ", " that the first column
        ' added. This relies on at least one column being present, which the always-written
        ' value-type columns guarantee.
        strSQL = "INSERT INTO tblItemMaster ( " & Mid(strFields, 3) & ") " & Environment.NewLine &
            "VALUES ( " & Mid(strValues, 3) & ") "

        Return strSQL
    End Function

    ''' <summary>
    ''' Runs the UPDATE built from the current fields. It returns True only when at least one row
    ''' with intItmID was changed, so a nonexistent id gives False.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        Dim UCmd As SqlCommand
        Dim PC_DB As SqlConnection = SoldadexGen.ConnectToDatabase
        Dim strCmd As String = BuildUpdateSQL()

        Dim intRecsAffected As Integer = 0
        ' The connection's state is not checked here. Any failure in ExecuteNonQuery propagates to
        ' the caller instead of going into Errors.
        UCmd = New SqlCommand(strCmd, PC_DB)
        UCmd.CommandType = CommandType.Text

        ' Try…Finally with no Catch: cleanup always runs, and exceptions still reach Save's
        ' caller.
        Try
            intRecsAffected = UCmd.ExecuteNonQuery()
        Finally
            UCmd.Dispose()
            PC_DB.Close()
            SoldadexGen.Dispose()
        End Try

        Dim retVal As Boolean = False
        ' ExecuteNonQuery returns the count of rows changed. For a single-key WHERE this is 0 or
        ' 1.
        If (intRecsAffected > 0) Then retVal = True

        Return retVal
    End Function

    ''' <summary>
    ''' Writes every field back, including the creation and inactive timestamps. A default creation or
    ''' inactive timestamp is written as NULL. Only itmName is skipped, and only when it is Nothing.
    ''' </summary>
    Private Function BuildUpdateSQL() As String
        ' Column assignments are joined by putting a comma before each one after the first. With
        ' type 5 and 2 years, the list reads "itmTypeID = 5 ,itmValidYears = 2 ".
        Dim strFields As String
        Dim strSQL As String

        ' The SET clause and WHERE clause are appended after all columns have been gathered.
        strSQL = "UPDATE tblItemMaster "

        strFields = ""

        'itmName
        If IsNothing(strName) = False Then
            ' Trim ignores the trailing spaces each piece adds, so an empty list gets no leading
            ' comma.
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmName = '" & SoldadexGen.DelimiterCheck(strName) & "' "
        End If

        'itmTypeID
        If IsNothing(intTypeID) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmTypeID = " & intTypeID.ToString & " "
        End If

        'itmValidYears
        If IsNothing(intValidYears) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmValidYears = " & intValidYears.ToString & " "
        End If

        'itmValidMonths
        If IsNothing(intValidMonths) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmValidMonths = " & intValidMonths.ToString & " "
        End If

        'itmValidDays
        If IsNothing(intValidDays) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmValidDays = " & intValidDays.ToString & " "
        End If

        'itmValidClasses
        If IsNothing(intValidClasses) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmValidClasses = " & intValidClasses.ToString & " "
        End If

        'itmPriceBase
        If IsNothing(dblPriceBase) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmPriceBase = " & dblPriceBase.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If

        'itmPriceTax
        If IsNothing(dblPriceTax) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmPriceTax = " & dblPriceTax.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If

        'itmAutoGenerates
        If IsNothing(blnAutoGenerates) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmAutoGenerates = " & blnAutoGenerates.GetHashCode & " "
        End If

        'itmAutoGenerateNum
        If IsNothing(intAutoGenerateNum) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmAutoGenerateNum = " & intAutoGenerateNum.ToString & " "
        End If

        'itmStatus
        If IsNothing(blnStatus) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmStatus = " & blnStatus.GetHashCode & " "
        End If

        'itmCreateID
        If IsNothing(intCreateID) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmCreateID = " & intCreateID & " "
        End If

        'itmCreateTS
        If IsNothing(dttCreateTS) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            ' Date.MinValue is written as NULL rather than as a date literal. Loading a row with a
            ' NULL itmCreateTS and saving it therefore keeps it NULL.
            strFields = strFields & "itmCreateTS = " & If(dttCreateTS = Nothing, "NULL", "'" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "'") & " "
        End If

        'itmInactiveID
        If IsNothing(intInactiveID) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmInactiveID = " & intInactiveID & " "
        End If

        'itmInactiveTS
        If IsNothing(dttInactiveTS) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            ' As with itmCreateTS, an unset inactive timestamp clears the column to NULL.
            strFields = strFields & "itmInactiveTS = " & If(dttInactiveTS = Nothing, "NULL", "'" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "'") & " "
        End If

        'itmGeckoArngTypeID
        If IsNothing(intGeckoArngTypeID) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmGeckoArngTypeID = " & intGeckoArngTypeID.ToString & " "
        End If

        'itmBusinessID
        If IsNothing(intBusinessID) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmBusinessID = " & intBusinessID.ToString & " "
        End If

        'itmExpires
        If IsNothing(blnExpires) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmExpires = " & blnExpires.GetHashCode & " "
        End If

        'itmExpiresIn
        If IsNothing(intExpiresIn) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmExpiresIn = " & intExpiresIn.ToString & " "
        End If

        'itmExpirePeriodID
        If IsNothing(intExpirePeriodID) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmExpirePeriodID = " & intExpirePeriodID.ToString & " "
        End If

        'itmPermitClasses
        If IsNothing(blnPermitClasses) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmPermitClasses = " & blnPermitClasses.GetHashCode & " "
        End If

        'itmPermitValue
        If IsNothing(intPermitValue) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmPermitValue = " & intPermitValue.ToString & " "
        End If

        'itmPermitPeriodID
        If IsNothing(intPermitPeriodID) = False Then
            If Trim(strFields) <> "" Then strFields = strFields & ","
            strFields = strFields & "itmPermitPeriodID = " & intPermitPeriodID.ToString & " "
        End If

        ' SET is added only when at least one column was gathered. The value-type columns are
        ' always gathered, so SET is always present.
        If Trim(strFields) <> "" Then strSQL = strSQL & "SET " & strFields & " "
        ' The update targets exactly the row whose id was loaded or found after insert. With an id
        ' of 0, Save would have inserted instead, so this runs only with a positive id.
        strSQL = strSQL & "WHERE itmID = " & intItmID.ToString

        Return strSQL
    End Function

End Class
