' Maps one row of tblContactCorrespondence, which links a contact to a correspondence record, onto
' an in-memory object that can be loaded by key and saved back. The key constructor fills the
' fields through LoadByCcrID and PopulateObjectFromRecord. Save then picks insert or update only
' on whether CcrID is positive. Inserts and updates are built as literal SQL text from the current
' field values, while loads and the key read-back use parameters. Insert failures are collected in
' the Errors array instead of being thrown, whereas load and update failures propagate to the
' caller.
Imports System.Data.SqlClient

Public Class SoldadexContactCorrespondence

    ''' <summary>
    ''' Supplies the database connection and the date formatting for every query here; both save
    ''' paths call its Dispose once they finish.
    ''' </summary>
    Private SoldadexGen As New ElrotraGeneral
    ''' <summary>
    ''' Stays Nothing until the first failure is recorded, then grows by one entry per message; no
    ''' method in this class empties it, so messages from earlier saves remain.
    ''' </summary>
    Private strErrors() As String

    'Class attributes
    Private intCcrID As Integer
    Private intContactID As Integer
    Private intCorrespondenceID As Integer
    Private intActionedBy As Integer
    ''' <summary>
    ''' A Nothing-valued date equals Date's default, which both SQL builders treat as unset and
    ''' leave out of the statement.
    ''' </summary>
    Private dttActionedDate As Date
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date

    '###############################################################################
    '################################# Properties ##################################
    '###############################################################################

    Public ReadOnly Property CcrID() As Integer
        Get
            ' Zero means no stored row: it is 0 after construction, after a failed lookup, and
            ' until an insert reads its new key back, which is what Save tests.
            Return intCcrID
        End Get
    End Property

    ''' <summary>
    ''' Contact that corresponence was sent to or received from.
    ''' </summary>
    Public Property ContactID() As Integer
        Get
            Return intContactID
        End Get
        Set(ByVal value As Integer)
            intContactID = value
        End Set
    End Property

    ''' <summary>
    ''' Correspondence between Elrotra & Contact.
    ''' </summary>
    Public Property CorrespondenceID() As Integer
        Get
            Return intCorrespondenceID
        End Get
        Set(ByVal value As Integer)
            intCorrespondenceID = value
        End Set
    End Property

    Public Property ActionedBy() As Integer
        Get
            Return intActionedBy
        End Get
        Set(ByVal value As Integer)
            intActionedBy = value
        End Set
    End Property

    Public Property ActionedDate() As Date
        Get
            Return dttActionedDate
        End Get
        Set(ByVal value As Date)
            dttActionedDate = value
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

    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property

    Public ReadOnly Property ErrorsAll() As String
        Get
            ' Appends a newline after every message, so errors "a" and "b" give "a", newline, "b",
            ' newline; the result is an empty string when nothing has been recorded.
            Dim strErrs As String = ""
            Dim strEr As String

            If Me.Errors IsNot Nothing Then
                For Each strEr In Me.Errors
                    strErrs = strErrs & strEr & Environment.NewLine
                Next
            End If

            Return strErrs
        End Get
    End Property

    '###############################################################################
    '################################## Methods ####################################
    '###############################################################################

    Public Sub New()
        InitialiseObject()
    End Sub

    ''' <summary>
    ''' If no row has this key, LoadByCcrID resets CcrID to 0, so a later Save inserts a fresh row;
    ''' if the connection does not open, the passed key is kept and the other fields stay at their
    ''' defaults.
    ''' </summary>
    Public Sub New(ByVal CcrID As Integer)
        Me.InitialiseObject()
        Me.intCcrID = CcrID
        Me.LoadByCcrID()
    End Sub

    Public Function Save() As Boolean
        ' Any non-positive key, including the default 0, routes to an insert; a positive key is
        ' assumed to exist already, and an update that matches no row just returns False.
        If Me.CcrID <= 0 Then
            Return Me.AddNew()
        Else
            Return Me.UpdateRecord()
        End If
    End Function

    ''' <summary>
    ''' Sets the defaults that PopulateObjectFromRecord keeps for any NULL column: Status starts
    ''' True, every id 0 and every date the default Date.
    ''' </summary>
    Private Sub InitialiseObject()
        intCcrID = 0
        intContactID = 0
        intCorrespondenceID = 0
        intActionedBy = 0
        dttActionedDate = Nothing
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing
    End Sub

    Private Sub LoadByCcrID()
        Dim dbConn As SqlConnection = SoldadexGen.ConnectToDatabase
        ' Returns without loading or raising anything when the connection is not open, leaving the
        ' object in its initialised state.
        If dbConn.State <> ConnectionState.Open Then Exit Sub
        Dim cmdContact As SqlCommand
        Dim strSQL As String
        Dim drFields As SqlDataReader

        strSQL = "SELECT * FROM tblContactCorrespondence (NOLOCK) " & _
                 "WHERE CcrID = @CcrID"

        cmdContact = New SqlCommand(strSQL, dbConn)
        cmdContact.Parameters.AddWithValue("@CcrID", Me.CcrID)
        drFields = cmdContact.ExecuteReader

        If drFields.HasRows = True Then
            ' Only the first matching row is read into the object's fields.
            drFields.Read()
            PopulateObjectFromRecord(drFields)

        Else
            'No Corresponce Record
            intCcrID = 0

        End If

        drFields.Close()
        cmdContact.Dispose()
        dbConn.Close()
        dbConn.Dispose()

    End Sub

    Private Sub PopulateObjectFromRecord(ByVal dr As SqlDataReader)
        ' Each column is copied only when it is not NULL, so a NULL column keeps whatever the
        ' field already held, normally its default.
        If Not IsDBNull(dr("CcrID")) Then intCcrID = dr("CcrID")
        If Not IsDBNull(dr("ccrContactID")) Then intContactID = dr("ccrContactID")
        If Not IsDBNull(dr("ccrCorrespondenceID")) Then intCorrespondenceID = dr("ccrCorrespondenceID")
        If Not IsDBNull(dr("ccrActionedBy")) Then intActionedBy = dr("ccrActionedBy")
        If Not IsDBNull(dr("ccrActionedDate")) Then dttActionedDate = dr("ccrActionedDate")
        If Not IsDBNull(dr("ccrStatus")) Then blnStatus = dr("ccrStatus")
        If Not IsDBNull(dr("ccrCreateID")) Then intCreateID = dr("ccrCreateID")
        If Not IsDBNull(dr("ccrCreateTS")) Then dttCreateTS = dr("ccrCreateTS")
        If Not IsDBNull(dr("ccrInactiveID")) Then intInactiveID = dr("ccrInactiveID")
        If Not IsDBNull(dr("ccrInactiveTS")) Then dttInactiveTS = dr("ccrInactiveTS")

    End Sub

    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim ii As Integer

        Try
            ' UBound throws on an array that is still Nothing, and the Catch turns that into -1 so
            ' the first message lands at index 0; with one existing entry ii is 0 and the new
            ' message goes to index 1.
            ii = UBound(strErrors)
        Catch ex As Exception
            ii = -1
        End Try

        ReDim Preserve strErrors(ii + 1)
        strErrors(ii + 1) = ErrorMessage

    End Sub

    Private Function AddNew() As Boolean
        AddNew = False

        Dim dbConn As SqlConnection = SoldadexGen.ConnectToDatabase
        Dim cmdContactCorrespondence As SqlCommand
        Dim strSQL As String
        Dim intRetVal As Integer = 0
        ' The batch sets this output parameter from SCOPE_IDENTITY, which yields the identity
        ' generated in the same scope as the insert.
        Dim prmNewCcrID As New SqlParameter("@NewCcrID", SqlDbType.Int)
        prmNewCcrID.Direction = ParameterDirection.Output

        'Create Record
        strSQL = BuildInsertSQL() & "; SET @NewCcrID = CAST(SCOPE_IDENTITY() AS INT)"

        Try

            cmdContactCorrespondence = New SqlCommand(strSQL, dbConn)
            cmdContactCorrespondence.CommandType = CommandType.Text
            cmdContactCorrespondence.Parameters.Add(prmNewCcrID)
            ' ExecuteNonQuery reports the rows affected by the insert; an exception is recorded
            ' instead and leaves intRetVal at 0, which skips the key read-back.
            intRetVal = cmdContactCorrespondence.ExecuteNonQuery()

        Catch ex As Exception
            AddToErrors(ex.Message)

        End Try

        'Retrieve CcrID for New Record
        If intRetVal > 0 Then
            Try
                ' The new key is the identity created by the insert above, read back on the same
                ' connection after the insert.
                strSQL = "SELECT TOP 1 CcrID FROM tblContactCorrespondence (NOLOCK) " & _
                            " WHERE ccrCorrespondenceID = @CorrespondenceID" & _
                            " AND CcrID = @NewCcrID" & _
                            " ORDER BY CcrID DESC"
                ' Both the returned identity and the current CorrespondenceID must match, so the
                ' key is only taken when the new row carries this object's correspondence id.
                cmdContactCorrespondence = New SqlCommand(strSQL, dbConn)
                cmdContactCorrespondence.Parameters.AddWithValue("@CorrespondenceID", Me.CorrespondenceID)
                cmdContactCorrespondence.Parameters.AddWithValue("@NewCcrID", prmNewCcrID.Value)

                Dim drFields As SqlDataReader = cmdContactCorrespondence.ExecuteReader()

                If drFields.Read() Then
                    intCcrID = drFields(0)
                End If

                AddNew = True

            Catch ex As Exception
                AddToErrors(ex.Message)

            End Try
        End If

        'Close database and exit
        cmdContactCorrespondence.Dispose()
        dbConn.Close()
        SoldadexGen.Dispose()

        ' The result depends only on whether a key was read back: an insert that reports a row but
        ' whose read-back finds nothing leaves CcrID at 0 and returns False.
        If Me.CcrID > 0 Then
            AddNew = True
        Else
            AddNew = False
        End If
    End Function

    ''' <summary>
    ''' Each included column adds a leading ", " to both lists, and Mid(..., 3) strips the first
    ''' one; fields ", ccrContactID , ccrStatus " become "ccrContactID , ccrStatus " and values ", 5
    ''' , 1 " become "5 , 1 ".
    ''' </summary>
    Private Function BuildInsertSQL() As String
        ' IsNothing on a boxed Integer or Boolean is never true, so every integer and the status
        ' column are always written, and only dates equal to the default Date are left out.
        Dim strSQLFields As String = ""
        Dim strSQLValues As String = ""

        'Add in Fields for SQL Statement
        '-------------------------------
        If IsNothing(intCorrespondenceID) = False Then
            strSQLFields = strSQLFields & ", ccrContactID "
            strSQLValues = strSQLValues & ", " & intContactID.ToString & " "
        End If
        If IsNothing(intCorrespondenceID) = False Then
            strSQLFields = strSQLFields & ", ccrCorrespondenceID "
            strSQLValues = strSQLValues & ", " & intCorrespondenceID.ToString & " "
        End If
        If IsNothing(intActionedBy) = False Then
            strSQLFields = strSQLFields & ", ccrActionedBy "
            strSQLValues = strSQLValues & ", " & intActionedBy.ToString & " "
        End If
        ' Dates go in as quoted literals in the form ConvertDateToSQLServerFormat returns;
        ' ActionedDate passes False as the third argument where the timestamp columns pass True.
        If IsNothing(dttActionedDate) = False And dttActionedDate <> Nothing Then
            strSQLFields = strSQLFields & ", ccrActionedDate "
            strSQLValues = strSQLValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttActionedDate, True, False) & "' "
        End If
        If IsNothing(blnStatus) = False Then
            strSQLFields = strSQLFields & ", ccrStatus "
            ' Boolean.GetHashCode gives 1 for True and 0 for False, so the status is written as a
            ' numeric literal.
            strSQLValues = strSQLValues & ", " & blnStatus.GetHashCode & " "
        End If
        If IsNothing(intCreateID) = False Then
            strSQLFields = strSQLFields & ", ccrCreateID "
            strSQLValues = strSQLValues & ", " & intCreateID & " "
        End If
        If IsNothing(dttCreateTS) = False And dttCreateTS <> Nothing Then
            strSQLFields = strSQLFields & ", ccrCreateTS "
            strSQLValues = strSQLValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If IsNothing(intInactiveID) = False Then
            strSQLFields = strSQLFields & ", ccrInactiveID "
            strSQLValues = strSQLValues & ", " & intInactiveID & " "
        End If
        If IsNothing(dttInactiveTS) = False And dttInactiveTS <> Nothing Then
            strSQLFields = strSQLFields & ", ccrInactiveTS "
            strSQLValues = strSQLValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If


        'Return String
        BuildInsertSQL = "INSERT INTO tblContactCorrespondence ( " & Mid(strSQLFields, 3) & ") " & _
                          Environment.NewLine & "VALUES ( " & Mid(strSQLValues, 3) & ") "

    End Function

    ''' <summary>
    ''' No Catch here, so any database exception goes to the caller and nothing is added to Errors.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        'Turn off Default Return Value
        UpdateRecord = False

        Dim dbConn As SqlConnection = SoldadexGen.ConnectToDatabase
        Dim strSQL As String
        Dim cmdContactCorrespondence As SqlCommand = Nothing
        Dim intRetVal As Integer

        Try
            strSQL = BuildUpdateSQL()
            cmdContactCorrespondence = New SqlCommand(strSQL, dbConn)
            cmdContactCorrespondence.CommandType = CommandType.Text
            intRetVal = cmdContactCorrespondence.ExecuteNonQuery()
        Finally
            'Close database and exit
            If cmdContactCorrespondence IsNot Nothing Then cmdContactCorrespondence.Dispose()
            dbConn.Close()
            SoldadexGen.Dispose()
        End Try

        UpdateRecord = False
        ' True only when the WHERE on CcrID matched at least one row; a key with no stored row
        ' affects 0 rows and gives False.
        If intRetVal > 0 Then
            UpdateRecord = True
        End If

    End Function

    ''' <summary>
    ''' IsDBNull on these value-type fields is always false, so each update writes every integer and
    ''' the status column, and a date is skipped only while it equals the default Date, leaving its
    ''' stored value unchanged rather than cleared.
    ''' </summary>
    Private Function BuildUpdateSQL() As String
        Dim strSQLUpdateFields As String = ""
        Dim strSQL As String

        strSQL = "UPDATE tblContactCorrespondence "

        'Add in Fields for SQL Statement
        '-------------------------------
        If IsDBNull(intContactID) = False Then
            ' A comma goes in only once something is already listed; after "ccrContactID = 5 " the
            ' next entry makes "ccrContactID = 5 ,ccrCorrespondenceID = 9 ".
            If Trim(strSQLUpdateFields) <> "" Then strSQLUpdateFields = strSQLUpdateFields & ","
            strSQLUpdateFields = strSQLUpdateFields & "ccrContactID = " & intContactID.ToString & " "
        End If
        If IsDBNull(intCorrespondenceID) = False Then
            If Trim(strSQLUpdateFields) <> "" Then strSQLUpdateFields = strSQLUpdateFields & ","
            strSQLUpdateFields = strSQLUpdateFields & "ccrCorrespondenceID = " & intCorrespondenceID.ToString & " "
        End If
        If IsDBNull(intActionedBy) = False Then
            If Trim(strSQLUpdateFields) <> "" Then strSQLUpdateFields = strSQLUpdateFields & ","
            ' Unlike the other integers, ActionedBy is passed through DelimiterCheck before being
            ' concatenated.
            strSQLUpdateFields = strSQLUpdateFields & "ccrActionedBy = " & SoldadexGen.DelimiterCheck(intActionedBy) & " "
        End If
        If IsDBNull(dttActionedDate) = False And dttActionedDate <> Nothing Then
            If Trim(strSQLUpdateFields) <> "" Then strSQLUpdateFields = strSQLUpdateFields & ","
            strSQLUpdateFields = strSQLUpdateFields & "ccrActionedDate = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttActionedDate, True, False) & "' "
        End If
        If IsDBNull(blnStatus) = False Then
            If Trim(strSQLUpdateFields) <> "" Then strSQLUpdateFields = strSQLUpdateFields & ","
            strSQLUpdateFields = strSQLUpdateFields & "ccrStatus = " & blnStatus.GetHashCode & " "
        End If
        If IsDBNull(intCreateID) = False Then
            If Trim(strSQLUpdateFields) <> "" Then strSQLUpdateFields = strSQLUpdateFields & ","
            strSQLUpdateFields = strSQLUpdateFields & "ccrCreateID = " & intCreateID & " "
        End If
        If IsDBNull(dttCreateTS) = False And dttCreateTS <> Nothing Then
            If Trim(strSQLUpdateFields) <> "" Then strSQLUpdateFields = strSQLUpdateFields & ","
            strSQLUpdateFields = strSQLUpdateFields & "ccrCreateTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If IsDBNull(intInactiveID) = False Then
            If Trim(strSQLUpdateFields) <> "" Then strSQLUpdateFields = strSQLUpdateFields & ","
            strSQLUpdateFields = strSQLUpdateFields & "ccrInactiveID = " & intInactiveID & " "
        End If
        If IsDBNull(dttInactiveTS) = False And dttInactiveTS <> Nothing Then
            If Trim(strSQLUpdateFields) <> "" Then strSQLUpdateFields = strSQLUpdateFields & ","
            strSQLUpdateFields = strSQLUpdateFields & "ccrInactiveTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If


        ' Because the integer columns are always listed, this list is never empty, so the SET
        ' clause is always emitted.
        If Trim(strSQLUpdateFields) <> "" Then
            strSQL = strSQL & "SET " & strSQLUpdateFields & " "
        End If

        ' The filter targets the object's current CcrID, which Save only lets through here when it
        ' is positive.
        strSQL = strSQL & "WHERE CcrID = " & intCcrID.ToString

        'Return String
        Return strSQL
    End Function

End Class
