Imports System.Data.SqlClient

''' <summary>
''' Holds one tblPackageItems row, which links an item to a package with its prices. Load it with
''' the ID constructor, change the properties, then call Save. Only failures during a load or an
''' insert are collected in Errors.
''' </summary>
Public Class SoldadexPackageItems
    Dim SoldadexGen As New ElrotraGeneral
    ''' <summary>
    ''' Stays Nothing until AddToErrors records the first message.
    ''' </summary>
    Dim strErrors() As String

    Dim intPkiID As Int32
    Dim intPackageID As Int32
    Dim intItemID As Int32
    Dim dblPriceBase As Double
    Dim dblPriceTax As Double
    Dim blnStatus As Boolean

    Dim intCreateID As Int32
    Dim dttCreateTS As Date
    Dim intInactiveID As Int32
    Dim dttInactiveTS As Date
    Dim intGeckoArngTypeID As Int32

#Region " Public Variables "

    ''' <summary>
    ''' Zero means the row is not in the database yet, which makes Save insert. Only the load and
    ''' the insert set this value.
    ''' </summary>
    Public ReadOnly Property PkiID() As Int32
        Get
            Return intPkiID
        End Get
    End Property

    Public Property PackageID() As Int32
        Get
            Return intPackageID
        End Get
        Set(ByVal Value As Int32)
            intPackageID = Value
        End Set
    End Property

    Public Property ItemID() As Int32
        Get
            Return intItemID
        End Get
        Set(ByVal Value As Int32)
            intItemID = Value
        End Set
    End Property

    Public Property PriceBase() As Double
        Get
            Return dblPriceBase
        End Get
        Set(ByVal Value As Double)
            dblPriceBase = Value
        End Set
    End Property

    Public Property PriceTax() As Double
        Get
            Return dblPriceTax
        End Get
        Set(ByVal Value As Double)
            dblPriceTax = Value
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

    Public Property CreateID() As Int32
        Get
            Return intCreateID
        End Get
        Set(ByVal Value As Int32)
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

    Public Property InactiveID() As Int32
        Get
            Return intInactiveID
        End Get
        Set(ByVal Value As Int32)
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

    Public Property GeckoArngTypeID() As Int32
        Get
            Return intGeckoArngTypeID
        End Get
        Set(ByVal Value As Int32)
            intGeckoArngTypeID = Value
        End Set
    End Property

    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property

    ''' <summary>
    ''' Each message is followed by a line break, so two messages give two lines. Errors is Nothing
    ''' until an error has been recorded.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strMessage As String = "" 'If there is an error, you can return the details as a string (plus line break) or if you prefer, as an array of errors
            If Errors Is Nothing Then Return strMessage
            For Each stritem As String In Errors
                strMessage += stritem & Environment.NewLine
            Next
            Return strMessage
        End Get
    End Property
#End Region

#Region " New Object "

    'New object 
    Public Sub New()
        InitialiseObject()
    End Sub

    ''' <summary>
    ''' If the row is missing, PkiID is reset to 0 and a later Save inserts. If the connection does
    ''' not open, PkiID keeps the value passed in, the other fields keep their defaults and the
    ''' error is recorded, so a later Save returns False and leaves the row as it is.
    ''' </summary>
    Public Sub New(ByVal PackageItemID As Int32)
        InitialiseObject()

        intPkiID = PackageItemID

        LoadByPackageItemID() 'This function is used to retrieve and populate the object 
    End Sub

    Public Function Save() As Boolean
        ' Zero or negative IDs insert. A positive ID updates, unless its row could not be loaded.
        If PkiID <= 0 Then
            Return AddNew()
        ElseIf Errors IsNot Nothing Then
            Return False
        Else
            Return UpdateRecord()
        End If
    End Function

    ''' <summary>
    ''' Assigning Nothing sets the IDs and prices to 0 and the timestamps to the default Date.
    ''' Status starts True, so a new item row is active unless it is set otherwise.
    ''' </summary>
    Private Sub InitialiseObject()
        intPkiID = Nothing
        intPackageID = Nothing
        intItemID = Nothing
        dblPriceBase = Nothing
        dblPriceTax = Nothing
        blnStatus = True

        intCreateID = Nothing
        dttCreateTS = Nothing
        intInactiveID = Nothing
        dttInactiveTS = Nothing
        intGeckoArngTypeID = Nothing
    End Sub
