' Wraps one row of tblContactGradings in an object whose properties mirror its columns, and moves
' that row to and from SQL Server. The id constructor fills the fields through LoadByCgrID and
' PopulateObjectFromRecord. Save then picks an insert (AddNew with BuildInsertSQL) or an update
' (UpdateRecord with BuildUpdateSQL) by whether CgrID is still zero or below. AddNew records
' failures in the strErrors array through AddToErrors, and callers read them back through Errors
' or ErrorsAll. AddToContact is a separate insert that uses the current field values but does not
' change CgrID.
Imports System.Data.SqlClient

Public Class SoldadexContactGradings

    Private SoldadexGen As New ElrotraGeneral
    ''' <summary>
    ''' Stays Nothing until the first AddToErrors call, so Errors returns Nothing rather than an
    ''' empty array when nothing has failed.
    ''' </summary>
    Private strErrors() As String

    ''' <summary>
    ''' Identity of the row. Zero or below means the object has no row yet, and Save branches on it.
    ''' Only the id constructor, LoadByCgrID and AddNew assign it.
    ''' </summary>
    Private intCgrID As Integer
    Private intContactID As Integer
    Private intGradeID As Integer
    Private dttDate As Date
    Private intGradeByID As Integer
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date

    Public ReadOnly Property CgrID() As Integer
        Get
            Return intCgrID
        End Get
    End Property

    Public Property ContactID() As Integer
        Get
            Return intContactID
        End Get
        Set(ByVal value As Integer)
            intContactID = value
        End Set
    End Property

    Public Property GradeID() As Integer
        Get
            Return intGradeID
        End Get
        Set(ByVal value As Integer)
            intGradeID = value
        End Set
    End Property

    Public Property DateGraded() As Date
        Get
            Return dttDate
        End Get
        Set(ByVal value As Date)
            dttDate = value
        End Set
    End Property

    Public Property GradeByID() As Integer
        Get
            Return intGradeByID
        End Get
        Set(ByVal value As Integer)
            intGradeByID = value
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

    Public ReadOnly Property ContactDetailLine() As String
        Get
            Return "to do"
        End Get
    End Property

    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property

    ''' <summary>
    ''' Joins every message, each followed by a newline. For example, the messages "a" and "b" give
    ''' "a\r\nb\r\n" on Windows, and no messages give an empty string.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strResult As String = ""

            Dim strError As String
            If Errors IsNot Nothing Then
                For Each strError In Errors
                    strResult += strError & System.Environment.NewLine
                Next
            End If

            Return strResult

        End Get
    End Property

    Public Sub New()
        InitialiseObject()
    End Sub

    ''' <summary>
    ''' If no row matches, LoadByCgrID resets the id to 0, so a later Save inserts a new row. If the
    ''' connection is not open, the id is kept as passed and Save will attempt an update.
    ''' </summary>
    Public Sub New(ByVal CgrID As Integer)
        InitialiseObject()
        Me.intCgrID = CgrID
        LoadByCgrID()
    End Sub

    Public Function Save() As Boolean
        ' Zero and negative ids both route to the insert path.
        If CgrID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If
    End Function

    ''' <summary>
    ''' The ContactID argument shadows the property, so the row is written for the passed value, not
    ''' for intContactID. Status is fixed at 1 and the creator comes from pusrCurrent.UserID, while
    ''' grade, date and grader come from the current fields. The local SoldadexGen also shadows the
    ''' class field.
    ''' </summary>
    Public Function AddToContact(ByVal ContactID As Object) As Boolean
        Dim blnResult As Boolean
        Dim SoldadexGen As New ElrotraGeneral
        Dim oConn As SqlConnection = SoldadexGen.ConnectToDatabase
        Dim sSQL As String = "INSERT INTO tblContactGradings " & _
                             "(cgrContactID, cgrGradeID, cgrDate, cgrGradeByID, " & _
                             "cgrStatus, cgrCreateID, cgrCreateTS) " & _
                             "VALUES (@ContactID, " & GradeID.ToString & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(Me.dttDate, True, False) & "', " & Me.intGradeByID.ToString & ", 1, " & pusrCurrent.UserID & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(Now, True, True) & "') "
        Dim cmdInsert As New SqlCommand(sSQL, oConn)
        cmdInsert.Parameters.AddWithValue("@ContactID", ContactID)
        Dim intRowsAffected As Integer = cmdInsert.ExecuteNonQuery
        ' Returns True when the insert reports at least one row. No new id is read back, so CgrID
        ' is left unchanged.
        If intRowsAffected > 0 Then
            blnResult = True
        Else
            blnResult = False
        End If
        cmdInsert.Dispose()
        SoldadexGen.Dispose()
        Return blnResult
    End Function

    ''' <summary>
    ''' Date fields set to Nothing hold DateTime.MinValue, which the builders later test against
    ''' Nothing. Status defaults to True.
    ''' </summary>
    Private Sub InitialiseObject()
        intCgrID = 0
        intContactID = 0
        intGradeID = 0
        dttDate = Nothing
        Me.intGradeByID = 0
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing
    End Sub

    Private Sub LoadByCgrID()
        Dim oConn As SqlConnection
        Dim sSQL As String
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader = Nothing
        oConn = SoldadexGen.ConnectToDatabase
        ' Returns silently when no open connection comes back, leaving the fields at their initial
        ' values.
        If oConn.State <> ConnectionState.Open Then
            Exit Sub
        End If
        ' The NOLOCK hint reads the row without taking shared locks. The id is concatenated as an
        ' Integer.
        sSQL = "SELECT * " & _
               "FROM tblContactGradings (NOLOCK) " & _
               "WHERE CgrID = " & CgrID
        cmd = New SqlCommand(sSQL, oConn)
        Try
        dr = cmd.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            PopulateObjectFromRecord(dr)
        Else
            ' A missing row turns the object back into an unsaved one.
            intCgrID = 0
        End If
        Finally
        If dr IsNot Nothing Then dr.Close()
        cmd.Dispose()
        oConn.Close()
        oConn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads columns by name, so every listed column must exist in the SELECT * result. A DBNull
    ''' column leaves the field at the value InitialiseObject gave it.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlDataReader)
        If Not IsDBNull(dr("CgrID")) Then
            intCgrID = CInt(dr("CgrID"))
        End If
        If Not IsDBNull(dr("cgrContactID")) Then
            intContactID = CInt(dr("cgrContactID"))
        End If
        If Not IsDBNull(dr("cgrGradeID")) Then
            intGradeID = CInt(dr("cgrGradeID"))
        End If
        If Not IsDBNull(dr("cgrDate")) Then
            dttDate = CDate(dr("cgrDate"))
        End If
        If Not IsDBNull(dr("cgrGradeByID")) Then
            Me.intGradeByID = CInt(dr("cgrGradeByID"))
        End If
        If Not IsDBNull(dr("cgrStatus")) Then
            blnStatus = CBool(dr("cgrStatus"))
        End If
        If Not IsDBNull(dr("cgrCreateID")) Then
            intCreateID = CInt(dr("cgrCreateID"))
        End If
        If Not IsDBNull(dr("cgrCreateTS")) Then
            dttCreateTS = CDate(dr("cgrCreateTS"))
        End If
        If Not IsDBNull(dr("cgrInactiveID")) Then
            intInactiveID = CInt(dr("cgrInactiveID"))
        End If
        If Not IsDBNull(dr("cgrInactiveTS")) Then
            dttInactiveTS = CDate(dr("cgrInactiveTS"))
        End If
    End Sub

    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim iUBound As Integer
        Try
            ' UBound throws on a Nothing array. The catch turns that into -1, so the first message
            ' lands at index 0 and each later one is appended at the end.
            iUBound = UBound(strErrors)
        Catch ex As Exception
            iUBound = -1
        End Try
        ReDim Preserve strErrors(iUBound + 1)
        strErrors(iUBound + 1) = ErrorMessage
    End Sub

    Private Function AddNew() As Boolean
        Dim bResult As Boolean
        Dim oComm As SqlCommand = Nothing
        Dim oConn As SqlConnection = SoldadexGen.ConnectToDatabase
        Dim sSQL As String = BuildInsertSQL()

        bResult = False
        Dim intRows As Integer = 0
        Try
            ' The appended SET runs in the same batch and scope as the insert, so SCOPE_IDENTITY
            ' returns the identity of that insert through the output parameter.
            oComm = New SqlCommand(sSQL & "; SET @NewID = SCOPE_IDENTITY()", oConn)
            oComm.CommandType = CommandType.Text
            oComm.Parameters.Add("@NewID", SqlDbType.Int).Direction = ParameterDirection.Output
            intRows = oComm.ExecuteNonQuery
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try
        If intRows > 0 Then
            Try
                ' Takes the identity generated by the insert above as the id of the row just inserted.
                If Not IsDBNull(oComm.Parameters("@NewID").Value) Then
                    intCgrID = CInt(oComm.Parameters("@NewID").Value)
                End If
                bResult = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If
        oComm.Dispose()
        oConn.Close()
        SoldadexGen.Dispose()
        ' The final result depends only on whether an id was obtained, so it overrides the bResult
        ' set earlier. For example, a successful insert that returns a DBNull identity still
        ' yields False.
        If CgrID > 0 Then
            bResult = True
        Else
            bResult = False
        End If
        Return bResult
    End Function

    ''' <summary>
    ''' Each fragment starts with ", ", and Mid from position 3 strips the first separator. For
    ''' example, ", cgrContactID , cgrGradeID " becomes "cgrContactID , cgrGradeID ".
    ''' </summary>
    Private Function BuildInsertSQL() As String
        Dim sSQL As String

        Dim sFields As String = ""
        Dim sValues As String = ""

        ' IsNothing on an Integer, Date or Boolean field is always False, so these columns are
        ' always included.
        If Not IsNothing(intContactID) Then
            sFields += ", cgrContactID "
            sValues += ", " & intContactID.ToString & " "
        End If

        If Not IsNothing(intGradeID) Then
            sFields += ", cgrGradeID "
            sValues += ", " & intGradeID.ToString & " "
        End If

        If Not IsNothing(dttDate) Then
            sFields += ", cgrDate "
            sValues += ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttDate, True, True) & "' "
        End If

        If Not IsNothing(intGradeByID) Then
            sFields += ", cgrGradeByID "
            sValues += ", " & intGradeByID.ToString & " "
        End If

        If Not IsNothing(blnStatus) Then
            sFields += ", cgrStatus "
            ' Boolean.GetHashCode yields 1 for True and 0 for False, which gives the bit value.
            sValues += ", " & blnStatus.GetHashCode & " "
        End If

        If Not IsNothing(intCreateID) Then
            sFields += ", cgrCreateID "
            sValues += ", " & intCreateID & " "
        End If

        ' A timestamp still at Nothing (DateTime.MinValue) is left out of the insert, so the
        ' column takes whatever the table supplies.
        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            sFields += ", cgrCreateTS "
            sValues += ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If

        If Not IsNothing(intInactiveID) Then
            sFields += ", cgrInactiveID "
            sValues += ", " & intInactiveID & " "
        End If

        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            sFields += ", cgrInactiveTS "
            sValues += ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If

        sSQL = "INSERT INTO tblContactGradings ( " & Mid(sFields, 3) & ") " & System.Environment.NewLine & _
               "VALUES ( " & Mid(sValues, 3) & ") "
        Return sSQL
    End Function

    ''' <summary>
    ''' Unlike AddNew, exceptions are not caught here. They propagate after the Finally block
    ''' disposes the command and closes the connection.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        Dim bResult As Boolean
        Dim oConn As SqlConnection = SoldadexGen.ConnectToDatabase
        Dim sSQL As String = BuildUpdateSQL()
        Dim oComm As New SqlCommand(sSQL, oConn)
        Try
            oComm.CommandType = CommandType.Text
            Dim intRows As Integer = oComm.ExecuteNonQuery
            bResult = False
            ' True means at least one row matched the id.
            If intRows > 0 Then
                bResult = True
            End If
        Finally
            oComm.Dispose()
            oConn.Close()
            SoldadexGen.Dispose()
        End Try
        Return bResult
    End Function

    Private Function BuildUpdateSQL() As String
        Dim sFields As String
        Dim sSQL As String = "UPDATE tblContactGradings "
        sFields = ""

        ' IsDBNull on these value-type fields is always False, so every column is written in every
        ' update.
        If Not IsDBNull(intContactID) Then
            If Trim(sFields) <> "" Then
                sFields += ","
            End If
            sFields += "cgrContactID = " & intContactID.ToString & " "
        End If

        If Not IsDBNull(intGradeID) Then
            If Trim(sFields) <> "" Then
                sFields += ","
            End If
            sFields += "cgrGradeID = " & SoldadexGen.DelimiterCheck(intGradeID) & " "
        End If

        If Not IsDBNull(dttDate) Then
            If Trim(sFields) <> "" Then
                sFields += ","
            End If
            ' The grading date is formatted with different flag arguments from the two timestamps
            ' below.
            sFields += "cgrdate = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttDate, True, False) & "' "
        End If

        If Not IsDBNull(Me.intGradeByID) Then
            If Trim(sFields) <> "" Then
                sFields += ","
            End If
            sFields += "cgrGradeByID = " & SoldadexGen.DelimiterCheck(intGradeByID) & " "
        End If

        If Not IsDBNull(blnStatus) Then
            If Trim(sFields) <> "" Then
                sFields += ","
            End If
            sFields += "cgrStatus = " & blnStatus.GetHashCode & " "
        End If

        If Not IsDBNull(intCreateID) Then
            If Trim(sFields) <> "" Then
                sFields += ","
            End If
            sFields += "cgrCreateID = " & intCreateID & " "
        End If

        If Not IsDBNull(dttCreateTS) Then
            If Trim(sFields) <> "" Then
                sFields += ","
            End If
            ' A timestamp still at Nothing is written as NULL, which clears any stored value.
            If dttCreateTS <> Nothing Then
                sFields += "cgrCreateTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
            Else
                sFields += "cgrCreateTS = NULL "
            End If
        End If

        If Not IsDBNull(intInactiveID) Then
            If Trim(sFields) <> "" Then
                sFields += ","
            End If
            sFields += "cgrInactiveID = " & intInactiveID & " "
        End If

        If Not IsDBNull(dttInactiveTS) Then
            If Trim(sFields) <> "" Then
                sFields += ","
            End If
            If dttInactiveTS <> Nothing Then
                sFields += "cgrInactiveTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
            Else
                sFields += "cgrInactiveTS = NULL "
            End If
        End If

        If Trim(sFields) <> "" Then
            sSQL += "SET " & sFields & " "
        End If

        ' The WHERE clause limits the update to the row whose id is held in intCgrID.
        sSQL += "WHERE CgrID = " & intCgrID.ToString
        Return sSQL
    End Function

End Class
