Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' One tblPaymentBatch row. Save inserts it when PaymentBatchID is 0 or less and updates it
''' otherwise. Insert failures are collected in Errors.
''' </summary>
Public Class SoldadexPaymentBatch
#Region "Variables and Properties"
    Private SoldadexGen As New ElrotraGeneral
    Private strErrors() As String
    Private intPmbID As Integer
    Private strName As String
    Private blnOpen As Boolean
    Private dttDateOpen As Date
    Private dttDateClose As Date
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date
    Private intBusinessID As Integer

    Public ReadOnly Property PaymentBatchID() As Integer
        Get
            PaymentBatchID = intPmbID
        End Get
    End Property

    Public Property Name() As String
        Get
            Name = strName
        End Get
        Set(ByVal value As String)
            strName = value
        End Set
    End Property

    Public Property Open() As Boolean
        Get
            Open = blnOpen
        End Get
        Set(ByVal value As Boolean)
            blnOpen = value
        End Set
    End Property

    Public Property DateOpen() As Date
        Get
            DateOpen = dttDateOpen
        End Get
        Set(ByVal value As Date)
            dttDateOpen = value
        End Set
    End Property

    Public Property DateClose() As Date
        Get
            DateClose = dttDateClose
        End Get
        Set(ByVal value As Date)
            dttDateClose = value
        End Set
    End Property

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

    Public Property InactiveTS() As Date
        Get
            InactiveTS = dttInactiveTS
        End Get
        Set(ByVal value As Date)
            dttInactiveTS = value
        End Set
    End Property

    Public Property BusinessID() As Integer
        Get
            BusinessID = intBusinessID
        End Get
        Set(ByVal value As Integer)
            intBusinessID = value
        End Set
    End Property

    ''' <summary>
    ''' This is Nothing until the first error is recorded. ErrorsAll returns "" in that case.
    ''' </summary>
    Public ReadOnly Property Errors() As String()
        Get
            Errors = strErrors
        End Get
    End Property

    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strError As String
            Dim strAllErrors As String

            strAllErrors = ""
            If Errors IsNot Nothing Then
                For Each strError In Errors
                    ' Every message ends with a newline, including the last.
                    strAllErrors = strAllErrors & strError & System.Environment.NewLine
                Next
            End If

            ErrorsAll = strAllErrors
        End Get
    End Property
#End Region

#Region "New and Save"
    Sub New()
        'Initialise everything to nothing or 0 or whatever is suitable for a new object.
        'Set listing flags and control flags to default values

        'Code to initialise the object
        InitialiseObject()
    End Sub

    ''' <summary>
    ''' After this, PaymentBatchID is 0 when no row had the requested ID.
    ''' </summary>
    Sub New(ByVal PaymentBatchID As Integer)
        'Load an SoldadexPaymentBatch object

        'Code to initialise the object
        InitialiseObject()
        intPmbID = PaymentBatchID
        LoadByPaymentBatchID()
    End Sub

    ''' <summary>
    ''' An ID of 0 or less means the batch is not on the database yet. A new object and a load that
    ''' found no row both leave 0.
    ''' </summary>
    Public Function Save() As Boolean
        'Save the object to the database
        'This does both add and update.  All inheriting form (ie the form instantiating the object should do is "If rn.UserID <= 0 then AddNew() else UpdateRecord()")

        If PaymentBatchID <= 0 Then
            Save = AddNew()
        Else
            Save = UpdateRecord()
        End If
    End Function
#End Region

