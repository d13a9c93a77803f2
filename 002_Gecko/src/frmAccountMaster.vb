' Shows and edits one account together with its contacts, addresses, contact details, notes and
' payment arrangements. The constructor stores the business and account ids, and InitialiseForm
' fills the lookup combos; for an existing account it then runs each grid loader in turn. Two
' fields carry the shared state: intThisAccountID, which every loader filters on and which the add
' buttons require to be positive, and intSelectedContactID, which decides whether a contact save
' creates or updates. A new account comes into being only when the first contact is saved, because
' btnContactSave_Click saves the account before the contact. Every add, edit or delete dialog is
' followed by a rerun of the matching loader, which rebuilds the grid from scratch.
Imports System.ComponentModel
Public Class frmAccountMaster
#Region " Class Variables & Constants "
    ''' <summary>
    ''' Indexes of the TabControl1 pages, compared with SelectedIndex in TabShowOrHideControls. They
    ''' must follow the order of the pages in the designer.
    ''' </summary>
    Private Const ctabAddress As Integer = 0
    Private Const ctabArrangements As Integer = 1
    Private Const ctabNotes As Integer = 2

    ''' <summary>
    ''' A value of 0 or less means the account has not been saved yet. btnContactSave_Click replaces
    ''' it with the saved account's id, and every loader puts it into its query.
    ''' </summary>
    Dim intThisAccountID As Integer = 0
    ''' <summary>
    ''' Comes from the constructor and is used when counting and listing arrangements.
    ''' UpdateAccountDetails and LoadArrangement use pusrCurrent.BusinessIDDefault instead.
    ''' </summary>
    Dim intThisBusinessID As Integer = 0
    ''' <summary>
    ''' Id of the contact shown in the contact fields. ClearContactFields sets it to -1 and grid
    ''' selection sets it to the row's conID. A value of 0 or less makes the next contact save
    ''' create a new record.
    ''' </summary>
    Dim intSelectedContactID As Integer = 0
#End Region

#Region " Class Definitions "

#End Region

#Region " Constructors "
    ''' <summary>
    ''' AccountID defaults to 0, which opens the form in new-account mode. Both ids must be stored
    ''' before InitialiseForm runs, because it branches on intThisAccountID and the loaders build
    ''' their SQL from it.
    ''' </summary>
    Public Sub New(ByVal BusinessID As Integer, Optional ByVal AccountID As Integer = 0)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        intThisBusinessID = BusinessID
        intThisAccountID = AccountID
        InitialiseForm()
    End Sub
#End Region