#End Region

#Region " DB Functions "

    Private Sub LoadByPackageItemID()
        'This function is used to retrieve and populate the object 

        'Set up the database call
        Dim sqlCommand As SqlCommand
        Dim sqlConnection As SqlConnection
        Dim sqlDataReader As SqlDataReader

        'Connect to the database
        sqlConnection = SoldadexGen.ConnectToDatabase

        ' Without an open connection the object keeps its initialised values, and the error it
        ' records stops Save from writing them over the row.
        If sqlConnection.State <> ConnectionState.Open Then
            AddToErrors(SoldadexGen.ErrorsAll)
            Exit Sub
        End If

        ' NOLOCK reads without taking shared locks, so uncommitted rows may be seen.
        Dim strSQL As String = "SELECT * FROM tblPackageItems (NOLOCK) WHERE PkiID = " & PkiID.ToString

        'Get the Record from the database 
        sqlCommand = New SqlCommand(strSQL, sqlConnection)
        Try
            sqlDataReader = sqlCommand.ExecuteReader()

            If sqlDataReader.HasRows Then
                'Populate the object
                sqlDataReader.Read()

                PopulateObjectFromRecord(sqlDataReader)
            Else
                ' A missing row resets the ID, so Save will insert instead of updating a row that does
                ' not exist.
                intPkiID = Nothing
            End If

            'Close the objects 
            sqlDataReader.Close()
        Finally
            sqlCommand.Dispose()
            sqlConnection.Close()
            sqlConnection.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' DBNull columns are skipped and keep the field's current value. The reader must already be
    ''' positioned on a row.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlDataReader)
        'This sub will read the object from the record
        If Not IsDBNull(dr("PkiID")) Then
            intPkiID = CType(dr("PkiID"), Int32)
        End If

        If Not IsDBNull(dr("pkiPackageID")) Then
            intPackageID = CType(dr("pkiPackageID"), Int32)
        End If

        If Not IsDBNull(dr("pkiItemID")) Then
            intItemID = CType(dr("pkiItemID"), Int32)
        End If

        If Not IsDBNull(dr("pkiPriceBase")) Then
            dblPriceBase = CType(dr("pkiPriceBase"), Double)
        End If

        If Not IsDBNull(dr("pkiPriceTax")) Then
            dblPriceTax = CType(dr("pkiPriceTax"), Double)
        End If

        If Not IsDBNull(dr("pkiStatus")) Then
            blnStatus = CType(dr("pkiStatus"), Boolean)
        End If

        If Not IsDBNull(dr("pkiCreateID")) Then
            intCreateID = CType(dr("pkiCreateID"), Int32)
        End If

        If Not IsDBNull(dr("pkiCreateTS")) Then
            dttCreateTS = CType(dr("pkiCreateTS"), Date)
        End If

        If Not IsDBNull(dr("pkiInactiveID")) Then
            intInactiveID = CType(dr("pkiInactiveID"), Int32)
        End If

        If Not IsDBNull(dr("pkiInactiveTS")) Then
            dttInactiveTS = CType(dr("pkiInactiveTS"), Date)
        End If

        If Not IsDBNull(dr("pkiGeckoArngTypeID")) Then
            intGeckoArngTypeID = CType(dr("pkiGeckoArngTypeID"), Int32)
        End If
    End Sub

    Private Sub AddToErrors(ByVal ErrorMessage As String)
        'Creating an array of errors, you can add as many errors as you want 

        'This function will error add the variable to the error array
        Dim cnt As Int32

        Try
            ' UBound throws on a Nothing array. Setting -1 puts the first message at index 0.
            cnt = UBound(strErrors) 'This should throw an error if the array is empty
        Catch e As Exception
            cnt = -1
        End Try

        ' Grows the array by one and keeps earlier entries. With 3 messages UBound is 2, so the
        ' new one goes to index 3.
        ReDim Preserve strErrors(cnt + 1) 'This dims the strErrors array

        strErrors(cnt + 1) = ErrorMessage 'This set the value within the array
    End Sub

    Private Function AddNew() As Boolean
        'This function is used to insert the object into the database
        'If the object is submitted successfully, the PkiID will be loaded into the object so you can use the object without having to reload it
        Dim sqlCommand As SqlCommand
        Dim sqlConnection As SqlConnection

        'Connect to the database
        sqlConnection = SoldadexGen.ConnectToDatabase

        Dim strSQl As String = BuildInsertSQL()

        'By default the function will return false
        AddNew = False

        Dim intRowsAffected As Integer = 0
        Dim objNewID As Object = Nothing
        ' A failed insert is recorded in Errors and leaves intRowsAffected at 0, so no ID is read
        ' back.
        Try
            sqlCommand = New SqlCommand(strSQl & "; SELECT CAST(SCOPE_IDENTITY() AS INT)", sqlConnection)
            sqlCommand.CommandType = CommandType.Text

            objNewID = sqlCommand.ExecuteScalar
            If Not IsNothing(objNewID) Then intRowsAffected = 1
        Catch e As Exception
            'Error adding to the database
            AddToErrors(e.Message)
        End Try

        If intRowsAffected > 0 Then
            'The record was submitted successfully, now it needs to be retrieved and populated back into the object to confirm all details.
            Try
                ' The new ID is the identity value selected in the same batch as the insert.
                If Not IsDBNull(objNewID) Then
                    ' objNewID is an Object. Assigning it to the Int32 field relies on VB's
                    ' implicit conversion.
                    intPkiID = objNewID 'Only the PkiID needs to be populated back into the object.
                End If

                AddNew = True
            Catch e As Exception
                'Error adding to the database
                AddToErrors(e.Message)
            End Try
        End If

        'Close or dispose all object 
        sqlCommand.Dispose()
        sqlConnection.Close()

        SoldadexGen.Dispose()

        'For good measure, if the PkiID loaded, the object was added successfully
        If PkiID > 0 Then
            AddNew = True
        Else
            AddNew = False
        End If
    End Function

    Private Function BuildInsertSQL() As String
        'This function builds up the insert SQL 
        Dim strFields, strValues As String
        Dim strSQL As String

        ' IsNothing on a value type is always False, so package, item, prices, status and the
        ' integer IDs are always written, zero included.
        If Not IsNothing(intPackageID) Then
            strFields &= ", pkiPackageID "
            strValues &= ", " & intPackageID.ToString & " "
        End If

        If Not IsNothing(intItemID) Then
            strFields &= ", pkiItemID "
            strValues &= ", " & intItemID.ToString & " "
        End If

        If Not IsNothing(dblPriceBase) Then
            strFields &= ", pkiPriceBase "
            ' No parameters are used for this insert. Every value is placed directly in the SQL
            ' text.
            strValues &= ", " & dblPriceBase.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If

        If Not IsNothing(dblPriceTax) Then
            strFields &= ", pkiPriceTax "
            strValues &= ", " & dblPriceTax.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If

        If Not IsNothing(blnStatus) Then
            strFields &= ", pkiStatus "
            ' Boolean.GetHashCode gives 1 for True and 0 for False, matching a bit column.
            strValues &= ", " & blnStatus.GetHashCode & " "
        End If

        If Not IsNothing(intCreateID) Then
            strFields &= ", pkiCreateID "
            strValues &= ", " & intCreateID & " "
        End If

        ' The date is compared to its default value. An unset date leaves the column out, so the
        ' table's own default or NULL applies.
        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            strFields &= ", pkiCreateTS "
            strValues &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' " 'Date field 
        End If

        If Not IsNothing(intInactiveID) Then
            strFields &= ", pkiInactiveID "
            strValues &= ", " & intInactiveID & " "
        End If

        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strFields &= ", pkiInactiveTS "
            strValues &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' " 'Date field 
        End If

        If Not IsNothing(intGeckoArngTypeID) Then
            strFields &= ", pkiGeckoArngTypeID "
            strValues &= ", " & intGeckoArngTypeID.ToString & " "
        End If

        ' Mid from position 3 drops the leading ", ". For example, ", pkiPackageID , pkiItemID "
        ' becomes "pkiPackageID , pkiItemID ".
        strSQL = "INSERT INTO tblPackageItems ( " & Mid(strFields, 3) & ") " & Environment.NewLine & "VALUES ( " & Mid(strValues, 3) & ") "

        Return strSQL
    End Function

    ''' <summary>
    ''' Nothing here is caught: a failing command throws to the caller, and Errors is not touched.
    ''' Returns True when at least one row matched PkiID.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        'This function is used to update the record in the database

        'Connect the database 
        Dim sqlConnection As SqlConnection
        Dim myCommand As SqlCommand

        sqlConnection = SoldadexGen.ConnectToDatabase 'Connect to the database

        Try
            'Build the update SQL
            Dim strSQL As String = BuildUpdateSQL()

            myCommand = New SqlCommand(strSQL, sqlConnection)
            myCommand.CommandType = CommandType.Text
            Dim intRowsaffected As Int32 = myCommand.ExecuteNonQuery

            'If the rows affected are greater than 0 the update was successfull. Only 1 row should ever be updated!
            UpdateRecord = False
            If intRowsaffected > 0 Then
                UpdateRecord = True
            End If
        Finally
            If myCommand IsNot Nothing Then myCommand.Dispose()
            sqlConnection.Close()

            SoldadexGen.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Every field here is a value type, so every IsNothing check passes. The SET list names
    ''' all columns except dates that still hold the default.
    ''' </summary>
    Private Function BuildUpdateSQL() As String
        'This function builds up the update SQL
        Dim strSQL, strFields As String

        'Setting up the fields you want updated 
        strSQL = "UPDATE tblPackageItems " 'Table

        'Build the SET part of the string. You only want to populate what needs to be updated. If the field is not populated in the object it doesn't need to be updated
        strFields = ""

        If Not IsNothing(intPackageID) Then
            ' A comma goes before each field after the first. For example, "pkiPackageID = 4
            ' ,pkiItemID = 9 ".
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkiPackageID = " & intPackageID.ToString & " "
        End If

        If Not IsNothing(intItemID) Then
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkiItemID = " & intItemID.ToString & " "
        End If

        If Not IsNothing(dblPriceBase) Then
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkiPriceBase = " & dblPriceBase.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If

        If Not IsNothing(dblPriceTax) Then
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkiPriceTax = " & dblPriceTax.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If

        If Not IsNothing(blnStatus) Then
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkiStatus = " & blnStatus.GetHashCode & " "
        End If

        If Not IsNothing(intCreateID) Then
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkiCreateID = " & intCreateID & " " 'Number field 
        End If

        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkiCreateTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' " 'Date field 
        End If

        If Not IsNothing(intInactiveID) Then
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkiInactiveID = " & intInactiveID & " " 'Number field 
        End If

        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkiInactiveTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' " 'Date field 
        End If

        If Not IsNothing(intGeckoArngTypeID) Then
            If Trim(strFields) <> "" Then strFields &= "," 'Comma delimited
            strFields &= "pkiGeckoArngTypeID = " & intGeckoArngTypeID.ToString & " "
        End If

        ' Without this check, an empty list would leave no SET clause before WHERE.
        If Trim(strFields) <> "" Then strSQL &= "SET " & strFields & " "

        'Add the ID 
        strSQL &= "WHERE PkiID = " & intPkiID.ToString

        Return strSQL
    End Function

#End Region
End Class
