''' <summary>
''' Maps one row of tblSalesLines to an object. The constructor that takes an ID reads the row and
''' copies each column into a private field, the properties expose those fields, and Save writes
''' them back. Save picks an INSERT when the key is zero or less and an UPDATE otherwise, and builds
''' each as literal SQL text from the current field values. After an insert, the key is read back on
''' the same connection, so later Save calls update that row. Insert failures are kept in an error
''' array read through Errors and ErrorsAll, while update and load failures are thrown to the
''' caller.
''' </summary>
Public Class SoldadexSalesLines

#Region " Class Properties "

    ' Error Handling
    Private SoldadexGen As ElrotraGeneral
    ''' <summary>
    ''' Grows by one slot per message in AddToErrors and stays Nothing until the first insert error
    ''' is recorded.
    ''' </summary>
    Private strErrors() As String


    ' Database Fields
    Private intSllID As Integer
    Private intSalesHeaderID As Integer
    Private intLineNumber As Integer
    Private intItemID As Integer
    Private dttStartDate As Date
    Private dblPriceBase As Double
    Private dblPriceTax As Double
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date


    ''' <summary>
    ''' Key of the row. Zero or less means the row is not stored yet, which makes Save insert. It is
    ''' only set by loading or by a successful insert.
    ''' </summary>
    Public ReadOnly Property SllID() As Integer
        Get
            Return intSllID
        End Get
    End Property

    Public Property SalesHeaderID() As Integer
        Get
            Return intSalesHeaderID
        End Get
        Set(ByVal Value As Integer)
            intSalesHeaderID = Value
        End Set
    End Property
    Public Property LineNumber() As Integer
        Get
            Return intLineNumber
        End Get
        Set(ByVal Value As Integer)
            intLineNumber = Value
        End Set
    End Property
    Public Property ItemID() As Integer
        Get
            Return intItemID
        End Get
        Set(ByVal Value As Integer)
            intItemID = Value
        End Set
    End Property
    Public Property StartDate() As Date
        Get
            Return dttStartDate
        End Get
        Set(ByVal Value As Date)
            dttStartDate = Value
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
    ''' <summary>
    ''' Defaults to True for a new object and is written to the table as 1 or 0.
    ''' </summary>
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

    ''' <summary>
    ''' Returns the raw array, so callers get Nothing rather than an empty array when no error was
    ''' recorded.
    ''' </summary>
    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property
    ''' <summary>
    ''' Appends a newline after every stored message, so messages "a" and "b" give "a", newline,
    ''' "b", newline. Returns an empty string when nothing was recorded.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strError As String = ""
            Dim objError As String
            If Errors IsNot Nothing Then
                For Each objError In Errors
                    strError = strError & objError & System.Environment.NewLine
                Next
            End If
            Return strError
        End Get
    End Property


#End Region

#Region " Class Methods "
    Public Sub New()
        SoldadexGen = New ElrotraGeneral
        InitialiseObject()
    End Sub
    ''' <summary>
    ''' InitialiseObject must run before the key is assigned, because it resets intSllID to 0. If no
    ''' row is found the key is set back to 0, so a later Save inserts instead of updating.
    ''' </summary>
    Public Sub New(ByVal SalesLineID As Integer)
        SoldadexGen = New ElrotraGeneral
        InitialiseObject()
        intSllID = SalesLineID
        LoadBySalesLineID()
    End Sub
    ''' <summary>
    ''' The choice rests only on intSllID: a new object or a failed load inserts, and a loaded or
    ''' already inserted object updates.
    ''' </summary>
    Public Function Save() As Boolean
        If intSllID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If
    End Function
    ''' <summary>
    ''' These defaults remain for any column that is NULL when loading. Dates use Nothing, i.e.
    ''' DateTime.MinValue, which the insert leaves out and the update writes as NULL.
    ''' </summary>
    Private Sub InitialiseObject()
        intSllID = 0
        intSalesHeaderID = 0
        intLineNumber = 0
        intItemID = 0
        dttStartDate = Nothing
        dblPriceBase = 0
        dblPriceTax = 0
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing
    End Sub
#Region " Load Data "
    Private Sub LoadBySalesLineID()
        Dim Conn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase
        Dim Cmd As SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader

        ' Without an open connection nothing is read, and the requested key stays set alongside
        ' the default field values.
        If Conn.State <> ConnectionState.Open Then Exit Sub

        Const SQL_SELECT = "SELECT * FROM tblSalesLines (NOLOCK) WHERE sllID = "
        Dim strSQL As String = SQL_SELECT & intSllID.ToString

        ' There is no Catch here, so a failed query reaches the constructor's caller, while the
        ' Finally still closes the reader, command and connection.
        Try
            Cmd = New SqlClient.SqlCommand(strSQL, Conn)
            dr = Cmd.ExecuteReader
            ' Only the first row returned is copied into the object.
            If dr.HasRows Then
                dr.Read()
                PopulateObjectFromRecord(dr)
            Else
                ' No Data Found
                intSllID = 0
            End If
        Finally
            If dr IsNot Nothing Then dr.Close()
            If Cmd IsNot Nothing Then Cmd.Dispose()
            Conn.Close()
            Conn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Columns are read by name, so a renamed column fails here. A NULL leaves the field at its
    ''' InitialiseObject default; for example, a NULL sllStatus keeps Status True.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlClient.SqlDataReader)
        'Send All the Fields into their corresponding properties
        If Not IsDBNull(dr("sllID")) Then
            intSllID = CInt(dr("sllID"))
        End If
        If Not IsDBNull(dr("sllSalesHeaderID")) Then
            intSalesHeaderID = CInt(dr("sllSalesHeaderID"))
        End If
        If Not IsDBNull(dr("sllLineNumber")) Then
            intLineNumber = CInt(dr("sllLineNumber"))
        End If
        If Not IsDBNull(dr("sllItemID")) Then
            intItemID = CInt(dr("sllItemID"))
        End If
        If Not IsDBNull(dr("sllStartDate")) Then
            dttStartDate = CDate(dr("sllStartDate"))
        End If
        If Not IsDBNull(dr("sllPriceBase")) Then
            dblPriceBase = CDbl(dr("sllPriceBase"))
        End If
        If Not IsDBNull(dr("sllPriceTax")) Then
            dblPriceTax = CDbl(dr("sllPriceTax"))
        End If
        If Not IsDBNull(dr("sllStatus")) Then
            blnStatus = CBool(dr("sllStatus"))
        End If
        If Not IsDBNull(dr("sllCreateID")) Then
            intCreateID = CInt(dr("sllCreateID"))
        End If
        If Not IsDBNull(dr("sllCreateTS")) Then
            dttCreateTS = CDate(dr("sllCreateTS"))
        End If
        If Not IsDBNull(dr("sllInactiveID")) Then
            intInactiveID = CInt(dr("sllInactiveID"))
        End If
        If Not IsDBNull(dr("sllInactiveTS")) Then
            dttInactiveTS = CDate(dr("sllInactiveTS"))
        End If

    End Sub
