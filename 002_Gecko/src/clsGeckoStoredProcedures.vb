' Runs the application's database calls and reports each outcome as a Boolean. Read methods build
' an EXEC or SELECT string and pass it to GeckoGeneral.GetDataTable, which fills the caller's
' ByRef DataTable. Write methods get a connection from GeckoGeneral.ConnectToDatabase, run a typed
' stored-procedure SqlCommand with ExecuteNonQuery, and copy any output parameter into a ByRef
' argument. On failure a message goes into the shared mstrErrors array through AddToErrors, so
' callers test for False and then read ErrorsAll. Messages pile up across calls on one instance,
' and nothing in this class clears them.
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Public Class clsGeckoStoredProcedures

    ''' <summary>
    ''' Holds the error messages collected by AddToErrors. It stays Nothing until the first failure,
    ''' and ErrorsAll checks for that before joining.
    ''' </summary>
    Private mstrErrors() As String
    ''' <summary>
    ''' Cancels an arrangement through the ArrangementCancel procedure. When UserID is omitted it
    ''' defaults to 0 and is sent to the procedure as that 0, not as NULL. Returns True only when
    ''' the procedure reports at least one affected row.
    ''' </summary>
    Public Function ArrangementCancel(ByVal ArrangementID As Integer, Optional ByVal UserID As Integer = 0) As Boolean
        Dim bReturnValue As Boolean = True
        Dim comm As System.Data.SqlClient.SqlCommand
        Dim param As System.Data.SqlClient.SqlParameter
        Dim connMaster As System.Data.SqlClient.SqlConnection

        ' A fresh GeckoGeneral is created per call to supply the connection; its ErrorsAll is
        ' copied here when connecting fails.
        Dim objGeneral As New GeckoGeneral
        connMaster = New SqlConnection()
        ' If no connection can be made the method exits at once. The function's implicit return
        ' value was never assigned, so the caller gets False, with the helper's messages already
        ' added to this object's errors.
        If objGeneral.ConnectToDatabase(connMaster, "") = False Then
            bReturnValue = False
            Me.AddToErrors(objGeneral.ErrorsAll)
            Exit Function
        End If

        'execute the procedure 
        comm = New SqlCommand()
        comm.Connection = connMaster
        ' With CommandType StoredProcedure, CommandText is the bare procedure name and the
        ' parameters below are bound by name rather than spliced into SQL text.
        comm.CommandType = System.Data.CommandType.StoredProcedure
        comm.CommandText = "ArrangementCancel"

        param = New SqlParameter("@ArrangementID", ArrangementID)
        param.Direction = ParameterDirection.Input
        ' Setting SqlDbType after construction fixes the parameter as a SQL int, whatever type the
        ' constructor inferred from the value.
        param.SqlDbType = SqlDbType.Int
        comm.Parameters.Add(param)

        param = New SqlParameter("@UserID", UserID)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.Int
        comm.Parameters.Add(param)

        Dim RowsAdded As Integer
        Try
            ' ExecuteNonQuery returns the number of rows affected. Zero is treated as failure, and
            ' so is the -1 it gives when the procedure reports no row counts.
            RowsAdded = comm.ExecuteNonQuery()
            If RowsAdded <= 0 Then
                Me.AddToErrors("Stored Procedure - ArrangementCancel - did not alter the database ... please check")
                bReturnValue = False
            End If
        Catch myError As Exception
            Me.AddToErrors(myError.Message)
            bReturnValue = False
        End Try

        'tidy up
        comm = Nothing

        ' Each write method owns its connection for the length of one call, so it closes the
        ' connection here if it is still open.
        If connMaster.State = ConnectionState.Open Then connMaster.Close()
        connMaster = Nothing
        objGeneral = Nothing
        ArrangementCancel = bReturnValue
    End Function

    ''' <summary>
    ''' Fills dt from the ArrangementsByDueDate procedure, which takes no arguments; PaymentsDue
    ''' runs the same procedure.
    ''' </summary>
    Public Function ArrangementsByDueDate(ByRef dt As DataTable) As Boolean
        Dim bReturnValue = True
        Dim ObjGeneral As GeckoGeneral
        ObjGeneral = New GeckoGeneral
        ' On failure GetDataTable's own messages are copied in through its ErrorsAll, so this
        ' object's ErrorsAll shows the underlying cause.
        bReturnValue = ObjGeneral.GetDataTable("exec ArrangementsByDueDate ", dt)
        If bReturnValue = False Then
            'report error 
            Me.AddToErrors(ObjGeneral.ErrorsAll)
        End If
        ObjGeneral = Nothing
        ArrangementsByDueDate = bReturnValue
    End Function

    ''' <summary>
    ''' Lists the arrangements for one account of one business.
    ''' </summary>
    Public Function ArrangementListByAccount(ByRef dt As DataTable, ByVal BusinessID As Integer, ByVal AccountID As Integer, Optional ByVal AllArrangements As Boolean = True) As Boolean
        Dim bReturnValue = True
        Dim ObjGeneral As GeckoGeneral
        ObjGeneral = New GeckoGeneral
        ' The flag goes into the EXEC text as its hash code, which for a Boolean is 1 for True and
        ' 0 for False. So BusinessID 5, AccountID 12 and the default True produce "exec
        ' ArrangementListByAccount 5 , 12 , 1".
        bReturnValue = ObjGeneral.GetDataTable("exec ArrangementListByAccount " & BusinessID.ToString & " , " & AccountID.ToString & " , " & AllArrangements.GetHashCode.ToString, dt)
        If bReturnValue = False Then
            'report error 
            Me.AddToErrors(ObjGeneral.ErrorsAll)
        End If
        ObjGeneral = Nothing
        ArrangementListByAccount = bReturnValue
    End Function

    ''' <summary>
    ''' Fills dt from the ArrangementMaintenance procedure, which takes no arguments.
    ''' </summary>
    Public Function ArrangementMaintenance(ByRef dt As DataTable) As Boolean
        Dim bReturnValue = True
        Dim ObjGeneral As GeckoGeneral
        ObjGeneral = New GeckoGeneral
        bReturnValue = ObjGeneral.GetDataTable("exec ArrangementMaintenance ", dt)
        If bReturnValue = False Then
            'report error 
            Me.AddToErrors(ObjGeneral.ErrorsAll)
        End If
        ObjGeneral = Nothing
        ArrangementMaintenance = bReturnValue
    End Function

    ''' <summary>
    ''' Fills dt from ArrangementSummary with no filter; ArrangementSummaryByID below narrows the
    ''' result to one arrangement.
    ''' </summary>
    Public Function ArrangementSummary(ByRef dt As DataTable) As Boolean
        Dim bReturnValue = True
        Dim ObjGeneral As GeckoGeneral
        ObjGeneral = New GeckoGeneral
        bReturnValue = ObjGeneral.GetDataTable("exec ArrangementSummary", dt)
        If bReturnValue = False Then
            'report error 
            Me.AddToErrors(ObjGeneral.ErrorsAll)
        End If
        ObjGeneral = Nothing
        ArrangementSummary = bReturnValue
    End Function

    Public Function ArrangementSummaryByID(ByRef dt As DataTable, ByVal ArrangementID As Integer) As Boolean
        Dim bReturnValue = True
        Dim ObjGeneral As GeckoGeneral
        ObjGeneral = New GeckoGeneral
        ' The integer ID is appended as text, so ArrangementID 42 yields "exec
        ' ArrangementSummaryByID 42".
        bReturnValue = ObjGeneral.GetDataTable("exec ArrangementSummaryByID " & ArrangementID.ToString, dt)
        If bReturnValue = False Then
            'report error 
            Me.AddToErrors(ObjGeneral.ErrorsAll)
        End If
        ObjGeneral = Nothing
        ArrangementSummaryByID = bReturnValue
    End Function

    ''' <summary>
    ''' Calls the ArrangementUpdateNextPaymentDate procedure for one arrangement. Only the ID is
    ''' sent, so any new date is worked out inside the procedure. Returns False when no row changes.
    ''' </summary>
    Public Function ArrangementUpdateNextPaymentDate(ByVal ArrangementID As Integer) As Boolean
        Dim bReturnValue As Boolean = True
        Dim comm As System.Data.SqlClient.SqlCommand
        Dim param As System.Data.SqlClient.SqlParameter
        Dim connMaster As System.Data.SqlClient.SqlConnection
        Dim objGeneral As New GeckoGeneral
        connMaster = New SqlConnection()
        If objGeneral.ConnectToDatabase(connMaster, "") = False Then
            bReturnValue = False
            Me.AddToErrors(objGeneral.ErrorsAll)
            Exit Function
        End If

        'execute the procedure 
        comm = New SqlCommand()
        comm.Connection = connMaster
        comm.CommandType = System.Data.CommandType.StoredProcedure
        comm.CommandText = "ArrangementUpdateNextPaymentDate"

        param = New SqlParameter("@ArrangementID", ArrangementID)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.Int
        comm.Parameters.Add(param)

        Dim RowsAdded As Integer
        Try
            RowsAdded = comm.ExecuteNonQuery()
            If RowsAdded <= 0 Then
                Me.AddToErrors("Stored Procedure - ArrangementUpdateNextPaymentDate - did not alter the database ... please check")
                bReturnValue = False
            End If
        Catch myError As Exception
            Me.AddToErrors(myError.Message)
            bReturnValue = False
        End Try

        'tidy up
        comm = Nothing
        If connMaster.State = ConnectionState.Open Then connMaster.Close()
        connMaster = Nothing
        objGeneral = Nothing

        'return 
        ArrangementUpdateNextPaymentDate = bReturnValue

    End Function

    ''' <summary>
    ''' Changes the status of the account linked to an arrangement. ToAccountStatus is a
    ''' GeckoGeneral.AccountStatus value, and the procedure receives the enum's underlying integer.
    ''' </summary>
    Public Function AccountStatusChangeFromArrangement(ByVal ArrangementID As Integer, ByVal ToAccountStatus As GeckoGeneral.AccountStatus) As Boolean


        Dim bReturnValue As Boolean = True
        Dim comm As System.Data.SqlClient.SqlCommand
        Dim param As System.Data.SqlClient.SqlParameter
        Dim connMaster As System.Data.SqlClient.SqlConnection

        Dim objGeneral As New GeckoGeneral
        connMaster = New SqlConnection()

        If objGeneral.ConnectToDatabase(connMaster, "") = False Then
            bReturnValue = False
            Me.AddToErrors(objGeneral.ErrorsAll)
            Exit Function
        End If

        'execute the procedure 
        comm = New SqlCommand()
        comm.Connection = connMaster
        comm.CommandType = System.Data.CommandType.StoredProcedure
        ' The procedure name is schema-qualified, so it resolves in that named schema rather than
        ' the connection's default schema.
        comm.CommandText = "[pritaza_admin].AccountStatusChangeFromArrangement"

        param = New SqlParameter("@ArrangementID", ArrangementID)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.Int
        comm.Parameters.Add(param)

        ' The enum value is stored in the parameter, and the Int type set next makes it travel as
        ' its integer value.
        param = New SqlParameter("@ToAccountStatus", ToAccountStatus)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.Int
        comm.Parameters.Add(param)

        Dim RowsAdded As Integer
        Try
            RowsAdded = comm.ExecuteNonQuery()
            ' On success, Exit Try jumps straight to the cleanup after End Try; bReturnValue is
            ' already True from its declaration.
            If RowsAdded > 0 Then
                bReturnValue = True
                Exit Try
            Else
                Me.AddToErrors("Stored Procedure - AccountStatusChangeFromArrangement - did not alter the database ... please check")
                bReturnValue = False
            End If
        Catch myError As Exception
            Me.AddToErrors(myError.Message)
            bReturnValue = False
        End Try

        'tidy up
        comm = Nothing
        If connMaster.State = ConnectionState.Open Then connMaster.Close()
        connMaster = Nothing
        objGeneral = Nothing
        AccountStatusChangeFromArrangement = bReturnValue

    End Function

    ''' <summary>
    ''' Lists bank account types for a business. For example, BusinessID 3 runs "EXEC
    ''' BankAccountTypeListByBusinessID 3".
    ''' </summary>
    Public Function BankAccountTypeGet(ByVal BusinessID As Integer, ByRef dt As DataTable) As Boolean
        Dim bReturnValue As Boolean = True
        Dim objGeneral As New GeckoGeneral
        Dim SQL As String = "EXEC BankAccountTypeListByBusinessID " & BusinessID.ToString
        bReturnValue = objGeneral.GetDataTable(SQL, dt)
        If bReturnValue = False Then
            Me.AddToErrors(objGeneral.ErrorsAll)
        End If
        objGeneral = Nothing
        BankAccountTypeGet = bReturnValue
    End Function

    ''' <summary>
    ''' Creates a business and hands its new ID back through ByRef BusinessID. Unlike the other
    ''' write methods it does not look at the affected-row count; success here means only that
    ''' ExecuteNonQuery did not throw.
    ''' </summary>
    Public Function BusinessCreate(ByVal BusinessNameFull As String, ByVal BusinessNameShort As String, ByVal BusinessEmail As String, ByRef BusinessID As Integer) As Boolean
        Dim bReturnValue As Boolean = True
        Dim connMaster As System.Data.SqlClient.SqlConnection
        Dim comm As System.Data.SqlClient.SqlCommand
        Dim param As System.Data.SqlClient.SqlParameter

        Dim objGeneral As New GeckoGeneral
        connMaster = New SqlConnection()
        If objGeneral.ConnectToDatabase(connMaster, "") = False Then
            bReturnValue = False
            Me.AddToErrors(objGeneral.ErrorsAll)
            Exit Function
        End If

        comm = New SqlCommand()
        comm.CommandType = System.Data.CommandType.StoredProcedure
        comm.Connection = connMaster
        comm.CommandText = "BusinessCreate"

        ' These three parameters take their types from the string values, as the constructor
        ' infers them; only the output parameter is typed explicitly.
        comm.Parameters.Add(New SqlParameter("@BusinessNameFull", BusinessNameFull))
        comm.Parameters.Add(New SqlParameter("@BusinessNameShort", BusinessNameShort))
        comm.Parameters.Add(New SqlParameter("@BusinessEmail", BusinessEmail))
        ' This constructor overload takes a SqlDbType, so @BusinessID is an int parameter with no
        ' value, marked Output so the procedure can fill it.
        param = New SqlParameter("@BusinessID", Data.SqlDbType.Int)
        param.Direction = Data.ParameterDirection.Output
        comm.Parameters.Add(param)


        Dim RowsEffected As Integer
        Try
            RowsEffected = comm.ExecuteNonQuery()
            ' When the procedure leaves the output NULL, BusinessID keeps whatever the caller
            ' passed in, and the method still returns True.
            If Not IsDBNull(comm.Parameters("@BusinessID").Value) Then
                BusinessID = CInt(comm.Parameters("@BusinessID").Value)
            End If
        Catch ex As Exception
            Me.AddToErrors("Error doing [EXEC CreateAccountFull] " & System.Environment.NewLine & ex.Message)
            bReturnValue = False
        End Try

        comm.Dispose()

        If connMaster.State = ConnectionState.Open Then connMaster.Close()

        connMaster = Nothing
        objGeneral = Nothing


        BusinessCreate = bReturnValue
    End Function


    ''' <summary>
    ''' Lists active businesses (busStatus = 1), ordered by short name, with ID, full name and short
    ''' name columns. This runs a plain SELECT rather than a procedure.
    ''' </summary>
    Public Function BusinessList(ByRef dt As DataTable) As Boolean
        Dim bReturnValue As Boolean = True
        Dim objGeneral As New GeckoGeneral
        bReturnValue = objGeneral.GetDataTable("Select busID , busFullName , busShortName from [dbo].[tblBusinessMaster] Where busStatus = 1 order by busShortName", dt)
        If bReturnValue = False Then
            Me.AddToErrors(objGeneral.ErrorsAll)
        End If
        objGeneral = Nothing
        BusinessList = bReturnValue
    End Function

    ''' <summary>
    ''' Fills dt from CorrespondenceCheckByArrangement using a template ID and a day count. For
    ''' example, template 2 and 7 days give "exec CorrespondenceCheckByArrangement 2 , 7".
    ''' </summary>
    Public Function CorrespondenceCheckByArrangement(ByRef dt As DataTable, ByVal EmailTemplateID As Integer, ByVal DaysIntoFuture As Integer) As Boolean
        Dim bReturnValue As Boolean = True
        Dim objGeneral As New GeckoGeneral
        bReturnValue = objGeneral.GetDataTable("exec CorrespondenceCheckByArrangement " & EmailTemplateID.ToString & " , " & DaysIntoFuture.ToString, dt)
        If bReturnValue = False Then
            Me.AddToErrors(objGeneral.ErrorsAll)
        End If
        objGeneral = Nothing
        CorrespondenceCheckByArrangement = bReturnValue
    End Function

    ''' <summary>
    ''' Logs one sent piece of correspondence. TemplateID is a GeckoGeneral.EmailType value sent as
    ''' a SQL int, and the text and recipient address go as varchar. Returns True only if the insert
    ''' reports an affected row.
    ''' </summary>
    Public Function CorrespondenceLogInsert(ByVal TemplateID As GeckoGeneral.EmailType, ByVal ArrangementID As Integer, ByVal CorrespondenceText As String, ByVal EmailAddressSentTo As String, ByVal UserID As Integer) As Boolean
        Dim bReturnValue As Boolean = True
        Dim comm As System.Data.SqlClient.SqlCommand
        Dim param As System.Data.SqlClient.SqlParameter
        Dim connMaster As System.Data.SqlClient.SqlConnection

        Dim objGeneral As New GeckoGeneral
        connMaster = New SqlConnection()
        If objGeneral.ConnectToDatabase(connMaster, "") = False Then
            bReturnValue = False
            Me.AddToErrors(objGeneral.ErrorsAll)
            Exit Function
        End If

        'execute the procedure 
        comm = New SqlCommand()
        comm.Connection = connMaster
        comm.CommandType = System.Data.CommandType.StoredProcedure
        comm.CommandText = "CorrespondenceLogInsert"

        param = New SqlParameter("@TemplateID", TemplateID)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.Int
        comm.Parameters.Add(param)

        param = New SqlParameter("@ArrangementID", ArrangementID)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.Int
        comm.Parameters.Add(param)


        param = New SqlParameter("@CorrespondenceText", CorrespondenceText)
        param.Direction = ParameterDirection.Input
        ' VarChar is set without a size, so the parameter length follows the value supplied.
        param.SqlDbType = SqlDbType.VarChar
        comm.Parameters.Add(param)

        param = New SqlParameter("@EmailAddressSentTo", EmailAddressSentTo)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.VarChar
        comm.Parameters.Add(param)


        param = New SqlParameter("@UserID", UserID)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.Int
        comm.Parameters.Add(param)


        Dim RowsAdded As Integer
        Try
            RowsAdded = comm.ExecuteNonQuery()
            If RowsAdded <= 0 Then
                Me.AddToErrors("Stored Procedure - CorrespondenceLogInsert - did not alter the database ... please check")
                bReturnValue = False
            End If
        Catch myError As Exception
            Me.AddToErrors(myError.Message)
            bReturnValue = False
        End Try

        'tidy up
        comm = Nothing
        If connMaster.State = ConnectionState.Open Then connMaster.Close()
        connMaster = Nothing
        objGeneral = Nothing

        'return 
        CorrespondenceLogInsert = bReturnValue

    End Function

    ''' <summary>
    ''' Fills dt from the CorrespondenceLogGet procedure, which takes no arguments.
    ''' </summary>
    Public Function CorrespondenceLogGet(ByRef dt As DataTable) As Boolean
        Dim bReturnValue As Boolean = True
        Dim objGeneral As New GeckoGeneral
        bReturnValue = objGeneral.GetDataTable("exec CorrespondenceLogGet", dt)
        If bReturnValue = False Then
            Me.AddToErrors(objGeneral.ErrorsAll)
        End If
        objGeneral = Nothing
        CorrespondenceLogGet = bReturnValue
    End Function

    ''' <summary>
    ''' Reads the stored text of one correspondence template into ByRef CorrespondenceText, keyed by
    ''' the EmailType value.
    ''' </summary>
    Public Function CorrespondenceMasterGetText(ByRef CorrespondenceText As String, ByVal CorrespondenceID As GeckoGeneral.EmailType) As Boolean
        Dim bReturnValue As Boolean = True
        Dim objGeneral As New GeckoGeneral
        Dim rowCorrespondence As DataRow
        Try
            ' The enum's hash code is its underlying integer, so the SELECT matches corID against
            ' that number. Any exception, whether from the lookup or from reading corText off the
            ' row, lands in the Catch and returns False with CorrespondenceText unchanged.
            rowCorrespondence = objGeneral.GetDataRow("select corText From tblCorrespondenceMaster Where corID = " & CorrespondenceID.GetHashCode.ToString)
            CorrespondenceText = rowCorrespondence("corText")
        Catch ex As Exception
            Me.AddToErrors(ex.Message)
            bReturnValue = False
        End Try

        CorrespondenceMasterGetText = bReturnValue
    End Function

    ''' <summary>
    ''' Returns at most one row: the business's most recently completed distribution with
    ''' dstCompleted and dstStatus both 1, newest dstDateCompleted first.
    ''' </summary>
    Public Function DistributionGetLatest(ByRef dt As DataTable, ByVal BusinessID As Integer) As Boolean
        Dim bReturnValue As Boolean = True
        Dim objGeneral As New GeckoGeneral
        Dim SQL As String = "Select Top 1 * From tblDistributionMaster Where dstBusinessID = " & BusinessID.ToString & "And dstCompleted = 1 And dstStatus = 1 Order by dstDateCompleted Desc"
        bReturnValue = objGeneral.GetDataTable(SQL, dt)
        If bReturnValue = False Then
            Me.AddToErrors(objGeneral.ErrorsAll)
        End If
        objGeneral = Nothing
        DistributionGetLatest = bReturnValue
    End Function

    ''' <summary>
    ''' Fills dt from the schema-qualified DistributionMaster procedure for one business.
    ''' </summary>
    Public Function DistributionMaster(ByRef dt As DataTable, ByVal BusinessID As Integer) As Boolean
        Dim bReturnValue As Boolean = True
        Dim objGeneral As New GeckoGeneral
        bReturnValue = objGeneral.GetDataTable("exec [pritaza_admin].DistributionMaster " & BusinessID.ToString, dt)
        If bReturnValue = False Then
            Me.AddToErrors(objGeneral.ErrorsAll)
        End If
        objGeneral = Nothing
        DistributionMaster = bReturnValue
    End Function

    ''' <summary>
    ''' Creates a load for a business and returns its new ID through ByRef LoadID. DueDate is sent
    ''' as a SQL datetime, LoadDescription as varchar, and ExportFileTypeID as an int.
    ''' </summary>
    Public Function LoadCreate(ByVal BusinessID As Integer, ByVal DueDate As DateTime, ByVal LoadDescription As String, ByVal CreatedByUserID As Integer, ByVal ExportFileTypeID As Integer, ByRef LoadID As Integer) As Boolean
        Dim bReturnValue As Boolean = True
        Dim comm As System.Data.SqlClient.SqlCommand
        Dim param As System.Data.SqlClient.SqlParameter
        Dim connMaster As System.Data.SqlClient.SqlConnection

        Dim objGeneral As New GeckoGeneral
        connMaster = New SqlConnection()
        If objGeneral.ConnectToDatabase(connMaster, "") = False Then
            bReturnValue = False
            Me.AddToErrors(objGeneral.ErrorsAll)
            Exit Function
        End If

        'execute the procedure 
        comm = New SqlCommand()
        comm.Connection = connMaster
        comm.CommandType = System.Data.CommandType.StoredProcedure
        comm.CommandText = "[pritaza_admin].LoadCreate"

        param = New SqlParameter("@BusinessID", BusinessID)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.Int
        comm.Parameters.Add(param)

        param = New SqlParameter("@DueDate", DueDate)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.DateTime
        comm.Parameters.Add(param)

        param = New SqlParameter("@LoadDescription", LoadDescription)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.VarChar
        comm.Parameters.Add(param)


        param = New SqlParameter("@CreatedByUserID", CreatedByUserID)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.Int
        comm.Parameters.Add(param)


        param = New SqlParameter("@ExportFileTypeID", ExportFileTypeID)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.Int
        comm.Parameters.Add(param)

        ' This output parameter carries no input value; the procedure fills it, and it is read
        ' back only after a successful execute.
        param = New SqlParameter("@LoadID", Data.SqlDbType.Int)
        param.Direction = Data.ParameterDirection.Output
        comm.Parameters.Add(param)

        Dim RowsAdded As Integer
        Try
            RowsAdded = comm.ExecuteNonQuery()
            If RowsAdded > 0 Then
                ' LoadID is set only when rows were affected, so on failure it keeps the caller's
                ' value. If the procedure left the output NULL, CInt throws, and the Catch turns
                ' that into False.
                LoadID = CInt(comm.Parameters("@LoadID").Value)
                Exit Try
            Else
                Me.AddToErrors("Stored Procedure - LoadCreate - did not alter the database ... please check")
                bReturnValue = False
            End If
        Catch myError As Exception
            Me.AddToErrors(myError.Message)
            bReturnValue = False
        End Try

        'tidy up
        comm = Nothing
        If connMaster.State = ConnectionState.Open Then connMaster.Close()
        connMaster = Nothing
        objGeneral = Nothing

        'return 
        LoadCreate = bReturnValue

    End Function



    ''' <summary>
    ''' Fills dt from the schema-qualified LoadMasterSummary procedure, which takes no arguments.
    ''' </summary>
    Public Function LoadMasterSummary(ByRef dt As DataTable) As Boolean
        Dim bReturnValue As Boolean = True
        Dim objGeneral As New GeckoGeneral
        bReturnValue = objGeneral.GetDataTable("exec [pritaza_admin].LoadMasterSummary", dt)
        If bReturnValue = False Then
            Me.AddToErrors(objGeneral.ErrorsAll)
        End If
        objGeneral = Nothing
        LoadMasterSummary = bReturnValue
    End Function

    Public Function LoadPaymentsAndBankDetails(ByVal LoadID As Integer, ByRef dt As DataTable) As Boolean
        Dim bReturnValue As Boolean = True
        Dim objGeneral As New GeckoGeneral
        ' The EXEC text uses a named argument, so LoadID 9 is passed as "@LoadID = 9" and the
        ' argument's position in the procedure does not matter.
        bReturnValue = objGeneral.GetDataTable("exec  [pritaza_admin].LoadPaymentsAndBankDetails @LoadID = " & LoadID.ToString, dt)
        If bReturnValue = False Then
            Me.AddToErrors(objGeneral.ErrorsAll)
        End If
        objGeneral = Nothing
        LoadPaymentsAndBankDetails = bReturnValue
    End Function
    ''' <summary>
    ''' Fills dt from LoadPaymentsSummary, using the same named-argument form as
    ''' LoadPaymentsAndBankDetails.
    ''' </summary>
    Public Function LoadPaymentsSummary(ByVal LoadID As Integer, ByRef dt As DataTable) As Boolean
        Dim bReturnValue As Boolean = True
        Dim objGeneral As New GeckoGeneral
        bReturnValue = objGeneral.GetDataTable("exec [pritaza_admin].LoadPaymentsSummary @LoadID = " & LoadID.ToString, dt)
        If bReturnValue = False Then
            Me.AddToErrors(objGeneral.ErrorsAll)
        End If
        objGeneral = Nothing
        LoadPaymentsSummary = bReturnValue
    End Function

    ''' <summary>
    ''' Runs the same ArrangementsByDueDate procedure as the ArrangementsByDueDate method, so both
    ''' fill dt from identical calls.
    ''' </summary>
    Public Function PaymentsDue(ByRef dt As DataTable) As Boolean
        Dim bReturnValue As Boolean = True
        Dim objGeneral As New GeckoGeneral
        bReturnValue = objGeneral.GetDataTable("exec ArrangementsByDueDate", dt)
        If bReturnValue = False Then
            Me.AddToErrors(objGeneral.ErrorsAll)
        End If
        objGeneral = Nothing
        PaymentsDue = bReturnValue
    End Function

    Public Function TransactionsByArrangement(ByVal ArrangementID As Integer, ByRef dt As DataTable) As Boolean
        Dim bReturnValue As Boolean = True
        Dim objGeneral As New GeckoGeneral
        bReturnValue = objGeneral.GetDataTable("exec [pritaza_admin].TransactionsByArrangement @ArrangementID = " & ArrangementID.ToString, dt)
        If bReturnValue = False Then
            Me.AddToErrors(objGeneral.ErrorsAll)
        End If
        objGeneral = Nothing
        TransactionsByArrangement = bReturnValue
    End Function

    Public Function TransactionsByDistribution(ByRef dt As DataTable, ByVal BusinessID As Integer, ByVal DistributionID As Integer) As Boolean
        Dim bReturnValue As Boolean = True
        Dim objGeneral As New GeckoGeneral
        ' BusinessID and then DistributionID are passed by position, so their order must match the
        ' procedure's parameter order.
        bReturnValue = objGeneral.GetDataTable("exec [pritaza_admin].TransactionsByDistribution " & BusinessID.ToString & " , " & DistributionID.ToString, dt)
        If bReturnValue = False Then
            Me.AddToErrors(objGeneral.ErrorsAll)
        End If
        objGeneral = Nothing
        TransactionsByDistribution = bReturnValue
    End Function

    Public Function TransactionDetailsForReversal(ByVal TransactionID As Integer, ByRef dt As DataTable) As Boolean
        Dim bReturnValue As Boolean = True
        Dim objGeneral As New GeckoGeneral
        bReturnValue = objGeneral.GetDataTable("exec [pritaza_admin].TransactionDetailsForReversal @TransactionID = " & TransactionID.ToString, dt)
        If bReturnValue = False Then
            Me.AddToErrors(objGeneral.ErrorsAll)
        End If
        objGeneral = Nothing
        TransactionDetailsForReversal = bReturnValue
    End Function

    Public Function TransactionReverse(ByRef ReversedTranID As Integer, ByVal TransactionID As Integer, ByVal UserID As Integer, ByVal ReversedDate As Date, ByVal ReasonCodeID As Integer, ByVal ReasonText As String, ByVal AddCost As Boolean) As Boolean
        Dim bReturnValue As Boolean = True
        Dim comm As System.Data.SqlClient.SqlCommand
        Dim param As System.Data.SqlClient.SqlParameter
        Dim connMaster As System.Data.SqlClient.SqlConnection

        Dim objGeneral As New GeckoGeneral
        connMaster = New SqlConnection()
        If objGeneral.ConnectToDatabase(connMaster, "") = False Then
            bReturnValue = False
            Me.AddToErrors(objGeneral.ErrorsAll)
            Exit Function
        End If

        'execute the procedure 
        comm = New SqlCommand()
        comm.Connection = connMaster
        comm.CommandType = System.Data.CommandType.StoredProcedure
        comm.CommandText = "[pritaza_admin].TransactionReverse"

        param = New SqlParameter("@TransactionID", TransactionID)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.Int
        comm.Parameters.Add(param)

        param = New SqlParameter("@UserID", UserID)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.Int
        comm.Parameters.Add(param)

        param = New SqlParameter("@ReversedDate", ReversedDate)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.DateTime
        comm.Parameters.Add(param)

        param = New SqlParameter("@ReasonCodeID", ReasonCodeID)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.Int
        comm.Parameters.Add(param)


        param = New SqlParameter("@ReasonText", ReasonText)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.VarChar
        comm.Parameters.Add(param)

        param = New SqlParameter("@AddCost", AddCost)
        param.Direction = ParameterDirection.Input
        param.SqlDbType = SqlDbType.Bit
        comm.Parameters.Add(param)


        param = New SqlParameter("@NewID", Data.SqlDbType.Int)
        param.Direction = Data.ParameterDirection.Output
        comm.Parameters.Add(param)


        Dim RowsAdded As Integer
        Try
            RowsAdded = comm.ExecuteNonQuery()
            If RowsAdded > 0 Then
                ' If @NewID came back NULL, CInt would throw here and the Catch below would record
                ' it as an error.
                ReversedTranID = CInt(comm.Parameters("@NewID").Value)
                Exit Try
            Else
                Me.AddToErrors("Stored Procedure - TransactionReverse - did not alter the database ... please check")
                bReturnValue = False
            End If
        Catch myError As Exception
            Me.AddToErrors(myError.Message)
            bReturnValue = False
        End Try

        'tidy up
        comm = Nothing
        If connMaster.State = ConnectionState.Open Then connMaster.Close()
        connMaster = Nothing
        objGeneral = Nothing

        'return 
        TransactionReverse = bReturnValue

    End Function

    ''' <summary>
    ''' Appends one message, growing the array by one slot. While mstrErrors is still Nothing,
    ''' UBound throws; that is mapped to -1, so the first message lands at index 0. With two
    ''' messages held, UBound is 1 and the next message goes to index 2.
    ''' </summary>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim intUbound As Integer = 0
        Try
            intUbound = UBound(mstrErrors, 1)
        Catch myError As Exception
            intUbound = -1
        End Try

        ' ReDim Preserve keeps the earlier messages while adding the new slot.
        ReDim Preserve mstrErrors(intUbound + 1)
        mstrErrors(intUbound + 1) = ErrorMessage

    End Sub

    ''' <summary>
    ''' Joins every collected message, each followed by a newline, so messages A and B give "A",
    ''' newline, "B", newline. Returns an empty string if nothing has failed on this instance.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            ' Join mstrErrors
            Dim strErrors As String = ""
            Dim strError As String

            If Not IsNothing(mstrErrors) Then
                For Each strError In mstrErrors
                    strErrors = strErrors & strError & System.Environment.NewLine
                Next
            End If

            Return strErrors

        End Get

    End Property


End Class