#Region " Class Methods - Private "
    ''' <summary>
    ''' Fills the status, relationship and title combos first, so the values that LoadAccount and
    ''' the contact handlers assign have items to select. After that it either sets up new-account
    ''' mode or loads every section of an existing account.
    ''' </summary>
    Private Sub InitialiseForm()
        Dim g As New GeckoGeneral

        g.LoadDropdown_AccountStatuses(cboAccountStatus)

        Dim rtn As Integer = 0
        Dim astArray() As String
        ' The first entry returned for "DefaultAccountStatus" is converted to a status id. Any
        ' failure, such as no array, an empty array or non-numeric text, is caught and leaves the
        ' combo with no selection.
        Try
            rtn = CInt(g.GeneralLookupItemGet(astArray, "DefaultAccountStatus", True))
            cboAccountStatus.SelectedValue = CType(astArray(0), Integer)
        Catch ex As Exception
            cboAccountStatus.SelectedItem = Nothing
        End Try

        'Load Relationships (e.g. "Member")
        g.LoadDropdown_GeneralLookup(cboContactRelationship, "AccountContactRelationship", True, SortOrder.Ascending)
        'Load Contact Titles (Mr, Mrs, Dr etc.)
        g.LoadDropdown_GeneralLookup(cboContactTitle, "ContactTitle", True, SortOrder.Ascending)

        ' For a new account the Save Account button stays disabled until btnContactSave_Click has
        ' created the account and enables it. So the first save of a new account always goes
        ' through the contact save.
        If intThisAccountID <= 0 Then
            'New Account
            Me.Text = "New Account"
            btnAccountSave.Enabled = False
        Else
            ' DoEvents between the loads lets the form process pending messages and repaint
            ' between queries. ClearContactFields runs last, so whatever binding the contacts grid
            ' put into the contact fields is wiped and intSelectedContactID ends at -1.
            LoadAccount()
            Application.DoEvents()
            LoadContacts()
            Application.DoEvents()
            LoadAddresses()
            Application.DoEvents()
            LoadContactDetails()
            Application.DoEvents()
            LoadContactNotes()
            Application.DoEvents()
            LoadArrangements()
            Application.DoEvents()
            ClearContactFields()
            Application.DoEvents()
        End If

        g.Dispose()

    End Sub

    ''' <summary>
    ''' Reads the account by intThisAccountID and copies it into the header controls, using the
    ''' account name as the window title. The stored AccountStatusID replaces the default status
    ''' chosen in InitialiseForm. btnFlag is only ever made visible here, so its designer setting
    ''' applies when HasFlag is false.
    ''' </summary>
    Private Sub LoadAccount()
        Dim a As New GGtblAccountMaster(intThisAccountID)
        With a
            Me.txtAccountID.Text = .AccountIDGecko
            ' The format gives a two-digit day, the full month name and a four-digit year, then
            ' four spaces and a 12-hour time with AM or PM.
            Me.txtAccountSince.Text = Format(.CreateTS, "dd MMMM yyyy    h:mm tt")
            Me.txtAccountName.Text = .AccountName
            Me.Text = .AccountName
            Me.txtAccountIDExt.Text = .AccountIDExternal

            Dim g As New GeckoGeneral
            Me.cboAccountStatus.SelectedValue = .AccountStatusID
            If .HasFlag Then
                Me.btnFlag.Visible = True
            End If
            g.Dispose()

        End With

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Saves the account first and then the contact. If the account save fails, its errors are
    ''' shown and no contact record is touched.
    ''' </summary>
    Private Sub btnContactSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContactSave.Click
        'Save Contact Surname (persists as user enters values other than Firstname, Lastname and Title) in account object

        If Not ValidateContactDetails() Then
            MessageBox.Show("to do")
            Exit Sub
        End If

        Dim a As GGtblAccountMaster = UpdateAccountDetails()

        ' On success the saved object's id replaces intThisAccountID. A first save therefore
        ' switches the form to existing-account mode, and later saves update that account instead
        ' of creating another.
        If a.Save Then

            'Successful update of account details
            intThisAccountID = a.AccountIDGecko
            txtAccountID.Text = intThisAccountID.ToString
            btnAccountSave.Enabled = True


            'Update contact
            Dim b As GGtblContactMaster
            ' intSelectedContactID picks the path: 0 or less builds an empty contact, and a
            ' positive id loads the existing record so that its other columns are kept.
            If intSelectedContactID <= 0 Then
                'New Contact Record
                b = New GGtblContactMaster
            Else
                'Existing Contact Record
                b = New GGtblContactMaster(intSelectedContactID)
            End If
            With b
                ' Links the contact to the account that was saved just above, which may have
                ' received its id only moments earlier.
                .AccountIDGecko = a.AccountIDGecko
                .Title = cboContactTitle.Text
                .FirstName = txtContactFirstname.Text
                .LastName = txtContactLastname.Text
                ' IsDate checks the text against the current culture. Anything it rejects is
                ' stored as DateTime.MinValue, which grdContacts_SelectionChanged treats as empty
                ' and leaves the DOB box blank.
                If IsDate(txtContactDOB.Text) Then
                    .DOB = CType(txtContactDOB.Text, Date)
                Else
                    .DOB = System.DateTime.MinValue
                End If
                ' Gender is written only when a radio button is checked. With neither checked, the
                ' object keeps the gender it was loaded or created with.
                If radContactMale.Checked Then
                    .Gender = "M"
                End If
                If radContactFemale.Checked Then
                    .Gender = "F"
                End If

                Dim rID As Integer = 0
                ' A selection of Nothing converts to 0, and a value that cannot be converted is
                ' caught and also gives 0.
                Try
                    rID = CType(cboContactRelationship.SelectedValue, Integer)
                Catch ex As Exception
                    rID = 0
                End Try
                .RelationshipID = rID

                ' The creator and creation time are set only for new contacts, so an update keeps
                ' the original audit values.
                If intSelectedContactID <= 0 Then
                    .CreateID = pusrCurrent.UserID
                    .CreateTS = Now
                End If
            End With
            ' By this point the account has already been saved, so a failed contact save still
            ' leaves the form in existing-account mode.
            If Not b.Save Then
                MessageBox.Show(b.ErrorsAll, "Error Creating Account/Contact", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Reloading shows the saved contact, and clearing resets intSelectedContactID to
                ' -1, so the next save starts a new contact.
                LoadContacts()
                ClearContactFields()
            End If

        Else
            MessageBox.Show(a.ErrorsAll, "Error Creating Account", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' The id is taken from the grid's current row rather than from intSelectedContactID. When
    ''' there is no current row or the cell cannot be converted, the exception gives -1 and the
    ''' handler exits.
    ''' </summary>
    Private Sub btnContactDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContactDelete.Click
        'Delete Contact details

        Try
            intSelectedContactID = CType(Me.grdContacts.CurrentRow.Cells("ConID").Value, Integer)
        Catch ex As Exception
            intSelectedContactID = -1
        End Try
        If intSelectedContactID <= 0 Then
            Exit Sub
        End If

        Dim a As New GGtblContactMaster(intSelectedContactID)
        ' Button2 (No) is the default, so pressing Enter does not confirm the delete. A Yes sets
        ' the contact inactive with the user and time, and LoadContacts then drops it because it
        ' lists only conStatus = 1.
        If MessageBox.Show("Are you sure you wish to Delete " & a.Name, "Confirm DELETE", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            With a
                .Status = False
                .InactiveID = pusrCurrent.UserID
                .InactiveTS = Now
                If Not .Save Then
                    MessageBox.Show(.ErrorsAll, "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    LoadContacts()
                End If
            End With
        End If

    End Sub


    Private Function ValidateContactDetails() As Boolean
        Return True
    End Function


    'Load contacts listbox
    Private Sub LoadContacts()

        ' Unbinds and drops every column before rebuilding. With AutoGenerateColumns off, only the
        ' three columns defined below appear, whatever the query returns.
        grdContacts.DataSource = Nothing
        grdContacts.Columns.Clear()
        grdContacts.AutoGenerateColumns = False

        Dim a As New GeckoGeneral
        ' The left join keeps contacts that have no matching relationship, and their relationship
        ' cell is then null. Under SQL Server's default null handling, a null title or name part
        ' makes the whole ContactName null. Rows are sorted by first name and then last name.
        Dim strSQL As String = "Select conID" & _
                                ", conTitle + ' ' + conFirstName + ' ' + conLastName As ContactName" & _
                                ", gluValue As AccountRelationship" & _
                                " From tblContactMaster (NoLock)" & _
                                        " Left Join tblGeneralLookup (NoLock) On conRelationshipID = gluIndex And gluCode = 'AccountContactRelationship'" & _
                                " Where conAccountID = " & intThisAccountID.ToString & _
                                        " And conStatus = 1" & _
                                " Order By conFirstName, conLastName "
        Dim colIndex As Integer = 0

        ' This hidden column holds the key that grdContacts_SelectionChanged,
        ' btnContactDelete_Click and btnDetailsAdd_Click read back by name.
        colIndex = grdContacts.Columns.Add("conID", "conID")
        grdContacts.Columns(colIndex).DataPropertyName = "conID"
        grdContacts.Columns(colIndex).Visible = False

        colIndex = grdContacts.Columns.Add("ContactName", "Contact Name")
        grdContacts.Columns(colIndex).DataPropertyName = "ContactName"
        grdContacts.Columns(colIndex).Width = 130

        colIndex = grdContacts.Columns.Add("AccountRelationship", "Relationship")
        grdContacts.Columns(colIndex).DataPropertyName = "AccountRelationship"
        grdContacts.Columns(colIndex).Width = 100

        grdContacts.DataSource = a.GetDataTable(strSQL)
    End Sub

    ''' <summary>
    ''' Blanks every contact input and sets intSelectedContactID to -1, so btnContactSave_Click will
    ''' create a new contact. The title combo is cleared through Text because it also accepts typed
    ''' titles, while the relationship combo is cleared by SelectedIndex -1.
    ''' </summary>
    Private Sub ClearContactFields()
        'Clear Contact fields display

        intSelectedContactID = -1

        cboContactTitle.Text = ""
        txtContactFirstname.Text = ""
        txtContactLastname.Text = ""
        txtContactDOB.Text = ""
        radContactMale.Checked = False
        radContactFemale.Checked = False
        cboContactRelationship.SelectedIndex = -1

    End Sub

    'When user selects a contact, get details 
    Private Sub grdContacts_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdContacts.SelectionChanged

        'Clear Screen
        ClearContactFields()

        ' The fields are cleared first, so a missing current row, which throws inside the Try, or
        ' a missing record leaves blank fields and an id of -1.
        Try
            intSelectedContactID = CType(Me.grdContacts.CurrentRow.Cells("ConID").Value, Integer)
        Catch ex As Exception
            intSelectedContactID = -1
        End Try

        If intSelectedContactID > 0 Then
            Dim g As New GeckoGeneral
            Dim Contact As New GGtblContactMaster(intSelectedContactID)

            ' A ConID of 0 or less means no record was loaded for the id, so the fields stay
            ' blank.
            If Contact.ConID > 0 Then
                Me.cboContactTitle.Text = Contact.Title
                Me.txtContactFirstname.Text = Contact.FirstName
                Me.txtContactLastname.Text = Contact.LastName
                ' The date is turned back into text with the current culture, which IsDate in
                ' btnContactSave_Click accepts when it is saved again.
                If Contact.DOB <> DateTime.MinValue Then     'Empty
                    Me.txtContactDOB.Text = CType(Contact.DOB, String)
                End If
                ' The comparison ignores case, so "m" and "f" also match. Any other value leaves
                ' both radio buttons unchecked.
                Select Case Contact.Gender.ToUpper
                    Case "M"
                        Me.radContactMale.Checked = True
                    Case "F"
                        Me.radContactFemale.Checked = True
                    Case Else
                        Me.radContactMale.Checked = False
                        Me.radContactFemale.Checked = False
                End Select

                'Relationship
                Me.cboContactRelationship.SelectedValue = Contact.RelationshipID
            End If
            g.Dispose()

        End If


    End Sub

    ''' <summary>
    ''' Saves only the account fields. Once an account has been created or loaded,
    ''' UpdateAccountDetails takes its update branch.
    ''' </summary>
    Private Sub btnAccountSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccountSave.Click
        'Save Account Only

        Dim a As GGtblAccountMaster = UpdateAccountDetails()

        If a.Save Then
            'Successful update of account details
            Me.lblStatusBar.Text = "Save of account was successful"
            Me.txtAccountID.Text = a.AccountIDGecko.ToString
        Else
            MessageBox.Show(a.ErrorsAll, "Save of Account Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Builds the account object but does not save it; each caller calls Save itself. Only an
    ''' intThisAccountID of exactly 0 takes the new-account branch. A new account takes its business
    ''' id from pusrCurrent.BusinessIDDefault.
    ''' </summary>
    Private Function UpdateAccountDetails() As GGtblAccountMaster
        'Update / Create new account record

        Dim intBusinessID As Integer = pusrCurrent.BusinessIDDefault
        Dim a As New GGtblAccountMaster

        Dim g As New GeckoGeneral

        If intThisAccountID = 0 Then
            'New Account
            a = New GGtblAccountMaster
            With a
                ' A blank account name is built from the contact fields. For example, title "Mr",
                ' first name "Sam" and last name "Lee" give "Mr Sam Lee", and with no title the
                ' name starts with a space.
                If txtAccountName.Text.Trim = "" Then
                    'Default Account Name to contact surname (if not specfically entered)
                    .AccountName = cboContactTitle.Text & " " & Me.txtContactFirstname.Text & " " & Me.txtContactLastname.Text
                    Me.txtAccountName.Text = .AccountName           'Write non validated account name back to the textbox
                Else
                    .AccountName = txtAccountName.Text
                End If
                .CreateID = pusrCurrent.UserID
                .CreateTS = Now
                .BusinessID = intBusinessID
                .AccountIDExternal = txtAccountIDExt.Text
            End With
        Else
            'Update Existing Account
            a = New GGtblAccountMaster(intThisAccountID)
            a.AccountName = txtAccountName.Text
            a.AccountIDExternal = txtAccountIDExt.Text
        End If
        ' A status selection of Nothing gives 0, and a value that cannot be converted gives -1.
        ' Either value goes into the object's Save as it is.
        Try
            a.AccountStatusID = CType(cboAccountStatus.SelectedValue, Integer)
        Catch ex As Exception
            a.AccountStatusID = -1
        End Try

        Return a

    End Function


    ''' <summary>
    ''' Blanking the fields and the selected id means the next btnContactSave_Click creates a
    ''' contact instead of updating the one that was selected.
    ''' </summary>
    Private Sub btnContactNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContactNew.Click
        'Clear Screen prior to a new contact entry

        ClearContactFields()

    End Sub

#End Region

#Region " Class Methods - Public "

#End Region

#Region " Addresses Tab - Private Methods "

    ''' <summary>
    ''' The account must already be saved, because the new address is attached through the account's
    ''' primary contact. LoadAddresses runs afterwards whether or not the dialog returned OK.
    ''' </summary>
    Private Sub btnAddressAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddressAdd.Click
        'Add a new address to this account

        If intThisAccountID <= 0 Then
            lblStatusBar.Text = "Please save account record before adding addresses"
            Exit Sub
        End If

        ' The dialog is placed over this form and shows the current account name. Its Address
        ' property is read only after it closes with OK.
        Dim f As New frmAddressMaster
        f.Location = Me.Location
        f.lblAccountName.Text = Me.txtAccountName.Text

        Dim rtn As DialogResult = f.ShowDialog()

        If rtn = DialogResult.OK Then

            Dim intPrimaryContactID As Integer = 0
            Dim a As New GGtblAccountMaster(intThisAccountID)

            ' The new address is attached to the primary contact only. If there is none, the
            ' entered address is not attached and a message is shown.
            intPrimaryContactID = a.GetPrimaryContactID
            If intPrimaryContactID > 0 Then
                'Add new Address to Primary Contact
                Dim addr As GGtblAddressMaster = f.Address
                If addr.AddToContact(intPrimaryContactID) Then
                    lblStatusBar.Text = "Address Saved Sucessfully"
                Else
                    MessageBox.Show("The address could not be saved.", "Error Saving Address", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("This account has no primary contact, so the address could not be saved.", "Error Saving Address", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        'Reload Addresses ListBox
        LoadAddresses()

    End Sub

    ''' <summary>
    ''' ConnectToDatabase must succeed before the grid gets any columns or a query. If it fails, the
    ''' grid is left unbound with no columns and the connection errors are shown.
    ''' </summary>
    Private Sub LoadAddresses()

        grdAddresses.DataSource = Nothing
        grdAddresses.Columns.Clear()
        grdAddresses.AutoGenerateColumns = False

        Dim strSQL As String
        Dim cn As SqlClient.SqlConnection
        Dim g As New GeckoGeneral
        With g
            Dim strServerName As String = ""

            If Not g.ConnectToDatabase(cn, strServerName) Then

                MessageBox.Show(.ErrorsAll, "Error Loading Addresses (Connection)", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Lists active addresses linked through active contact-address rows to any contact
                ' of this account, whatever the contact's own status. An address linked to two
                ' contacts of the account appears twice. Under SQL Server's default null handling,
                ' a null adrStreet2 makes Street null.
                strSQL = "Select adrID " & _
                        ",LTrim(RTrim(adrStreet1 + ' ' + adrStreet2)) As Street       " & _
                        ",adrSuburb,adrState,adrPostcode,adrCountry" & _
                        " From  tblAddressMaster (NoLock)" & _
                            " Inner Join tblContactAddress (NoLock) on adrID = cadAddressID and cadStatus = 1" & _
                            " Inner Join tblContactMaster (NoLock) on cadContactID = conID" & _
                        " Where adrStatus = 1" & _
                            " And conAccountID = " & intThisAccountID.ToString
                'Add Columns
                Dim colIndex As Integer = 0

                ' Only adrID, Street and Suburb get columns. The state, postcode and country
                ' fields are fetched but not shown, because AutoGenerateColumns is off.
                colIndex = grdAddresses.Columns.Add("adrID", "adrID")
                grdAddresses.Columns(colIndex).DataPropertyName = "adrID"
                grdAddresses.Columns(colIndex).Visible = False

                colIndex = grdAddresses.Columns.Add("Street", "Street")
                grdAddresses.Columns(colIndex).DataPropertyName = "Street"
                grdAddresses.Columns(colIndex).Width = 130

                colIndex = grdAddresses.Columns.Add("adrSuburb", "Suburb")
                grdAddresses.Columns(colIndex).DataPropertyName = "adrSuburb"
                grdAddresses.Columns(colIndex).Width = 100

                'Load ListBox
                Dim ds As DataSet
                If .GetData(strSQL, ds) Then
                    grdAddresses.DataSource = ds.Tables(0)
                Else
                    MessageBox.Show(.ErrorsAll, "Error Loading Addresses", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' The connection is disposed only in the branch where ConnectToDatabase succeeded.
                If cn IsNot Nothing Then
                    cn.Dispose()
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' Reads the address id from cell 0, so adrID must stay the first column added in
    ''' LoadAddresses. The editor opens at a fixed position, and the grid is reloaded only when it
    ''' returns OK.
    ''' </summary>
    Private Sub grdAddresses_CellMouseDoubleClick(ByVal sender As System.Object _
                                                    , ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdAddresses.CellMouseDoubleClick

        'Get Selected address
        Dim intAddress1ID As Integer

        Try
            intAddress1ID = CType(Me.grdAddresses.CurrentRow.Cells(0).Value, Integer)    'Col0 = adrID
        Catch ex As Exception
            intAddress1ID = -1
            Exit Sub
        End Try

        Dim f As New frmAddressMaster(intAddress1ID)
        f.Top = 75
        f.Left = 75
        f.lblAccountName.Text = Me.txtAccountName.Text

        Dim rtn As DialogResult = f.ShowDialog()

        If rtn = DialogResult.OK Then
            'Reload Address Listing
            LoadAddresses()
        End If

    End Sub

    ''' <summary>
    ''' Sets the address record itself inactive, so it disappears for every contact it is linked to,
    ''' because LoadAddresses lists only adrStatus = 1. The grid is reloaded even when the user
    ''' answers No.
    ''' </summary>
    Private Sub btnAddressDel_Click(ByVal sender As System.Object _
                                  , ByVal e As System.EventArgs) Handles btnAddressDel.Click


        Dim intAddressID As Integer

        Try
            intAddressID = CType(Me.grdAddresses.CurrentRow.Cells(0).Value, Integer)    'Col0 = adrID
        Catch ex As Exception
            intAddressID = -1
            Exit Sub
        End Try

        'Confirm deletion
        If MessageBox.Show("Are you sure you wish to delete the selected address?" _
                             , "Confirm Delete" _
                             , MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            'Remove selected address
            Dim a As New GGtblAddressMaster(intAddressID)
            With a
                .Status = False
                .InactiveID = pusrCurrent.UserID
                .InactiveTS = Now
                If Not .Save() Then
                    MessageBox.Show("The address could not be deleted.", "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With
        End If

        'Reload Address Listing
        LoadAddresses()

    End Sub


#End Region

#Region " Contact Details Tab - Private Methods "

    ''' <summary>
    ''' The account must be saved first. The detail goes to the selected contact, or when none is
    ''' selected to the first row of the contacts grid, which is sorted by first and then last name.
    ''' With an empty grid, -1 is passed to frmContactDetail.
    ''' </summary>
    Private Sub btnDetailsAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetailsAdd.Click

        If intThisAccountID <= 0 Then
            lblStatusBar.Text = "Please save account record before adding details"
            Exit Sub
        End If

        Dim intContactID As Integer = intSelectedContactID
        If intContactID < 0 And intThisAccountID > 0 Then
            'use first contact
            Try
                intContactID = CType(Me.grdContacts.Rows(0).Cells("ConID").Value, Integer)
            Catch ex As Exception
                intContactID = -1
            End Try
        End If

        Dim rtn As DialogResult
        Dim f As New frmContactDetail(intContactID)
        f.Location = Me.Location

        rtn = f.ShowDialog()

        If rtn = DialogResult.OK Then

            'Reload Contact Details
            Dim a As New GGtblAccountMaster(intThisAccountID)

        End If

        'Reload Details ListBox
        LoadContactDetails()

    End Sub

    ''' <summary>
    ''' The inner join with the ContactDetailType lookup leaves out any detail whose type id has no
    ''' lookup entry. The contact column shows only the trimmed first name.
    ''' </summary>
    Private Sub LoadContactDetails()
        'Load Contact Details grid in the display


        grdDetails.DataSource = Nothing
        grdDetails.Columns.Clear()
        grdDetails.AutoGenerateColumns = False

        Dim g As New GeckoGeneral

        Dim strSQL As String = "Select cdtID" & _
                                ", LTrim(RTrim(conFirstName)) As ContactName" & _
                                ", gluValue As ContactDetailType" & _
                                ", cdtValue As ContactDetail" & _
                                " From tblContactDetail (NoLock)" & _
                                    " Inner Join tblContactMaster (NoLock) On cdtContactID = conID" & _
                                    " Inner Join tblGeneralLookup (NoLock) On gluCode = 'ContactDetailType' And cdtTypeID = gluIndex" & _
                                " Where cdtStatus = 1" & _
                                " And conAccountID = " & intThisAccountID.ToString
        Dim colIndex As Integer = 0

        colIndex = grdDetails.Columns.Add("cdtID", "cdtID")
        grdDetails.Columns(colIndex).DataPropertyName = "cdtID"
        grdDetails.Columns(colIndex).Visible = False

        colIndex = grdDetails.Columns.Add("ContactName", "Contact")
        grdDetails.Columns(colIndex).DataPropertyName = "ContactName"
        grdDetails.Columns(colIndex).Width = 60

        colIndex = grdDetails.Columns.Add("ContactDetailType", "Type")
        grdDetails.Columns(colIndex).DataPropertyName = "ContactDetailType"
        grdDetails.Columns(colIndex).Width = 80

        colIndex = grdDetails.Columns.Add("ContactDetail", "Value")
        grdDetails.Columns(colIndex).DataPropertyName = "ContactDetail"
        grdDetails.Columns(colIndex).Width = 80

        ' The query runs through GetDataSet, and its first table is bound to the grid.
        grdDetails.DataSource = g.GetDataSet(strSQL).Tables(0)

    End Sub

    ''' <summary>
    ''' Besides the detail id taken from cell 0, the editor receives intSelectedContactID, which is
    ''' the contact currently picked in the contacts grid, or -1 when none is.
    ''' </summary>
    Private Sub grdDetails_CellMouseDoubleClick(ByVal sender As System.Object _
                                    , ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdDetails.CellMouseDoubleClick

        'Get Selected detail
        Dim intDetailID As Integer

        Try
            intDetailID = CType(Me.grdDetails.CurrentRow.Cells(0).Value, Integer)    'Col0 = ID
        Catch ex As Exception
            intDetailID = -1
            Exit Sub
        End Try

        Dim f As New frmContactDetail(intSelectedContactID, intDetailID)
        f.Location = Me.Location
        Dim rtn As DialogResult = f.ShowDialog()

        If rtn = DialogResult.OK Then
            'Reload Listing
            LoadContactDetails()
        End If

    End Sub

    ''' <summary>
    ''' Sets the detail inactive with the user and time, and LoadContactDetails then omits it
    ''' because it lists only cdtStatus = 1. The grid is reloaded whatever the answer.
    ''' </summary>
    Private Sub btnDetailsDel_Click(ByVal sender As System.Object _
                                  , ByVal e As System.EventArgs) Handles btnDetailsDel.Click

        Dim intDetailID As Integer

        Try
            intDetailID = CType(Me.grdDetails.CurrentRow.Cells(0).Value, Integer)    'Col0 = ID
        Catch ex As Exception
            intDetailID = -1
            Exit Sub
        End Try

        'Confirm deletion
        If MessageBox.Show("Are you sure you wish to delete the selected contact detail record?" _
                             , "Confirm Delete" _
                             , MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            'Remove selected detail
            Dim a As New GGtblContactDetail(intDetailID)
            With a
                .Status = False
                .InactiveID = pusrCurrent.UserID
                .InactiveTS = Now
                If Not .Save() Then
                    MessageBox.Show("The contact detail could not be deleted.", "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With
        End If

        'Reload detail Listing
        LoadContactDetails()

    End Sub

#End Region

#Region " Notes Tab - Private Methods "

    Private Sub btnNotesAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotesAdd.Click
        'Add a new note to this account

        ' With no contact picked the note goes to the primary contact, as an address does.
        Dim f As New frmContactNote(If(intSelectedContactID > 0, intSelectedContactID, New GGtblAccountMaster(intThisAccountID).GetPrimaryContactID))
        f.Top = 75
        f.Left = 75
        Dim rtn As DialogResult = f.ShowDialog()

        If rtn = DialogResult.OK Then

            'Reload Contact Notes
            Dim a As New GGtblAccountMaster(intThisAccountID)

        End If

        'Reload Note ListBox
        LoadContactNotes()

    End Sub

    ''' <summary>
    ''' Editing from the button and from a double-click both go through LoadNote, so both follow the
    ''' same rules.
    ''' </summary>
    Private Sub btnNotesEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotesEdit.Click
        LoadNote()
    End Sub

    ''' <summary>
    ''' Sets the note inactive, and LoadContactNotes then omits it because it lists only cnnStatus =
    ''' 1.
    ''' </summary>
    Private Sub btnNotesDelete_Click(ByVal sender As System.Object _
                                      , ByVal e As System.EventArgs) Handles btnNotesDelete.Click

        Dim intNoteID As Integer

        Try
            intNoteID = CType(Me.grdNotes.CurrentRow.Cells(0).Value, Integer)    'Col0 = cnnID
        Catch ex As Exception
            intNoteID = -1
            Exit Sub
        End Try

        'Confirm deletion
        If MessageBox.Show("Are you sure you wish to delete the selected contact note record?" _
                             , "Confirm Delete" _
                             , MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            'Remove selected note
            Dim a As New GGtblContactNote(intNoteID)
            With a
                .Status = False
                .InactiveID = pusrCurrent.UserID
                .InactiveTS = Now
                If Not .Save() Then
                    MessageBox.Show("The contact note could not be deleted.", "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With
        End If

        'Reload note Listing
        LoadContactNotes()

    End Sub

    ''' <summary>
    ''' Flag shows "X" only when cnnFlag is 1, and a null counts as 0. The inner join with
    ''' tblUserMaster on the creator leaves out notes whose creator has no user row. Notes are
    ''' listed newest first.
    ''' </summary>
    Private Sub LoadContactNotes()
        'Load Contact Notes grid in the display


        grdNotes.DataSource = Nothing
        grdNotes.Columns.Clear()
        grdNotes.AutoGenerateColumns = False

        Dim g As New GeckoGeneral

        Dim strSQL As String = "Select cnnID" & _
                                ",  Case IsNull(cnnFlag,0) When 1 Then 'X' Else ''  End As Flag" & _
                                ", LTrim(RTrim(conFirstName)) As ContactName" & _
                                ", gluValue As ContactNoteType" & _
                                ", cnnText As NoteText" & _
                                ", LTrim(RTrim(usrFirstName)) + ' ' + LTrim(RTrim(usrLastName)) As EnteredBy " & _
                                ",cnnCreateTS" & _
                                " From tblContactNote (NoLock)" & _
                                    " Inner Join tblContactMaster (NoLock) On cnnContactID = conID" & _
                                    " Inner Join tblGeneralLookup (NoLock) On gluCode = 'ContactNoteType' And cnnTypeID = gluIndex " & _
                                    " Inner Join tblUserMaster (NoLock) On cnnCreateID = usrID" & _
                                " Where cnnStatus = 1" & _
                                " And conAccountID = " & intThisAccountID.ToString & _
                                " Order By cnnCreateTS Desc"
        Dim colIndex As Integer = 0

        colIndex = grdNotes.Columns.Add("cnnID", "cnnID")
        grdNotes.Columns(colIndex).DataPropertyName = "cnnID"
        grdNotes.Columns(colIndex).Visible = False

        colIndex = grdNotes.Columns.Add("Flag", "Flag")
        grdNotes.Columns(colIndex).DataPropertyName = "Flag"
        grdNotes.Columns(colIndex).Width = 40

        colIndex = grdNotes.Columns.Add("ContactName", "Contact")
        grdNotes.Columns(colIndex).DataPropertyName = "ContactName"
        grdNotes.Columns(colIndex).Width = 60

        colIndex = grdNotes.Columns.Add("ContactNoteType", "Type")
        grdNotes.Columns(colIndex).DataPropertyName = "ContactNoteType"
        grdNotes.Columns(colIndex).Width = 80

        colIndex = grdNotes.Columns.Add("NoteText", "Note")
        grdNotes.Columns(colIndex).DataPropertyName = "NoteText"
        grdNotes.Columns(colIndex).Width = 150

        colIndex = grdNotes.Columns.Add("EnteredBy", "Entered By")
        grdNotes.Columns(colIndex).DataPropertyName = "EnteredBy"
        grdNotes.Columns(colIndex).Width = 100

        colIndex = grdNotes.Columns.Add("cnnCreateTS", "Entered At")
        grdNotes.Columns(colIndex).DataPropertyName = "cnnCreateTS"
        grdNotes.Columns(colIndex).Width = 110
        ' The timestamp column is left-aligned, as text columns are.
        grdNotes.Columns(colIndex).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        grdNotes.DataSource = g.GetDataSet(strSQL).Tables(0)

    End Sub

    ''' <summary>
    ''' Reads the note id from cell 0, so cnnID must stay the first column in LoadContactNotes. The
    ''' editor also receives intSelectedContactID, and the list is reloaded only on OK.
    ''' </summary>
    Private Sub LoadNote()
        'Edit a note for this contact

        Dim intNoteID As Integer

        Try
            intNoteID = CType(Me.grdNotes.CurrentRow.Cells(0).Value, Integer)    'Col0 = cnnID
        Catch ex As Exception
            intNoteID = -1
            Exit Sub
        End Try

        Dim f As New frmContactNote(intSelectedContactID, intNoteID)
        f.Top = 75
        f.Left = 75
        Dim rtn As DialogResult = f.ShowDialog()

        If rtn = DialogResult.OK Then

            'Reload Note ListBox
            LoadContactNotes()
        End If

    End Sub

    Private Sub grdNotes_CellMouseDoubleClick(ByVal sender As System.Object _
                                      , ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdNotes.CellMouseDoubleClick
        LoadNote()
    End Sub

#End Region


    ''' <summary>
    ''' Typing into any contact field makes btnContactSave the form's AcceptButton, so pressing
    ''' Enter saves the contact. Nothing in this form sets it back.
    ''' </summary>
    Private Sub cboContactTitle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboContactTitle.KeyPress

        Me.AcceptButton = Me.btnContactSave

    End Sub


    ''' <summary>
    ''' Same AcceptButton switch as for the title combo.
    ''' </summary>
    Private Sub txtContactFirstname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContactFirstname.KeyPress

        Me.AcceptButton = Me.btnContactSave
    End Sub

    Private Sub txtContactLastname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContactLastname.KeyPress
        Me.AcceptButton = Me.btnContactSave
    End Sub


    Private Sub txtContactDOB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContactDOB.KeyPress
        Me.AcceptButton = Me.btnContactSave
    End Sub

    Private Sub btnFlag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFlag.Click
    End Sub

    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        TabShowOrHideControls()
    End Sub

    Private Sub TabControl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TabControl1.KeyPress
        TabShowOrHideControls()
    End Sub

    ''' <summary>
    ''' Hides the four summary labels whenever the tab is clicked or a key is pressed on the tab
    ''' control. Nothing in this form shows them again.
    ''' </summary>
    Private Sub TabShowOrHideControls()
        Me.lblSummTotalPrice.Visible = False
        Me.lblSummTotalPaid.Visible = False
        Me.lblSummTotalBalance.Visible = False
        Me.lblSummTotalEnroll.Visible = False
        Dim intTab As Integer = Me.TabControl1.SelectedIndex
        Select Case intTab
            Case ctabAddress
            End Select

    End Sub

    ''' <summary>
    ''' Only an active-arrangement count of exactly 0 opens the editor. A lookup error sets the
    ''' count to -1, and a No to the prompt keeps a positive count. For example, with two active
    ''' arrangements and a No, the count stays 2 and nothing opens.
    ''' </summary>
    Private Sub btnArngAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArngAdd.Click
        Dim intActivePaymentCount As Integer = 0
        If intThisAccountID <= 0 Then
            'Accounts must be saved  to be added
            MessageBox.Show("Account Not Defined  Yet", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else

            Dim g As New GeckoGeneral
            ' AccountArrangementCount returns success and puts the count into
            ' intActivePaymentCount.
            If Not g.AccountArrangementCount(intThisBusinessID, intThisAccountID, intActivePaymentCount) Then
                MessageBox.Show(g.ErrorsAll, "Error Connecting To Pritaza Gecko Database", MessageBoxButtons.OK, MessageBoxIcon.Error)
                intActivePaymentCount = -1
            Else
                If intActivePaymentCount > 0 Then
                    If (MessageBox.Show("This will inactivate the other active arrangements" & Environment.NewLine &
                                        "Are you sure you wish to proceed?", "Each Account Can Have Only 1 Arrangement", MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                                        MessageBoxDefaultButton.Button2) = DialogResult.Yes) Then
                        'proceed to  enrol anyway
                        intActivePaymentCount = 0
                    End If

                End If
            End If
        End If


        If intActivePaymentCount = 0 Then
            'If there is already an active payment type, don't open for new account
            Dim f As New frmArrangementDetails(intThisBusinessID, intThisAccountID)
            f.Top = Me.Top
            f.Left = Me.Left

            'Send recepient email details to arrangement screen

            Dim strName As String = ""
            Dim strEMail As String = ""
            ' Prefills the primary contact's first name and the value of the contact details
            ' fetched by ContactDetails(3). The loop keeps the last value when there are several.
            ' Any exception leaves both fields blank, and the dialog still opens.
            Try
                Dim act As New GGtblAccountMaster(intThisAccountID)

                Dim con As New GGtblContactMaster(act.GetPrimaryContactID) 'Fetch all contacts details
                strName = con.FirstName

                For Each cdt As GGtblContactDetail In con.ContactDetails(3)
                    strEMail = cdt.Value
                Next
            Catch ex As Exception
                'Continue silently whether or not to prefill email
            End Try

            f.txtEmailTo.Text = strName
            f.txtEmailAddress.Text = strEMail

            ' After the dialog closes, whatever its result, the grid is reloaded and the status is
            ' read again from the database, so the combo shows what the saved account now holds.
            f.ShowDialog()
            Me.Cursor = Cursors.WaitCursor
            LoadArrangements()
            cboAccountStatus.SelectedValue = New GGtblAccountMaster(intThisAccountID).AccountStatusID
            Me.Cursor = Cursors.Default
        End If


    End Sub

    ''' <summary>
    ''' Each column is named after a field the procedure returns, so DataPropertyName can copy the
    ''' column name. Widths are fractions of the grid's current width. For a 600-pixel grid the
    ''' three date columns and the amount get 90 each, Frequency 120 and Active 60.
    ''' </summary>
    Private Sub LoadArrangements()

        Dim g As New GeckoGeneral
        Dim colIndex As Integer = 0

        Me.grdArrangements.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.grdArrangements.DataSource = Nothing
        Me.grdArrangements.Columns.Clear()
        Me.grdArrangements.AutoGenerateColumns = False

        'Build grid columns
        colIndex = Me.grdArrangements.Columns.Add("rngID", "rngID")
        Me.grdArrangements.Columns(colIndex).DataPropertyName = Me.grdArrangements.Columns(colIndex).Name
        Me.grdArrangements.Columns(colIndex).Visible = False

        colIndex = Me.grdArrangements.Columns.Add("rngPaymentDateFirst", "Start Date")
        Me.grdArrangements.Columns(colIndex).DataPropertyName = Me.grdArrangements.Columns(colIndex).Name
        Me.grdArrangements.Columns(colIndex).Visible = True
        Me.grdArrangements.Columns(colIndex).Width = Me.grdArrangements.Width * 0.15

        colIndex = Me.grdArrangements.Columns.Add("rngPaymentDateNext", "Next Date")
        Me.grdArrangements.Columns(colIndex).DataPropertyName = Me.grdArrangements.Columns(colIndex).Name
        Me.grdArrangements.Columns(colIndex).Visible = True
        Me.grdArrangements.Columns(colIndex).Width = Me.grdArrangements.Width * 0.15

        colIndex = Me.grdArrangements.Columns.Add("rngPaymentDateLast", "Last Date")
        Me.grdArrangements.Columns(colIndex).DataPropertyName = Me.grdArrangements.Columns(colIndex).Name
        Me.grdArrangements.Columns(colIndex).Visible = True
        Me.grdArrangements.Columns(colIndex).Width = Me.grdArrangements.Width * 0.15

        colIndex = Me.grdArrangements.Columns.Add("rngPaymentAmount", "Payment Amt")
        Me.grdArrangements.Columns(colIndex).DataPropertyName = Me.grdArrangements.Columns(colIndex).Name
        ' With this format, an amount of 1234.5 is shown as "$1,234.50".
        Me.grdArrangements.Columns(colIndex).DefaultCellStyle.Format = "$#,##0.00"
        Me.grdArrangements.Columns(colIndex).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.grdArrangements.Columns(colIndex).Visible = True
        Me.grdArrangements.Columns(colIndex).Width = Me.grdArrangements.Width * 0.15

        colIndex = Me.grdArrangements.Columns.Add("ArngFreq", "Frequency")
        Me.grdArrangements.Columns(colIndex).DataPropertyName = Me.grdArrangements.Columns(colIndex).Name
        Me.grdArrangements.Columns(colIndex).Visible = True
        Me.grdArrangements.Columns(colIndex).Width = Me.grdArrangements.Width * 0.2

        colIndex = Me.grdArrangements.Columns.Add("rngStatus", "Active")
        Me.grdArrangements.Columns(colIndex).DataPropertyName = Me.grdArrangements.Columns(colIndex).Name
        Me.grdArrangements.Columns(colIndex).Visible = True
        Me.grdArrangements.Columns(colIndex).Width = Me.grdArrangements.Width * 0.1

        'Load Grid with all arrangements for this account
        Dim strSQL As String = "exec ArrangementListByAccount " _
                                & intThisBusinessID.ToString _
                                & " , " & intThisAccountID.ToString
        ' The procedure gets the business and account ids as positional arguments, and this
        ' GeckoGeneral is built for the user's default business.
        Dim g2 As New GeckoGeneral(pusrCurrent.BusinessIDDefault)

        Dim dt As DataTable

        ' A successful call enables the tab even when no table comes back. A failure shows the
        ' errors and disables the grid and the add button.
        If g2.GetDataTable(strSQL, dt) Then
            If Not IsNothing(dt) Then
                Me.grdArrangements.DataSource = dt
            End If
            EnableArrangementsTab(True)
        Else
            MessageBox.Show("Due to an Error Connecting To the Pritaza Gecko Payment System, Payment Arrangements Cannot be Loaded at this Time." & Environment.NewLine & Environment.NewLine & g2.ErrorsAll, "Error Connecting To The Internet", MessageBoxButtons.OK, MessageBoxIcon.Error)
            EnableArrangementsTab(False)
        End If
        g2.Dispose()
        g2 = Nothing

    End Sub

    ''' <summary>
    ''' The connection-error label is shown exactly when the grid and the add button are disabled,
    ''' and hidden otherwise.
    ''' </summary>
    Private Sub EnableArrangementsTab(ByVal ToValue As Boolean)
        Me.grdArrangements.Enabled = ToValue
        Me.btnArngAdd.Enabled = ToValue
        Me.lblArngConnectionError.Visible = Not ToValue
    End Sub

    ''' <summary>
    ''' Reads rngID by column name from the current row. Cancellation runs through the
    ''' ArrangementCancel procedure with the current user's id, or 0 when no user is set. The grid
    ''' is reloaded only when the command succeeds.
    ''' </summary>
    Private Sub btnArngDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArngDelete.Click
        Dim intArrangementID As Integer

        Try
            intArrangementID = CType(Me.grdArrangements.CurrentRow.Cells("rngID").Value, Integer)   'Col0 = rngID
        Catch ex As Exception
            intArrangementID = -1
            Exit Sub
        End Try

        If MessageBox.Show("This will immediately cancel this Arrangement and stop all future payments!" _
                             , "Are you sure?" _
                             , MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then

            Dim g As New GeckoGeneral

            Dim intUserID As Integer = 0
            If Not IsNothing(pusrCurrent) Then
                intUserID = pusrCurrent.UserID
            End If
            Dim cmdSQL As String = "EXEC ArrangementCancel" _
                                    & " @ArrangementID = " & intArrangementID.ToString _
                                    & " , @UserID = " & intUserID
            Dim rtn As Integer
            If g.ExecCommand(cmdSQL, rtn) Then
                Application.DoEvents()
                LoadArrangements()
            Else
                MessageBox.Show(g.ErrorsAll, "Error(s) Cancelling Arrangement", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If
    End Sub

    ''' <summary>
    ''' The wait cursor covers the dialog and the reload, and the cursor is set back to Default
    ''' after LoadArrangement returns.
    ''' </summary>
    Private Sub grdArrangements_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdArrangements.CellMouseDoubleClick
        Me.Cursor = Cursors.WaitCursor
        LoadArrangement()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnArngEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArngEdit.Click
        Me.Cursor = Cursors.WaitCursor
        LoadArrangement()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' A missing row or an id of 0 or less shows a prompt instead of opening the editor. The editor
    ''' receives pusrCurrent.BusinessIDDefault rather than intThisBusinessID.
    ''' </summary>
    Private Sub LoadArrangement()
        Dim intArrangementID As Integer = 0
        Try
            intArrangementID = CType(Me.grdArrangements.CurrentRow.Cells("rngID").Value, Integer)
        Catch ex As Exception
            intArrangementID = -1
        End Try

        If intArrangementID <= 0 Then
            MessageBox.Show("Please select an Arrangement from the list.", "No Record Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim f As New frmArrangementDetails(pusrCurrent.BusinessIDDefault, intThisAccountID, intArrangementID)
        f.Location = Me.Location
        f.ShowDialog()
        ' Reloads the grid and reads the account status again after the editor closes, whatever
        ' its result, because the saved arrangement can change the account.
        Me.Cursor = Cursors.WaitCursor
        LoadArrangements()
        cboAccountStatus.SelectedValue = New GGtblAccountMaster(intThisAccountID).AccountStatusID
        Me.Cursor = Cursors.Default

    End Sub

End Class
