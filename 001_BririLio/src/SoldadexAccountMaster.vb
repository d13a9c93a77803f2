Imports System.Data.SqlClient

Public Class SoldadexAccountMaster

#Region "ElrotraGeneral Variable"
    Private SoldadexGen As New ElrotraGeneral
#End Region

#Region "Class Variables"
    'The Array to hold all the errors
    Private strErrors() As String
    'Unique identifier as the Primary Key
    Private intAccID As Integer = 0

    'The BusinessID
    Private intBusinessID As Integer
    'The AccountID
    Private intAccountID As Integer = 0
    'The Name of the Account
    Private strAccountName As String = Nothing
    'The AccountStatus
    Private intAccountStatusID As Integer = 0
    'The ReferralContactID
    Private intReferralContactID As Integer = 0
    'The SourceTypeID
    Private intSourceTypeID As Integer = 0
    'The SourceGeneralID
    Private intSourceGeneralID As Integer = 0
    'The SourceSpecificID
    Private intSourceSpecificID As Integer = 0
    'The CreateID 
    Private intCreateID As Integer = 0
    'The CreateTS
    Private dttCreateTS As Date
#End Region

#Region "Public Properties"
    Public ReadOnly Property AccID() As Integer
        Get
            Return intAccID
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
    Public Property AccountID() As Integer
        Get
            Return intAccountID
        End Get
        Set(ByVal value As Integer)
            intAccountID = value
        End Set
    End Property
    Public Property AccountName() As String
        Get
            Return strAccountName
        End Get
        Set(ByVal value As String)
            strAccountName = value
        End Set
    End Property
    Public Property AccountStatusID() As Integer
        Get
            Return intAccountStatusID
        End Get
        Set(ByVal value As Integer)
            intAccountStatusID = value
        End Set
    End Property
    Public Property ReferralContactID() As Integer
        Get
            Return intReferralContactID
        End Get
        Set(ByVal value As Integer)
            intReferralContactID = value
        End Set
    End Property
    Public Property SourceTypeID() As Integer
        Get
            Return intSourceTypeID
        End Get
        Set(ByVal value As Integer)
            intSourceTypeID = value
        End Set
    End Property
    Public Property SourceGeneralID() As Integer
        Get
            Return intSourceGeneralID
        End Get
        Set(ByVal value As Integer)
            intSourceGeneralID = value
        End Set
    End Property
    Public Property SourceSpecificID() As Integer
        Get
            Return intSourceSpecificID
        End Get
        Set(ByVal value As Integer)
            intSourceSpecificID = value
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
    Public ReadOnly Property GetPrimaryContactID() As Integer
        Get
            Dim ReturnValue As Integer = 0
            Dim acrGeneral As ElrotraGeneral = Nothing
            Dim acnConnection As SqlConnection = Nothing

            Try
                acrGeneral = New ElrotraGeneral
                acnConnection = acrGeneral.ConnectToDatabase
                ' The contact with conRelationshipID 0 is taken as the primary one. Only active
                ' contacts (conStatus 1) are considered, and only the first row returned is used.
                Dim strSQL As String = "Select ConID From tblContactMaster Where conRelationshipID = 0 And conBusinessID = " & intBusinessID.ToString & " And conAccountID = " & AccountID.ToString & " And conStatus = 1 "
                Dim acmCommand As New SqlCommand(strSQL, acnConnection)
                Dim achReader As SqlDataReader
                achReader = acmCommand.ExecuteReader

                If achReader.Read Then
                    ReturnValue = CInt(achReader(0))
                Else
                    ' -1 means either no active contact with relationship 0 exists for this
                    ' account, or the lookup failed. The exception is not recorded in Errors.
                    ReturnValue = -1
                End If

                achReader.Close()
                acmCommand.Dispose()
            Catch ex As Exception
                ReturnValue = -1
            Finally
                If acnConnection IsNot Nothing Then acnConnection.Close()
                If acrGeneral IsNot Nothing Then acrGeneral.Dispose()
            End Try

            Return ReturnValue
        End Get
    End Property
    Public ReadOnly Property Errors() As String()
        Get
            Return strErrors
        End Get
    End Property
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim ReturnValue As String = ""
            If Errors IsNot Nothing Then
                For Each str As String In Errors
                    ' Each message is followed by a line break. With no errors, the result is an
                    ' empty string.
                    ReturnValue = ReturnValue & str & Environment.NewLine
                Next
            End If
            Return ReturnValue
        End Get
    End Property
    ''' <summary>
    ''' This runs a database query every time it is read, so cache the value when it is used in a
    ''' loop.
    ''' </summary>
    Public ReadOnly Property HasFlag() As Boolean
        Get
            Return CheckForNoteFlag()
        End Get
    End Property

