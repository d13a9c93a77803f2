Option Strict Off

''' <summary>
''' Holds one tblAddressMaster row in private fields, fills them from the table by AdrID, and writes
''' them back with SQL text built from the same fields. Every database call goes through GGen, and
''' failure text is gathered into strErrors rather than thrown.
''' </summary>
Public Class GGtblAddressMaster
#Region "Global Variables"
    ''' <summary>
    ''' Shared by the load, insert, update and contact-link methods; each write path calls Dispose
    ''' on it after its command has run.
    ''' </summary>
    Dim GGen As New GeckoGeneral
    ''' <summary>
    ''' Stays Nothing until the first call to AddToErrors, which then grows it by one slot per
    ''' message.
    ''' </summary>
    Dim strErrors() As String

    ''' <summary>
    ''' A value of 0 or less means the address is not stored yet, and Save then inserts instead of
    ''' updating.
    ''' </summary>
    Dim intAdrID As Integer
    Dim strStreet1 As String
    Dim strStreet2 As String
    Dim strSuburb As String
    Dim strState As String
    Dim strPostcode As String
    Dim strCountry As String
    Dim blnStatus As Boolean
    Dim intCreateID As Integer
    Dim dttCreateTS As Date
    Dim intInactiveID As Integer
    Dim dttInactiveTS As Date

#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Read-only because only LoadByAdrID, the AdrID constructor and AddNew may set the key.
    ''' </summary>
    Public ReadOnly Property AdrID() As Integer
        Get
            Return intAdrID
        End Get
    End Property

    Public Property Street1() As String
        Get
            Return strStreet1
        End Get
        Set(ByVal value As String)
            strStreet1 = value
        End Set
    End Property

    Public Property Street2() As String
        Get
            Return strStreet2
        End Get
        Set(ByVal value As String)
            strStreet2 = value
        End Set
    End Property

    Public Property Suburb() As String
        Get
            Return strSuburb
        End Get
        Set(ByVal value As String)
            strSuburb = value
        End Set
    End Property

    Public Property State() As String
        Get
            Return strState
        End Get
        Set(ByVal value As String)
            strState = value
        End Set
    End Property

    Public Property Postcode() As String
        Get
            Return strPostcode
        End Get
        Set(ByVal value As String)
            strPostcode = value
        End Set
    End Property

    Public Property Country() As String
        Get
            ' Unset reads back as "", but the field stays Nothing, so the SQL builders still leave
            ' the column out.
            If IsNothing(strCountry) Then Return ""
            Return strCountry
        End Get
        Set(ByVal value As String)
            strCountry = value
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

    Public ReadOnly Property AddressLine() As String
        Get
            ' Joins the parts with single spaces and trims only the ends. For example, Street1 "1
            ' High St", Street2 Nothing and Suburb "Richmond" give "1 High St  Richmond", with two
            ' spaces in the middle.
            Return (strStreet1 & " " & strStreet2 & " " & strSuburb).Trim
        End Get
    End Property

    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property

    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strTmp As String = ""
            ' Returns "" when nothing has been recorded.
            If IsNothing(strErrors) Then Return strTmp
            ' Each message, the last included, is followed by a newline.
            For Each strErr As String In Errors
                strTmp = strTmp & strErr & Environment.NewLine
            Next
            Return strTmp
        End Get
    End Property

#End Region

#Region "Constructors"
    Public Sub New()
        InitialiseObject()
    End Sub

    ''' <summary>
    ''' If no row matches, LoadByAdrID resets the key to 0, so a later Save inserts a new row
    ''' instead of updating.
    ''' </summary>
    Public Sub New(ByVal AdrID As Integer)
        InitialiseObject()
        intAdrID = AdrID
        LoadByAdrID()
    End Sub
#End Region

