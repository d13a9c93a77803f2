' Maps one row of tblClassType to an object. The ID constructor reads the row through a data
' reader and copies each non-NULL column into private fields, and Save chooses between an INSERT
' and an UPDATE by whether ctpID is positive. Both write paths build SQL text from the fields,
' passing only the name as the @ctpName parameter and embedding the other values as literals.
' After an insert, a second query on name and business finds the new ctpID. Insert failures are
' collected into an error array that Errors and ErrorsAll expose, while update failures propagate
' as exceptions.
Imports System.Data.SqlClient

Public Class SoldadexClassType
#Region " Class Parameter Declarations "
    ''' <summary>
    ''' Each object has its own helper instance, which supplies connections and date formatting, and
    ''' whose Dispose the write paths call after each save.
    ''' </summary>
    Dim SoldadexGen As New ElrotraGeneral
    ''' <summary>
    ''' Stays Nothing until the first error is recorded; AddToErrors grows it one slot at a time.
    ''' </summary>
    Private strErrors() As String
    ''' <summary>
    ''' Zero means the record is not yet stored; Save relies on this to pick an insert over an
    ''' update.
    ''' </summary>
    Private intCtpID As Integer
    Private intBusinessID As Integer
    Private strName As String
    Private intInstructorID As Integer
    Private blnStatus As Boolean
    Private intCreateID As Integer
    Private dttCreateTS As Date
    Private intInactiveID As Integer
    Private dttInactiveTS As Date
#End Region

#Region " Properties "
    ''' <summary>
    ''' Read-only to callers; it is set only by the constructor, a load, or the ID lookup after an
    ''' insert.
    ''' </summary>
    Public ReadOnly Property ctpID() As Integer
        Get
            Return intCtpID
        End Get
    End Property
    Public Property BusinessID() As Integer
        Get
            Return intBusinessID
        End Get
        Set(ByVal value As Integer)
            intBusinessID = value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return strName
        End Get
        Set(ByVal value As String)
            strName = value
        End Set
    End Property
    Public Property InstructorID() As Integer
        Get
            Return intInstructorID
        End Get
        Set(ByVal value As Integer)
            intInstructorID = value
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

    Public ReadOnly Property Errors() As String ()
        Get
            Return strErrors
        End Get
    End Property
    ''' <summary>
    ''' Each message gets a trailing newline, so two errors give "a" &amp; NewLine &amp; "b" &amp;
    ''' NewLine; the result is an empty string when nothing has been recorded.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strAllErrors As String = ""
            If Errors Is Nothing Then
                Return strAllErrors
            End If
            For Each strError As String In Errors
                strAllErrors &= strError & Environment.NewLine
            Next
            Return strAllErrors
        End Get
    End Property
#End Region

#Region " Constructors "
    Public Sub New()
        ' Leaves ctpID at 0, so the first Save inserts.
        InitialiseObject()
    End Sub

    Public Sub New(ByVal ClassTypeID As Integer)
        InitialiseObject()
        ' The ID is set before loading so that LoadByClassTypeID can query by it; if the
        ' connection is not open, the load is skipped and the ID stays set, so Save will update
        ' that row.
        intCtpID = ClassTypeID
        LoadByClassTypeID()
    End Sub
#End Region

#Region " Public Subs and functions "
    Public Function Save() As Boolean
        ' Example: a new object has ctpID 0 and goes to AddNew; one loaded with ID 7 goes to
        ' UpdateRecord.
        If ctpID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If
    End Function

#End Region

