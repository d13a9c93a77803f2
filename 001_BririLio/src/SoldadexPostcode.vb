' Holds one tblPostcodes row: the ID constructor reads it through LoadByPostcodeID and
' PopulateObjectFromRecord, and PcdID falls back to 0 when no row matches. The private AddNew and
' UpdateRecord paths send Suburb, Postcode and State as named parameters and CountryID as literal
' text. Each builder's placeholders must therefore match the parameters its caller adds. Insert
' failures are collected in Errors, while load and update exceptions reach the caller.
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
''' <date>Saturday, 06 May 2017</date>
''' <summary>
''' Postcode State CountryID used for postcodes related matters.
''' </summary>
''' <remarks>
''' </remarks>
''' --------------------------------------------------------------------------------------------------
Public Class SoldadexPostcode
    ''' <summary>
    ''' Supplies the connection; each constructor creates a new instance.
    ''' </summary>
    Dim SoldadexGen As ElrotraGeneral
    ''' <summary>
    ''' Insert error messages; Nothing until AddToErrors first runs.
    ''' </summary>
    Dim strErrors() As String

    'Private Member Variables
    Private intPcdID As Integer
    Private strPostcode As String
    Private strSuburb As String
    Private strState As String
    Private intCountryID As Integer

    'Public Properties
    Public ReadOnly Property PcdID() As Integer
        Get
            ' Set by the constructor, by a load or by AddNew, and reset to 0 when the requested
            ' row is missing.
            Return intPcdID
        End Get
    End Property
    Public Property Suburb() As String
        Get
            Return strSuburb
        End Get
        Set(ByVal value As String)
            strSuburb = value
        End Set
    End Property
    Public Property Postcode() As String
        Get
            Return strPostcode
        End Get
        Set(ByVal value As String)
            strPostcode = value
        End Set
    End Property
    Public Property State() As String
        Get
            Return strState
        End Get
        Set(ByVal value As String)
            strState = value
        End Set
    End Property
    Public Property CountryID() As Integer
        Get
            Return intCountryID
        End Get
        Set(ByVal value As Integer)
            intCountryID = value
        End Set
    End Property
    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strReturnString As String = ""
            Dim strError As String
            ' If(Errors, ...) swaps a Nothing list for an empty array, so with no errors the
            ' result is an empty string.
            For Each strError In If(Errors, New String() {})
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
    Public Sub New(ByVal PostcodeID As Integer)
        SoldadexGen = New ElrotraGeneral
        InitialiseObject()
        intPcdID = PostcodeID

        LoadByPostcodeID()
    End Sub

    'Private Methods
    Private Sub InitialiseObject()
        intPcdID = 0

        strSuburb = Nothing
        strPostcode = Nothing
        strState = Nothing
        ' Assigning Nothing to an Integer stores 0.
        intCountryID = Nothing

    End Sub
    Private Sub LoadByPostcodeID()
        Dim cnnDB As SqlConnection
        cnnDB = SoldadexGen.ConnectToDatabase
        ' The load is skipped and PcdID keeps the requested value.
        If cnnDB.State <> ConnectionState.Open Then
            Exit Sub
        End If
        Dim strSQL As String
        strSQL = "SELECT * FROM tblPostcodes (NOLOCK) WHERE pcdID = " & Me.PcdID.ToString()
        Dim cmd As SqlCommand = New SqlCommand(strSQL, cnnDB)
        Dim dr As SqlDataReader = cmd.ExecuteReader()

        If dr.HasRows Then
            dr.Read()
            PopulateObjectFromRecord(dr)
        Else
            intPcdID = 0
        End If

        dr.Close()
        cmd.Dispose()
        cnnDB.Close()
        cnnDB.Dispose()
    End Sub
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlDataReader)
        ' A NULL column leaves that field's InitialiseObject default in place.
        If Not IsDBNull(dr("pcdID")) Then intPcdID = dr("pcdID")

        If Not IsDBNull(dr("pcdSuburb")) Then strSuburb = dr("pcdSuburb")
        If Not IsDBNull(dr("pcdPostcode")) Then strPostcode = dr("pcdPostcode")
        If Not IsDBNull(dr("pcdState")) Then strState = dr("pcdState")
        If Not IsDBNull(dr("pcdCountryID")) Then intCountryID = dr("pcdCountryID")
    End Sub
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        'Stores an error
        Dim HighBound As Integer
        Try
            ' UBound on the still-Nothing array throws, which counts as -1, so the first message
            ' goes to slot 0.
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
        Try
            cmd = New SqlCommand(SQL, cnnDB)
            cmd.CommandType = CommandType.Text
            ' Each text parameter is bound only when its field is set, matching the placeholders
            ' BuildInsertSQL emits under the same tests.
            If Not IsNothing(strSuburb) Then cmd.Parameters.AddWithValue("@pcdSuburb", strSuburb)
            If Not IsNothing(strPostcode) Then cmd.Parameters.AddWithValue("@pcdPostcode", strPostcode)
            If Not IsNothing(strState) Then cmd.Parameters.AddWithValue("@pcdState", strState)
            intRowsAffected = cmd.ExecuteNonQuery
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try

        ' intRowsAffected stays 0 when the insert threw, so the ID lookup is skipped.
        If intRowsAffected > 0 Then
            Try
                ' The new row's ID is read back as the identity made by the insert above on this connection.
                SQL = "SELECT CAST(@@IDENTITY AS int)"
                cmd = New SqlCommand(SQL, cnnDB)
                Dim drGetID As SqlDataReader = cmd.ExecuteReader
                If drGetID.Read Then
                    intPcdID = drGetID(0)
                End If

                blnSuccess = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If

        cmd.Dispose()

        cnnDB.Close()
        SoldadexGen.Dispose()

        ' Success is judged by whether a positive identity was stored, which overrides the flag
        ' set above.
        If Me.PcdID > 0 Then
            blnSuccess = True
        Else
            blnSuccess = False
        End If

        Return blnSuccess
    End Function
    Private Function BuildInsertSQL() As String
        Dim strSQL As String
        Dim strFirstPart As String = ""
        Dim strSecondPart As String = ""

        If Not IsNothing(strSuburb) Then
            strFirstPart &= ", pcdSuburb "
            strSecondPart &= ", @pcdSuburb "
        End If
        If Not IsNothing(strPostcode) Then
            strFirstPart &= ", pcdPostcode "
            strSecondPart &= ", @pcdPostcode "
        End If
        If Not IsNothing(strState) Then
            strFirstPart &= ", pcdState "
            strSecondPart &= ", @pcdState "
        End If
        ' A boxed Integer is never Nothing, so pcdCountryID is always included, as 0 when unset.
        If Not IsNothing(intCountryID) Then
            strFirstPart &= ", pcdCountryID "
            strSecondPart &= ", " & intCountryID.ToString & " "
        End If

        strSQL = "INSERT INTO tblPostcodes ( " & Mid(strFirstPart, 3) & ") " & Environment.NewLine & _
                  "VALUES ( " & Mid(strSecondPart, 3) & ") "

        Return strSQL
    End Function
    Private Function UpdateRecord() As Boolean
        Dim blnSuccess As Boolean
        Dim cnnDB As SqlConnection
        Dim cmd As SqlCommand
        cnnDB = SoldadexGen.ConnectToDatabase

        Dim strSQL As String
        Dim intRowsAffected As Integer
        strSQL = BuildUpdateSQL()

        cmd = New SqlCommand(strSQL, cnnDB)
        cmd.CommandType = CommandType.Text
        ' All three are bound because BuildUpdateSQL always references them, so an unset field is
        ' written as an empty string rather than NULL.
        cmd.Parameters.AddWithValue("@pcdSuburb", If(strSuburb, ""))
        cmd.Parameters.AddWithValue("@pcdPostcode", If(strPostcode, ""))
        cmd.Parameters.AddWithValue("@pcdState", If(strState, ""))
        ' Exceptions here are not caught and reach the caller.
        intRowsAffected = cmd.ExecuteNonQuery

        blnSuccess = False

        If intRowsAffected > 0 Then
            blnSuccess = True
        End If

        cmd.Dispose()

        cnnDB.Close()
        SoldadexGen.Dispose()

        Return blnSuccess
    End Function
    Private Function BuildUpdateSQL() As String
        Dim strSQL As String = "UPDATE tblPostcodes "
        Dim strFields As String = ""

        ' IsDBNull is True only for DBNull.Value, which String and Integer fields cannot hold, so
        ' all four assignments are always emitted, e.g. "SET pcdSuburb = @pcdSuburb ,pcdPostcode =
        ' @pcdPostcode ,pcdState = @pcdState ,pcdCountryID = 3".
        If Not IsDBNull(strSuburb) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "pcdSuburb = @pcdSuburb "
        End If
        If Not IsDBNull(strPostcode) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "pcdPostcode = @pcdPostcode "
        End If
        If Not IsDBNull(strState) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "pcdState = @pcdState "
        End If
        If Not IsDBNull(intCountryID) Then
            If Trim(strFields) <> "" Then strFields &= ","
            strFields &= "pcdCountryID = " & intCountryID.ToString & " "
        End If

        If Trim(strFields) <> "" Then strSQL &= "SET " & strFields & " "
        ' With PcdID 0 the update matches no row unless one has that ID, and UpdateRecord then
        ' returns False.
        strSQL &= "WHERE pcdID = " & intPcdID.ToString
        Return strSQL
    End Function

End Class