#Region "Public Functions"
    Public Function Save() As Boolean
        ' Chooses the SQL path from the key alone: a loaded or newly inserted object updates, and
        ' a fresh one inserts.
        If AdrID <= 0 Then Return AddNew()
        Return UpdateRecord()
    End Function

    ''' <summary>
    ''' Links this address to a contact with type 1 and status 1, stamped with the current user and
    ''' time. It needs AdrID to be set already, so call it after a successful Save or load.
    ''' </summary>
    Public Function AddToContact(ByVal ContactID) As Boolean
        Dim boolRetVal As Boolean
        Dim intRowsAffected As Integer
        Dim lngContactID As Long
        Dim strSQL As String
        ' ContactID is untyped, so it is converted to text and must parse as a Long. Text such as
        ' "12a" records "Invalid ContactID" and returns False before any SQL runs.
        If Not Long.TryParse(Convert.ToString(ContactID), lngContactID) Then
            AddToErrors("Invalid ContactID")
            Return False
        End If
        strSQL = "INSERT INTO tblContactAddress (cadContactID, cadAddressID, cadTypeID ,cadStatus, cadCreateID, cadCreateTS) VALUES (" & lngContactID.ToString & ", " & AdrID.ToString & ", 1 ,1, " & pusrCurrent.UserID & ", '" & GGen.ConvertDateToSQLServerFormat(Now, True, True) & "') "

        ' Success needs both a command that ran and at least one affected row. A zero-row insert
        ' returns False without adding an error.
        If GGen.ExecCommand(strSQL, intRowsAffected) Then
            If intRowsAffected > 0 Then
                boolRetVal = True
            Else
                boolRetVal = False
            End If
        Else
            boolRetVal = False
            AddToErrors(GGen.ErrorsAll)
        End If

        GGen.Dispose()
        Return boolRetVal
    End Function
#End Region

