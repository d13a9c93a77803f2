''' <summary>
''' Holds one row of tblPostcodes (ID, suburb, postcode, state and country ID) in memory and moves
''' it to and from the database through the shared GeckoGeneral helper. Constructing with an ID
''' loads the row by that ID; a load that finds no row leaves PcdID at 0. AddNew and UpdateRecord
''' build SQL text from every field that is set, run it with GGen.ExecCommand, copy GGen's error
''' text into strErrors on failure and then call GGen.Dispose. Callers read Errors or ErrorsAll to
''' see what went wrong.
''' </summary>
Public Class GGtblPostcode
    Private GGen As New GeckoGeneral
    Private strErrors() As String          'an array of errors... if things dont work properly then record the error in this
    Private intPcdID As Integer
    Private strPostcode As String
    Private strSuburb As String
    Private strState As String
    Private intCountryID As Integer


#Region "Properties"
    ReadOnly Property PcdID() As Integer
        Get
            Return Me.intPcdID
        End Get
    End Property
    Property Suburb() As String
        Get
            Return strSuburb
        End Get
        Set(ByVal value As String)
            strSuburb = value
        End Set
    End Property
    Property Postcode() As String
        Get
            Return strPostcode
        End Get
        Set(ByVal value As String)
            strPostcode = value
        End Set
    End Property
    Property State() As String
        Get
            Return strState
        End Get
        Set(ByVal value As String)
            strState = value
        End Set
    End Property
    Property CountryID() As Integer
        Get
            Return intCountryID
        End Get
        Set(ByVal value As Integer)
            intCountryID = value
        End Set
    End Property
    ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property
    ReadOnly Property ErrorsAll() As String
        Get
            Dim strTemp As String = ""
            ' Errors is Nothing until the first error is added, so an empty array stands in and
            ' the result is then an empty string.
            For Each strError As String In If(Errors, New String() {})
                strTemp = strTemp & strError & Environment.NewLine
            Next
            Return strTemp
        End Get
    End Property
#End Region

