' Copies every member from a password-protected Jet database, read through OLE DB, into new-system
' accounts, contacts, contact details, addresses and notes, and records each new account in
' ztblV1Import on SQL Server. DoImport walks the member IDs in ascending order and calls
' ImportMember for each one. After each member it raises ImportedRecord with the running count.
' ImportMember gets the member through GetMemberDetails, then gets the household through
' GetHouseholdDetails using the member's household ID. It must save the account before the
' contact, and the contact before anything else, because each later record takes the ID of the one
' before it. Every reader opens its own Jet connection through ConnectToV1Database, and all errors
' are reported in message boxes.
Imports System.Data.OleDb
Public Class clsElrotraVer1

    ''' <summary>
    ''' Path to the Jet database file, set once by the constructor and read by ConnectToV1Database
    ''' on every connection.
    ''' </summary>
    Private strV1DatabasePath As String
    Private Const gcV1DatabasePassword As String = "YOUR_DB_PASSWORD"

    'old and important variables
    Dim intImportCount As Integer

    'Raise the importmember event back to the window that instantiates this clsElrotraVer1 module
    Event ImportedRecord(ByVal Counter As Integer)

    ''' <summary>
    ''' Only stores the path; no connection is opened until DoImport runs.
    ''' </summary>
    Public Sub New(ByVal DB As String)
        strV1DatabasePath = DB

    End Sub

    ''' <summary>
    ''' Start the entire import process
    ''' </summary>
    Public Sub DoImport()

        Dim vdbcommand As OleDbCommand
        Dim dbConnect As New OleDb.OleDbConnection
        Dim dbReadMaster As OleDb.OleDbDataReader

        Dim sqlSQL As String
        Dim MemID As Integer

        'start the import process
        intImportCount = 0

        ' ConnectToV1Database has already shown its own error box when it returns Nothing, so the
        ' import ends here without the completion message.
        dbConnect = ConnectToV1Database()
        If dbConnect Is Nothing Then Exit Sub

        ' Sorting by member ID makes the counter passed to ImportedRecord follow ascending member
        ' order.
        sqlSQL = "SELECT mbr_MemberID From tbl_MemberMaster " & _
        "Order By mbr_MemberID "

        vdbcommand = New OleDbCommand(sqlSQL, dbConnect)

        dbReadMaster = vdbcommand.ExecuteReader

        ' The reader is opened before the Try, so Finally closes it and the connection even when
        ' ImportMember throws. Such an exception still propagates after cleanup, and the
        ' completion message is skipped.
        Try
        'loop through the member records and import each one
        Do While dbReadMaster.Read
            ' The field is converted implicitly to Integer, so a null member ID would throw here.
            MemID = dbReadMaster("mbr_MemberID")

            ImportMember(MemID)

            ' ImportMember reports its own failures and returns normally, so this counts members
            ' attempted, not members saved. For example, 10 members with 2 failed account saves
            ' still finish at 10.
            intImportCount = intImportCount + 1
            RaiseEvent ImportedRecord(intImportCount)
            ' Lets the window repaint and handle the ImportedRecord update during the long loop.
            ' It also means the window can take user input while the import is still running.
            Application.DoEvents()

        Loop
        Finally
            dbReadMaster.Close()
            dbConnect.Close()
        End Try

        ' Reached only when the loop has run to the end without an exception.
        MessageBox.Show("Import Complete  :-) ", "Status Update", _
                      MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' V1 members are imported into V1 Accounts with single contacts.  So this routine imports
    ''' each member into an account, as it finds them and creates a contact for them
    ''' </summary>
    Private Sub ImportMember(ByVal MemberID As Integer)

        ' Supplies the SQL Server connection used for the ztblV1Import insert and the
        ' DelimiterCheck applied to every note text.
        Dim usFuncs As New ElrotraGeneral
        Dim dbElrotra As SqlClient.SqlConnection

        Dim vdbcommand As OleDbCommand
        Dim dbConnect As OleDb.OleDbConnection
        Dim dbReadMaster As OleDb.OleDbDataReader

        Dim ImportCommand As SqlClient.SqlCommand
        Dim sqlSQLImport As String

        Dim saveCon As SoldadexContactMaster
        Dim saveDetPhone As SoldadexContactDetail
        Dim saveDetMobile As SoldadexContactDetail
        Dim saveDetEmail As SoldadexContactDetail
        Dim saveDetContactName As SoldadexContactDetail
        Dim saveDetContactPhone As SoldadexContactDetail

        Dim saveNotMedical As SoldadexContactNote
        Dim saveNote As SoldadexContactNote
        Dim savePlainNote As SoldadexContactNote

        Dim saveAddress As SoldadexAddressMaster

        Dim sqlSQL As String

        Dim v1Members As New V1_clsMembers.Member
        Dim v1Household As New V1_clsHousehold.Household

        Dim saveAcc As New SoldadexAccountMaster

        ' The member must be loaded first because the household lookup is keyed by the member's
        ' Household value.
        v1Members = GetMemberDetails(MemberID)
        v1Household = GetHouseholdDetails(v1Members.Household)

        With saveAcc
            ' Trim removes only the outer spaces. Title "", First "Ann", Surname "Lee" gives "Ann
            ' Lee". Title "Mr", First "", Surname "Lee" keeps the inner double space: "Mr  Lee".
            .AccountName = Trim(v1Members.Title & " " & v1Members.First & " " & v1Members.Surname)
            .CreateID = pusrCurrent.UserID
            ' New records keep the original V1 creation time, while CreateID is set to the user
            ' currently running the import.
            .CreateTS = v1Members.CreatedDate
            .AccountStatusID = 1
        End With

        ' Nothing else is created for this member unless the account saves, and AccountID is read
        ' only after Save succeeds.
        If saveAcc.Save Then
            dbElrotra = New SqlClient.SqlConnection
            dbElrotra = usFuncs.ConnectToDatabase

            ' The mapping row links the V1 household, the V1 member and the new account,
            ' timestamped by the server's GetDate(). It is written as soon as the account exists,
            ' so the row stays even if the contact save below fails.
            sqlSQLImport = "INSERT INTO ztblV1Import " & _
                "(v1iHousholdID,v1iMemberID,v1iV2AccountID,v1iCreateTS) " & _
                "VALUES (" & v1Household.ID.ToString & ", " & v1Members.MemberID.ToString & _
                ", " & saveAcc.AccountID.ToString & ",  GetDate()) "

            ImportCommand = New SqlClient.SqlCommand(sqlSQLImport, dbElrotra)
            ImportCommand.ExecuteNonQuery()
            ImportCommand.Dispose()
            ' This SQL Server connection is opened and closed for this single insert on every
            ' member.
            dbElrotra.Close()
        Else
            ' The member is skipped, but DoImport still counts it and moves on to the next one.
            MessageBox.Show(saveAcc.ErrorsAll, "Error!", _
                      MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        'now create the SoldadexContact record for that member and save them into the contact table
        'with and accountid of the account created for the household in the previous step
        saveCon = New SoldadexContactMaster
        With saveCon
            ' The contact is tied to the account just created; it is the only contact this routine
            ' makes for that account.
            .AccountID = saveAcc.AccountID
            .Title = v1Members.Title
            .FirstName = v1Members.First
            .LastName = v1Members.Surname
            ' Any DOB that IsDate cannot parse is stored as Nothing rather than failing the save.
            If IsDate(v1Members.DOB) Then
                .DOB = v1Members.DOB
            Else
                .DOB = Nothing
            End If

            ' If() turns a missing Sex into "" and ToLower makes the match case-insensitive, so
            ' "Male" and "M" both give "M". Any other value, such as "u", leaves Gender unset.
            Select Case If(v1Members.Sex, "").ToLower
                Case "m", "male"
                    .Gender = "M"
                Case "f", "female"
                    .Gender = "F"
            End Select

            'relationship isn't called relationship anymore but this will do for now
            .RelationshipID = 0

            .CreateID = pusrCurrent.UserID
            .CreateTS = v1Members.CreatedDate
            .Status = True

        End With
        'save this new contact
        If saveCon.Save Then

        Else
            ' By this point the account and its ztblV1Import row are already saved, so a failed
            ' contact leaves an account with no contact.
            MessageBox.Show(saveCon.FirstName & " " & saveCon.LastName & Environment.NewLine & _
                    saveCon.ErrorsAll, "Error Creating Account/Contact", _
                      MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        'in elrotra v1, the member table has contactnumber 1 and 2, mobile and email, and next of kin details
        'we can set up the contact number into the contact details table
        If Not IsNothing(v1Members.Phone01) AndAlso v1Members.Phone01.Length > 0 Then
            ' AndAlso skips the Length test when the field is Nothing, so a detail is built only
            ' for non-empty values. The Save result changes nothing afterwards, and a failed
            ' detail shows no message.
            saveDetPhone = New SoldadexContactDetail
            With saveDetPhone
                .CreateID = pusrCurrent.UserID
                .CreateTS = v1Members.CreatedDate
                .ContactID = saveCon.ConID
                .TypeID = 1
                .Value = v1Members.Phone01

            End With
            If saveDetPhone.Save Then

            End If
        End If

        'if Phone02 has a value then load into the details table also
        If Not IsNothing(v1Members.Phone02) AndAlso v1Members.Phone02.Length > 0 Then
            saveDetMobile = New SoldadexContactDetail
            With saveDetMobile
                .CreateID = pusrCurrent.UserID
                .CreateTS = v1Members.CreatedDate
                .ContactID = saveCon.ConID
                ' This and the Email detail take their type from
                ' SoldadexContactMaster.enumCtmCodes, while the landline, next-of-kin name and
                ' phone use literal numbers.
                .TypeID = SoldadexContactMaster.enumCtmCodes.MobilePhone
                '0 = mobile in V2
                .Value = v1Members.Phone02

            End With
            If saveDetMobile.Save Then

            End If
        End If

        'if a valid email address is in the member record then save it to the details also
        If Not IsNothing(v1Members.Email) AndAlso v1Members.Email.Length > 0 Then
            saveDetEmail = New SoldadexContactDetail
            With saveDetEmail
                .CreateID = pusrCurrent.UserID
                .CreateTS = v1Members.CreatedDate
                .ContactID = saveCon.ConID
                .TypeID = SoldadexContactMaster.enumCtmCodes.Email
                '3 = Email in V2
                .Value = v1Members.Email

            End With

            If saveDetEmail.Save Then

            End If
        End If

        'if a contact name has been inserted in the members record then add it as a contact detail
        If Not IsNothing(v1Members.ContactName) AndAlso v1Members.ContactName.Length > 0 Then
            saveDetContactName = New SoldadexContactDetail
            With saveDetContactName
                .CreateID = pusrCurrent.UserID
                .CreateTS = v1Members.CreatedDate
                .ContactID = saveCon.ConID
                .TypeID = 5
                '5 = next of kin
                .Value = v1Members.ContactName

            End With

            If saveDetContactName.Save Then

            End If
        End If

        'if a contact phone has been inserted in the members record then add it as a contact detail
        If Not IsNothing(v1Members.ContactPhone) AndAlso v1Members.ContactPhone.Length > 0 Then
            saveDetContactPhone = New SoldadexContactDetail
            With saveDetContactPhone
                .CreateID = pusrCurrent.UserID
                .CreateTS = v1Members.CreatedDate
                .ContactID = saveCon.ConID
                .TypeID = 6
                '6 = Phone for next of kin
                .Value = v1Members.ContactPhone

            End With

            If saveDetContactPhone.Save Then

            End If
        End If

        'if there is an address in the household record then save it to the contact
        If Not IsNothing(v1Household.Address01) AndAlso v1Household.Address01.Length > 0 Then
            ' The household address is tested on Address01 alone; the other lines are copied as
            ' they are, even when Nothing.
            saveAddress = New SoldadexAddressMaster
            With saveAddress
                .Street1 = v1Household.Address01
                .Street2 = v1Household.Address02
                .Suburb = v1Household.Suburb
                .Postcode = v1Household.Postcode
                .State = v1Household.State
                .Country = v1Household.Country
                .CreateID = pusrCurrent.UserID
                ' Addresses are stamped with the household creation date, not the member's.
                .CreateTS = v1Household.CreatedDate

            End With

            If saveAddress.Save Then
                ' The address is linked to the contact only after it has been saved on its own.
                saveAddress.AddToContact(saveCon.ConID)
            End If

        End If

        'if the member has any medical notes in the record then enter them into the contact notes too
        If Not IsNothing(v1Members.MedicalNotes) AndAlso v1Members.MedicalNotes.Length > 0 Then
            ' The medical-notes field becomes the first type 1 note, and the tbl_MemberMedical
            ' rows read below are saved with the same TypeID.
            saveNotMedical = New SoldadexContactNote
            With saveNotMedical
                .ContactID = saveCon.ConID
                .TypeID = 1
                ' All three note sources pass their text through DelimiterCheck before saving.
                .Text = usFuncs.DelimiterCheck(v1Members.MedicalNotes)

                'pass as we don't get date/time for these v1 records
                .CreateID = pusrCurrent.UserID
                .CreateTS = v1Household.CreatedDate
            End With

            'save this first note
            If saveNotMedical.Save Then

            End If
        End If

        'we now have to loop through the other members notes because they may be medical type or just plain
        'also plain notes are attached in the member table here, NOT the household table so we link on members ID
        dbConnect = New OleDb.OleDbConnection
        ' A single V1 connection serves both note queries and is closed only after the second one.
        ' Unlike DoImport, this code does not test for Nothing.
        dbConnect = ConnectToV1Database()

        ' Ordering by mbm_ID keeps medical notes in the order they were entered in V1.
        sqlSQL = "SELECT mbm_Description From tbl_MemberMedical " & _
                "Where mbm_Member = " & v1Members.MemberID.ToString & " Order By mbm_ID "

        vdbcommand = New OleDbCommand(sqlSQL, dbConnect)

        dbReadMaster = vdbcommand.ExecuteReader

        Do While dbReadMaster.Read()

            saveNote = New SoldadexContactNote
            With saveNote
                .ContactID = saveCon.ConID
                .TypeID = 1
                .Text = usFuncs.DelimiterCheck(dbReadMaster("mbm_Description"))

                'pass as we don't get date/time for these v1 records
                .CreateID = pusrCurrent.UserID
                .CreateTS = v1Household.CreatedDate
            End With

            'save this note
            If saveNote.Save Then

            End If

        Loop
        ' The reader must be closed before the second ExecuteReader on the same connection,
        ' because an OLE DB connection allows only one open reader at a time.
        dbReadMaster.Close()
        vdbcommand.Dispose()

        'now we read the plain notes table and bring in the notes for the member, per ID
        sqlSQL = "SELECT not_Text, not_EnteredDate From tbl_NoteMaster " & _
                "Where not_Member = " & v1Members.MemberID.ToString & " Order By not_EnteredDate "

        ' Plain notes are read in date order, so they are saved oldest first.
        vdbcommand = New OleDbCommand(sqlSQL, dbConnect)

        dbReadMaster = vdbcommand.ExecuteReader

        Do While dbReadMaster.Read()

            savePlainNote = New SoldadexContactNote
            With savePlainNote
                .ContactID = saveCon.ConID
                ' TypeID 0 sets plain notes apart from the type 1 medical notes saved above.
                .TypeID = 0
                .Text = usFuncs.DelimiterCheck(dbReadMaster("not_Text"))

                .CreateID = pusrCurrent.UserID
                ' Plain notes keep their own V1 entry date, unlike medical notes, which take the
                ' household date. A null not_EnteredDate would fail this conversion.
                .CreateTS = dbReadMaster("not_EnteredDate")
            End With

            'save this note
            If savePlainNote.Save Then

            End If

        Loop
        dbReadMaster.Close()
        vdbcommand.Dispose()

        dbConnect.Close()

    End Sub

    Private Function GetReferralIDs(ByRef RefContactID As Integer, ByRef SourceTypeID As Integer, ByRef SourceGeneralID As Integer, ByRef SpecificID As Integer) As Boolean

    End Function

    ''' <summary>
    ''' Opens and closes its own connection for each call and reads only the first matching row. If
    ''' no row matches, no field is assigned and returnV1Member is returned as declared.
    ''' </summary>
    Function GetMemberDetails(ByVal MemberID As Integer) As V1_clsMembers.Member

        Dim vdbcommand As OleDbCommand
        Dim dbConnect As New OleDb.OleDbConnection
        Dim dbReadMaster As OleDb.OleDbDataReader

        Dim sqlSQL As String

        Dim returnV1Member As V1_clsMembers.Member

        dbConnect = ConnectToV1Database()

        sqlSQL = "SELECT * FROM tbl_MemberMaster WHERE mbr_MemberID = " & MemberID & " "

        vdbcommand = New OleDbCommand(sqlSQL, dbConnect)
        vdbcommand.Connection = dbConnect

        dbReadMaster = vdbcommand.ExecuteReader

        If dbReadMaster.Read = True Then
            ' mbr_ID, mbr_Household and mbr_MemberID are assigned without a DBNull test, so a null
            ' in any of them throws. Every other column is copied only when it is not null.
            returnV1Member.ID = dbReadMaster("mbr_ID")
            returnV1Member.Household = dbReadMaster("mbr_Household")
            returnV1Member.MemberID = dbReadMaster("mbr_MemberID")
            If Not IsDBNull(dbReadMaster("mbr_Title")) Then returnV1Member.Title = dbReadMaster("mbr_Title")
            If Not IsDBNull(dbReadMaster("mbr_Surname")) Then returnV1Member.Surname = dbReadMaster("mbr_Surname")
            If Not IsDBNull(dbReadMaster("mbr_Christian")) Then returnV1Member.First = dbReadMaster("mbr_Christian")
            If Not IsDBNull(dbReadMaster("mbr_DOB")) Then returnV1Member.DOB = dbReadMaster("mbr_DOB")
            If Not IsDBNull(dbReadMaster("mbr_Sex")) Then returnV1Member.Sex = dbReadMaster("mbr_Sex")
            If Not IsDBNull(dbReadMaster("mbr_Nationality")) Then returnV1Member.Nationality = dbReadMaster("mbr_Nationality")
            If Not IsDBNull(dbReadMaster("mbr_Phone01")) Then returnV1Member.Phone01 = dbReadMaster("mbr_Phone01")
            If Not IsDBNull(dbReadMaster("mbr_Phone02")) Then returnV1Member.Phone02 = dbReadMaster("mbr_Phone02")
            If Not IsDBNull(dbReadMaster("mbr_Email")) Then returnV1Member.Email = dbReadMaster("mbr_Email")
            If Not IsDBNull(dbReadMaster("mbr_Occupation")) Then returnV1Member.Occupation = dbReadMaster("mbr_Occupation")
            If Not IsDBNull(dbReadMaster("mbr_Status")) Then returnV1Member.Status = dbReadMaster("mbr_Status")
            If Not IsDBNull(dbReadMaster("mbr_Rating")) Then returnV1Member.Rating = dbReadMaster("mbr_Rating")
            If Not IsDBNull(dbReadMaster("mbr_MedicalNotes")) Then returnV1Member.MedicalNotes = dbReadMaster("mbr_MedicalNotes")
            If Not IsDBNull(dbReadMaster("mbr_ContactName")) Then returnV1Member.ContactName = dbReadMaster("mbr_ContactName")
            If Not IsDBNull(dbReadMaster("mbr_ContactPhone")) Then returnV1Member.ContactPhone = dbReadMaster("mbr_ContactPhone")
            If Not IsDBNull(dbReadMaster("mbr_CreatedDate")) Then returnV1Member.CreatedDate = dbReadMaster("mbr_CreatedDate")
        End If

        dbReadMaster.Close()
        dbConnect.Close()

        Return returnV1Member

    End Function

    ''' <summary>
    ''' HouseholdID is a string joined into the SQL without quotes, so it must hold numeric text
    ''' such as "42".
    ''' </summary>
    Function GetHouseholdDetails(ByVal HouseholdID As String) As V1_clsHousehold.Household

        Dim ReturnV1Record As V1_clsHousehold.Household

        Dim vdbcommand As OleDbCommand
        Dim dbReadMaster As OleDb.OleDbDataReader

        Dim sqlSQL As String

        sqlSQL = "SELECT * FROM tbl_HouseholdMaster WHERE hsh_ID = " & HouseholdID & " "

        ' The connection is passed inline and never held in a local variable, so it is closed
        ' later through vdbcommand.Connection.
        vdbcommand = New OleDbCommand(sqlSQL, ConnectToV1Database)
        dbReadMaster = vdbcommand.ExecuteReader

        If dbReadMaster.Read Then

            ' ID is taken from the argument rather than a column, and it is set only when a row is
            ' found.
            ReturnV1Record.ID = HouseholdID
            If Not IsDBNull(dbReadMaster("hsh_Surname")) Then ReturnV1Record.Surname = dbReadMaster("hsh_Surname")
            If Not IsDBNull(dbReadMaster("hsh_Firstname")) Then ReturnV1Record.First = dbReadMaster("hsh_Firstname")
            If Not IsDBNull(dbReadMaster("hsh_Address01")) Then ReturnV1Record.Address01 = dbReadMaster("hsh_Address01")
            If Not IsDBNull(dbReadMaster("hsh_Address02")) Then ReturnV1Record.Address02 = dbReadMaster("hsh_Address02")
            If Not IsDBNull(dbReadMaster("hsh_Suburb")) Then ReturnV1Record.Suburb = dbReadMaster("hsh_Suburb")
            If Not IsDBNull(dbReadMaster("hsh_State")) Then ReturnV1Record.State = dbReadMaster("hsh_State")
            If Not IsDBNull(dbReadMaster("hsh_Postcode")) Then ReturnV1Record.Postcode = dbReadMaster("hsh_Postcode")
            If Not IsDBNull(dbReadMaster("hsh_Country")) Then ReturnV1Record.Country = dbReadMaster("hsh_Country")
            If Not IsDBNull(dbReadMaster("hsh_Phone01")) Then ReturnV1Record.Phone01 = dbReadMaster("hsh_Phone01")
            If Not IsDBNull(dbReadMaster("hsh_Phone02")) Then ReturnV1Record.Phone02 = dbReadMaster("hsh_Phone02")
            If Not IsDBNull(dbReadMaster("hsh_ReferralType")) Then ReturnV1Record.RefType = dbReadMaster("hsh_ReferralType")
            If Not IsDBNull(dbReadMaster("hsh_ReferralGeneral")) Then ReturnV1Record.RefGeneral = dbReadMaster("hsh_ReferralGeneral")
            If Not IsDBNull(dbReadMaster("hsh_ReferralSpecific")) Then ReturnV1Record.RefSpecific = dbReadMaster("hsh_ReferralSpecific")
            If Not IsDBNull(dbReadMaster("hsh_ReferredBy")) Then ReturnV1Record.RefBy = dbReadMaster("hsh_ReferredBy")
            ' CreatedDate supplies the timestamps ImportMember uses for the address and for both
            ' kinds of medical note.
            If Not IsDBNull(dbReadMaster("hsh_CreatedDate")) Then ReturnV1Record.CreatedDate = dbReadMaster("hsh_CreatedDate")
            If Not IsDBNull(dbReadMaster("hsh_ChangedDate")) Then ReturnV1Record.ChangedDate = dbReadMaster("hsh_ChangedDate")
            If Not IsDBNull(dbReadMaster("hsh_ChangedBy")) Then ReturnV1Record.ChangedBy = dbReadMaster("hsh_ChangedBy")
        End If

        dbReadMaster.Close()
        ' Closes the connection opened inline for the command.
        vdbcommand.Connection.Close()
        Return ReturnV1Record

    End Function

    ''' <summary>
    ''' Builds a Jet connection string from strV1DatabasePath and opens it. Any failure is shown in
    ''' an error box and returns Nothing. DoImport is the only caller that tests for Nothing; the
    ''' others pass the result straight to OleDbCommand.
    ''' </summary>
    Private Function ConnectToV1Database() As OleDb.OleDbConnection

        Dim myConnection As New OleDb.OleDbConnection

        ' Persist Security Info=False keeps the password out of the ConnectionString property once
        ' the connection is open.
        myConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strV1DatabasePath & ";Persist Security Info=False;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"

        Try
            myConnection.Open()
            Return myConnection
        Catch myError As Exception
            MessageBox.Show("Sorry, but the data file that you have tried to connect to is not the correct file." & vbCrLf & _
                      "The full error message is:" & vbCrLf & myError.Message & vbCrLf & vbCrLf & _
                      "Please verify that the file exists and is valid, and try again.", "Error Connecting", _
                      MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function


End Class
