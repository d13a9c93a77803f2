''' <summary>
''' Lets the user add a note to a contact or edit an existing one. Each constructor stores the
''' contact ID, and optionally a note ID, before InitialiseForm runs. InitialiseForm fills the
''' contact dropdown from the contact's account and the type dropdown from the lookup list, then
''' clears the inputs. It then either loads the existing note or selects the first type. On save,
''' the note is loaded or newly created with creator stamps, filled from the controls and saved. A
''' successful save exposes the note through ContactNote and closes the form; a failed one shows the
''' errors.
''' </summary>
Public Class frmContactNote

    Private intContactID As Integer = 0
    ''' <summary>
    ''' Zero means a new note; any positive ID puts InitialiseForm and btnSave_Click into edit mode.
    ''' </summary>
    Private intCnnID As Integer = 0
    ''' <summary>
    ''' Set only after a successful save, so a caller can read it once the form closes.
    ''' </summary>
    Public ContactNote As SoldadexContactNote

    Public Sub New(ByVal ContactID As Integer)
        InitializeComponent()
        intContactID = ContactID
        InitialiseForm()
    End Sub
    ''' <summary>
    ''' Both IDs are assigned before InitialiseForm, which reads intCnnID to choose between loading
    ''' and defaulting.
    ''' </summary>
    Public Sub New(ByVal ContactID As Integer, ByVal ContactNoteID As Integer)
        InitializeComponent()
        intCnnID = ContactNoteID
        intContactID = ContactID
        InitialiseForm()
    End Sub

    Private Sub ClearForm()
        cboType.Text = ""
        txtValue.Text = ""
        dtpReminder.Checked = False
        ' The short date string converts back to today's date with no time of day.
        dtpReminder.Value = Format(Now, "short date")
    End Sub

    Private Sub InitialiseForm()
        'Load the form, determine customer account and to populate form with appropriate note
        Dim oGen As New ElrotraGeneral
        Dim oContact As New SoldadexContactMaster(intContactID)

        Dim intAccountID As Integer = oContact.AccountID
        Dim oAccount As New SoldadexAccountMaster(pintElrotraBusinessID, intAccountID)
        oAccount.LoadDropDown_ContactNames(cboContactName)
        cboContactName.SelectedValue = intContactID

        oGen.LoadDropdown_GeneralLookup(cboType, pintElrotraBusinessID, "ContactNoteType", System.Windows.Forms.SortOrder.Ascending)
        ' Clearing runs before LoadNote so that a loaded note overwrites these blank defaults.
        ClearForm()

        If intCnnID > 0 Then
            LoadNote()
        Else
            'Default to the first items in the drop downs
            If cboType.Items.Count > 0 Then cboType.SelectedIndex = 0
        End If

    End Sub
    Private Sub LoadNote()
        Dim oCN As New SoldadexContactNote(intCnnID)

        With oCN
            cboContactName.SelectedValue = oCN.ContactID
            cboType.SelectedValue = .TypeID
            txtValue.Text = .Text
            chkFlag.Checked = .Flag
            ' The zero date #12:00:00 AM# marks "no reminder"; only another value ticks and sets
            ' the picker.
            If Not IsNothing(.Reminder) And Not .Reminder = #12:00:00 AM# Then
                dtpReminder.Checked = True
                dtpReminder.Value = .Reminder
            End If
        End With
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'Save the note
        Dim IsNewRecord As Boolean
        Dim oCN As SoldadexContactNote

        If intCnnID > 0 Then
            'Update existing note
            IsNewRecord = False
            oCN = New SoldadexContactNote(intCnnID)
        Else
            'Insert new note
            IsNewRecord = True
            oCN = New SoldadexContactNote
            oCN.CreateID = pusrCurrent.UserID
            oCN.CreateTS = Now
        End If

        With oCN
            .ContactID = cboContactName.SelectedValue
            .TypeID = cboType.SelectedValue
            .Text = txtValue.Text
            .Flag = chkFlag.Checked
            If dtpReminder.Checked Then
                ' The formatted string converts back to a date, which drops the time of day.
                .Reminder = Format(dtpReminder.Value, "Short Date")
            Else
                ' An unchecked picker stores the same no-reminder marker that LoadNote checks for.
                .Reminder = #12:00:00 AM#
            End If
        End With

        ' On failure the form stays open with its input, so the user can correct it and save
        ' again.
        If oCN.Save Then
            ContactNote = oCN
            Me.Close()
        Else
            MessageBox.Show(oCN.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
End Class
