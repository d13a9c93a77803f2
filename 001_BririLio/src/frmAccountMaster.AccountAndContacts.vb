' Edits one account and its contacts on a Windows form. The constructor stores the account ID, and
' InitialiseForm fills the lookup dropdowns. It then either preselects a default status for a new
' account or loads the account, contacts, addresses and contact details in turn. Selecting a row
' in the contacts grid copies that contact into the editing fields, where it can be saved or
' deleted; saving a contact saves the account first, so the contact can be linked to its ID. The
' source dropdowns cascade from type to general to specific. intThisAccountID and
' intSelectedContactID carry state between these handlers.
Imports BririLio.ElrotraGeneral
Partial Public Class frmAccountMaster
    Inherits System.Windows.Forms.Form

    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents lblContactRating As Label
    Public WithEvents cboOccupation As ComboBox
    Public WithEvents Label18 As Label
    Public WithEvents txtMemberCode As TextBox
    Public WithEvents Label19 As Label

    ''' <summary>
    ''' Zero or less means the account has no saved ID yet; it is replaced after every successful
    ''' account save so later contact saves and LoadContacts use the new ID.
    ''' </summary>
    Private intThisAccountID As Integer = 0
    ''' <summary>
    ''' ID of the contact shown in the editing fields; -1 (set by ClearContactFields) or 0 makes the
    ''' next contact save create a new contact instead of loading an existing one.
    ''' </summary>
    Private intSelectedContactID As Integer = 0
    Private WithEvents frmSale As frmAccountSaleDetails
    Private mblnLoadedSales As Boolean = False
    Private mblnLoadedArrangements As Boolean = False
    Private mblnLoadedEnrollments As Boolean = False
    Private mblnLoadedGradings As Boolean = False
    Private mblnLoadedComps As Boolean = False
    Private mblnLoadedNotes As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run before InitialiseForm because that method uses the controls,
    ''' and the ID is stored first so InitialiseForm can pick the new or existing account path.
    ''' </summary>
    Public Sub New(Optional ByVal AccountID As Integer = 0)
        InitializeComponent()
        intThisAccountID = AccountID
        InitialiseForm()
    End Sub

    Private Sub InitialiseForm()

        'remove back door to report viewe
        Dim tp As TabPage = Me.TabControl1.TabPages("tabReports")
        ' Removing the page from the TabPages collection hides the tab; the page object is only
        ' detached, not disposed.
        Me.TabControl1.TabPages.Remove(tp)

        Dim objElrotraGeneral As New ElrotraGeneral
        ' Dropdowns are filled before LoadAccount runs so its SelectedValue assignments find
        ' matching items; a value set on an empty list would select nothing.
        objElrotraGeneral.LoadDropdown_AccountStatuses(Me.cboAccountStatus, pintElrotraBusinessID, True, SortOrder.Ascending)
        objElrotraGeneral.LoadDropdown_GeneralLookup(Me.cboContactRelationship, 0, "Relationship", SortOrder.Ascending)
        objElrotraGeneral.LoadDropdown_AccountSources(Me.cboSourceType, 0, pintElrotraBusinessID, True, SortOrder.Ascending)
        objElrotraGeneral.LoadDropdown_GeneralLookup(Me.cboContactTitle, 0, "ContactTitle", SortOrder.Ascending)
        objElrotraGeneral.LoadDropdown_GeneralLookup(Me.cboContactRating, pintElrotraBusinessID, "ContactRating", SortOrder.Ascending)

        ' An ID of 0 or less, the constructor default, opens the form as a blank new account.
        If Me.intThisAccountID <= 0 Then
            Me.Text = "New Account"
            Dim intAcctStatus As Integer = 0
            Try
                ' Uses the first element of the lookup result as the default status; if the lookup
                ' is empty or the value does not convert, the exception is caught and the status
                ' stays unselected, so btnAccountSave refuses to save until one is chosen.
                intAcctStatus = objElrotraGeneral.GeneralLookupItemGet(pintElrotraBusinessID, "DefaultAccountStatus", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue).GetValue(0)
                Me.cboAccountStatus.SelectedValue = intAcctStatus
            Catch ex As Exception
                intAcctStatus = -1
            End Try
        Else
            ' The account is loaded before the lists that depend on it, and DoEvents lets the form
            ' repaint between loads; ClearContactFields runs last so editing starts empty with no
            ' contact selected.
            LoadAccount()
            Application.DoEvents()
            LoadContacts()
            Application.DoEvents()
            LoadAddresses()
            Application.DoEvents()
            LoadContactDetails()
            Application.DoEvents()
            ClearContactFields()
            Application.DoEvents()
        End If


        ' Disposed only after every dropdown on both paths has been filled.
        objElrotraGeneral.Dispose()
    End Sub

    Private Sub LoadAccount()
        Dim objAccount As New SoldadexAccountMaster(pintElrotraBusinessID, Me.intThisAccountID)
        With objAccount
            Me.txtAccountID.Text = .AccountID
            ' The named format "Short Date" renders the creation timestamp in the current
            ' culture's short date pattern.
            Me.txtAccountSince.Text = Format(.CreateTS, "Short Date")
            Me.txtAccountName.Text = .AccountName
            Me.Text = .AccountName
            Me.cboAccountStatus.SelectedValue = .AccountStatusID
            ' The referral contact is looked up only for a positive ID; its ID goes in Tag and its
            ' name in Text, so the display text and the stored key are kept apart.
            If .ReferralContactID > 0 Then
                Dim objContact As New SoldadexContactMaster(.ReferralContactID)
                Me.txtAccountReferralContact.Tag = .ReferralContactID
                Me.txtAccountReferralContact.Text = objContact.Name
            End If
            ' Each source level is set only for a positive ID, and the order matters: setting the
            ' type fires cboSourceType_SelectedIndexChanged, which refills cboSourceGeneral before
            ' its value is set, and that in turn refills cboSourceSpecific.
            If .SourceTypeID > 0 Then Me.cboSourceType.SelectedValue = .SourceTypeID
            If .SourceGeneralID > 0 Then Me.cboSourceGeneral.SelectedValue = .SourceGeneralID
            If .SourceSpecificID > 0 Then Me.cboSourceSpecific.SelectedValue = .SourceSpecificID

            ' The flag button is only ever shown here, never hidden.
            If .HasFlag Then Me.btnFlag.Visible = True

        End With
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnContactSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContactSave.Click
        If Not ValidateContactDetails() Then
            MessageBox.Show("to do")
            Exit Sub
        End If

        ' The account is saved before the contact, so on a new account this button also creates
        ' the account and gives the contact an AccountID to link to.
        Dim objAccount As SoldadexAccountMaster = Me.UpdateAccountDetails()
        With objAccount
            'if account saves successfully then create a contact and link it
            'to the account
            If .Save() Then
                ' Keeps the saved ID so later saves and the LoadContacts call below work against
                ' this account.
                Me.intThisAccountID = .AccountID
                Me.txtAccountID.Text = Me.intThisAccountID.ToString
                Dim objContact As SoldadexContactMaster
                ' A non-positive selected ID starts a fresh contact; otherwise the existing
                ' contact is loaded so fields not set below keep their stored values.
                If Me.intSelectedContactID <= 0 Then
                    objContact = New SoldadexContactMaster
                Else
                    objContact = New SoldadexContactMaster(Me.intSelectedContactID)
                End If

                With objContact
                    .BusinessID = pintElrotraBusinessID
                    .AccountID = objAccount.AccountID
                    .Title = Me.cboContactTitle.Text
                    .FirstName = Me.txtContactFirstname.Text
                    .LastName = Me.txtContactLastname.Text

                    'Date of Birth
                    If IsDate(Me.txtContactDOB.Text) Then
                        .DOB = CDate(Me.txtContactDOB.Text)
                    Else
                        .DOB = Nothing
                    End If

                    'Gender
                    If Me.radContactMale.Checked Then .Gender = "M"
                    If Me.radContactFemale.Checked Then .Gender = "F"

                    'Relationship
                    Dim intRelationshipID As Integer = 0
                    Try
                        ' Any failure converting SelectedValue falls back to 0.
                        intRelationshipID = Me.cboContactRelationship.SelectedValue
                    Catch ex As Exception
                        intRelationshipID = 0
                    End Try
                    .RelationshipID = intRelationshipID

                    'set audit fieldsd
                    If Me.intSelectedContactID <= 0 Then
                        .CreateID = pusrCurrent.UserID
                        .CreateTS = Now
                    End If

                    'Rating
                    Try
                        .RatingID = Me.cboContactRating.SelectedValue
                    Catch ex As Exception
                        .RatingID = Nothing
                    End Try

                    'Occupation
                    .Occupation = Me.cboOccupation.Text

                    'Business Owner
                    .BusinessOwner = Me.chkBusinessOwner.Checked

                    'Member Code
                    .MemberCode = Me.txtMemberCode.Text

                End With

                ' ClearContactFields runs after LoadContacts, so the fields end up empty and
                ' intSelectedContactID is -1 even if rebinding the grid selected a row and loaded
                ' it.
                If objContact.Save Then
                    LoadContacts()
                    ClearContactFields()
                Else
                    MessageBox.Show(objContact.ErrorsAll, "Error Creating Account/Contact", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show(objAccount.ErrorsAll, "Error Creating Account", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If
        End With
    End Sub

    Private Sub btnContactDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContactDelete.Click
        Try
            ' With no current row, CurrentRow is Nothing and the exception leaves the ID at -1, so
            ' nothing is deleted.
            Me.intSelectedContactID = grdContacts.CurrentRow.Cells("ConID").Value
        Catch ex As Exception
            Me.intSelectedContactID = -1
        End Try

        'if we have a selected contact
        If Me.intSelectedContactID > 0 Then
            'create an instance of the member
            Dim objContact As New SoldadexContactMaster(Me.intSelectedContactID)

            'get confirmation
            Dim intAnswer As Integer = _
                MessageBox.Show("Are you sure you wish to Delete " & objContact.Name, "Confirm DELETE", _
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

            'if confirmed
            If intAnswer = DialogResult.Yes Then
                ' Deletion is a status change with inactive audit fields written through Save; the
                ' contact record itself is kept.
                With objContact
                    .Status = False
                    .InactiveID = pusrCurrent.UserID
                    .InactiveTS = Now
                    If .Save() Then
                        Me.LoadContacts()
                    Else
                        MessageBox.Show(.ErrorsAll, "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End If
                End With

            End If
        End If

    End Sub

    Private Function ValidateContactDetails() As Boolean

        Return True

    End Function

    ''' <summary>
    ''' Columns are rebuilt on every load with AutoGenerateColumns off, so only these three show;
    ''' conID is hidden but kept so the handlers can read each row's ID.
    ''' </summary>
    Private Sub LoadContacts()
        'reset the display tab
        grdContacts.DataSource = Nothing
        grdContacts.Columns.Clear()
        grdContacts.AutoGenerateColumns = False

        Dim objElrotraGeneral As New ElrotraGeneral
        Dim intGridColumn As Integer
        ' Runs the stored procedure with the business ID and account ID; an unsaved account passes
        ' 0 as its ID.
        Dim strSQL As String = "EXEC ContactsLoadByAccount " & pintElrotraBusinessID.ToString & " , " & Me.intThisAccountID.ToString
        intGridColumn = 0
        intGridColumn = grdContacts.Columns.Add("conID", "conID")
        grdContacts.Columns(intGridColumn).DataPropertyName = "conID"
        grdContacts.Columns(intGridColumn).Visible = False

        intGridColumn = grdContacts.Columns.Add("ContactName", "Contact Name")
        grdContacts.Columns(intGridColumn).DataPropertyName = "ContactName"
        grdContacts.Columns(intGridColumn).Width = 130

        intGridColumn = grdContacts.Columns.Add("AccountRelationship", "Relationship")
        grdContacts.Columns(intGridColumn).DataPropertyName = "AccountRelationship"
        grdContacts.Columns(intGridColumn).Width = 100

        ' Binds the first table of the returned data set; DataPropertyName maps each column to a
        ' field of that table.
        grdContacts.DataSource = objElrotraGeneral.GetData(strSQL).Tables(0)

        objElrotraGeneral.Dispose()
        objElrotraGeneral = Nothing
    End Sub

    Private Sub ClearContactFields()
        ' -1 marks that no contact is being edited, so the next contact save creates a new one.
        Me.intSelectedContactID = -1
        Me.cboContactTitle.Text = ""
        Me.txtContactFirstname.Text = ""
        Me.txtContactLastname.Text = ""
        Me.txtContactDOB.Text = ""
        Me.txtMemberCode.Text = ""
        Me.cboOccupation.SelectedItem = Nothing
        Me.cboContactRelationship.SelectedItem = Nothing
        Me.cboContactRating.SelectedItem = Nothing
        Me.chkBusinessOwner.Checked = False

        ' Both radio buttons are unchecked explicitly so neither gender is selected.
        Me.radContactMale.Checked = False
        Me.radContactFemale.Checked = False
    End Sub


    Private Sub grdContacts_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdContacts.SelectionChanged
        ' Skips the handler while the form is hidden, which covers the grid binding done in
        ' LoadContacts during construction.
        If Not Me.Visible Then Exit Sub
        ' Clearing first stops values from the previous contact staying in fields the new contact
        ' leaves unset, such as a DOB equal to Date.MinValue.
        ClearContactFields()
        Try
            Me.cboContactRating.SelectedItem = Nothing
            Me.intSelectedContactID = grdContacts.CurrentRow.Cells("ConID").Value
        Catch ex As Exception
            Me.intSelectedContactID = -1
        End Try
        If Me.intSelectedContactID > 0 Then
            Dim objContact As New SoldadexContactMaster(Me.intSelectedContactID)
            ' A positive ConID is required before copying, so a contact that did not load leaves
            ' the fields cleared.
            If objContact.ConID > 0 Then
                Me.cboContactTitle.SelectedText = objContact.Title
                Me.txtContactFirstname.Text = objContact.FirstName
                Me.txtContactLastname.Text = objContact.LastName
                If objContact.DOB <> Date.MinValue Then
                    Me.txtContactDOB.Text = objContact.DOB
                End If

                'gender
                Select Case objContact.Gender.ToUpper
                    Case "M"
                        Me.radContactMale.Checked = True
                    Case "F"
                        Me.radContactFemale.Checked = True
                    Case Else
                        Me.radContactMale.Checked = False
                        Me.radContactFemale.Checked = False
                End Select

                'relationship
                Me.cboContactRelationship.SelectedValue = objContact.RelationshipID

                'Rating
                Me.cboContactRating.SelectedValue = objContact.RatingID

                'occupation
                Me.cboOccupation.Text = objContact.Occupation

                'business owner
                Me.chkBusinessOwner.Checked = objContact.BusinessOwner

                'Member Code
                Me.txtMemberCode.Text = objContact.MemberCode

            End If
        End If
    End Sub

    ''' <summary>
    ''' The source lists cascade: a new type empties both child lists, and a non-positive or
    ''' unconvertible type leaves them empty.
    ''' </summary>
    Private Sub cboSourceType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSourceType.SelectedIndexChanged
        Dim intSourceTypeID As Integer = 0
        Try
            intSourceTypeID = cboSourceType.SelectedValue
        Catch ex As Exception
            intSourceTypeID = -1
        End Try

        ' DataSource is set to Nothing before Items.Clear, because WinForms does not allow Items
        ' to be changed while a DataSource is bound.
        Me.cboSourceGeneral.DataSource = Nothing
        Me.cboSourceGeneral.Items.Clear()
        Me.cboSourceSpecific.DataSource = Nothing
        Me.cboSourceSpecific.Items.Clear()
        If intSourceTypeID <= 0 Then Exit Sub

        Dim objElrotraGeneral As New ElrotraGeneral
        ' Passes the selected type as the parent ID; InitialiseForm passes 0 to get the top-level
        ' type list, so type 5 here loads the general sources under 5.
        objElrotraGeneral.LoadDropdown_AccountSources(Me.cboSourceGeneral, intSourceTypeID, pintElrotraBusinessID, True, SortOrder.Ascending)
        objElrotraGeneral.Dispose()
        objElrotraGeneral = Nothing
    End Sub

    Private Sub cboSourceGeneral_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSourceGeneral.SelectedIndexChanged
        Dim intSourceGeneral As Integer = 0
        Try
            intSourceGeneral = cboSourceGeneral.SelectedValue
        Catch ex As Exception
            intSourceGeneral = -1
        End Try

        'clear out the combo values
        Try
            ' Same unbinding order as the type handler; any error while clearing is only shown,
            ' and loading still goes ahead.
            Me.cboSourceSpecific.DataSource = Nothing
            Me.cboSourceSpecific.Items.Clear()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        If intSourceGeneral <= 0 Then Exit Sub

        Dim objElrotraGeneral As New ElrotraGeneral
        objElrotraGeneral.LoadDropdown_AccountSources(Me.cboSourceSpecific, intSourceGeneral, pintElrotraBusinessID, True, SortOrder.Ascending)
        objElrotraGeneral.Dispose()
        objElrotraGeneral = Nothing

    End Sub

    ''' <summary>
    ''' A status is required: a missing or unconvertible selection becomes -1, which fails the
    ''' positive check and returns focus to the status box.
    ''' </summary>
    Private Sub btnAccountSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccountSave.Click
        Dim intAcctStatus As Integer = 0
        Try
            intAcctStatus = Me.cboAccountStatus.SelectedValue
        Catch ex As Exception
            intAcctStatus = -1
        End Try

        If intAcctStatus <= 0 Then
            MessageBox.Show("You cannot save an account without specifying an Account Status", "Save of Account Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.cboAccountStatus.Focus()
            Exit Sub
        End If


        Me.Cursor = Cursors.WaitCursor

        Dim objAcct As SoldadexAccountMaster = Me.UpdateAccountDetails
        With objAcct
            If .Save() Then
                Me.lblStatusBar.Text = "Save of account was successful"
                ' Keeps the saved ID so later contact saves link to this account and LoadContacts
                ' loads its contacts.
                Me.intThisAccountID = .AccountID
                Me.txtAccountID.Text = .AccountID.ToString
            Else
                MessageBox.Show(.ErrorsAll, "Save of Account Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End With

        Me.Cursor = Cursors.Default
    End Sub
End Class