#Region "Methods"
    Public Sub New()
        InitialiseObject()
    End Sub
    ''' <summary>
    ''' Loads at once, so after construction a PcdID of 0 means no row had that ID.
    ''' </summary>
    Public Sub New(ByVal PostcodeID As Integer)
        InitialiseObject()
        Me.intPcdID = PostcodeID
        LoadByPostcodeID()
    End Sub
    Private Sub InitialiseObject()
        intPcdID = 0
        strSuburb = Nothing
        strPostcode = Nothing
        strState = Nothing
        ' Assigning Nothing to an Integer stores 0, so an unset country ID is 0.
        intCountryID = Nothing
    End Sub
    Private Sub LoadByPostcodeID()
        Dim DT As DataTable, DR As DataRow
        Dim strSQL As String = "SELECT * FROM tblPostcodes (NOLOCK) WHERE pcdID = " & Me.PcdID.ToString
        DT = GGen.GetDataTable(strSQL)
        If DT.Rows.Count > 0 Then
            DR = DT.Rows(0)
            PopulateObjectFromRecord(DR)
        Else
            ' The loaded ID is cleared so callers can tell a missing row by PcdID = 0; the other
            ' fields stay Nothing.
            Me.intPcdID = 0
        End If
    End Sub
    ''' <summary>
    ''' A DBNull column leaves its field at the value set by InitialiseObject, so a null suburb
    ''' stays Nothing rather than becoming an empty string.
    ''' </summary>
    Private Sub PopulateObjectFromRecord(ByVal dr As DataRow)
        'PostcodeID
        If IsDBNull(dr("pcdID")) = False Then intPcdID = CType(dr("pcdID"), Integer)
        'Suburb
        If IsDBNull(dr("pcdSuburb")) = False Then strSuburb = CType(dr("pcdSuburb"), String)
        'Postcode
        If IsDBNull(dr("pcdPostcode")) = False Then strPostcode = CType(dr("pcdPostcode"), String)
        'State
        If IsDBNull(dr("pcdState")) = False Then strState = CType(dr("pcdState"), String)
        'CountryID
        If IsDBNull(dr("pcdCountryID")) = False Then intCountryID = CType(dr("pcdCountryID"), Integer)
    End Sub
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        ' add an "AddToErrors" function, so the problems that occur get put in the errors array :o)
        Dim intUBound As Integer
        Try
            ' UBound throws when strErrors is still Nothing; the catch turns that into -1 so the
            ' first message lands at index 0.
            intUBound = UBound(strErrors)
        Catch ex As Exception
            intUBound = -1
        End Try
        ' Grows the array by one each call, e.g. with two messages UBound is 1 and the new one
        ' goes to index 2.
        ReDim Preserve strErrors(intUBound + 1)
        strErrors(intUBound + 1) = ErrorMessage
    End Sub
    Private Function AddNew() As Boolean
        Dim objRtn As Boolean
        Dim strSQL As String = BuildInsertSQL()         ' build up the SQL to execute
        Dim intRowsAffected As Integer = 0
        objRtn = GGen.ExecCommand(strSQL, intRowsAffected)        ' execute the SQL
        If objRtn = False Then          'Execute failure
            AddToErrors(GGen.ErrorsAll)     'Get the error list
        Else                            'Execute success
            ' Check that the record was updated as expected
            If intRowsAffected > 0 Then
                Try
                    'Get the ID of the last record inserted
                    strSQL = "SELECT TOP 1 pcdID FROM tblPostcodes (NOLOCK)  WHERE pcdSuburb = '" & GGen.DelimiterCheck(Me.Suburb) & "' ORDER BY pcdID DESC"
                    Dim dt As DataTable = GGen.GetDataTable(strSQL)
                    If dt.Rows.Count > 0 Then
                        Dim dr As DataRow = dt.Rows(0)                 'Populate object variables from the database row
                        'ID
                        Me.intPcdID = CType(dr(0), Integer)
                    End If
                    objRtn = True
                Catch ex As Exception
                    AddToErrors(ex.Message)
                End Try
            End If
        End If
        GGen.Dispose()
        ' The result depends only on PcdID being positive, not on objRtn, so a failed insert or ID
        ' lookup returns False unless an ID was already held.
        If Me.PcdID > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Function BuildInsertSQL() As String
        Dim strFields As String = ""
        Dim strValues As String = ""
        ' Each column is prefixed with ", " and Mid(…, 3) later drops the first two characters,
        ' e.g. suburb and country give "pcdSuburb , pcdCountryID ".
        If Not IsNothing(Me.strSuburb) Then strFields &= ", pcdSuburb " : strValues &= ", '" & GGen.DelimiterCheck(Me.Suburb) & "' "
        If Not IsNothing(Me.strPostcode) Then strFields &= ", pcdPostcode " : strValues &= ", '" & GGen.DelimiterCheck(Me.Postcode) & "' "
        If Not IsNothing(Me.strState) Then strFields &= ", pcdState " : strValues &= ", '" & GGen.DelimiterCheck(Me.strState) & "' "
        ' An Integer is never Nothing, so pcdCountryID is always part of the insert, as 0 when
        ' unset.
        If Not IsNothing(Me.intCountryID) Then strFields &= ", pcdCountryID " : strValues &= ", " & Me.CountryID.ToString & " "
        ' Columns and values are added in the same order and under the same conditions, which
        ' keeps the two lists aligned.
        Dim strSQL As String = "INSERT INTO tblPostcodes ( " & Mid(strFields, 3) & ") " & Environment.NewLine & _
                                "VALUES ( " & Mid(strValues, 3) & ") "
        Return strSQL
    End Function
    ''' <summary>
    ''' Returns True only when the command ran and changed at least one row; a PcdID matching no row
    ''' gives False with no error recorded.
    ''' </summary>
    Private Function UpdateRecord() As Boolean
        Dim objRtn As Boolean
        Dim strSQL As String = BuildUpdateSQL()         ' build up the SQL to execute
        Dim intRowsAffected As Integer = 0
        objRtn = GGen.ExecCommand(strSQL, intRowsAffected)        ' execute the SQL
        If objRtn = False Then          'Execute failure
            AddToErrors(GGen.ErrorsAll)     'Get the error list
        Else                            'Execute success
            ' Check that the record was updated as expected
            If intRowsAffected > 0 Then
                objRtn = True
            Else
                objRtn = False
            End If
        End If
        GGen.Dispose()
        Return objRtn
    End Function
    Private Function BuildUpdateSQL() As String
        Dim strSQL As String = "UPDATE tblPostcodes "
        Dim strSET As String = ""
        If Not IsNothing(Me.strSuburb) Then
            ' A comma is added only before the second and later assignments, so the SET list never
            ' starts with one.
            If Trim(strSET) <> "" Then strSET &= ","
            strSET &= "pcdSuburb = '" & GGen.DelimiterCheck(Me.Suburb) & "' "
        End If
        If Not IsNothing(Me.strPostcode) Then
            If Trim(strSET) <> "" Then strSET &= ","
            strSET &= "pcdPostcode = '" & GGen.DelimiterCheck(Me.strPostcode) & "' "
        End If
        If Not IsNothing(Me.strState) Then
            If Trim(strSET) <> "" Then strSET &= ","
            strSET &= "pcdState = '" & GGen.DelimiterCheck(Me.strState) & "' "
        End If
        ' An Integer field is never DBNull, so the country ID assignment is always included.
        If Not IsDBNull(Me.intCountryID) Then
            If Trim(strSET) <> "" Then strSET &= ","
            strSET &= "pcdCountryID = " & Me.intCountryID.ToString & " "
        End If
        ' SET is omitted when no assignment was built, leaving just the WHERE clause.
        If Trim(strSET) <> "" Then strSQL &= "SET " & strSET & " "
        ' The row is picked by PcdID alone, so an object never loaded or inserted updates with
        ' pcdID = 0.
        strSQL &= "WHERE pcdID = " & Me.PcdID.ToString
        Return strSQL
    End Function
#End Region

End Class
