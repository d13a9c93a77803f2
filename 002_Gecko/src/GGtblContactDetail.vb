''' <summary>
''' Holds one row of tblContactDetail in memory and moves it to and from SQL Server through the
''' GeckoGeneral helper. The ID constructor reads the row with LoadByCdtID and
''' PopulateObjectFromRecord. Save then calls AddNew when CdtID is zero or less and UpdateRecord
''' otherwise, and each builds its SQL text from the private fields. AddToContact is a separate
''' path: it inserts a fresh row for a given contact from TypeID and Value alone, stamped with the
''' current user and time, and leaves this object's ID unchanged. Helper failures are collected
''' through AddToErrors into strErrors and read back via Errors or ErrorsAll.
''' </summary>
Public Class GGtblContactDetail
    ''' <summary>
    ''' Shared helper that runs the SQL for loading, AddNew and UpdateRecord; AddToContact uses its
    ''' own local instance instead.
    ''' </summary>
    Private GGen As New GeckoGeneral
    'local variable to hold validation error status and messages
    Private strErrors() As String
    'local variables to hols property values
    Private intCdtID As Integer
    Private intContactID As Integer
    Private intTypeID As Integer
    Private strValue As String
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date

#Region "Properties"
    ''' <summary>
    ''' Read-only; it is set only by the ID constructor, a loaded row, or the ID lookup after
    ''' AddNew. Zero or less means no stored row, which makes Save insert.
    ''' </summary>
    Public ReadOnly Property CdtID() As Integer
        Get
            CdtID = intCdtID
        End Get
    End Property
    Public Property ContactID() As Integer
        Get
            ContactID = intContactID
        End Get
        Set(ByVal value As Integer)
            intContactID = value
        End Set
    End Property
    Public Property TypeID() As Integer
        Get
            TypeID = intTypeID
        End Get
        Set(ByVal value As Integer)
            intTypeID = value
        End Set
    End Property
    Public Property Value() As String
        Get
            Value = strValue
        End Get
        Set(ByVal value As String)
            strValue = value
        End Set
    End Property
    ''' <summary>
    ''' Starts True for new objects and is written to the database as 1 or 0.
    ''' </summary>
    Public Property Status() As Boolean
        Get
            Status = blnStatus
        End Get
        Set(ByVal value As Boolean)
            blnStatus = value
        End Set
    End Property
    Public Property CreateID() As Integer
        Get
            CreateID = intCreateID
        End Get
        Set(ByVal value As Integer)
            intCreateID = value
        End Set
    End Property
    Public Property CreateTS() As Date
        Get
            CreateTS = dttCreateTS
        End Get
        Set(ByVal value As Date)
            dttCreateTS = value
        End Set
    End Property
    Public Property InactiveID() As Integer
        Get
            InactiveID = intInactiveID
        End Get
        Set(ByVal value As Integer)
            intInactiveID = value
        End Set
    End Property
    ''' <summary>
    ''' Leaving this at the default date makes the insert omit the column and the update write NULL.
    ''' </summary>
    Public Property InactiveTS() As Date
        Get
            InactiveTS = dttInactiveTS
        End Get
        Set(ByVal value As Date)
            dttInactiveTS = value
        End Set
    End Property

    Public ReadOnly Property ContactDetailLine() As String
        Get
            Return "to do"
        End Get
    End Property
    Public ReadOnly Property Errors() As String()
        Get
            Errors = strErrors
        End Get
    End Property
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strReturn As String = ""
            ' The If fallback lets this run before any error is recorded, while strErrors is still
            ' Nothing, and then gives an empty string; each message ends with a newline.
            For Each Item As String In If(Errors(), New String() {})
                strReturn &= Item & System.Environment.NewLine
            Next
            Return strReturn
        End Get
    End Property

#End Region

#Region "Public Methods"
    Public Sub New()
        'any initialising goes there
        InitialiseObject()
    End Sub
    ''' <summary>
    ''' Loads the stored row; if none matches, CdtID is reset to 0 so a later Save inserts rather
    ''' than updates.
    ''' </summary>
    Public Sub New(ByVal CdtID As Integer)
        'any initialising goes there
        InitialiseObject()
        Me.intCdtID = CdtID
        Call LoadByCdtID()
    End Sub
    Public Function Save() As Boolean
        ' Zero or negative ID means no row yet. Example: New() leaves CdtID at 0, so Save calls
        ' AddNew; New(42) with row 42 present calls UpdateRecord.
        If Me.CdtID <= 0 Then
            Save = Me.AddNew
        Else
            Save = UpdateRecord()
        End If
    End Function

    Public Function AddToContact(ByVal ContactID) As Boolean
        Dim blnReturn As Boolean
        Dim GGen As New GeckoGeneral
        Dim intRecCount As Integer
        Dim strSQL As String = ""

        ' Values come from TypeID and Value only. Status is fixed at 1, the creator is the current
        ' user and the stamp is the present time, so the other properties are ignored. Value goes
        ' through DelimiterCheck before being quoted.
        strSQL = "INSERT INTO tblContactDetail " & _
                    "(cdtContactID, cdtTypeID ,cdtValue ,cdtStatus, cdtCreateID, cdtCreateTS) " & _
                    "VALUES (" & _
                    ContactID.ToString & ", " & _
                    Me.TypeID.ToString & ", '" & _
                    GGen.DelimiterCheck(Me.Value.ToString) & "' ," & _
                    "1, " & _
                    pusrCurrent.UserID & ", '" & _
                    GGen.ConvertDateToSQLServerFormat(Now, True, True) & "') "

        ' intRecCount receives the number of rows affected; a command that succeeds but touches no
        ' rows still returns False.
        blnReturn = GGen.ExecCommand(strSQL, intRecCount)
        If Not blnReturn Then
            Call AddToErrors(GGen.ErrorsAll)
        Else
            If intRecCount > 0 Then
                blnReturn = True
            Else
                blnReturn = False
            End If
        End If
        GGen.Dispose()
        Return blnReturn

    End Function

#End Region


#Region "Private Methods"
    Private Sub InitialiseObject()
        ' Assigning Nothing to Integer and Date fields gives 0 and the minimum Date; the insert
        ' and update builders test for that default date.
        Me.intCdtID = Nothing
        Me.intContactID = Nothing
        Me.intTypeID = Nothing
        Me.strValue = Nothing
        Me.blnStatus = True
        Me.intCreateID = 0
        Me.dttCreateTS = Nothing
        Me.intInactiveID = Nothing
        Me.dttInactiveTS = Nothing

    End Sub
    Private Sub LoadByCdtID()
        Dim dtbPass As DataTable
        Dim strSQL As String = "SELECT * FROM tblContactDetail (NOLOCK) WHERE CdtID = " & Me.CdtID

        'populate table from query
        dtbPass = GGen.GetDataTable(strSQL)

        ' Only the first row is used; CdtID is expected to match at most one row.
        If dtbPass.Rows.Count > 0 Then
            Dim dr As DataRow = dtbPass.Rows(0)
            Call PopulateObjectFromRecord(dr)
        Else
            'ID = 0 for no record found
            intCdtID = 0
        End If
    End Sub
    Private Sub PopulateObjectFromRecord(ByVal dr As DataRow)
        'populate object internal variables from table row
        If Not IsDBNull(dr("CdtID")) Then intCdtID = CInt(dr("CdtID"))
        If Not IsDBNull(dr("cdtContactID")) Then intContactID = CInt(dr("cdtContactID"))
        If Not IsDBNull(dr("cdtTypeID")) Then intTypeID = CInt(dr("cdtTypeID"))
        If Not IsDBNull(dr("cdtValue")) Then strValue = dr("cdtValue")
        If Not IsDBNull(dr("cdtStatus")) Then blnStatus = CBool(dr("cdtStatus"))
        If Not IsDBNull(dr("cdtCreateID")) Then intCreateID = CInt(dr("cdtCreateID"))
        If Not IsDBNull(dr("cdtCreateTS")) Then dttCreateTS = dr("cdtCreateTS")
        If Not IsDBNull(dr("cdtInactiveID")) Then intInactiveID = CInt(dr("cdtInactiveID"))
        If Not IsDBNull(dr("cdtInactiveTS")) Then dttInactiveTS = dr("cdtInactiveTS")
    End Sub
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim ilngUB As Integer

        Try
            ' UBound throws on an array that is still Nothing, so the catch turns that into -1 and
            ' the first message lands at index 0.
            ilngUB = UBound(strErrors)
        Catch ex As Exception
            ilngUB = -1
        End Try
        ReDim Preserve strErrors(ilngUB + 1)
        strErrors(ilngUB + 1) = ErrorMessage
    End Sub
    Private Function AddNew() As Boolean
        Dim blnReturn As Boolean = False
        Dim strSQL As String = BuildInsertSQL()
        Dim intRecCount As Integer = 0
        ' The insert does not return its identity; the new ID is found afterwards by taking the
        ' highest CdtID stored for this contact.
        blnReturn = GGen.ExecCommand(strSQL, intRecCount)
        If Not blnReturn Then
            Call AddToErrors(GGen.ErrorsAll)
        End If
        ' intRecCount stays 0 when the command fails, so the ID lookup is skipped.
        If intRecCount > 0 Then
            'added ok, get new id to reset properties
            Try
                'set this object to point to last record added
                strSQL = "SELECT TOP 1 CdtID FROM tblContactDetail (NOLOCK) " & _
                        " WHERE cdtContactID = " & Me.ContactID.ToString & _
                        " ORDER BY CdtID DESC"
                Dim dtbGet As DataTable = GGen.GetDataTable(strSQL)
                If dtbGet.Rows.Count > 0 Then
                    Dim drGet As DataRow = dtbGet.Rows(0)
                    Me.intCdtID = CInt(drGet(0))
                End If
                'flag completed ok
                blnReturn = True
            Catch ex As Exception
                Call AddToErrors(ex.Message)
            End Try
        End If
        GGen.Dispose()
        ' The result rests on whether an ID was found, not on blnReturn; if the lookup found no
        ' row, CdtID stays 0 and the insert reports False.
        If CdtID > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Function BuildInsertSQL() As String
        Dim strCols As String = ""
        Dim strSQL As String
        Dim strValues As String = ""
        ' IsNothing on these Integer fields is False even when the value is 0, so the contact,
        ' type, status, creator and inactive-ID columns are always listed; only a Nothing Value
        ' string and default dates are left out.
        If Not IsNothing(Me.intContactID) Then
            strCols &= ", cdtContactID "
            strValues &= ", " & Me.intContactID.ToString & " "
        End If
        If Not IsNothing(Me.intTypeID) Then
            strCols &= ", cdtTypeID "
            strValues &= ", " & Me.intTypeID.ToString & " "
        End If
        If Not IsNothing(Me.strValue) Then
            strCols &= ", cdtValue "
            strValues &= ", '" & GGen.DelimiterCheck(Me.strValue) & "' "
        End If
        If Not IsNothing(Me.blnStatus) Then
            strCols &= ", cdtStatus "
            ' Boolean.GetHashCode gives 1 for True and 0 for False, which suits a bit column.
            strValues &= ", " & Me.blnStatus.GetHashCode & " "
        End If
        If Not IsNothing(Me.intCreateID) Then
            strCols &= ", cdtCreateID "
            strValues &= ", " & Me.intCreateID & " "
        End If
        If Not IsNothing(Me.dttCreateTS) And Not Me.dttCreateTS = Nothing Then
            strCols &= ", cdtCreateTS "
            strValues &= ", '" & GGen.ConvertDateToSQLServerFormat(Me.dttCreateTS, True, True) & "' "
        End If
        If Not IsNothing(Me.intInactiveID) Then
            strCols &= ", cdtInactiveID "
            strValues &= ", " & Me.intInactiveID & " "
        End If
        If Not IsNothing(Me.dttInactiveTS) And Not Me.dttInactiveTS = Nothing Then
            strCols &= ", cdtInactiveTS "
            strValues &= ", '" & GGen.ConvertDateToSQLServerFormat(Me.dttInactiveTS, True, True) & "' "
        End If

        ' Each fragment starts with ", ", so Mid from position 3 drops the first separator.
        ' Example: ", cdtContactID , cdtTypeID " becomes "cdtContactID , cdtTypeID ".
        strSQL = "INSERT INTO tblContactDetail ( " &
                 Mid(strCols, 3) & ") " &
                 System.Environment.NewLine &
                 "VALUES ( " &
                 Mid(strValues, 3) & ") "
        Return strSQL
    End Function
    Private Function UpdateRecord() As Boolean
        Dim blnReturn As Boolean
        Dim intRecCount As Integer

        Dim strSQL As String = BuildUpdateSQL()
        blnReturn = GGen.ExecCommand(strSQL, intRecCount)
        If Not blnReturn Then
            Call AddToErrors(GGen.ErrorsAll)
        Else
            ' True only when the command succeeded and at least one row matched the WHERE on
            ' CdtID.
            blnReturn = (intRecCount > 0)
        End If
        Return blnReturn
    End Function
    Private Function BuildUpdateSQL() As String
        Dim strSQL As String = "UPDATE tblContactDetail "
        Dim strTemp As String
        strTemp = ""
        ' IsDBNull on a value-type field is False, so this check and the similar ones below always
        ' add their clause; only cdtValue can be skipped, when strValue is Nothing.
        If Not IsDBNull(intContactID) Then
            ' A comma goes before every clause except the first.
            If Trim(strTemp) <> "" Then strTemp &= ","

            strTemp &= "cdtContactID = " & Me.intContactID.ToString & " "
        End If
        If Not IsDBNull(intTypeID) Then
            If Trim(strTemp) <> "" Then strTemp &= ","

            strTemp &= "cdtTypeID = " & _
            GGen.DelimiterCheck(intTypeID) & " "
        End If
        If Not IsNothing(strValue) Then
            If Trim(strTemp) <> "" Then strTemp &= ","

            strTemp &= "cdtValue = '" & _
            GGen.DelimiterCheck(strValue) & "' "
        End If
        If Not IsDBNull(blnStatus) Then
            If Trim(strTemp) <> "" Then strTemp &= ","

            strTemp &= "cdtStatus = " & _
            blnStatus.GetHashCode & " "
        End If
        If Not IsDBNull(intCreateID) Then
            If Trim(strTemp) <> "" Then strTemp &= ","

            strTemp &= "cdtCreateID = " & _
            intCreateID & " "
        End If
        If Not IsDBNull(dttCreateTS) Then
            If Trim(strTemp) <> "" Then strTemp &= ","

            strTemp &= "cdtCreateTS = '" & _
            GGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If Not IsDBNull(intInactiveID) Then
            If Trim(strTemp) <> "" Then strTemp &= ","

            strTemp &= "cdtInactiveID = " & _
            intInactiveID & " "
        End If
        If Not IsDBNull(dttInactiveTS) Then
            If Trim(strTemp) <> "" Then strTemp &= ","

            ' A default date is written as NULL, clearing the column; any other date is quoted in
            ' SQL Server format.
            strTemp &= "cdtInactiveTS = " & _
            If(dttInactiveTS = Nothing, "NULL ", "'" & GGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' ")
        End If
        ' Given the checks above, at least seven clauses are always present, so the SET part is
        ' always written.
        If Trim(strTemp) <> "" Then
            strSQL &= "SET " & strTemp & " "
        End If
        ' Targets the current CdtID; Save reaches UpdateRecord only when that ID is above 0.
        strSQL &= "WHERE CdtID = " & Me.intCdtID.ToString
        Return strSQL
    End Function

#End Region

End Class
