''' <summary>
''' Keeps one tblLoadMaster row in memory, with its ID, load date and description, and reads or
''' writes it through a connection from the ElrotraGeneral helper. The ID constructor loads the row
''' at once. Save then inserts when LoadID is 0 or less and updates otherwise. Each Build*SQL method
''' clears and refills lstParams, and the caller attaches that list to its command, so the SQL must
''' be built before the parameters are added. Insert failures are collected in Errors; update
''' failures propagate as exceptions.
''' </summary>
Public Class zSoldadexLoadMaster
#Region "Class Variables"
    Private SoldadexGen As ElrotraGeneral
    ''' <summary>
    ''' Stays Nothing until AddToErrors stores the first message, so Errors can return Nothing.
    ''' </summary>
    Private strErrors() As String
    Private intLoadID As Integer
    Private dttLoadDate As Date
    Private strDescription As String
    ''' <summary>
    ''' Filled by BuildInsertSQL or BuildUpdateSQL and used by the command built straight after.
    ''' Each build clears it first, so parameters from an earlier save do not carry over.
    ''' </summary>
    Private lstParams As New List(Of SqlClient.SqlParameter)
#End Region

#Region "Class Properties"
    Public ReadOnly Property LoadID As Integer
        Get
            Return intLoadID
        End Get
    End Property

    Public Property LoadDate As Date
        Get
            Return dttLoadDate
        End Get
        Set(value As Date)
            dttLoadDate = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return strDescription
        End Get
        Set(value As String)
            strDescription = value
        End Set
    End Property

    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property

    Public ReadOnly Property ErrorsAll() As String
        Get
            ' Each message is followed by a newline, so errors "A" and "B" give "A", newline, "B",
            ' newline. With no errors the result is an empty string.
            Dim strErr As String = ""
            If Errors Is Nothing Then Return strErr
            For Each ErrorMessage As String In Errors
                strErr &= ErrorMessage & Environment.NewLine
            Next
            Return strErr
        End Get
    End Property

#End Region

#Region "Class New"
    ''' <summary>
    ''' Class Constructor
    ''' </summary>
    Public Sub New()
        SoldadexGen = New ElrotraGeneral()
        InitialiseObject()
    End Sub

    Public Sub New(ByVal LoadID As Integer)
        SoldadexGen = New ElrotraGeneral()
        InitialiseObject()
        ' The ID is set before loading because LoadByLoadID uses it in its WHERE clause. If the
        ' connection is not open, the object keeps this ID with empty fields.
        Me.intLoadID = LoadID
        LoadByLoadID()
    End Sub
#End Region

#Region "Class Functions"

    ''' <summary>
    ''' Saves data object.  It will either save as a new record ar update an existing depending on the value of the I_D
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Save() As Boolean
        ' A fresh object, or one whose load found no row, has LoadID 0 and is inserted; a loaded
        ' row is updated.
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
#End Region