#Region "Initialise, load and transfer properties"
    Private Sub InitialiseObject()
        intPmbID = 0
        strName = Nothing
        blnOpen = False
        dttDateOpen = Nothing
        dttDateClose = Nothing
        ' New batches default to Status True. Dates left as Nothing (Date.MinValue) are skipped by
        ' both SQL builders.
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing
        intBusinessID = 0
    End Sub

    Private Sub LoadByPaymentBatchID()
        Dim objDBConn As SqlConnection
        Dim objSqlCmd As SqlCommand
        Dim objDataReader As SqlDataReader
        Dim strSelectSQL As String

        objDBConn = SoldadexGen.ConnectToDatabase
        ' If the connection did not open, the requested ID is kept and no fields are loaded, so a
        ' later Save takes the update path.
        If objDBConn.State <> ConnectionState.Open Then
            Exit Sub
        End If

        ' PaymentBatchID is an Integer, so only digits are concatenated into the SQL.
        strSelectSQL = "SELECT * FROM tblPaymentBatch WHERE pmbID = " & PaymentBatchID.ToString
        objSqlCmd = New SqlCommand(strSelectSQL, objDBConn)
        objDataReader = Nothing
        Try
            objDataReader = objSqlCmd.ExecuteReader
            If objDataReader.HasRows = True Then
                objDataReader.Read()
                PopulateObjectFromRecord(objDataReader)
            Else  ' The record is not on the database so we initialise to 0
                ' Resetting to 0 makes a later Save insert a new row rather than update one that is
                ' not there.
                intPmbID = 0
            End If
        Finally
            If objDataReader IsNot Nothing Then objDataReader.Close()
            objSqlCmd.Dispose()
            objDBConn.Close()
            objDBConn.Dispose()
        End Try
    End Sub

    Private Sub PopulateObjectFromRecord(ByVal dr As SqlDataReader)
        ' A NULL column leaves the value set by InitialiseObject; for example, pmbStatus stays
        ' True.
        If Not IsDBNull(dr.Item("pmbID")) Then
            intPmbID = dr.Item("pmbID")
        End If
        If Not IsDBNull(dr.Item("pmbName")) Then
            strName = dr.Item("pmbName")
        End If
        If Not IsDBNull(dr.Item("pmbOpen")) Then
            blnOpen = dr.Item("pmbOpen")
        End If
        If Not IsDBNull(dr.Item("pmbDateOpen")) Then
            dttDateOpen = dr.Item("pmbDateOpen")
        End If
        If Not IsDBNull(dr.Item("pmbDateClose")) Then
            dttDateClose = dr.Item("pmbDateClose")
        End If
        If Not IsDBNull(dr.Item("pmbStatus")) Then
            blnStatus = dr.Item("pmbStatus")
        End If
        If Not IsDBNull(dr.Item("pmbCreateID")) Then
            intCreateID = dr.Item("pmbCreateID")
        End If
        If Not IsDBNull(dr.Item("pmbCreateTS")) Then
            dttCreateTS = dr.Item("pmbCreateTS")
        End If
        If Not IsDBNull(dr.Item("pmbInactiveID")) Then
            intInactiveID = dr.Item("pmbInactiveID")
        End If
        If Not IsDBNull(dr.Item("pmbInactiveTS")) Then
            dttInactiveTS = dr.Item("pmbInactiveTS")
        End If
        If Not IsDBNull(dr.Item("pmbBusinessID")) Then
            intBusinessID = dr.Item("pmbBusinessID")
        End If
    End Sub
#End Region

#Region "Error Handling"
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        'Add the specified message to the Errors array
        Dim intItem As Integer

        Try
            ' UBound throws while strErrors is still Nothing. The -1 then puts the first message
            ' at index 0. Each call grows the array by one.
            intItem = UBound(strErrors)
        Catch ex As Exception
            intItem = -1
        End Try

        ReDim Preserve strErrors(intItem + 1)
        strErrors(intItem + 1) = ErrorMessage
    End Sub
#End Region

