' Maps one tblContactNote row onto an object. The CnnID constructor fills the fields through
' LoadByCnnID and PopulateObjectFromRecord, callers then change properties, and Save inserts when
' CnnID is not above 0 and otherwise updates the row by CnnID. Insert and update SQL are built
' from the fields by BuildInsertSQL and BuildUpdateSQL, with the note text sent as the @cnnText
' parameter, and both run through ExecWithParameters. Exceptions and connection failures in
' ExecWithParameters are caught and added to the error array, which callers read through Errors or
' ErrorsAll. AddToContact is a separate one-shot insert that leaves the object's key unchanged.
Imports System.Data.SqlClient
Public Class GGtblContactNote
    ''' <summary>
    ''' Shared by the load, save and SQL builder methods; AddNew and UpdateRecord dispose it at the
    ''' end of a save.
    ''' </summary>
    Private GGen As New GeckoGeneral
#Region "Private Variables"
    ''' <summary>
    ''' Stays Nothing until the first AddToErrors call and then grows by one element per message.
    ''' </summary>
    Private strErrors() As String
    Private intCnnID As Integer
    Private intContactID As Integer
    Private intTypeID As Integer
    Private strText As String
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date
    Private blnFlag As Boolean
#End Region
#Region "Public Properties"
    Public ReadOnly Property CnnID() As Integer
        Get
            Return intCnnID
        End Get
    End Property

    Public Property ContactID() As Integer
        Get
            Return intContactID
        End Get
        Set(ByVal Value As Integer)
            intContactID = Value
        End Set
    End Property

    Public Property TypeID() As Integer
        Get
            Return intTypeID
        End Get
        Set(ByVal Value As Integer)
            intTypeID = Value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return strText
        End Get
        Set(ByVal Value As String)
            strText = Value
        End Set
    End Property

    Public Property Status() As Boolean
        Get
            Return blnStatus
        End Get
        Set(ByVal Value As Boolean)
            blnStatus = Value
        End Set
    End Property

    Public Property CreateID() As Integer
        Get
            Return intCreateID
        End Get
        Set(ByVal Value As Integer)
            intCreateID = Value
        End Set
    End Property

    Public Property CreateTS() As Date
        Get
            Return dttCreateTS
        End Get
        Set(ByVal Value As Date)
            dttCreateTS = Value
        End Set
    End Property

    Public Property InactiveID() As Integer
        Get
            Return intInactiveID
        End Get
        Set(ByVal Value As Integer)
            intInactiveID = Value
        End Set
    End Property

    Public Property InactiveTS() As Date
        Get
            Return dttInactiveTS
        End Get
        Set(ByVal Value As Date)
            dttInactiveTS = Value
        End Set
    End Property

    Public Property Flag() As Boolean
        Get
            Return blnFlag
        End Get
        Set(ByVal Value As Boolean)
            blnFlag = Value
        End Set
    End Property

    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property

    ''' <summary>
    ''' Appends a newline after every message. With no errors the array is Nothing, so the result is
    ''' an empty string.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strRet As String = ""
            For Each strMessage In If(Errors, New String() {})
                strRet = strRet & strMessage & Environment.NewLine
            Next
            Return strRet
        End Get
    End Property