#Region "Private Class Function"

    Private Sub LoadByLoadID()
        Dim objSQLConn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase()
        Using objSQLConn
        If objSQLConn.State <> ConnectionState.Open Then
            Return
        Else
            Dim strSQL As String = "SELECT * FROM tblLoadMaster (NOLOCK) WHERE ldmLoadID = " & LoadID
            Using objCmd As New SqlClient.SqlCommand(strSQL, objSQLConn)
            Using drData As SqlClient.SqlDataReader = objCmd.ExecuteReader()
            ' When no row matches, LoadID falls back to 0, so a following Save inserts instead of
            ' updating.
            If drData.HasRows = True Then
                '  True Recordfound
                drData.Read()
                ' load record into object
                PopulateObjectFromRecord(drData)
            Else
                ' Invalid record
                intLoadID = 0
            End If
            drData.Close()
            objCmd.Dispose()
            objSQLConn.Close()
            objSQLConn.Dispose()
            End Using
            End Using

        End If
        End Using
    End Sub

    Private Sub PopulateObjectFromRecord(ByVal dr As SqlClient.SqlDataReader)
        ' NULL columns are skipped and keep the values from InitialiseObject. Each named column
        ' must be present in the SELECT * result, or the reader lookup throws.
        If Not IsDBNull(dr("ldmLoadID")) Then intLoadID = CInt(dr("ldmLoadID"))
        If Not IsDBNull(dr("ldmLoadDate")) Then dttLoadDate = CDate(dr("ldmLoadDate"))
        If Not IsDBNull(dr("ldmDescription")) Then strDescription = CStr(dr("ldmDescription"))
    End Sub

    ''' <summary>
    ''' Add the Error Message to the array of errors
    ''' </summary>
    ''' <param name="ErrorMessage"></param>
    ''' <remarks></remarks>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim intUbound As Integer
        Try
            ' UBound throws while strErrors is still Nothing, and that case counts as an empty
            ' array. The first message lands at index 0; the second grows the array to two slots
            ' and lands at index 1.
            intUbound = UBound(strErrors)
        Catch ex As Exception
            intUbound = -1
        End Try
        ReDim Preserve strErrors(intUbound + 1)
        strErrors(intUbound + 1) = ErrorMessage
    End Sub

    Private Function AddNew() As Boolean
        ' Declare Variables
        Dim objGenCmd As SqlClient.SqlCommand
        Dim objSQLConn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase()
        Dim strSQL As String = BuildInsertSQL()

        AddNew = False
        Dim intRecCount As Integer = 0
        Try
            objGenCmd = New SqlClient.SqlCommand(strSQL, objSQLConn)
            objGenCmd.Parameters.AddRange(lstParams.ToArray())
            objGenCmd.CommandType = CommandType.Text
            ' Any exception here is recorded in Errors and leaves intRecCount at 0, so the
            ' identity query is skipped.
            intRecCount = objGenCmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Error Occurred
            AddToErrors(ex.Message)
        End Try
        If intRecCount > 0 Then
            ' We can assume that the insert worked
            Try
                ' Get Back Identity
                strSQL = "SELECT @@IDENTITY"
                objGenCmd = New SqlClient.SqlCommand(strSQL, objSQLConn)
                Dim dr As SqlClient.SqlDataReader = objGenCmd.ExecuteReader()
                If dr.Read Then
                    intLoadID = CInt(dr(0))
                End If
                AddNew = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If
        objGenCmd.Dispose()
        objSQLConn.Close()
        SoldadexGen.Dispose()

        ' The result depends only on whether a new ID was obtained. If the insert ran but the
        ' identity read failed, LoadID stays 0 and the result is False.
        If LoadID > 0 Then
            ' Succesful insert
            AddNew = True
        Else
            AddNew = False
        End If
    End Function

    Private Function BuildInsertSQL() As String
        Dim strSQL As String
        Dim strFields As String
        Dim strValues As String
        strFields = ""
        strValues = ""
        lstParams.Clear()
        ' A Date is a value type, so IsNothing on it is False. Only the comparison with the
        ' default Date decides, and an unset date is left out of the insert.
        If Not IsNothing(LoadDate) And dttLoadDate <> Nothing Then
            strFields &= ", ldmLoadDate "
            strValues &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttLoadDate, True, True) & "' "
        End If
        If Not IsNothing(strDescription) Then
            strFields &= ", ldmDescription "
            strValues &= ", @ldmDescription "
            lstParams.Add(New SqlClient.SqlParameter("@ldmDescription", strDescription))
        End If

        ' Mid from position 3 drops the leading ", " of each list: ", ldmLoadDate , ldmDescription
        ' " becomes "ldmLoadDate , ldmDescription ".
        strSQL = "INSERT INTO tblLoadMaster ( " & Mid(strFields, 3) & ") " & vbCrLf & "VALUES ( " & Mid(strValues, 3) & ") "
        Return strSQL
    End Function

    Private Function UpdateRecord() As Boolean
        Dim blnReturn As Boolean
        Dim objSQLConn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase()
        Dim strSQL As String = BuildUpdateSQL()
        Dim objGenCmd As New SqlClient.SqlCommand(strSQL, objSQLConn)
        objGenCmd.Parameters.AddRange(lstParams.ToArray())
        objGenCmd.CommandType = CommandType.Text
        ' There is no Catch, so a failed update reaches the caller and is not added to Errors.
        Try
        Dim intRecCount As Integer = objGenCmd.ExecuteNonQuery()
        blnReturn = False
        ' Zero affected rows, as when no row has this ID, returns False without recording an
        ' error.
        If intRecCount > 0 Then
            ' We can assume that the Update worked
            blnReturn = True

        End If
        Finally
        objGenCmd.Dispose()
        objSQLConn.Close()
        SoldadexGen.Dispose()
        End Try
        Return blnReturn
    End Function

    Private Function BuildUpdateSQL() As String
        Dim strSQL As String
        Dim strSet As String
        strSQL = "UPDATE tblLoadMaster "
        strSet = ""
        lstParams.Clear()
        ' An unset date is left out of SET, so the stored date is kept.
        If Me.dttLoadDate <> Nothing Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "ldmLoadDate = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttLoadDate, True, True) & "' "
        End If

        ' A String is never DBNull, so this branch always runs, and a Nothing description is
        ' written as an empty string.
        If Not IsDBNull(Me.strDescription) Then
            If Trim(strSet) <> "" Then
                strSet &= ","
            End If
            strSet &= "ldmDescription = @ldmDescription "
            lstParams.Add(New SqlClient.SqlParameter("@ldmDescription", If(strDescription, "")))
        End If

        ' Because the description is always present, SET is never empty. With no date set, the
        ' statement is "UPDATE tblLoadMaster SET ldmDescription = @ldmDescription WHERE ldmLoadID
        ' = 7".
        If Trim(strSet) <> "" Then
            strSQL = strSQL & "SET " & strSet & " "
        End If

        strSQL = strSQL & "WHERE ldmLoadID = " & intLoadID

        Return strSQL
    End Function
#End Region

End Class
