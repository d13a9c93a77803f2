' Maps one row of tblPaymentMaster onto an object. The ID constructor reads the row through
' LoadByPaymentID and PopulateObjectFromRecord, callers then change the properties, and Save
' inserts or updates depending on whether PaymentID is still zero or below. Inserts and updates
' build SQL text by joining the field values, and only the Identifier text goes as the
' @pmtIdentifier parameter, so each builder and its command code must agree on when that parameter
' exists. Errors caught during an insert are kept in Errors, while load and update let exceptions
' escape after closing their resources.
Option Strict Off
Option Explicit On

Imports Gecko
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

''' --------------------------------------------------------------------------------------------------
''' <date>Monday, 03 July 2017</date>
''' <summary>
''' Payment Master records
''' </summary>
''' <remarks>
''' </remarks>
''' --------------------------------------------------------------------------------------------------
Public Class SoldadexPaymentMaster
    ''' <summary>
    ''' Supplies the database connection and the date text used in the SQL; each constructor creates
    ''' its own instance.
    ''' </summary>
    Dim SoldadexGen As ElrotraGeneral
    ''' <summary>
    ''' Messages caught during AddNew, grown one slot at a time by AddToErrors; stays Nothing until
    ''' the first error.
    ''' </summary>
    Dim strErrors() As String

    'Private Member Variables
    Private intPmtID As Integer
    ''' <summary>
    ''' Each field here mirrors one pmt* column, as mapped in PopulateObjectFromRecord, and keeps
    ''' its InitialiseObject default when that column is NULL.
    ''' </summary>
    Private intSalesHeaderID As Integer
    Private intMethodID As Integer
    Private dttPaymentDate As Date
    Private dblAmount As Double
    Private strIdentifier As String
    Private intBatchID As Integer
    ''' <summary>
    ''' Written to pmtStatus as 1 for True and 0 for False; new objects start as True.
    ''' </summary>
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date

    'Public Properties
    Public ReadOnly Property PaymentID() As Integer
        Get
            ' Only the constructor, LoadByPaymentID and AddNew set this, and its value decides
            ' whether Save inserts or updates.
            Return intPmtID
        End Get
    End Property
    Public Property SalesHeaderID() As Integer
        Get
            Return intSalesHeaderID
        End Get
        Set(ByVal value As Integer)
            intSalesHeaderID = value
        End Set
    End Property
    Public Property MethodID() As Integer
        Get
            Return intMethodID
        End Get
        Set(ByVal value As Integer)
            intMethodID = value
        End Set
    End Property
    Public Property PaymentDate() As Date
        Get
            Return dttPaymentDate
        End Get
        Set(ByVal value As Date)
            dttPaymentDate = value
        End Set
    End Property
    Public Property Amount() As Double
        Get
            Return dblAmount
        End Get
        Set(ByVal value As Double)
            dblAmount = value
        End Set
    End Property
    Public Property Identifier() As String
        Get
            Return strIdentifier
        End Get
        Set(ByVal value As String)
            strIdentifier = value
        End Set
    End Property
    Public Property BatchID() As Integer
        Get
            Return intBatchID
        End Get
        Set(ByVal value As Integer)
            intBatchID = value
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
            ' Each stored message is followed by a newline, so two errors give "a", newline, "b",
            ' newline; with nothing recorded the result is an empty string.
            Dim strReturnString As String = ""
            Dim strError As String
            If IsNothing(Errors) Then Return strReturnString
            For Each strError In Errors
                strReturnString = strReturnString & strError & Environment.NewLine
            Next
            Return strReturnString
        End Get
    End Property

    'Public Methods
    Public Sub New()
        SoldadexGen = New ElrotraGeneral
        InitialiseObject()
    End Sub
    ''' <summary>
    ''' If no row matches, PaymentID falls back to 0, so a later Save inserts instead of updating.
    ''' </summary>
    Public Sub New(ByVal PaymentID As Integer)
        SoldadexGen = New ElrotraGeneral
        InitialiseObject()
        intPmtID = PaymentID

        LoadByPaymentID()
    End Sub
    ''' <summary>
    ''' Goes to AddNew when PaymentID is 0 or negative and to UpdateRecord otherwise; an update that
    ''' throws passes the exception to the caller.
    ''' </summary>
    Public Function Save() As Boolean
        Dim blnSuccess As Boolean = False

        If Me.PaymentID <= 0 Then
            blnSuccess = Me.AddNew
        Else
            blnSuccess = Me.UpdateRecord
        End If
        Return blnSuccess
    End Function

    'Private Methods
    Private Sub InitialiseObject()
        ' Zero IDs, Nothing text and dates (DateTime.MinValue) and a status of True are the values
        ' the builders treat as unset.
        intPmtID = 0

        intSalesHeaderID = 0
        intMethodID = 0
        dttPaymentDate = Nothing
        dblAmount = 0
        strIdentifier = Nothing
        intBatchID = 0
        blnStatus = True
        intCreateID = 0
        dttCreateTS = Nothing
        intInactiveID = 0
        dttInactiveTS = Nothing
    End Sub
    Private Sub LoadByPaymentID()
        Dim cnnDB As SqlConnection
        cnnDB = SoldadexGen.ConnectToDatabase
        ' Returns without loading, leaving the requested PaymentID in place and every other field
        ' at its default.
        If cnnDB.State <> ConnectionState.Open Then
            Exit Sub
        End If
        Dim strSQL As String
        strSQL = "SELECT * FROM tblPaymentMaster (NOLOCK) WHERE pmtID = " & Me.PaymentID.ToString()
        Dim cmd As SqlCommand = New SqlCommand(strSQL, cnnDB)
        Dim dr As SqlDataReader = Nothing
        Try
            dr = cmd.ExecuteReader()

            If dr.HasRows Then
                dr.Read()
                PopulateObjectFromRecord(dr)
            Else
                intPmtID = 0
            End If

        Finally
            ' Runs on success and on exception, so the reader, command and connection are released
            ' even if ExecuteReader throws; the exception still propagates.
            If dr IsNot Nothing Then dr.Close()
            cmd.Dispose()
            cnnDB.Close()
            cnnDB.Dispose()
        End Try
    End Sub
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlDataReader)
        ' With Option Strict Off, each Object value is converted to the field's type when it is
        ' assigned.
        If Not IsDBNull(dr("pmtID")) Then intPmtID = dr("pmtID")

        If Not IsDBNull(dr("pmtSalesHeaderID")) Then intSalesHeaderID = dr("pmtSalesHeaderID")
        If Not IsDBNull(dr("pmtMethodID")) Then intMethodID = dr("pmtMethodID")
        If Not IsDBNull(dr("pmtDate")) Then dttPaymentDate = dr("pmtDate")
        If Not IsDBNull(dr("pmtAmount")) Then dblAmount = dr("pmtAmount")
        If Not IsDBNull(dr("pmtIdentifier")) Then strIdentifier = dr("pmtIdentifier")
        If Not IsDBNull(dr("pmtBatchID")) Then intBatchID = dr("pmtBatchID")
        If Not IsDBNull(dr("pmtStatus")) Then blnStatus = dr("pmtStatus")
        If Not IsDBNull(dr("pmtCreateID")) Then intCreateID = dr("pmtCreateID")
        If Not IsDBNull(dr("pmtCreateTS")) Then dttCreateTS = dr("pmtCreateTS")
        If Not IsDBNull(dr("pmtInactiveID")) Then intInactiveID = dr("pmtInactiveID")
        If Not IsDBNull(dr("pmtInactiveTS")) Then dttInactiveTS = dr("pmtInactiveTS")
    End Sub
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        'Stores an error
        Dim HighBound As Integer
        Try
            ' UBound throws while strErrors is still Nothing, which counts as -1, so the first
            ' message lands in slot 0 and each later one goes one past the end.
            HighBound = UBound(strErrors)
        Catch ex As Exception
            HighBound = -1
        End Try
        ReDim Preserve strErrors(HighBound + 1)
        strErrors(HighBound + 1) = ErrorMessage
    End Sub
    Private Function AddNew() As Boolean
        Dim blnSuccess As Boolean
        Dim cmd As SqlCommand = Nothing
        Dim cnnDB As SqlConnection = SoldadexGen.ConnectToDatabase

        Dim SQL As String = Me.BuildInsertSQL

        blnSuccess = False

        Dim intRowsAffected As Integer = 0
        Dim intNewID As Integer = 0
        Try
            ' Running SCOPE_IDENTITY() in the same batch as the INSERT makes ExecuteScalar return
            ' the identity this insert created.
            cmd = New SqlCommand(SQL & "; SELECT CAST(SCOPE_IDENTITY() AS INT)", cnnDB)
            cmd.CommandType = CommandType.Text
            ' Added under the same test BuildInsertSQL uses to emit @pmtIdentifier, so the
            ' placeholder and its value appear together or not at all.
            If Not IsNothing(strIdentifier) Then cmd.Parameters.AddWithValue("@pmtIdentifier", strIdentifier)
            Dim objNewID As Object = cmd.ExecuteScalar
            If Not IsNothing(objNewID) AndAlso Not IsDBNull(objNewID) Then
                intNewID = objNewID
                intRowsAffected = 1
            End If
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try

        ' intRowsAffected stays 0 when the insert threw, so the ID lookup is skipped.
        If intRowsAffected > 0 Then
            Try
                ' The new row's ID is read back using the identity value returned by the
                ' insert.
                SQL = "SELECT TOP 1 pmtID FROM tblPaymentMaster (NOLOCK) " & _
                       " WHERE pmtID = " & intNewID.ToString & _
                       " ORDER BY pmtID DESC"
                cmd = New SqlCommand(SQL, cnnDB)
                Dim drGetID As SqlDataReader = cmd.ExecuteReader
                ' PaymentID changes only when the lookup finds the row; otherwise it stays 0 and
                ' the method reports failure.
                If drGetID.Read Then
                    intPmtID = drGetID(0)
                End If

                blnSuccess = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If

        cmd.Dispose()

        cnnDB.Close()
        SoldadexGen.Dispose()

        ' This overrides the earlier flag, so the result is True exactly when PaymentID is
        ' positive.
        If Me.PaymentID > 0 Then
            blnSuccess = True
        Else
            blnSuccess = False
        End If

        Return blnSuccess
    End Function

    ''' <summary>
    ''' Builds one ", column" and one ", value" entry per included field, then Mid(...,3) strips the
    ''' leading ", ", so ", pmtSalesHeaderID , pmtMethodID " becomes "pmtSalesHeaderID , pmtMethodID
    ''' ".
    ''' </summary>
    Private Function BuildInsertSQL() As String
        Dim strSQL As String
        Dim strFirstPart As String
        Dim strSecondPart As String

        ' IsNothing boxes the Integer, and a boxed value is never Nothing, so this test and the
        ' other value-type tests always pass.
        If Not IsNothing(intSalesHeaderID) Then
            strFirstPart &= ", pmtSalesHeaderID "
            strSecondPart &= ", " & intSalesHeaderID.ToString & " "
        End If

        If Not IsNothing(intMethodID) Then
            strFirstPart &= ", pmtMethodID "
            strSecondPart &= ", " & intMethodID.ToString & " "
        End If
        ' pmtDate is written even when unset, because only CreateTS and InactiveTS are also
        ' compared with Nothing.
        If Not IsNothing(dttPaymentDate) Then
            strFirstPart &= ", pmtDate "
            strSecondPart &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttPaymentDate, True, True) & "' "
        End If
        If Not IsNothing(dblAmount) Then
            strFirstPart &= ", pmtAmount "
            ' Invariant culture keeps "." as the decimal point, so 12.5 is written as 12.5
            ' whatever the machine's locale.
            strSecondPart &= ", " & dblAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If
        If Not IsNothing(strIdentifier) Then
            strFirstPart &= ", pmtIdentifier "
            strSecondPart &= ", @pmtIdentifier "
        End If
        If Not IsNothing(intBatchID) Then
            strFirstPart &= ", pmtBatchID "
            strSecondPart &= ", " & intBatchID.ToString & " "
        End If
        If Not IsNothing(blnStatus) Then
            strFirstPart &= ", pmtStatus "
            ' Boolean.GetHashCode yields 1 for True and 0 for False, which gives a numeric
            ' literal.
            strSecondPart &= ", " & blnStatus.GetHashCode().ToString & " "
        End If
        If Not IsNothing(intCreateID) Then
            strFirstPart &= ", pmtCreateID "
            strSecondPart &= ", " & intCreateID.ToString & " "
        End If
        ' An unset CreateTS (DateTime.MinValue) fails the second comparison, so the column is left
        ' out and the INSERT gets no value for it.
        If Not IsNothing(dttCreateTS) And dttCreateTS <> Nothing Then
            strFirstPart &= ", pmtCreateTS "
            strSecondPart &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If
        If Not IsNothing(intInactiveID) Then
            strFirstPart &= ", pmtInactiveID "
            strSecondPart &= ", " & intInactiveID.ToString & " "
        End If
        If Not IsNothing(dttInactiveTS) And dttInactiveTS <> Nothing Then
            strFirstPart &= ", pmtInactiveTS "
            strSecondPart &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "' "
        End If

        strSQL = "INSERT INTO tblPaymentMaster ( " & Mid(strFirstPart, 3) & ") " & Environment.NewLine & _
                  "VALUES ( " & Mid(strSecondPart, 3) & ") "

        Return strSQL
    End Function
    ''' <summary>
    ''' Returns True when at least one row changed, and False when no row has the current PaymentID.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        Dim blnSuccess As Boolean
        Dim cnnDB As SqlConnection
        Dim cmd As SqlCommand
        cnnDB = SoldadexGen.ConnectToDatabase

        Dim strSQL As String
        Dim intRowsAffected As Integer
        strSQL = BuildUpdateSQL()

        cmd = New SqlCommand(strSQL, cnnDB)
        Try
            cmd.CommandType = CommandType.Text
            ' Mirrors the test that adds "pmtIdentifier = @pmtIdentifier", so the placeholder
            ' always has a value.
            If Not IsNothing(strIdentifier) Then cmd.Parameters.AddWithValue("@pmtIdentifier", strIdentifier)
            intRowsAffected = cmd.ExecuteNonQuery

            blnSuccess = False

            If intRowsAffected > 0 Then
                blnSuccess = True
            End If
        Finally
            ' Cleanup runs even if ExecuteNonQuery throws, and the exception then reaches Save's
            ' caller.
            cmd.Dispose()

            cnnDB.Close()
            SoldadexGen.Dispose()
        End Try

        Return blnSuccess
    End Function
    Private Function BuildUpdateSQL() As String
        Dim strSQL As String = "UPDATE tblPaymentMaster "
        Dim strFields As String = ""

        If Not IsNothing(strIdentifier) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "pmtIdentifier = @pmtIdentifier "
        End If
        If Not IsNothing(intSalesHeaderID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "pmtSalesHeaderID = " & intSalesHeaderID.ToString & " "
        End If
        If Not IsNothing(intMethodID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "pmtMethodID = " & intMethodID.ToString & " "
        End If
        ' pmtDate is always written as a date literal, even when unset, while the two timestamps
        ' below switch to NULL.
        If Not IsNothing(dttPaymentDate) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "pmtDate = '" & SoldadexGen.ConvertDateToSQLServerFormat(dttPaymentDate, True, True) & "' "
        End If
        If Not IsNothing(intBatchID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "pmtBatchID = " & intBatchID.ToString & " "
        End If
        If Not IsNothing(dblAmount) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "pmtAmount = " & dblAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
        End If
        If Not IsNothing(blnStatus) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "pmtStatus = " & blnStatus.GetHashCode().ToString & " "
        End If
        If Not IsNothing(intCreateID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "pmtCreateID = " & intCreateID.ToString & " "
        End If
        ' CreateTS and InactiveTS are always in the SET list; an unset one (DateTime.MinValue)
        ' is written as NULL.
        If Not IsNothing(dttCreateTS) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "pmtCreateTS = " & If(dttCreateTS = Nothing, "NULL", "'" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "'") & " "
        End If
        If Not IsNothing(intInactiveID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "pmtInactiveID = " & intInactiveID.ToString & " "
        End If
        If Not IsNothing(dttInactiveTS) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "pmtInactiveTS = " & If(dttInactiveTS = Nothing, "NULL", "'" & SoldadexGen.ConvertDateToSQLServerFormat(dttInactiveTS, True, True) & "'") & " "
        End If

        ' The value-type fields always pass their tests, so the SET clause is always present here.
        If Trim(strFields) <> "" Then strSQL &= "SET " & strFields & " "
        strSQL &= "WHERE pmtID = " & intPmtID.ToString
        Return strSQL
    End Function
End Class