#End Region
    Public Sub New()
        InitialiseObject()
    End Sub

    ''' <summary>
    ''' If no row has this id, LoadByCnnID sets CnnID back to 0, so a later Save inserts a new row
    ''' instead of updating.
    ''' </summary>
    Public Sub New(ByVal CnnID As Integer)
        InitialiseObject()
        intCnnID = CnnID
        LoadByCnnID()
    End Sub

    ''' <summary>
    ''' A zero or negative CnnID marks an object that has not been stored yet. Example: a new object
    ''' with CnnID 0 goes to AddNew, and one loaded with CnnID 57 goes to UpdateRecord.
    ''' </summary>
    Public Function Save() As Boolean
        If CnnID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If
    End Function

    ''' <summary>
    ''' Inserts a note for the given contact using this object's TypeID and Text, with status 1, the
    ''' current user as creator and the current time. It neither reads nor sets CnnID or the
    ''' ContactID property. It uses a local GeckoGeneral, so disposing it at the end leaves the GGen
    ''' field as it was.
    ''' </summary>
    Public Function AddToContact(ByVal ContactID) As Boolean
        Dim blnRet As Boolean
        Dim GGen As New GeckoGeneral
        Dim rows As Integer
        Dim StrSQL As String

        StrSQL = "INSERT INTO tblContactNote (cnnContactID, cnnTypeID, cnnText ,cnnStatus, cnnCreateID, cnnCreateTS) " & _
        "VALUES (@cnnContactID, " & TypeID.ToString & ", @cnnText ,1, " & _
                 pusrCurrent.UserID & ", '" & GGen.ConvertDateToSQLServerFormat(Now(), True, True) & "') "
        ' Text must be set before calling, since Text.ToString is evaluated while building the
        ' parameter.
        blnRet = ExecWithParameters(GGen, StrSQL, rows, _
            New SqlParameter("@cnnContactID", ContactID), _
            New SqlParameter("@cnnText", Text.ToString))
        ' The result is True only when the command ran and inserted at least one row.
        If blnRet Then
            If rows > 0 Then
                blnRet = True
            Else
                blnRet = False
            End If
        End If
        GGen.Dispose()
        Return blnRet
    End Function

    ''' <summary>
    ''' Opens a fresh connection through Gen and runs the statement with the given parameters. rows
    ''' is reset to 0 first, so callers that test rows see 0 after any failure. Connection errors
    ''' and exceptions become entries in Errors instead of being thrown. The command and connection
    ''' are disposed in Finally whether or not the statement ran.
    ''' </summary>
    Private Function ExecWithParameters(ByVal Gen As GeckoGeneral, ByVal StrSQL As String, ByRef rows As Integer, ByVal ParamArray Params() As SqlParameter) As Boolean
        Dim strServerName As String = ""
        Dim dbConn As SqlConnection = Nothing
        rows = 0
        If Not Gen.ConnectToDatabase(dbConn, strServerName) Then
            AddToErrors(Gen.ErrorsAll)
            Return False
        End If
        Dim dbComm As SqlCommand = Nothing
        Try
            dbComm = New SqlCommand(StrSQL, dbConn)
            dbComm.CommandType = CommandType.Text
            If Params IsNot Nothing Then dbComm.Parameters.AddRange(Params)
            rows = dbComm.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            AddToErrors(ex.Message)
            Return False
        Finally
            If dbComm IsNot Nothing Then dbComm.Dispose()
            If dbConn IsNot Nothing Then
                dbConn.Close()
                dbConn.Dispose()
            End If
        End Try
    End Function


    ''' <summary>
    ''' Status starts True, so a new note is stored with status 1. Dates start at the default Date,
    ''' which the SQL builders treat as unset.
    ''' </summary>
    Private Sub InitialiseObject()
        intCnnID = 0
        intContactID = 0
        intTypeID = 0
        strText = Nothing
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing
        blnFlag = False
    End Sub

    ''' <summary>
    ''' CnnID is an Integer, so the concatenated filter holds only digits. Only the first returned
    ''' row is used.
    ''' </summary>
    Private Sub LoadByCnnID()
        Dim tblData As DataTable
        Dim StrSQL As String
        StrSQL = "SELECT * FROM tblContactNote (NOLOCK) WHERE CnnID = " & CnnID
        tblData = GGen.GetDataTable(StrSQL)
        If tblData.Rows.Count > 0 Then
            Dim dr As DataRow = tblData.Rows(0)
            PopulateObjectFromRecord(dr)
        Else
            intCnnID = 0
        End If
    End Sub

    ''' <summary>
    ''' A NULL column leaves its field at the value InitialiseObject gave it.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As DataRow)
        If Not IsDBNull(dr.Item("CnnID")) Then intCnnID = dr.Item("CnnID")
        If Not IsDBNull(dr.Item("cnnContactID")) Then intContactID = dr.Item("cnnContactID")
        If Not IsDBNull(dr.Item("cnnTypeID")) Then intTypeID = dr.Item("cnnTypeID")
        If Not IsDBNull(dr.Item("cnnText")) Then strText = dr.Item("cnnText")
        If Not IsDBNull(dr.Item("cnnStatus")) Then blnStatus = dr.Item("cnnStatus")
        If Not IsDBNull(dr.Item("cnnCreateID")) Then intCreateID = dr.Item("cnnCreateID")
        If Not IsDBNull(dr.Item("cnnCreateTS")) Then dttCreateTS = dr.Item("cnnCreateTS")
        If Not IsDBNull(dr.Item("cnnInactiveID")) Then intInactiveID = dr.Item("cnnInactiveID")
        If Not IsDBNull(dr.Item("cnnInactiveTS")) Then dttInactiveTS = dr.Item("cnnInactiveTS")
        If Not IsDBNull(dr.Item("cnnFlag")) Then blnFlag = dr.Item("cnnFlag")
    End Sub

    ''' <summary>
    ''' UBound on the still-Nothing array throws, and the catch turns that into -1, so the first
    ''' message lands at index 0. Example: with two messages stored, UBound is 1 and the new message
    ''' goes to index 2.
    ''' </summary>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim TheLastElement As Integer
        Try
            TheLastElement = UBound(strErrors)
        Catch ex As Exception
            TheLastElement = -1
        End Try
        ReDim Preserve strErrors(TheLastElement + 1)
        strErrors(TheLastElement + 1) = ErrorMessage
    End Sub

    ''' <summary>
    ''' Inserts the row and takes the CnnID that the insert generated as the new key. The result
    ''' depends only on whether CnnID ends above 0.
    ''' </summary>
    Private Function AddNew() As Boolean
        Dim blnRet As Boolean
        Dim StrSQL As String
        Dim rows As Integer
        ' The same batch hands back the identity value the insert generated.
        StrSQL = BuildInsertSQL() & "; SET @cnnNewID = SCOPE_IDENTITY()"
        rows = 0
        ' The output parameter receives the SCOPE_IDENTITY value set in the same batch.
        Dim NewID As New SqlParameter("@cnnNewID", SqlDbType.Int)
        NewID.Direction = ParameterDirection.Output
        ' With Text Nothing, BuildInsertSQL leaves out cnnText, so @cnnText is not supplied.
        If IsNothing(strText) Then
            blnRet = ExecWithParameters(GGen, StrSQL, rows, NewID)
        Else
            blnRet = ExecWithParameters(GGen, StrSQL, rows, New SqlParameter("@cnnText", strText), NewID)
        End If

        ' rows counts the inserted row, and after the batch has run NewID holds the generated key.
        If rows > 0 Then
            Try
                If Not IsDBNull(NewID.Value) Then intCnnID = NewID.Value
                blnRet = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If
        GGen.Dispose()
        If CnnID > 0 Then blnRet = True Else blnRet = False
        Return blnRet
    End Function

    ''' <summary>
    ''' Each included column adds ", name" to one list and ", value" to the other, and Mid(...,3)
    ''' drops the leading comma and space from both. Example: ", cnnContactID , cnnTypeID " becomes
    ''' "cnnContactID , cnnTypeID ". The Integer fields are always included, because IsNothing on a
    ''' value type is False. Dates are included only when they differ from the default Date.
    ''' </summary>
    Private Function BuildInsertSQL() As String
        Dim strVariableNames As String = ""
        Dim strVariableValues As String = ""
        Dim strSQL As String
        If Not IsNothing(intContactID) Then
            strVariableNames = strVariableNames & ", cnnContactID "
            strVariableValues = strVariableValues & ", " & intContactID.ToString & " "
        End If

        If Not IsNothing(intTypeID) Then
            strVariableNames = strVariableNames & ", cnnTypeID "
            strVariableValues = strVariableValues & ", " & intTypeID.ToString & " "
        End If

        If Not IsNothing(strText) Then
            strVariableNames = strVariableNames & ", cnnText "
            strVariableValues = strVariableValues & ", @cnnText "
        End If

        If Not IsNothing(blnStatus) Then
            strVariableNames = strVariableNames & ", cnnStatus "
            ' Boolean.GetHashCode gives 1 for True and 0 for False, which is the value written to
            ' the column.
            strVariableValues = strVariableValues & ", " & blnStatus.GetHashCode & " "
        End If

        If Not IsNothing(intCreateID) Then
            strVariableNames = strVariableNames & ", cnnCreateID "
            strVariableValues = strVariableValues & ", " & intCreateID & " "
        End If

        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            strVariableNames = strVariableNames & ", cnnCreateTS "
            strVariableValues = strVariableValues & ", '" & GGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If

        If Not IsNothing(intInactiveID) Then
            strVariableNames = strVariableNames & ", cnnInactiveID "
            strVariableValues = strVariableValues & ", " & intInactiveID & " "
        End If

        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strVariableNames = strVariableNames & ", cnnInactiveTS "
            strVariableValues = strVariableValues & ", '" & GGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If

        If Not IsNothing(blnFlag) Then
            strVariableNames = strVariableNames & ", cnnFlag "
            strVariableValues = strVariableValues & ", " & blnFlag.GetHashCode & " "
        End If

        strSQL = "INSERT INTO tblContactNote ( " & Mid(strVariableNames, 3) & ") " & Environment.NewLine & _
                "VALUES ( " & Mid(strVariableValues, 3) & ") "
        Return strSQL
    End Function

    Private Function UpdateRecord() As Boolean
        Dim blnRet As Boolean
        Dim StrSQL As String
        Dim rows As Integer
        StrSQL = BuildUpdateSQL()
        blnRet = ExecWithParameters(GGen, StrSQL, rows, New SqlParameter("@cnnText", If(strText, "")))

        If blnRet Then
            If rows > 0 Then
                blnRet = True
            Else
                blnRet = False
            End If
        End If
        GGen.Dispose()
        Return blnRet
    End Function

    ''' <summary>
    ''' Every field but a Nothing text is written. A comma goes in front of an assignment only once
    ''' one already exists, so the SET list has no leading comma.
    ''' </summary>
    Private Function BuildUpdateSQL() As String
        Dim strSQL As String
        Dim strUpdate As String
        strSQL = "UPDATE tblContactNote "
        strUpdate = ""

        If Not IsDBNull(intContactID) Then
            If Trim(strUpdate) <> "" Then
                strUpdate = strUpdate & ","
            End If
            strUpdate = strUpdate & "cnnContactID = " & intContactID.ToString & " "
        End If

        If Not IsDBNull(intTypeID) Then
            If Trim(strUpdate) <> "" Then
                strUpdate = strUpdate & ","
            End If
            strUpdate = strUpdate & "cnnTypeID = " & GGen.DelimiterCheck(intTypeID) & " "
        End If

        If Not IsNothing(strText) Then
            If Trim(strUpdate) <> "" Then
                strUpdate = strUpdate & ","
            End If
            strUpdate = strUpdate & "cnnText = @cnnText "
        End If

        If Not IsDBNull(blnStatus) Then
            If Trim(strUpdate) <> "" Then
                strUpdate = strUpdate & ","
            End If
            strUpdate = strUpdate & "cnnStatus = " & blnStatus.GetHashCode & " "
        End If

        If Not IsDBNull(intCreateID) Then
            If Trim(strUpdate) <> "" Then
                strUpdate = strUpdate & ","
            End If
            strUpdate = strUpdate & "cnnCreateID = " & intCreateID & " "
        End If

        ' A CreateTS equal to the default Date is left out, so the stored creation time stays as
        ' it is.
        If Not IsDBNull(dttCreateTS) And dttCreateTS <> Nothing Then
            If Trim(strUpdate) <> "" Then
                strUpdate = strUpdate & ","
            End If
            strUpdate = strUpdate & "cnnCreateTS = '" & GGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If

        If Not IsDBNull(intInactiveID) Then
            If Trim(strUpdate) <> "" Then
                strUpdate = strUpdate & ","
            End If
            strUpdate = strUpdate & "cnnInactiveID = " & intInactiveID & " "
        End If

        If Not IsDBNull(dttInactiveTS) Then
            If Trim(strUpdate) <> "" Then
                strUpdate = strUpdate & ","
            End If
            ' Unlike CreateTS, an unset InactiveTS is written as NULL, so saving clears any stored
            ' inactive time.
            strUpdate = strUpdate & "cnnInactiveTS = " & If(dttInactiveTS = Nothing, "NULL ", "'" & GGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' ")
        End If

        If Not IsDBNull(blnFlag) Then
            If Trim(strUpdate) <> "" Then
                strUpdate = strUpdate & ","
            End If
            strUpdate = strUpdate & "cnnFlag = " & blnFlag.GetHashCode & " "
        End If

        If Trim(strUpdate) <> "" Then
            strSQL = strSQL & "SET " & strUpdate & " "
        End If
        ' Restricts the update to the row whose key is in intCnnID.
        strSQL = strSQL & "WHERE CnnID = " & intCnnID.ToString
        Return strSQL
    End Function


End Class
