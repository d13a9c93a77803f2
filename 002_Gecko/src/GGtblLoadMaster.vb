' Maps one tblLoadMaster row (id, load date, description) onto an object. The LoadID constructor
' reads the row through a SqlDataReader. Save inserts when LoadID is not above 0 and otherwise
' updates the row by ldmLoadID. Connection failures are shown in a message box, insert errors go
' to the error array, and exceptions raised while loading or updating reach the caller after
' cleanup. The description always travels as the @ldmDescription parameter, while the date is
' written into the SQL text.
Imports System.Data.SqlClient
Public Class GGtblLoadMaster
    ''' <summary>
    ''' Disposed at the end of AddNew and UpdateRecord.
    ''' </summary>
    Private GG As New GeckoGeneral
#Region "Private Variables"
    Private strErrors() As String
    Private intLoadID As Integer
    Private dttLoadDate As Date
    Private strDescription As String
#End Region
#Region "Public Properties"
    Public ReadOnly Property LoadID() As Integer
        Get
            Return intLoadID
        End Get
    End Property

    Public Property LoadDate() As Date
        Get
            Return dttLoadDate
        End Get
        Set(ByVal Value As Date)
            dttLoadDate = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return strDescription
        End Get
        Set(ByVal Value As String)
            strDescription = Value
        End Set
    End Property

    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property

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
    ''' If no row matches, LoadByLoadID sets LoadID back to 0, so Save inserts.
    ''' </summary>
    Public Sub New(ByVal LoadID As Integer)
        InitialiseObject()
        intLoadID = LoadID
        LoadByLoadID()
    End Sub

    Public Function Save() As Boolean
        If LoadID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If
    End Function


    Private Sub InitialiseObject()
        intLoadID = 0
        dttLoadDate = Nothing
    End Sub

    Private Sub LoadByLoadID()
        Dim strServerName As String = ""
        Dim dbConn As SqlConnection
        If Not GG.ConnectToDatabase(dbConn, strServerName) Then
            MsgBox(GG.ErrorsAll)
            Exit Sub
        End If
        ' If the connection is not open, the method returns without loading, and LoadID keeps the
        ' value that was passed in.
        If dbConn.State <> ConnectionState.Open Then
            Exit Sub
        End If

        Dim StrSQL As String
        StrSQL = "SELECT * FROM tblLoadMaster (NOLOCK) WHERE ldmLoadID = " & LoadID
        Dim dbComm As SqlCommand = New SqlCommand(StrSQL, dbConn)
        Dim dataRead As SqlDataReader = Nothing
        Try
            dataRead = dbComm.ExecuteReader()
            If dataRead.HasRows Then
                Dim dr As SqlDataReader
                dr = dataRead
                ' Only the first row is read.
                dr.Read()
                PopulateObjectFromRecord(dr)
            Else
                intLoadID = 0
            End If
        Finally
            If dataRead IsNot Nothing Then dataRead.Close()
            dbComm.Dispose()
            dbConn.Close()
            dbConn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A NULL column leaves its field unchanged.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlDataReader)
        If Not IsDBNull(dr.Item("ldmLoadID")) Then intLoadID = dr.Item("ldmLoadID")
        If Not IsDBNull(dr.Item("ldmLoadDate")) Then dttLoadDate = dr.Item("ldmLoadDate")
        If Not IsDBNull(dr.Item("ldmDescription")) Then strDescription = dr.Item("ldmDescription")
    End Sub

    ''' <summary>
    ''' The first message goes to index 0, because UBound on the Nothing array throws and is caught
    ''' as -1.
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
    ''' Inserts, then takes the last identity value made on the same connection as the new key.
    ''' The result depends only on LoadID ending above 0.
    ''' </summary>
    Private Function AddNew() As Boolean
        Dim strServerName As String = ""
        Dim dbConn As SqlConnection
        If Not GG.ConnectToDatabase(dbConn, strServerName) Then
            MsgBox(GG.ErrorsAll)
            Return False
        End If

        Dim StrSQL As String
        StrSQL = BuildInsertSQL()
        Dim blnRet As Boolean
        Dim rows As Integer
        Dim dbComm As SqlCommand
        blnRet = False
        rows = 0
        Try
            dbComm = New SqlCommand(StrSQL, dbConn)
            dbComm.CommandType = CommandType.Text
            ' The parameter is added only when Description is set, matching BuildInsertSQL, which
            ' references @ldmDescription only in that case.
            If Not IsNothing(strDescription) Then
                dbComm.Parameters.AddWithValue("@ldmDescription", strDescription)
            End If
            rows = dbComm.ExecuteNonQuery()
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try

        If rows > 0 Then
            Try
                ' @@IDENTITY is read in a second command on the same connection, which is still
                ' open after the insert.
                StrSQL = "SELECT CAST(@@IDENTITY AS int)"
                dbComm = New SqlCommand(StrSQL, dbConn)
                Dim dataRead = dbComm.ExecuteReader
                If dataRead.Read Then
                    intLoadID = dataRead.Item(0)
                End If
                blnRet = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If

        dbComm.Dispose()
        dbConn.Close()
        GG.Dispose()
        If LoadID > 0 Then blnRet = True Else blnRet = False
        Return blnRet
    End Function

    ''' <summary>
    ''' Both lists start as Nothing, which concatenates as an empty string, and Mid(...,3) strips
    ''' the leading ", ". Example: ", ldmLoadDate , ldmDescription " becomes "ldmLoadDate ,
    ''' ldmDescription ".
    ''' </summary>
    Private Function BuildInsertSQL() As String
        Dim strVariableNames As String
        Dim strVariableValues As String
        Dim strSQL As String
        If Not IsNothing(LoadDate) And dttLoadDate <> Nothing Then
            strVariableNames = strVariableNames & ", ldmLoadDate "
            strVariableValues = strVariableValues & ", '" & GG.ConvertDateToSQLServerFormat(dttLoadDate, True, True) & "' "
        End If

        If Not IsNothing(strDescription) Then
            strVariableNames = strVariableNames & ", ldmDescription "
            strVariableValues = strVariableValues & ", @ldmDescription "
        End If

        strSQL = "INSERT INTO tblLoadMaster ( " & Mid(strVariableNames, 3) & ") " & vbNewLine & _
                "VALUES ( " & Mid(strVariableValues, 3) & ") "
        Return strSQL
    End Function

    ''' <summary>
    ''' Returns False when the connection fails or no row matched. An exception from ExecuteNonQuery
    ''' still propagates after the Finally cleanup.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        Dim strServerName As String = ""
        Dim dbConn As SqlConnection
        If Not GG.ConnectToDatabase(dbConn, strServerName) Then
            MsgBox(GG.ErrorsAll)
            Exit Function
        End If

        Dim StrSQL As String
        StrSQL = BuildUpdateSQL()
        Dim dbComm As SqlCommand
        dbComm = New SqlCommand(StrSQL, dbConn)
        dbComm.CommandType = CommandType.Text
        ' Supplied as "" when Description is Nothing, so saving without a description stores an
        ' empty string.
        dbComm.Parameters.AddWithValue("@ldmDescription", If(strDescription, ""))
        Dim rows As Integer
        Try
            rows = dbComm.ExecuteNonQuery()
        Finally
            dbComm.Dispose()
            dbConn.Close()
            GG.Dispose()
        End Try
        Dim blnRet As Boolean
        blnRet = False
        If rows > 0 Then
            blnRet = True
        End If
        Return blnRet
    End Function

    ''' <summary>
    ''' Description is always set, LoadDate unless unset, and the statement is limited to this row by ldmLoadID.
    ''' </summary>
    Private Function BuildUpdateSQL() As String
        Dim strSQL As String
        Dim strUpdate As String
        strSQL = "UPDATE tblLoadMaster "
        strUpdate = ""

        If dttLoadDate <> Nothing Then
            If Trim(strUpdate) <> "" Then
                strUpdate = strUpdate & ","
            End If
            strUpdate = strUpdate & "ldmLoadDate = '" & GG.ConvertDateToSQLServerFormat(dttLoadDate, True, True) & "' "
        End If

        If Not IsDBNull(strDescription) Then
            If Trim(strUpdate) <> "" Then
                strUpdate = strUpdate & ","
            End If
            strUpdate = strUpdate & "ldmDescription = @ldmDescription "
        End If

        If Trim(strUpdate) <> "" Then
            strSQL = strSQL & "SET " & strUpdate & " "
        End If
        ' The key comes from intLoadID, which was set by the load or the insert.
        strSQL = strSQL & "WHERE ldmLoadID = " & intLoadID
        Return strSQL
    End Function


End Class