#Region " Private Subs and functions "

    ''' <summary>
    ''' Assigning Nothing to the value-typed fields gives their defaults (0, the minimum Date);
    ''' Status starts True, so new records are written as active.
    ''' </summary>
    Private Sub InitialiseObject()
        intCtpID = Nothing
        strName = Nothing
        intBusinessID = Nothing
        intInstructorID = Nothing
        blnStatus = True
        intCreateID = Nothing
        dttCreateTS = Nothing
        intInactiveID = Nothing
        dttInactiveTS = Nothing
    End Sub

    Private Sub LoadByClassTypeID()
        Dim objConnection As SqlConnection
        Dim objCommand As SqlCommand
        Dim objDataReader As SqlDataReader
        objConnection = SoldadexGen.ConnectToDatabase
        If objConnection.State <> ConnectionState.Open Then
            Exit Sub
        End If
        ' The ID is an Integer, so it is embedded as digits.
        Dim strSQL As String = "SELECT * FROM tblClassType (NOLOCK) WHERE ctpID = " & ctpID.ToString
        objCommand = New SqlCommand(strSQL, objConnection)
        objDataReader = objCommand.ExecuteReader
        ' Only the first row is read; with no row, the ID is reset to 0 so that a later Save
        ' inserts instead of updating a missing record.
        If objDataReader.HasRows Then
            objDataReader.Read()
            PopulateObjectFromRecord(objDataReader)
        Else
            intCtpID = Nothing
        End If
        objDataReader.Close()
        objCommand.Dispose()
        objConnection.Close()
        objConnection.Dispose()
    End Sub

    ''' <summary>
    ''' NULL columns leave the matching field at its initialised default; other values are converted
    ''' implicitly on assignment.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlDataReader)
        If Not IsDBNull(dr("ctpID")) Then
            intCtpID = dr("ctpID")
        End If
        If Not IsDBNull(dr("ctpBusinessID")) Then
            intBusinessID = dr("ctpBusinessID")
        End If
        If Not IsDBNull(dr("ctpName")) Then
            strName = dr("ctpName")
        End If
        If Not IsDBNull(dr("ctpInstructorID")) Then
            intInstructorID = dr("ctpInstructorID")
        End If
        If Not IsDBNull(dr("ctpStatus")) Then
            blnStatus = dr("ctpStatus")
        End If
        If Not IsDBNull(dr("ctpCreateID")) Then
            intCreateID = dr("ctpCreateID")
        End If
        If Not IsDBNull(dr("ctpCreateTS")) Then
            dttCreateTS = dr("ctpCreateTS")
        End If
        If Not IsDBNull(dr("ctpInactiveID")) Then
            intInactiveID = dr("ctpInactiveID")
        End If
        If Not IsDBNull(dr("ctpInactiveTS")) Then
            dttInactiveTS = dr("ctpInactiveTS")
        End If
    End Sub

    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim intErrorCount As Integer
        Try
            ' UBound throws while the array is still Nothing, and that case is treated as an empty
            ' list (-1).
            intErrorCount = UBound(strErrors)
        Catch ex As Exception
            intErrorCount = -1
        End Try
        ' Example: with two messages stored, UBound is 1, the array grows to indexes 0..2, and the
        ' new message goes to index 2.
        ReDim Preserve strErrors(0 To intErrorCount + 1)
        strErrors(intErrorCount + 1) = ErrorMessage
    End Sub

    Private Function AddNew() As Boolean
        Dim objConnection As SqlConnection = SoldadexGen.ConnectToDatabase
        Dim strSQL As String = BuildInsertSQL()
        Dim booReturn As Boolean = False
        Dim objCommand As SqlCommand = Nothing
        Dim intReturn As Integer = 0
        Try
            objCommand = New SqlCommand(strSQL, objConnection)
            objCommand.CommandType = CommandType.Text
            ' The parameter is bound even when the statement has no ctpName column; a Nothing name
            ' is sent as an empty string.
            objCommand.Parameters.AddWithValue("@ctpName", If(strName, ""))
            intReturn = objCommand.ExecuteNonQuery
        Catch ex As Exception
            ' Insert errors are recorded rather than thrown; intReturn stays 0, so the ID lookup
            ' below is skipped.
            AddToErrors(ex.Message)
        End Try
        If intReturn > 0 Then
            Try
                'get the ID
                strSQL = "SELECT TOP 1 ctpID FROM tblClassType (NOLOCK) " & _
                    " WHERE ISNULL(ctpName, '') = @ctpName" & _
                    " AND ctpBusinessId = " & intBusinessID.ToString & _
                    " ORDER BY ctpID DESC"
                ' The lookup matches name and business and takes the highest ctpID, treating the
                ' newest matching row as the one just inserted; ISNULL lets an empty name match a
                ' row stored with NULL.
                objCommand = New SqlCommand(strSQL, objConnection)
                objCommand.Parameters.AddWithValue("@ctpName", If(strName, ""))
                Dim objDataReader As SqlDataReader
                objDataReader = objCommand.ExecuteReader
                If objDataReader.Read() Then
                    intCtpID = objDataReader(0)
                End If
                booReturn = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If
        objCommand.Dispose()
        objConnection.Close()
        SoldadexGen.Dispose()
        ' Success depends on whether an ID was found, not on booReturn, so an insert whose row
        ' cannot be found again returns False.
        If ctpID > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Function BuildInsertSQL() As String
        Dim strInsertSQL As String = ""
        Dim strValuesSQL As String = ""
        ' intBusinessID is an Integer, and a boxed Integer is never Nothing, so this check and the
        ' other value-typed checks always add their column; only the String name can be left out.
        If Not IsNothing(intBusinessID) Then
            strInsertSQL &= ", ctpBusinessID "
            strValuesSQL &= ", " & intBusinessID.ToString & " "
        End If
        If Not IsNothing(strName) Then
            strInsertSQL &= ", ctpName "
            strValuesSQL &= ", @ctpName "
        End If
        If Not IsNothing(intInstructorID) Then
            strInsertSQL &= ", ctpInstructorID "
            strValuesSQL &= ", " & intInstructorID.ToString & " "
        End If
        If Not IsNothing(blnStatus) Then
            strInsertSQL &= ", ctpStatus "
            ' Boolean.GetHashCode gives 1 for True and 0 for False, which suits a bit column.
            strValuesSQL &= ", " & blnStatus.GetHashCode & " "
        End If
        If Not IsNothing(intCreateID) Then
            strInsertSQL &= ", ctpCreateID "
            strValuesSQL &= ", " & intCreateID & " "
        End If
        ' Comparing with Nothing tests against the minimum Date, so unset timestamps are left out
        ' of the insert.
        If Not IsNothing(dttCreateTS) And Not dttCreateTS = Nothing Then
            strInsertSQL &= ", ctpCreateTS "
            strValuesSQL &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(
                dttCreateTS, True, True) & "' "
        End If
        If Not IsNothing(intInactiveID) Then
            strInsertSQL &= ", ctpInactiveID "
            strValuesSQL &= ", " & intInactiveID & " "
        End If
        If Not IsNothing(dttInactiveTS) And Not dttInactiveTS = Nothing Then
            strInsertSQL &= ", ctpInactiveTS "
            strValuesSQL &= ", '" & SoldadexGen.ConvertDateToSQLServerFormat(
                dttInactiveTS, True, True) & "' "
        End If

        ' Mid from position 3 drops the leading ", ": ", ctpBusinessID , ctpName " becomes
        ' "ctpBusinessID , ctpName ".
        Dim strSQL As String = "INSERT INTO tblClassType ( " & Mid(strInsertSQL, 3) & ") " &
                        Environment.NewLine & "VALUES ( " & Mid(strValuesSQL, 3) & ") "
        Return strSQL
    End Function

    Private Function UpdateRecord() As Boolean
        Dim objConnection As SqlConnection = SoldadexGen.ConnectToDatabase
        Dim strSQL As String = BuildUpdateSQL()
        Dim objCommand As New SqlCommand(strSQL, objConnection)
        Dim booReturn As Boolean = False
        ' There is no Catch: exceptions reach the caller after the Finally block closes the
        ' connection, and Errors is not updated.
        Try
            objCommand.CommandType = CommandType.Text
            objCommand.Parameters.AddWithValue("@ctpName", If(strName, ""))
            Dim intReturn As Integer = objCommand.ExecuteNonQuery
            ' The result is True only when at least one row changed, so an ID with no matching row
            ' returns False.
            If intReturn > 0 Then
                booReturn = True
            End If
        Finally
            objCommand.Dispose()
            objConnection.Close()
            SoldadexGen.Dispose()
        End Try
        Return booReturn
    End Function

    Private Function BuildUpdateSQL() As String
        Dim strSQL As String = "UPDATE tblClassType "
        Dim strUpdateSQL As String = ""
        'build the update sql by appending to strUpdateSQL
        If Not IsDBNull(intBusinessID) Then
            ' A comma goes before each assignment after the first, giving "ctpBusinessID = 3
            ' ,ctpName = @ctpName ".
            If Not Trim(strUpdateSQL) = "" Then
                strUpdateSQL &= ","
            End If
            strUpdateSQL &= "ctpBusinessID = " & intBusinessID.ToString & " "
        End If
        If Not IsDBNull(strName) Then
            If Not Trim(strUpdateSQL) = "" Then
                strUpdateSQL &= ","
            End If
            strUpdateSQL &= "ctpName = @ctpName "
        End If
        If Not IsDBNull(intInstructorID) Then
            If Not Trim(strUpdateSQL) = "" Then
                strUpdateSQL &= ","
            End If
            strUpdateSQL &= "ctpInstructorID = " & intInstructorID.ToString & " "
        End If
        If Not IsDBNull(blnStatus) Then
            If Not Trim(strUpdateSQL) = "" Then
                strUpdateSQL &= ","
            End If
            strUpdateSQL &= "ctpStatus = " & blnStatus.GetHashCode & " "
        End If
        If Not IsDBNull(intCreateID) Then
            If Not Trim(strUpdateSQL) = "" Then
                strUpdateSQL &= ","
            End If
            strUpdateSQL &= "ctpCreateID = " & intCreateID & " "
        End If
        ' Unset timestamps (the minimum Date) are left out, so this update never writes to a
        ' stored timestamp column that is unset on the object.
        If Not IsDBNull(dttCreateTS) And Not dttCreateTS = Nothing Then
            If Not Trim(strUpdateSQL) = "" Then
                strUpdateSQL &= ","
            End If
            strUpdateSQL &= "ctpCreateTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(
                dttCreateTS, True, True) & "' "
        End If
        If Not IsDBNull(intInactiveID) Then
            If Not Trim(strUpdateSQL) = "" Then
                strUpdateSQL &= ","
            End If
            strUpdateSQL &= "ctpInactiveID = " & intInactiveID & " "
        End If
        If Not IsDBNull(dttInactiveTS) And Not dttInactiveTS = Nothing Then
            If Not Trim(strUpdateSQL) = "" Then
                strUpdateSQL &= ","
            End If
            strUpdateSQL &= "ctpInactiveTS = '" & SoldadexGen.ConvertDateToSQLServerFormat(
                dttInactiveTS, True, True) & "' "
        End If
        'now add the update sql . Add an Set, if required
        If Not Trim(strUpdateSQL) = "" Then
            strSQL &= "SET " & strUpdateSQL & " "
        End If
        ' The WHERE clause always targets the current ctpID, which Save guarantees is positive on
        ' this path.
        strSQL &= "WHERE ctpID = " & intCtpID.ToString
        Return strSQL
    End Function
#End Region
End Class