#Region "Database Access"
    Private Function AddNew() As Boolean
        'Insert a record into the database and retrieve the ID of the newly created row.

        Dim objDBConn As SqlConnection
        Dim objSqlCmd As SqlCommand
        Dim strInsertSQL As String
        Dim intRows As Integer
        Dim objDataReader As SqlDataReader

        objDBConn = SoldadexGen.ConnectToDatabase

        strInsertSQL = BuildInsertSQL()

        AddNew = False
        intRows = 0
        Try
            objSqlCmd = New SqlCommand(strInsertSQL, objDBConn)
            objSqlCmd.CommandType = CommandType.Text
            ' The parameter is always added, with "" when the name is Nothing, even if the built
            ' SQL leaves pmbName out.
            objSqlCmd.Parameters.AddWithValue("@pmbName", If(strName, ""))
            ' Execute the insert command
            intRows = objSqlCmd.ExecuteNonQuery()

        Catch ex As Exception
            'Redirect the error to wherever you want to put it.  A record in the database error database/file/table is usually the best place.
            'In this example, we will simply put it into the error array in the object
            AddToErrors(ex.Message)
        End Try

        If intRows > 0 Then
            'The record exists in the database and was successfully created

            'If you wish to attach more sub-objects to the object, then do it here before returning from the function
            Try
                ' The new ID is taken as the highest pmbID with the same name (or a NULL name when
                ' none was set) under this object's BusinessID. If no row matches, intPmbID stays 0.
                strInsertSQL = "SELECT TOP 1 pmbID FROM tblPaymentBatch " & _
                "WHERE " & If(strName Is Nothing, "pmbName IS NULL", "pmbName = @pmbName") & _
                " AND pmbBusinessID = " & intBusinessID.ToString & _
                " ORDER BY pmbID DESC"

                objSqlCmd = New SqlCommand(strInsertSQL, objDBConn)
                objSqlCmd.Parameters.AddWithValue("@pmbName", If(strName, ""))
                objDataReader = objSqlCmd.ExecuteReader

                If objDataReader.Read = True Then
                    'Get the ID of the newly inserted record
                    intPmbID = objDataReader(0)
                End If

                AddNew = True

            Catch ex As Exception
                'Redirect the error to wherever you want to put it.  A record in the database error database/file/table is usually the best place.
                'In this example, we will simply put it into the error array in the object
                AddToErrors(ex.Message)
            End Try
        End If

        'Release our database resources
        objSqlCmd.Dispose()
        objDBConn.Close()
        SoldadexGen.Dispose()

        ' The result rests only on whether an ID was obtained and replaces the values set above. A
        ' row inserted without its ID being found still returns False.
        If PaymentBatchID > 0 Then
            AddNew = True
        Else
            AddNew = False
        End If
    End Function

    Private Function BuildInsertSQL() As String
        Dim strFields As String
        Dim strValues As String
        Dim strSQL As String

        'Build the fields and value lists.  This way we only add the fields for which there is data.
        If Not IsNothing(strName) Then
            strFields += ", pmbName "
            strValues += ", @pmbName "
        End If

        If Not IsNothing(blnOpen) Then
            strFields += ", pmbOpen "
            ' IsNothing is never true for a Boolean, so pmbOpen is always written. GetHashCode
            ' turns True into 1 and False into 0 for the SQL literal.
            strValues += ", " & blnOpen.GetHashCode & " "
        End If

        ' An unset Date equals Nothing, which is Date.MinValue, so only dates that were set or
        ' loaded are inserted. The IsNothing half is always true for a Date.
        If Not IsNothing(dttDateOpen) And dttDateOpen <> Nothing Then
            strFields += ", pmbDateOpen "
            strValues += ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttDateOpen, True, False) & "' "
        End If

        If Not IsNothing(dttDateClose) And dttDateClose <> Nothing Then
            strFields += ", pmbDateClose "
            strValues += ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttDateClose, True, False) & "' "
        End If

        If Not IsNothing(blnStatus) Then
            strFields += ", pmbStatus "
            strValues += ", " & blnStatus.GetHashCode & " "
        End If

        If Not IsNothing(intCreateID) Then
            strFields += ", pmbCreateID "
            strValues += ", " & intCreateID & " "
        End If

        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            strFields += ", pmbCreateTS "
            strValues += ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If

        If Not IsNothing(intInactiveID) Then
            strFields += ", pmbInactiveID "
            strValues += ", " & intInactiveID & " "
        End If

        If Not IsNothing(intBusinessID) Then
            strFields += ", pmbBusinessID "
            strValues += ", " & intBusinessID.ToString & " "
        End If

        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strFields += ", pmbInactiveTS "
            strValues += ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If

        ' Each field was added with a leading ", ", so Mid(..., 3) drops the first two characters.
        ' For example ", pmbName , pmbOpen " becomes "pmbName , pmbOpen ". Using += on the
        ' unassigned strings treats them as empty.
        strSQL = "INSERT INTO tblPaymentBatch ( " & Mid(strFields, 3) & ") " & System.Environment.NewLine & _
        "VALUES ( " & Mid(strValues, 3) & ") "

        BuildInsertSQL = strSQL
    End Function

    Private Function UpdateRecord() As Boolean
        'Update the database record with the current values in the object

        Dim objDBConn As SqlConnection
        Dim objSqlCmd As SqlCommand
        Dim strSQL As String
        Dim intRows As Integer

        objDBConn = SoldadexGen.ConnectToDatabase

        strSQL = BuildUpdateSQL()
        objSqlCmd = New SqlCommand(strSQL, objDBConn)
        objSqlCmd.CommandType = CommandType.Text
        objSqlCmd.Parameters.AddWithValue("@pmbName", If(strName, ""))
        ' There is no Catch, so a database exception here reaches the caller instead of Errors.
        Try
            intRows = objSqlCmd.ExecuteNonQuery()

            UpdateRecord = False
            If intRows > 0 Then
                'The record is correctly updated on the database

                'If you wish to attach more sub-objects to the object, then do it here before returning from the function

                UpdateRecord = True
            End If
        Finally
            'Release our database resources
            objSqlCmd.Dispose()
            objDBConn.Close()
            SoldadexGen.Dispose()
        End Try
    End Function

    Private Function BuildUpdateSQL() As String
        Dim strFields As String
        Dim strSQL As String

        'Build the update string.  This way we only update the fields for which there is data.  Specific fields can be reset to 0 by using the relevant property ie objRN.CallByName = 0

        strSQL = "UPDATE tblPaymentBatch "
        strFields = ""
        If Not IsNothing(strName) Then
            If Trim(strFields) <> "" Then
                strFields += ","
            End If
            strFields += "pmbName = @pmbName "
        End If
        If Not IsNothing(blnOpen) Then
            If Trim(strFields) <> "" Then
                strFields += ","
            End If
            strFields += "pmbOpen = " & blnOpen.GetHashCode & " "
        End If
        If Not IsNothing(dttDateOpen) And dttDateOpen <> Nothing Then
            If Trim(strFields) <> "" Then
                strFields += ","
            End If
            strFields += "pmbDateOpen = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttDateOpen, True, False) & "' "
        End If
        If Not IsNothing(dttDateClose) And dttDateClose <> Nothing Then
            If Trim(strFields) <> "" Then
                strFields += ","
            End If
            strFields += "pmbDateClose = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttDateClose, True, False) & "' "
        End If
        If Not IsNothing(blnStatus) Then
            If Trim(strFields) <> "" Then
                strFields += ","
            End If
            strFields += "pmbStatus = " & blnStatus.GetHashCode & " "
        End If
        If Not IsNothing(intCreateID) Then
            If Trim(strFields) <> "" Then
                strFields += ","
            End If
            strFields += "pmbCreateID = " & intCreateID & " "
        End If
        ' Like the other dates, CreateTS is only written when it was set or loaded.
        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            If Trim(strFields) <> "" Then
                strFields += ","
            End If
            strFields += "pmbCreateTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If Not IsNothing(intInactiveID) Then
            If Trim(strFields) <> "" Then
                strFields += ","
            End If
            strFields += "pmbInactiveID = " & intInactiveID & " "
        End If
        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            If Trim(strFields) <> "" Then
                strFields += ","
            End If
            strFields += "pmbInactiveTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If
        If Not IsNothing(intBusinessID) Then
            If Trim(strFields) <> "" Then
                strFields += ","
            End If
            strFields += "pmbBusinessID = " & intBusinessID.ToString & " "
        End If

        ' Integer and Boolean fields always pass their IsNothing test, so SET is never empty in
        ' practice.
        If Trim(strFields) <> "" Then
            strSQL = strSQL & "SET " & strFields & " "
        End If

        strSQL = strSQL & "WHERE pmbID = " & intPmbID.ToString

        Return strSQL
    End Function

#End Region

End Class