#End Region

#Region "error handling"

    ''' <summary>
    ''' UBound throws while strErrors is still Nothing, and the catch maps that to -1 so the first
    ''' message lands at index 0. With two stored messages UBound is 1, the array is resized to
    ''' three slots and the new message goes at index 2.
    ''' </summary>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim intErrorCount As Integer
        Try
            intErrorCount = UBound(strErrors)
        Catch ex As Exception
            intErrorCount = -1
        End Try
        ReDim Preserve strErrors(intErrorCount + 1)
        strErrors(intErrorCount + 1) = ErrorMessage
    End Sub

#End Region

#Region " Add New "
    ''' <summary>
    ''' Errors from either statement are recorded through AddToErrors rather than thrown. The result
    ''' depends only on whether intSllID became positive, not on the AddNew flags set along the way.
    ''' </summary>
    Private Function AddNew() As Boolean
        Dim Conn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase
        Dim Cmd As SqlClient.SqlCommand

        ' The SQL is built once from the field values as they stand when Save is called.
        Dim strSQL As String = BuildInsertSQL()
        Dim NewKey As Integer = 0
        Dim intRowsAffected As Integer = 0
        AddNew = False
        ' add new record into table
        Try
            Cmd = New SqlClient.SqlCommand(strSQL, Conn)
            Cmd.CommandType = CommandType.Text
            intRowsAffected = Cmd.ExecuteNonQuery
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try

        'Get the NewKey
        If intRowsAffected > 0 Then
            ' get new key from table
            Try
                ' The new key is read back as the identity made by the insert above on this connection.
                strSQL = "SELECT CAST(@@IDENTITY AS int)"
                Cmd = New SqlClient.SqlCommand(strSQL, Conn)
                Dim dr As SqlClient.SqlDataReader = Cmd.ExecuteReader
                ' If the read-back yields no row, intSllID stays 0 and the method returns False
                ' even though the insert ran.
                If dr.Read Then
                    intSllID = CInt(dr(0))
                End If
                AddNew = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If
        Cmd.Dispose()
        Conn.Close()
        SoldadexGen.Dispose()
        If intSllID > 0 Then
            Return True
        Else
            Return False
        End If

    End Function
    Private Function BuildInsertSQL() As String
        Dim strFields As String
        Dim strValues As String
        Dim strInsert As String


        If Not IsNothing(intSalesHeaderID) Then
            strFields = strFields & ", sllSalesHeaderID "
            strValues = strValues & ", " & intSalesHeaderID.ToString & " "
        End If
        If Not IsNothing(intLineNumber) Then
            strFields = strFields & ", sllLineNumber "
            strValues = strValues & ", " & intLineNumber.ToString & " "
        End If
        If Not IsNothing(intItemID) Then
            strFields = strFields & ", sllItemID "
            strValues = strValues & ", " & intItemID.ToString & " "
        End If
        ' A date equal to Nothing (DateTime.MinValue) is left out of both lists, so this statement
        ' supplies no value for that column.
        If Not IsNothing(dttStartDate) And Not dttStartDate = Nothing Then
            strFields = strFields & ", sllStartDate "
            strValues = strValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttStartDate, True, False) & "' "
        End If
        If Not IsNothing(dblPriceBase) Then
            strFields = strFields & ", sllPriceBase "
            ' InvariantCulture keeps a dot as the decimal separator, so 12.5 is written as "12.5".
            ' A culture that writes "12,5" would add a stray value to the comma-separated list.
            strValues = strValues & ", " & dblPriceBase.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If
        If Not IsNothing(dblPriceTax) Then
            strFields = strFields & ", sllPriceTax "
            strValues = strValues & ", " & dblPriceTax.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If
        If Not IsNothing(blnStatus) Then
            strFields = strFields & ", sllStatus "
            ' Boolean.GetHashCode gives 1 for True and 0 for False, and that number is the literal
            ' written to sllStatus.
            strValues = strValues & ", " & blnStatus.GetHashCode & " "
        End If
        If Not IsNothing(intCreateID) Then
            strFields = strFields & ", sllCreateID "
            strValues = strValues & ", " & intCreateID & " "
        End If
        If Not IsNothing(dttCreateTS) And Not dttCreateTS = Nothing Then
            strFields = strFields & ", sllCreateTS "
            strValues = strValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If Not IsNothing(intInactiveID) Then
            strFields = strFields & ", sllInactiveID "
            strValues = strValues & ", " & intInactiveID & " "
        End If
        If Not IsNothing(dttInactiveTS) And Not dttInactiveTS = Nothing Then
            strFields = strFields & ", sllInactiveTS "
            strValues = strValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If
        strInsert = "INSERT INTO tblSalesLines ( " & Mid(strFields, 3) & ") " & _
             System.Environment.NewLine & _
            "VALUES ( " & Mid(strValues, 3) & ") "
        Return strInsert
    End Function
#End Region

#Region " Update Record "
    ''' <summary>
    ''' Returns True only when the WHERE clause matched at least one row, so a key with no row gives
    ''' False. Exceptions are not caught and reach the caller of Save after the Finally cleans up.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        Dim Conn As SqlClient.SqlConnection = SoldadexGen.ConnectToDatabase
        Dim Cmd As SqlClient.SqlCommand

        Dim strSQL As String = BuildUpdateSQL()
        Try
            Cmd = New SqlClient.SqlCommand(strSQL, Conn)
            Cmd.CommandType = CommandType.Text
            Dim intRowsAffected As Integer = Cmd.ExecuteNonQuery
            UpdateRecord = False
            If intRowsAffected > 0 Then
                UpdateRecord = True
            End If
        Finally
            If Cmd IsNot Nothing Then Cmd.Dispose()
            Conn.Close()
            SoldadexGen.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' A comma goes before each assignment except the first, decided by whether strSet is still
    ''' blank. Because IsNothing is always False for these value-type fields, every column is
    ''' assigned each time, so the statement overwrites the whole row while sllID itself is never
    ''' changed.
    ''' </summary>
    Private Function BuildUpdateSQL() As String
        Dim strSet As String
        Dim strUpdate As String = "UPDATE tblSalesLines "
        strSet = ""
        If Not IsNothing(intSalesHeaderID) Then
            If Not Trim(strSet) = "" Then strSet = strSet & ","
            strSet = strSet & "sllSalesHeaderID = " & intSalesHeaderID.ToString & " "
        End If
        If Not IsNothing(intLineNumber) Then
            If Not Trim(strSet) = "" Then strSet = strSet & ","
            strSet = strSet & "sllLineNumber = " & intLineNumber.ToString & " "
        End If
        If Not IsNothing(intItemID) Then
            If Not Trim(strSet) = "" Then strSet = strSet & ","
            strSet = strSet & "sllItemID = " & intItemID.ToString & " "
        End If
        ' Unlike the insert, every date column is always set here; dates still at
        ' DateTime.MinValue are written as NULL.
        If Not IsNothing(dttStartDate) Then
            If Not Trim(strSet) = "" Then strSet = strSet & ","
            strSet = strSet & "sllStartDate = " & If(dttStartDate = Nothing, "NULL ", "'" & SoldadexGen.ConvertDateToSQLServerFormat(dttStartDate, True, False) & "' ")
        End If
        If Not IsNothing(dblPriceBase) Then
            If Not Trim(strSet) = "" Then strSet = strSet & ","
            strSet = strSet & "sllPriceBase = " & dblPriceBase.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If
        If Not IsNothing(dblPriceTax) Then
            If Not Trim(strSet) = "" Then strSet = strSet & ","
            strSet = strSet & "sllPriceTax = " & dblPriceTax.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If
        If Not IsNothing(blnStatus) Then
            If Not Trim(strSet) = "" Then strSet = strSet & ","
            strSet = strSet & "sllStatus = " & blnStatus.GetHashCode & " "
        End If
        If Not IsNothing(intCreateID) Then
            If Not Trim(strSet) = "" Then strSet = strSet & ","
            strSet = strSet & "sllCreateID = " & intCreateID & " "
        End If
        If Not IsNothing(dttCreateTS) Then
            If Not Trim(strSet) = "" Then strSet = strSet & ","
            strSet = strSet & "sllCreateTS = " & If(dttCreateTS = Nothing, "NULL ", "'" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' ")
        End If
        If Not IsNothing(intInactiveID) Then
            If Not Trim(strSet) = "" Then strSet = strSet & ","
            strSet = strSet & "sllInactiveID = " & intInactiveID & " "
        End If
        If Not IsNothing(dttInactiveTS) Then
            If Not Trim(strSet) = "" Then strSet = strSet & ","
            strSet = strSet & "sllInactiveTS = " & If(dttInactiveTS = Nothing, "NULL ", "'" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' ")
        End If
        If Not Trim(strSet) = "" Then
            strUpdate = strUpdate & "SET " & strSet & " "
        End If
        ' The key comes from intSllID, which Save only sends here when it is above 0.
        strUpdate = strUpdate & "WHERE sllID = " & intSllID.ToString
        Return strUpdate
    End Function
#End Region
#End Region
End Class
