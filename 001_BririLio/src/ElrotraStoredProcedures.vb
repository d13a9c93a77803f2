' Wraps database stored procedures and a few queries behind methods that return a success flag and
' pass results back through ByRef arguments. Each method creates its own ElrotraGeneral helper and
' gets either a connection from ConnectToDatabase or a DataTable from GetDataTable. It then runs
' one command, copies output parameters or rows to the caller, and disposes the command and
' connection. Failures are handled in one of three ways, depending on the method: appended to the
' shared mstrErrors array through AddToErrors and read later from ErrorsAll, shown in a message
' box with a -1 result, or left to reach the caller as an exception. Messages build up across
' calls on the same instance because nothing in the class clears the array.
Option Explicit On
Option Strict Off

Imports System.Data.SqlClient

Public Class ElrotraStoredProcedures
    ' *****************************************************************************************
    ' This class is to provide access to the sprocs
    ' So that the client programs don't need to have details about the structure of the database
    ' But, the sprocs in the database would need to return a table or at least a table structure
    ' to then get stored in the client program's own table
    '
    ' This whole class is a work in progress
    ' *****************************************************************************************
    Dim SoldadexGen As ElrotraGeneral
    ''' <summary>
    ''' Messages collected by AddToErrors. The array stays Nothing until the first error is
    ''' recorded, then grows by one slot per message.
    ''' </summary>
    Private mstrErrors() As String

    ''' <summary>
    ''' Joins every stored message, each followed by a newline, so errors "A" and "B" give "A" &amp;
    ''' NewLine &amp; "B" &amp; NewLine. With nothing recorded it returns a string with no text.
    ''' </summary>
    ReadOnly Property ErrorsAll As String
        Get
            Dim strErrors As String

            strErrors = ""
            ' mstrErrors is Nothing until AddToErrors has run once, and the loop is skipped in
            ' that case.
            If Not IsNothing(mstrErrors) Then
                For Each s As String In mstrErrors
                    strErrors = strErrors & s & Environment.NewLine
                Next
            End If

            Return strErrors
        End Get
    End Property

    '**************************************************************************************
    Public Function ExecuteStoredProc(ByVal SQL As String, ByRef dt As DataTable) As Boolean
        ' *****************************************************************************************
        Dim blnOk As Boolean
        Dim agen As ElrotraGeneral
        Dim conPipe As SqlClient.SqlConnection
        Dim dsData As DataSet
        Dim cmd As SqlCommand
        Dim da As SqlDataAdapter

        ' Runs any SQL text, not only a procedure call, and hands back the first result table
        ' through dt. Returns False and sets dt to Nothing when the connection is not open.
        ' Exceptions from Fill are not caught here; they reach the caller after the Finally block
        ' runs.
        blnOk = True
        agen = New ElrotraGeneral
        conPipe = agen.ConnectToDatabase
        Try
        If conPipe.State = ConnectionState.Open Then

            cmd = New SqlCommand(SQL, conPipe)
            da = New SqlDataAdapter
            da.SelectCommand = cmd

            dsData = New DataSet
            ' Invariant culture keeps the DataSet's sorting and string comparisons independent of
            ' the machine's regional settings.
            dsData.Locale = System.Globalization.CultureInfo.InvariantCulture
            da.Fill(dsData)
            ' Only the first result set is returned, so any further result sets from the SQL are
            ' dropped. When the SQL produces no result set, Tables.Item(0) throws.
            dt = dsData.Tables.Item(0)
        Else
            blnOk = False
            dt = Nothing
        End If
        Finally
            If da IsNot Nothing Then da.Dispose()
            If cmd IsNot Nothing Then cmd.Dispose()
            ' Disposing the connection closes it. The DataTable is disconnected data, so dt stays
            ' usable after the call returns.
            conPipe.Dispose()
        End Try
        Return blnOk
    End Function

    '**************************************************************************************
    Public Function AccountSaleGetValidForEnrollment(ByVal ContactID As Integer, ByRef SalesHeaderID As Integer, ByRef SalesLineID As Integer) As Boolean
        ' *****************************************************************************************
        'Checks an AccountSale is ok to do enrollment, if yes, returns ValidSalesHeaderID
        'Sales currently means payments received and option is not used

        Dim cmdAccSale As SqlCommand
        Dim conAccSale As SqlClient.SqlConnection
        Dim drAccSale As SqlDataReader
        Dim intStudentContactID As Integer
        Dim intNextClassDue As Integer

        Dim blnSaleOK As Boolean 'Does the student have a current/recent (3 mths) valid access to any class
        Dim intCheckSalesHeaderID As Integer

        intStudentContactID = 0
        intNextClassDue = 0

        SoldadexGen = New ElrotraGeneral
        conAccSale = SoldadexGen.ConnectToDatabase()
        Try
        ' The procedure is called through an EXEC text command with @ContactID bound as a
        ' parameter, so the number is not spliced into the SQL text.
        cmdAccSale = New SqlCommand("Exec spAccountSaleGetValidForEnrollment @ContactID", conAccSale)
        cmdAccSale.Parameters.Add(New SqlParameter("@ContactID", ContactID))
        cmdAccSale.CommandType = CommandType.Text
        drAccSale = cmdAccSale.ExecuteReader()
        ' Only the first row is read. When the procedure returns no row, SalesHeaderID and
        ' SalesLineID keep the values the caller passed in.
        If drAccSale.Read Then
            ' Option Strict Off lets these column values convert implicitly to Integer. A DBNull
            ' in either column would throw an InvalidCastException here.
            SalesHeaderID = drAccSale.Item("ValidSalesHeaderID")
            SalesLineID = drAccSale.Item("ValidSalesLineID")
        End If
        Finally
            If drAccSale IsNot Nothing Then drAccSale.Dispose()
            If cmdAccSale IsNot Nothing Then cmdAccSale.Dispose()
            conAccSale.Dispose()
        End Try
        ' Success means a positive header ID. A row with ValidSalesHeaderID 57 gives True, and 0
        ' gives False.
        If SalesHeaderID > 0 Then Return True Else Return False
    End Function

    '**************************************************************************************
    Public Function BusinessGetName(ByVal BusinessID As Integer, ByRef BusinessName As String, Optional ByVal LongName As Boolean = True) As Boolean
        ' *****************************************************************************************
        'Returns the long or short name of a business
        '
        Dim dr As DataRow
        Dim dtData As DataTable
        Dim strSQL As String
        Dim blnOk As Boolean
        Dim agen As ElrotraGeneral

        blnOk = True
        ' Cleared first so the caller gets an empty name when the query fails or does not find
        ' exactly one row.
        BusinessName = ""
        agen = New ElrotraGeneral
        ' BusinessID is an Integer, so the concatenated text holds only digits. For example, 12
        ' gives "SELECT * FROM tblBusinessMaster WHERE busID = 12; ".
        strSQL = "SELECT * FROM tblBusinessMaster WHERE busID = " & BusinessID.ToString & "; "
        blnOk = agen.GetDataTable(strSQL, dtData)
        If blnOk = False Then
            ' The helper's error text is copied into this object's list, so callers read it from
            ' this class's ErrorsAll.
            AddToErrors(agen.ErrorsAll)
        Else
            ' Exactly one row is required. Zero or several rows leave BusinessName empty and still
            ' return True.
            If dtData.Rows.Count = 1 Then
                dr = dtData.Rows(0)
                If LongName = True Then
                    BusinessName = dr("busFullName")
                Else
                    BusinessName = dr("busShortName")
                End If
            End If
        End If
        agen.Dispose()
        agen = Nothing
        Return blnOk
    End Function

    '**************************************************************************************
    Public Function BusinessGetList(ByRef Businesses As DataTable) As Boolean
        ' *****************************************************************************************
        ' Returns a business list used with a combobox for picking a business
        '
        Dim strSQL As String
        Dim agen As ElrotraGeneral
        Dim blnOk As Boolean

        blnOk = True
        agen = New ElrotraGeneral
        ' The procedure takes no arguments. Its result goes straight into the caller's Businesses
        ' table, so the columns are whatever the procedure returns.
        strSQL = "EXEC BusinessGetList "
        blnOk = agen.GetDataTable(strSQL, Businesses)
        If blnOk = False Then
            AddToErrors(agen.ErrorsAll())
        End If
        agen = Nothing
        Return blnOk
    End Function

    '**************************************************************************************
    Public Function ClassesToGoForGrading(ByVal ContactID As Integer, ByVal StyleID As Integer, ByRef ClassesToGo As Integer) As Boolean
        ' *****************************************************************************************
        'Returns number of classes to go for the contactID for the styleid
        'gets set >= 0 or to -1 on an error

        Dim acon As SqlConnection
        Dim cmd As SqlCommand

        SoldadexGen = New ElrotraGeneral
        acon = SoldadexGen.ConnectToDatabase()
        cmd = New SqlCommand
        ' Run as a stored procedure so parameters are matched by name and the @ClassesToGo output
        ' can be read back after execution.
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = acon
        cmd.CommandText = "ClassesToGoForGrading"
        cmd.Parameters.Add(New SqlParameter("@ContactID", ContactID))
        cmd.Parameters.Add(New SqlParameter("@StyleID", StyleID))
        Dim p As SqlParameter
        p = New SqlParameter("@ClassesToGo", SqlDbType.Int)
        p.Direction = ParameterDirection.Output
        cmd.Parameters.Add(p)
        Try
            Dim i As Integer = cmd.ExecuteNonQuery()
            ' Output parameters are filled only after ExecuteNonQuery completes. A NULL output
            ' cannot convert to Integer, so it lands in the Catch.
            ClassesToGo = cmd.Parameters("@ClassesToGo").Value

        Catch ex As Exception
            ' This error is shown to the user rather than recorded by AddToErrors, and -1 marks
            ' the failure.
            MessageBox.Show(ex.Message, "Error doing [EXEC ClassesToGoForGrading] ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ClassesToGo = -1
        End Try
        cmd.Dispose()
        acon.Dispose()
        ' Returns True only for a positive count. A result of 0 sets ClassesToGo to 0 but returns
        ' False, and so does the -1 error value.
        If ClassesToGo > 0 Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Creates a user and a business in one BusinessAccountCreate call. It passes eleven text
    ''' values as inputs and reads the new user and business IDs from two output parameters.
    ''' </summary>
    Public Function CreateAccount(ByVal UserName As String, ByVal UserPW As String, ByVal BusinessNameFull As String,
                                  ByVal BusinessNameShort As String, ByVal BusinessLogo As String, _
                                  ByVal BusinessAddress As String, ByVal BusinessPhone As String, _
                                  ByVal BusinessWebsite As String, ByVal BusinessEmail As String, _
                                  ByVal BusinessABN As String, ByVal BusinessSource As String, _
                                  ByRef ElrotraUserID As Integer, ByRef ElrotraBusinessID As Integer) As Boolean
        ' *****************************************************************************************
        'Create a new business/user
        '
        Dim blnOk As Boolean
        blnOk = True

        SoldadexGen = New ElrotraGeneral
        Dim acon As SqlConnection
        Dim cmd As SqlCommand
        Dim p As SqlParameter

        acon = SoldadexGen.ConnectToDatabase()
        cmd = New SqlCommand
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = acon
        cmd.CommandText = "BusinessAccountCreate"

        cmd.Parameters.Add(New SqlParameter("@UserName", UserName))
        cmd.Parameters.Add(New SqlParameter("@UserPW", UserPW))
        cmd.Parameters.Add(New SqlParameter("@BusinessNameFull", BusinessNameFull))
        cmd.Parameters.Add(New SqlParameter("@BusinessNameShort", BusinessNameShort))
        cmd.Parameters.Add(New SqlParameter("@BusinessLogo", BusinessLogo))
        cmd.Parameters.Add(New SqlParameter("@BusinessAddress", BusinessAddress))
        cmd.Parameters.Add(New SqlParameter("@BusinessPhone", BusinessPhone))
        cmd.Parameters.Add(New SqlParameter("@BusinessWebsite", BusinessWebsite))
        cmd.Parameters.Add(New SqlParameter("@BusinessEmail", BusinessEmail))
        cmd.Parameters.Add(New SqlParameter("@BusinessABN", BusinessABN))
        cmd.Parameters.Add(New SqlParameter("@BusinessSource", BusinessSource))

        ' The procedure names this output @UserID, and its value is copied into ElrotraUserID.
        p = New SqlParameter("@UserID", SqlDbType.Int)
        p.Direction = ParameterDirection.Output
        cmd.Parameters.Add(p)

        p = New SqlParameter("@ElrotraBusinessID", SqlDbType.Int)
        p.Direction = ParameterDirection.Output
        cmd.Parameters.Add(p)

        Try
            Dim i As Integer = cmd.ExecuteNonQuery()
            ' On a NULL output the caller's ElrotraUserID and ElrotraBusinessID are left
            ' unchanged. True is still returned when the procedure ran without error.
            If Not IsDBNull(cmd.Parameters("@UserID").Value) Then ElrotraUserID = cmd.Parameters("@UserID").Value
            If Not IsDBNull(cmd.Parameters("@ElrotraBusinessID").Value) Then ElrotraBusinessID = cmd.Parameters("@ElrotraBusinessID").Value
        Catch ex As Exception
            ' The exception text is stored for ErrorsAll, and the caller sees False.
            AddToErrors("Error doing [EXEC BusinessAccountCreate] " & Environment.NewLine & ex.Message)
            blnOk = False
        End Try
        cmd.Dispose()
        acon.Dispose()

        Return blnOk
    End Function

    '**************************************************************************************
    Public Function EnrollmentCheckValidSale(ByVal BusinessID As Integer, ByVal ClassID As Integer, ByVal ContactID As Integer, ByRef SaleOk As Boolean, ByRef ValidSalesHeaderID As Integer, ByRef ValidSalesLineID As Integer, ByRef GeckoArngID As Integer, ByRef ReasonNo As String) As Boolean
        ' *****************************************************************************************
        'Checks if the customer has a sale to be enrolled in the class
        Dim blnOk As Boolean
        blnOk = True

        SoldadexGen = New ElrotraGeneral
        Dim acon As SqlConnection
        Dim cmd As SqlCommand
        Dim p As SqlParameter

        acon = SoldadexGen.ConnectToDatabase()
        cmd = New SqlCommand
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = acon
        cmd.CommandText = "EnrollmentCheckValidSale"

        cmd.Parameters.Add(New SqlParameter("@BusinessID", BusinessID))
        cmd.Parameters.Add(New SqlParameter("@ClassID", ClassID))
        cmd.Parameters.Add(New SqlParameter("@ContactID", ContactID))

        ' SqlDbType.Bit maps to a .NET Boolean, so the value can be assigned directly to SaleOk.
        p = New SqlParameter("@SaleOk", SqlDbType.Bit)
        p.Direction = ParameterDirection.Output
        cmd.Parameters.Add(p)

        p = New SqlParameter("@ValidSalesHeaderID", SqlDbType.Int)
        p.Direction = ParameterDirection.Output
        cmd.Parameters.Add(p)

        p = New SqlParameter("@ValidSalesLineID", SqlDbType.Int)
        p.Direction = ParameterDirection.Output
        cmd.Parameters.Add(p)

        p = New SqlParameter("@GeckoArngID", SqlDbType.Int)
        p.Direction = ParameterDirection.Output
        cmd.Parameters.Add(p)

        ' A VarChar output parameter needs a size. Here the reason text is capped at 200
        ' characters.
        p = New SqlParameter("@ReasonNo", SqlDbType.VarChar, 200)
        p.Direction = ParameterDirection.Output
        cmd.Parameters.Add(p)


        Try
            Dim i As Integer = cmd.ExecuteNonQuery()

            ' SaleOk is the only output forced to a value when the procedure leaves it NULL. The
            ' other four outputs keep the caller's incoming values, so callers should initialise
            ' them before the call.
            If Not IsDBNull(cmd.Parameters("@SaleOk").Value) Then
                SaleOk = cmd.Parameters("@SaleOk").Value
            Else
                SaleOk = False
            End If

            If Not IsDBNull(cmd.Parameters("@ValidSalesHeaderID").Value) Then ValidSalesHeaderID = cmd.Parameters("@ValidSalesHeaderID").Value
            If Not IsDBNull(cmd.Parameters("@ValidSalesLineID").Value) Then ValidSalesLineID = cmd.Parameters("@ValidSalesLineID").Value
            If Not IsDBNull(cmd.Parameters("@GeckoArngID").Value) Then GeckoArngID = cmd.Parameters("@GeckoArngID").Value
            If Not IsDBNull(cmd.Parameters("@ReasonNo").Value) Then ReasonNo = cmd.Parameters("@ReasonNo").Value

        Catch ex As Exception
            AddToErrors("Error doing [EXEC EnrollmentCheckValidSale] " & Environment.NewLine & ex.Message)
            ' SaleOk is cleared on failure too, so a caller that tests only SaleOk still sees no
            ' valid sale.
            SaleOk = False
            blnOk = False
        End Try
        cmd.Dispose()
        acon.Dispose()

        Return blnOk
    End Function

#Region "Insert Stored Procedures"
    '**************************************************************************************
    Public Function GeneralLookupInsert(ByVal BusinessID As Integer, ByVal Code As String, ByVal Value As String, ByVal CreateID As Integer, Optional ByRef Index As Integer = 0) As Boolean
        ' *****************************************************************************************
        Dim cmdClass As SqlCommand
        Dim conClass As SqlClient.SqlConnection
        Dim ptrClass As SqlParameter
        Dim intStudentContactID As Integer
        Dim intNextClassDue As Integer

        intStudentContactID = 0
        intNextClassDue = 0

        SoldadexGen = New ElrotraGeneral
        conClass = SoldadexGen.ConnectToDatabase()
        cmdClass = New SqlCommand
        cmdClass.CommandType = CommandType.StoredProcedure
        cmdClass.Connection = conClass
        cmdClass.CommandText = "GeneralLookupInsert"

        cmdClass.Parameters.Add(New SqlParameter("@BusinessID", BusinessID))
        cmdClass.Parameters.Add(New SqlParameter("@Code", Code))
        cmdClass.Parameters.Add(New SqlParameter("@Value", Value))
        cmdClass.Parameters.Add(New SqlParameter("@CreateID", CreateID))

        ' @Index is the procedure's single output, and it is copied into the optional ByRef Index
        ' argument.
        ptrClass = New SqlParameter("@Index", SqlDbType.Int)
        ptrClass.Direction = ParameterDirection.Output
        cmdClass.Parameters.Add(ptrClass)

        Try
            Dim i As Integer = cmdClass.ExecuteNonQuery()
            ' A NULL output cannot convert to Integer, so it goes to the Catch, which shows a
            ' message and sets Index to -1.
            Index = cmdClass.Parameters("@Index").Value

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error doing [EXEC GeneralLookupInsert] ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Index = -1
        End Try
        cmdClass.Dispose()
        conClass.Dispose()
        ' Success needs a positive Index, so an output of 0 returns False, the same as the -1
        ' error value.
        If Index > 0 Then Return True Else Return False
    End Function

    '**************************************************************************************
    Public Function PaymentInsert(ByRef PaymentID As Integer, ByVal BusinessID As Integer, _
                                  ByVal SalesHeaderID As Integer, ByVal MethodID As Integer, _
                                  ByVal PaymentDate As Date, ByVal Amount As Decimal, _
                                  ByVal Identifier As String, ByVal CreateID As Integer, _
                                  ByVal GeckoArrangementID As Integer, ByVal GeckoPaymentID As Integer, _
                                  Optional ByVal BatchID As Integer = -1) As Boolean
        ' *****************************************************************************************
        'Inserts a new Payment record
        'Optionally can have a batch (in tblbatch) to associate the record with

        Dim blnOk As Boolean
        blnOk = True

        SoldadexGen = New ElrotraGeneral
        Dim acon As SqlConnection
        Dim cmd As SqlCommand
        Dim p As SqlParameter


        acon = SoldadexGen.ConnectToDatabase()
        cmd = New SqlCommand
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = acon
        cmd.CommandText = "PaymentInsert"

        cmd.Parameters.Add(New SqlParameter("@BusinessID", BusinessID))
        cmd.Parameters.Add(New SqlParameter("@SalesHeaderID", SalesHeaderID))
        cmd.Parameters.Add(New SqlParameter("@MethodID", MethodID))
        cmd.Parameters.Add(New SqlParameter("@Date", PaymentDate))
        cmd.Parameters.Add(New SqlParameter("@Amount", Amount))
        cmd.Parameters.Add(New SqlParameter("@Identifier", Identifier))
        cmd.Parameters.Add(New SqlParameter("@CreateID", CreateID))
        cmd.Parameters.Add(New SqlParameter("@GeckoArrangementID", GeckoArrangementID))
        cmd.Parameters.Add(New SqlParameter("@GeckoPaymentID", GeckoPaymentID))
        ' A negative BatchID, including the default -1, sends NULL so the payment is stored
        ' without a batch. Zero and above pass through unchanged: BatchID 5 gives @BatchID = 5,
        ' and BatchID 0 is sent as 0, not NULL.
        If BatchID >= 0 Then cmd.Parameters.Add(New SqlParameter("@BatchID", BatchID)) Else cmd.Parameters.Add(New SqlParameter("@BatchID", DBNull.Value))

        p = New SqlParameter("@PaymentID", SqlDbType.Int)
        p.Direction = ParameterDirection.Output
        cmd.Parameters.Add(p)

        Try
            Dim i As Integer = cmd.ExecuteNonQuery()
            ' PaymentID is ByRef and is set only when the output is not NULL. Otherwise it keeps
            ' the caller's value.
            If Not IsDBNull(cmd.Parameters("@PaymentID").Value) Then PaymentID = cmd.Parameters("@PaymentID").Value


        Catch ex As Exception
            AddToErrors("Error doing [EXEC PaymentInsert] " & Environment.NewLine & ex.Message)
            blnOk = False
        End Try
        cmd.Dispose()
        acon.Dispose()

        Return blnOk
    End Function

#End Region

#Region "Private Functions"
    '**************************************************************************************
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        'AddToErrors
        '
        'Description: Put this here as a test first, if works here will put in sub in each main class
        ' 
        ' *****************************************************************************************

        Dim intErrorNo As Integer

        intErrorNo = 0
        Try
            ' UBound throws when mstrErrors is Nothing. The Catch turns that into -1, so the first
            ' message lands in slot 0.
            intErrorNo = UBound(mstrErrors)
        Catch ex As Exception
            intErrorNo = -1
        End Try

        ' ReDim Preserve copies the existing messages into an array one slot longer. With slots 0
        ' and 1 filled, UBound is 1 and the new message goes into slot 2.
        ReDim Preserve mstrErrors(intErrorNo + 1)
        mstrErrors(intErrorNo + 1) = ErrorMessage

    End Sub
#End Region

    '**************************************************************************************
    Public Function UserBusinessGetAccess(ByRef Businesses As DataTable, ByVal UserID As Integer) As Boolean
        ' *****************************************************************************************
        ' Returns a business list used with a combobox for picking a business
        '
        Dim strSQL As String
        Dim agen As ElrotraGeneral
        Dim blnOk As Boolean

        blnOk = True
        agen = New ElrotraGeneral
        ' UserID is an Integer, so the appended text is just its digits. For example, 42 gives
        ' "EXEC UserBusinessGetAccess 42", which passes the ID as the procedure's first positional
        ' argument.
        strSQL = "EXEC UserBusinessGetAccess " & UserID.ToString
        blnOk = agen.GetDataTable(strSQL, Businesses)
        If blnOk = False Then
            AddToErrors(agen.ErrorsAll())
        End If
        agen = Nothing
        Return blnOk
    End Function

End Class