#Region "Private Functions"
    ''' <summary>
    ''' Sets strings to Nothing so the builders omit them and dates to their default so the insert
    ''' skips them. Status starts as True.
    ''' </summary>
    Private Sub InitialiseObject()
        intAdrID = 0
        strStreet1 = Nothing
        strStreet2 = Nothing
        strSuburb = Nothing
        strState = Nothing
        strPostcode = Nothing
        strCountry = Nothing
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing
    End Sub

    Private Sub LoadByAdrID()
        Dim dtData As DataTable
        Dim drData As DataRow
        Dim strSQL As String

        ' Looks up the row by the key already stored in intAdrID, so the constructor must set that
        ' field before calling this.
        strSQL = "SELECT * FROM tblAddressMaster (NOLOCK) WHERE AdrID = " & AdrID
        dtData = GGen.GetDataTable(strSQL)

        ' Only the first returned row is used.
        If dtData.Rows.Count > 0 Then
            drData = dtData.Rows(0)
            PopulateObjectFromRecord(drData)
        Else
            ' Clearing the key marks the object as new for Save.
            intAdrID = 0
        End If
    End Sub

    ''' <summary>
    ''' A DBNull column leaves the value set by InitialiseObject.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As DataRow)
        'Populates this objects Properties from supplied data record
        If Not IsDBNull(dr.Item("AdrID")) Then intAdrID = dr.Item("AdrID")
        If Not IsDBNull(dr.Item("adrStreet1")) Then strStreet1 = dr.Item("adrStreet1")
        If Not IsDBNull(dr.Item("adrStreet2")) Then strStreet2 = dr.Item("adrStreet2")
        If Not IsDBNull(dr.Item("adrSuburb")) Then strSuburb = dr.Item("adrSuburb")
        ' State, Postcode and Country go through their property setters, which store the value
        ' unchanged.
        If Not IsDBNull(dr.Item("adrState")) Then State = dr.Item("adrState")
        If Not IsDBNull(dr.Item("adrPostcode")) Then Postcode = dr.Item("adrPostcode")
        If Not IsDBNull(dr.Item("adrCountry")) Then Country = dr.Item("adrCountry")
        If Not IsDBNull(dr.Item("adrStatus")) Then blnStatus = dr.Item("adrStatus")
        If Not IsDBNull(dr.Item("adrCreateID")) Then intCreateID = dr.Item("adrCreateID")
        If Not IsDBNull(dr.Item("adrCreateTS")) Then dttCreateTS = dr.Item("adrCreateTS")
        If Not IsDBNull(dr.Item("adrInactiveID")) Then intInactiveID = dr.Item("adrInactiveID")
        If Not IsDBNull(dr.Item("adrInactiveTS")) Then dttInactiveTS = dr.Item("adrInactiveTS")
    End Sub

    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim intCurrentBoundary As Integer

        Try
            ' UBound throws while strErrors is still Nothing. The catch turns that into -1, so the
            ' first message lands at index 0.
            intCurrentBoundary = UBound(strErrors)
        Catch ex As Exception
            intCurrentBoundary = -1
        End Try

        ReDim Preserve strErrors(intCurrentBoundary + 1)
        strErrors(intCurrentBoundary + 1) = ErrorMessage
    End Sub

    Private Function AddNew() As Boolean
        Dim boolRetVal As Boolean
        Dim intRowsAffected As Integer = -1
        Dim strSQL As String

        ' The same batch returns the identity value the insert generated.
        strSQL = BuildInsertSQL() & "; SELECT CAST(SCOPE_IDENTITY() AS int)"
        Dim dtNew As DataTable
        ' GetDataTable reports whether the batch ran and fills dtNew with the identity row.
        If GGen.GetDataTable(strSQL, dtNew) Then
            'New command executed successfully.  Check the row count is greater than 0
            intRowsAffected = dtNew.Rows.Count
            If intRowsAffected > 0 Then
                boolRetVal = True
            Else
                boolRetVal = False
            End If
        Else
            boolRetVal = False
            AddToErrors(GGen.ErrorsAll)
        End If

        GGen.Dispose()
        ' Runs only when the batch returned a row. After a failed call the count stays at -1 and
        ' the key is left unchanged.
        If intRowsAffected > 0 Then
            'Now we need to retrieve the new AdrID
            Try
                Dim dr As DataRow = dtNew.Rows(0)
                ' The first column of the result is the new identity, which becomes AdrID.
                intAdrID = dr(0)
                boolRetVal = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try

        End If
        GGen.Dispose()
        ' The result depends only on whether a key was obtained, whatever the earlier checks set.
        If AdrID > 0 Then
            boolRetVal = True
        Else
            boolRetVal = False
        End If
        Return boolRetVal
    End Function

    ''' <summary>
    ''' Each present column adds ", name" and each value adds ", value", and Mid(…, 3) strips the
    ''' leading ", " from both lists. Text values go through DelimiterCheck inside single quotes.
    ''' </summary>
    Private Function BuildInsertSQL() As String
        Dim strFields As String = ""
        Dim strVALUES As String = ""
        Dim strSQL As String

        If Not IsNothing(strStreet1) Then
            strFields = strFields & ", adrStreet1 "
            strVALUES = strVALUES & ", '" & GGen.DelimiterCheck(strStreet1) & "' "
        End If
        If Not IsNothing(strStreet2) Then
            strFields = strFields & ", adrStreet2 "
            strVALUES = strVALUES & ", '" & GGen.DelimiterCheck(strStreet2) & "' "
        End If
        If Not IsNothing(strSuburb) Then
            strFields = strFields & ", adrSuburb "
            strVALUES = strVALUES & ", '" & GGen.DelimiterCheck(strSuburb) & "' "
        End If
        If Not IsNothing(strState) Then
            strFields = strFields & ", adrState "
            strVALUES = strVALUES & ", '" & GGen.DelimiterCheck(strState) & "' "
        End If
        If Not IsNothing(strPostcode) Then
            strFields = strFields & ", adrPostcode "
            strVALUES = strVALUES & ", '" & GGen.DelimiterCheck(strPostcode) & "' "
        End If
        If Not IsNothing(strCountry) Then
            strFields = strFields & ", adrCountry "
            strVALUES = strVALUES & ", '" & GGen.DelimiterCheck(strCountry) & "' "
        End If
        If Not IsNothing(blnStatus) Then
            strFields = strFields & ", adrStatus "
            ' For a Boolean, GetHashCode gives 1 for True and 0 for False.
            strVALUES = strVALUES & ", " & blnStatus.GetHashCode & " "
        End If
        ' An Integer boxed for IsNothing is never Nothing, so CreateID and InactiveID are always
        ' written, as 0 when unset.
        If Not IsNothing(intCreateID) Then
            strFields = strFields & ", adrCreateID "
            strVALUES = strVALUES & ", " & intCreateID & " "
        End If
        ' A Date equals Nothing only at its default value, so unset timestamps are left out of the
        ' insert.
        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            strFields = strFields & ", adrCreateTS "
            strVALUES = strVALUES & ", '" & GGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If Not IsNothing(intInactiveID) Then
            strFields = strFields & ", adrInactiveID "
            strVALUES = strVALUES & ", " & intInactiveID & " "
        End If
        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strFields = strFields & ", adrInactiveTS "
            strVALUES = strVALUES & ", '" & GGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If
        strSQL = "INSERT INTO tblAddressMaster ( " & Mid(strFields, 3) & ") " & Environment.NewLine & "VALUES ( " & Mid(strVALUES, 3) & ") "

        Return strSQL
    End Function

    Private Function UpdateRecord() As Boolean
        Dim boolRetVal As Boolean
        Dim intRows As Integer

        Dim strSQL As String
        strSQL = BuildUpdateSQL()
        ' Returns True only when at least one row changed. If no row has this AdrID, it returns
        ' False without recording an error.
        If GGen.ExecCommand(strSQL, intRows) Then
            'update command executed successfully.  Check the rows executed is greater than 0
            If intRows > 0 Then
                boolRetVal = True
            Else
                boolRetVal = False
            End If
        Else
            boolRetVal = False
            AddToErrors(GGen.ErrorsAll)
        End If

        GGen.Dispose()
        Return boolRetVal
    End Function

    ''' <summary>
    ''' Builds a single UPDATE for the row with this AdrID. Each assignment after the first is
    ''' preceded by a comma.
    ''' </summary>
    Private Function BuildUpdateSQL() As String
        Dim strSQL As String
        strSQL = "UPDATE tblAddressMaster "
        Dim strSET As String
        strSET = ""

        If Not IsNothing(strStreet1) Then
            ' A comma is added only when an earlier assignment already exists, so the list never
            ' starts with one.
            If Trim(strSET) <> "" Then strSET = strSET & ","
            strSET = strSET & "adrStreet1 = '" & GGen.DelimiterCheck(strStreet1) & "' "
        End If
        If Not IsNothing(strStreet2) Then
            If Trim(strSET) <> "" Then strSET = strSET & ","
            strSET = strSET & "adrStreet2 = '" & GGen.DelimiterCheck(strStreet2) & "' "
        End If
        If Not IsNothing(strSuburb) Then
            If Trim(strSET) <> "" Then strSET = strSET & ","
            strSET = strSET & "adrSuburb = '" & GGen.DelimiterCheck(strSuburb) & "' "
        End If
        If Not IsNothing(strState) Then
            If Trim(strSET) <> "" Then strSET = strSET & ","
            strSET = strSET & "adrState = '" & GGen.DelimiterCheck(strState) & "' "
        End If
        If Not IsNothing(strPostcode) Then
            If Trim(strSET) <> "" Then strSET = strSET & ","
            strSET = strSET & "adrPostcode = '" & GGen.DelimiterCheck(strPostcode) & "' "
        End If
        If Not IsNothing(strCountry) Then
            If Trim(strSET) <> "" Then strSET = strSET & ","
            strSET = strSET & "adrCountry = '" & GGen.DelimiterCheck(strCountry) & "' "
        End If
        ' Status, CreateID, CreateTS and InactiveID are plain values, never DBNull, so they are
        ' always assigned. CreateTS is assigned even when it holds the default date.
        If Not IsDBNull(blnStatus) Then
            If Trim(strSET) <> "" Then strSET = strSET & ","
            strSET = strSET & "adrStatus = " & blnStatus.GetHashCode & " "
        End If
        If Not IsDBNull(intCreateID) Then
            If Trim(strSET) <> "" Then strSET = strSET & ","
            strSET = strSET & "adrCreateID = " & intCreateID & " "
        End If
        If Not IsDBNull(dttCreateTS) Then
            If Trim(strSET) <> "" Then strSET = strSET & ","
            strSET = strSET & "adrCreateTS = '" & GGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If Not IsDBNull(intInactiveID) Then
            If Trim(strSET) <> "" Then strSET = strSET & ","
            strSET = strSET & "adrInactiveID = " & intInactiveID & " "
        End If
        ' InactiveTS is written only once it has been set away from the default date.
        If dttInactiveTS <> Nothing Then
            If Trim(strSET) <> "" Then strSET = strSET & ","
            strSET = strSET & "adrInactiveTS = '" & GGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If

        If Trim(strSET) <> "" Then
            strSQL = strSQL & "SET " & strSET & " "
        End If

        ' Uses the field directly, so the object's own key picks the row.
        strSQL = strSQL & "WHERE AdrID = " & intAdrID.ToString
        Return strSQL
    End Function
#End Region

End Class