#End Region

#Region "Constructors"
    Public Sub New()
        InitialiseObject()
    End Sub
    Public Sub New(ByVal BusinessID As Integer, ByVal AccountID As Integer)
        ' InitialiseObject resets intAccountID to 0, so it must run before the IDs are assigned.
        ' It does not touch intBusinessID.
        InitialiseObject()
        intBusinessID = BusinessID
        intAccountID = AccountID
        LoadByAccountID()
    End Sub
#End Region

#Region "Save Methods"
    ''' <summary>
    ''' Saving the object to the database. Will work out whether to add new or update existing.
    ''' </summary>
    ''' <returns>True if the object was saved, false if that failed.</returns>
    ''' <remarks></remarks>
    Public Function Save() As Boolean
        'Check to see if savetype
        If AccountID <= 0 Then
            Return AddNew()
        Else
            Return UpdateRecord()
        End If
    End Function
#End Region

#Region "LoadDropDows"
	''' <summary>
	''' Loading a Container (most likely a combobox) with all the Contacts' names
	''' </summary>
	''' <param name="Container">Combobox</param>
	''' <returns>true if successfully loaded. False if any error.</returns>
	''' <remarks>Should only be used if objects are ready. The list is usually small enough to just use lists, but if the number increases substantially, it might be worth moving to a database query.</remarks>
	Public Function LoadDropDown_ContactNames(ByRef Container As Object) As Boolean
		Dim ReturnValue As Boolean = True

		Dim intCount As Integer = 0

		Dim acrGeneral As ElrotraGeneral = Nothing
		Dim acnConnection As SqlConnection = Nothing
		Try
			acrGeneral = New ElrotraGeneral
			acnConnection = acrGeneral.ConnectToDatabase

			Dim strSQL As String
			' The name joins title, first and last name with spaces and trims the ends. Under SQL
			' Server's default settings, a NULL in any part makes the whole name NULL.
			strSQL = "Select ConID, LTrim(RTrim(conTitle + ' ' + conFirstName + ' ' + conLastName)) AS ContactName" & _
					 " From tblContactMaster" & _
					 " Where conBusinessID = " & intBusinessID.ToString & " And conAccountID = " & intAccountID.ToString & " And conStatus = 1; "
			' The old list is cleared first, so a failed load does not leave the previous
			' account's contacts showing.
			Container.DataSource = Nothing

			Dim dtb As DataTable
			' Container is late bound, so it only needs DataSource, ValueMember and DisplayMember.
			' ConID is the value and the joined name is what is shown.
			If (acrGeneral.GetDataTable(strSQL, dtb) = True) Then
				Container.DataSource = dtb
				Container.ValueMember = "ConID"
				Container.DisplayMember = "ContactName"
			Else
				ReturnValue = False
			End If


		Catch ex As Exception
			AddToErrors(ex.Message)
			ReturnValue = False
		Finally
			If acnConnection IsNot Nothing Then acnConnection.Close()
			If acrGeneral IsNot Nothing Then acrGeneral.Dispose()
		End Try
		Return ReturnValue

	End Function
#End Region

#Region "Class Methods"
	''' <summary>
	''' Setting all values to their defaults.
	''' </summary>
	''' <remarks></remarks>
	Private Sub InitialiseObject()
		' intBusinessID is not reset here, so the parameterless constructor leaves it at 0 until
		' it is set.
		intAccID = 0
		intAccountID = 0
		strAccountName = Nothing
		intAccountStatusID = 0
		intReferralContactID = 0
		intSourceTypeID = 0
		intSourceGeneralID = 0
		intSourceSpecificID = 0
		intCreateID = 0
		dttCreateTS = Nothing


	End Sub
    ''' <summary>
    ''' Loads the object by given AccountID
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadByAccountID()
        Dim acmCommand As SqlCommand
        Dim acnConnection As SqlConnection = SoldadexGen.ConnectToDatabase
        ' If the connection is not open, the object keeps the defaults from InitialiseObject and
        ' no error is recorded.
        If acnConnection.State <> ConnectionState.Open Then Exit Sub

        Dim strSQL As String
        strSQL = "SELECT * FROM tblAccountMaster " & _
                 "WHERE accBusinessID = " & intBusinessID.ToString & _
                 " AND accAccountID = " & intAccountID.ToString
        acmCommand = New SqlCommand(strSQL, acnConnection)
        Dim dr As SqlDataReader = acmCommand.ExecuteReader

        If dr.HasRows Then
            dr.Read()
            PopulateObjectFromRecord(dr)
        Else
            ' An account number that is not found is reset to 0, so a later Save inserts a new
            ' record instead of updating.
            intAccountID = 0
        End If
        dr.Close()
        acmCommand.Dispose()
        acnConnection.Close()
        acnConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Assign all the values from the SqlDataReader to the class variables. Must be connected to the database. Is commonly used when retrieving data from the database.
    ''' </summary>
    ''' <param name="dr"></param>
    ''' <remarks></remarks>
    Private Sub PopulateObjectFromRecord(ByVal dr As SqlDataReader)
        ' The reader must already be on a row. A NULL column leaves the field at its previous
        ' value rather than clearing it.
        If (Not IsDBNull(dr("accID"))) Then intAccID = dr("accID")
        If (Not IsDBNull(dr("accBusinessID"))) Then intBusinessID = dr("accBusinessID")
        If (Not IsDBNull(dr("accAccountID"))) Then intAccountID = dr("accAccountID")
        If (Not IsDBNull(dr("accAccountName"))) Then strAccountName = dr("accAccountName")
        If (Not IsDBNull(dr("accAccountStatusID"))) Then intAccountStatusID = dr("accAccountStatusID")
        If (Not IsDBNull(dr("accReferralContactID"))) Then intReferralContactID = dr("accReferralContactID")
        If (Not IsDBNull(dr("accSourceTypeID"))) Then intSourceTypeID = dr("accSourceTypeID")
        If (Not IsDBNull(dr("accSourceGeneralID"))) Then intSourceGeneralID = dr("accSourceGeneralID")
        If (Not IsDBNull(dr("accSourceSpecificID"))) Then intSourceSpecificID = dr("accSourceSpecificID")
        If (Not IsDBNull(dr("accCreateID"))) Then intCreateID = dr("accCreateID")
        If (Not IsDBNull(dr("accCreateTS"))) Then dttCreateTS = dr("accCreateTS")


    End Sub
    ''' <summary>
    ''' Adding an Error message to the Errors array. Used whenever a object error occurrs.
    ''' </summary>
    ''' <param name="ErrorMessage">The Error message.</param>
    ''' <remarks></remarks>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim intUBound As Integer
        Try
            ' UBound throws while the array has not been created yet. The bound is then taken as
            ' -1, so the first message lands at index 0.
            intUBound = UBound(strErrors)
        Catch ex As Exception
            intUBound = -1
        End Try
        ReDim Preserve strErrors(intUBound + 1)
        strErrors(intUBound + 1) = ErrorMessage
    End Sub
#End Region

#Region "SQL Methods"
    ''' <summary>
    ''' Adds a new record to the database using a couple of util methods.
    ''' </summary>
    ''' <returns>true if successful. False if any error occurred.</returns>
    ''' <remarks></remarks>
    Private Function AddNew() As Boolean
        Dim ReturnValue As Boolean
        Dim Command As SqlCommand

        Dim Connection As SqlConnection = SoldadexGen.ConnectToDatabase
        Dim SQL As String = BuildInsertSQL()
        Dim Affected As Integer

        ReturnValue = False
        Affected = 0

        Try
            Command = New SqlCommand(SQL, Connection)
            Command.CommandType = CommandType.Text
            Affected = Command.ExecuteNonQuery()
        Catch ex As Exception
            AddToErrors(ex.Message)
        End Try

        If Affected > 0 Then
            Try
                ' This reads back the row made by the insert above on this same connection, with
                ' the account number the insert gave it.
                SQL = "SELECT TOP 1 accID, accAccountID FROM tblAccountMaster " & _
                      "WHERE accID = @@IDENTITY; "
                Command = New SqlCommand(SQL, Connection)
                Dim dr As SqlDataReader = Command.ExecuteReader
                If dr.Read Then intAccID = dr(0) : intAccountID = dr(1)
                ReturnValue = True
            Catch ex As Exception
                AddToErrors(ex.Message)
            End Try
        End If

        Command.Dispose()
        Connection.Close()
        SoldadexGen.Dispose()
        ' The result depends only on whether an accID was read back. An insert whose read-back
        ' found nothing still returns False.
        If AccID > 0 Then
            ReturnValue = True
        Else
            ReturnValue = False
        End If

        Return ReturnValue
    End Function
    ''' <summary>
    ''' Building the SQL for INSERTing into the database as preparation for object being saved. Makes sure variable is not Null before using it in the update SQL.
    ''' </summary>
    ''' <returns>The SQL for inserting to the database</returns>
    ''' <remarks></remarks>
    Private Function BuildInsertSQL() As String
        Dim ReturnValue As String
        Dim strFields As String
        Dim strValues As String

        'Make sure the AccountID is not left empty.
        'If it is, add one to the highest AccountID for the mentioned business. Might seem a bit complicated, but will help if the client wants to import data from Excel or other agents systems.
        If Not IsNothing(intAccountID) Or intAccountID <= 0 Then
            ' The new account number is one above the business's current highest, for example
            ' 10001 for a business that has no accounts yet, because GetMaxAccountID returns 10000
            ' when none exist. The insert takes that highest again under a lock, so two accounts
            ' saved at once do not share a number, and AddNew reads back the number written.
            intAccountID = GetMaxAccountID() + 1
        End If

        ' A BusinessID of 0 compares equal to Nothing, so it is left out of the insert.
        If Not IsNothing(intBusinessID) And Not intBusinessID = Nothing Then
            strFields = strFields & ", accBusinessID"
            strValues = strValues & ", " & intBusinessID & " "
        End If
        If Not IsNothing(intAccountID) And Not intAccountID = Nothing Then
            strFields = strFields & ", accAccountID"
            strValues = strValues & ", (SELECT ISNULL(MAX(accAccountID), 10000) + 1 FROM tblAccountMaster WITH (UPDLOCK, HOLDLOCK) WHERE accBusinessID = " & intBusinessID & ") "
        End If
        ' With no name set, the column is left out and the database default applies.
        If Not IsNothing(strAccountName) Then
            strFields = strFields & ", accAccountName "
            strValues = strValues & ", '" & SoldadexGen.DelimiterCheck(strAccountName) & "' "
        End If
        If Not IsNothing(intAccountStatusID) Then
            strFields = strFields & ", accAccountStatusID "
            strValues = strValues & ", " & intAccountStatusID & " "
        End If
        If Not IsNothing(intReferralContactID) Then
            strFields = strFields & ", accReferralContactID "
            strValues = strValues & ", " & intReferralContactID & " "
        End If
        If Not IsNothing(intSourceTypeID) Then
            strFields = strFields & ", accSourceTypeID "
            strValues = strValues & ", " & intSourceTypeID & " "
        End If
        If Not IsNothing(intSourceGeneralID) Then
            strFields = strFields & ", accSourceGeneralID "
            strValues = strValues & ", " & intSourceGeneralID & " "
        End If
        If Not IsNothing(intSourceSpecificID) Then
            strFields = strFields & ", accSourceSpecificID "
            strValues = strValues & ", " & intSourceSpecificID & " "
        End If
        If Not IsNothing(intCreateID) Then
            strFields = strFields & ", accCreateID "
            strValues = strValues & ", " & intCreateID & " "
        End If
        ' A date that was never set equals Nothing (the default Date), so the column is left out
        ' of the insert.
        If Not IsNothing(dttCreateTS) And Not dttCreateTS = Nothing Then
            strFields = strFields & ", accCreateTS "
            strValues = strValues & ", '" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If

        ReturnValue = "INSERT INTO tblAccountMaster " & _
                      "( " & Mid(strFields, 3) & ") " & Environment.NewLine & _
                      "VALUES ( " & Mid(strValues, 3) & ") "

        Return ReturnValue
    End Function
    ''' <summary>
    ''' Method for updating the database record according to the object. Only updates variables that are initialised.
    ''' </summary>
    ''' <returns>true if successful. False if any error occurred.</returns>
    ''' <remarks></remarks>
    Private Function UpdateRecord() As Boolean
        Dim ReturnValue As Boolean
        Dim Command As SqlCommand

        Dim Connection As SqlConnection = SoldadexGen.ConnectToDatabase
        Dim SQL As String = BuildUpdateSQL()

        Command = New SqlCommand(SQL, Connection)
        Try
            Command.CommandType = CommandType.Text
            Dim Affected As Integer = Command.ExecuteNonQuery()

            ReturnValue = False
            ' True when at least one row was changed. An account number with no matching row returns
            ' False.
            If Affected > 0 Then ReturnValue = True
        Finally
            Command.Dispose()
            Connection.Close()
            SoldadexGen.Dispose()
        End Try

        Return ReturnValue
    End Function
    ''' <summary>
    ''' Method for building the UPDATE sql for saving the object. Only include the variabes that are initialised. This will be more important if and when the code base starts being used as class to store variables for passing between classes. Makes it possible to create an object with only some variables initialised. That will make sure the update sql run on the database will only change the attributes that are applicable.
    ''' </summary>
    ''' <returns>The SQL for updating the object.</returns>
    ''' <remarks></remarks>
    Private Function BuildUpdateSQL() As String
        Dim strFields As String
        'Always update the latest info based on what's on screen
        Dim strSQL As String = "UPDATE tblAccountMaster "

        strFields = ""

        If Not IsNothing(strAccountName) Then
            If Not Trim(strFields) = "" Then strFields = strFields & ","
            strFields = strFields & "accAccountName = " & "'" & SoldadexGen.DelimiterCheck(strAccountName) & "' "
        End If
        If Not IsDBNull(intAccountStatusID) Then
            If Not Trim(strFields) = "" Then strFields = strFields & ","
            strFields = strFields & "accAccountStatusID = " & intAccountStatusID & " "
        End If
        If Not IsDBNull(intReferralContactID) Then
            If Not Trim(strFields) = "" Then strFields = strFields & ","
            strFields = strFields & "accReferralContactID = " & intReferralContactID & " "
        End If
        If Not IsDBNull(intSourceTypeID) Then
            If Not Trim(strFields) = "" Then strFields = strFields & ","
            strFields = strFields & "accSourceTypeID = " & intSourceTypeID & " "
        End If
        If Not IsDBNull(intSourceGeneralID) Then
            If Not Trim(strFields) = "" Then strFields = strFields & ","
            strFields = strFields & "accSourceGeneralID  = " & intSourceGeneralID & " "
        End If
        If Not IsDBNull(intSourceSpecificID) Then
            If Not Trim(strFields) = "" Then strFields = strFields & ","
            strFields = strFields & "accSourceSpecificID = " & intSourceSpecificID & " "
        End If
        If Not IsDBNull(intCreateID) Then
            If Not Trim(strFields) = "" Then strFields = strFields & ","
            strFields = strFields & "accCreateID = " & intCreateID & " "
        End If
        If Not dttCreateTS = Nothing Then
            If Not Trim(strFields) = "" Then strFields = strFields & ","
            strFields = strFields & "accCreateTS = " & "'" & SoldadexGen.ConvertDateToSQLServerFormat(dttCreateTS, True, True) & "' "
        End If

        If Not Trim(strFields) = "" Then
            strSQL = strSQL & "SET " & strFields & " "
        End If
        ' The row is matched on business and account number, not on accID. Every row matching that
        ' pair is updated.
        strSQL = strSQL & "WHERE accBusinessID = " & intBusinessID.ToString & _
            " AND accAccountID = " & intAccountID.ToString

        Return strSQL
    End Function

#End Region

#Region "Utility Methods"
    ''' <summary>
    ''' Gets the highest AccountID for the business, so all accounts will have unique AccountID
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMaxAccountID() As Integer
        Dim ReturnValue As Integer = 0
        Dim Command As SqlCommand
        Dim Connection As SqlConnection
        Dim dr As SqlDataReader

        Connection = SoldadexGen.ConnectToDatabase
        ' (NoLock) reads without taking shared locks, so rows from inserts that are not yet
        ' committed are counted as well.
        Dim SQL As String = "Select Max(accAccountID) From tblAccountMaster (NoLock) Where accBusinessID = " & intBusinessID.ToString
        Command = New SqlCommand(SQL, Connection)
        Command.CommandType = CommandType.Text

        dr = Command.ExecuteReader
        If dr.Read Then
            If IsDBNull(dr(0)) Then
                ' Max over no rows gives NULL, so a business with no accounts starts from 10000
                ' and its first account becomes 10001.
                ReturnValue = 10000
            Else
                ReturnValue = dr(0)
            End If
        Else
            ReturnValue = 10000
        End If

        Command.Dispose()
        Connection.Close()
        SoldadexGen.Dispose()

        Return ReturnValue
    End Function
	''' <summary>
	''' If a note is flagged for this customer.
	''' </summary>
	''' <returns>True if there is a flagged note, else false.</returns>
	''' <remarks>Helps the user to determine if they should read all notes if there are flagged notes - for the business agent or the client.</remarks>
	Private Function CheckForNoteFlag() As Boolean
		' An account without a positive number cannot have notes yet, so no query is run.
		If intAccountID <= 0 Then Return False

		Dim acmCommand As SqlCommand
		Dim acnConnection As SqlConnection = SoldadexGen.ConnectToDatabase
		' Leaving here returns False, the default for a Boolean function.
		If acnConnection.State <> ConnectionState.Open Then Exit Function
		Dim ReturnValue As Boolean = False

		Dim strSQL As String
		' Only active notes (cnnStatus 1) on active contacts of this account are counted, and only
		' those with cnnFlag 1.
		strSQL = "Select Count(cnnID) As FlaggedNotes From tblContactMaster " & _
				 " Inner Join tblContactNote On conID = cnnContactID And cnnStatus = 1 " & _
				 "Where conBusinessID = " & intBusinessID.ToString & " And conAccountID = " & intAccountID.ToString & " And cnnFlag = 1 And conStatus = 1 ; "
		acmCommand = New SqlCommand(strSQL, acnConnection)
		Dim dr As SqlDataReader = acmCommand.ExecuteReader

		If dr.HasRows Then
			dr.Read()
			If dr(0) > 0 Then ReturnValue = True
		End If

		dr.Close()
		acmCommand.Dispose()
		acnConnection.Close()
		acnConnection.Dispose()

		Return ReturnValue
	End Function


#End Region

End Class
