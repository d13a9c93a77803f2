''' <summary>
''' Dialog that edits a stored address or creates a new one. The ID constructor sets intAddressID
''' and then calls InitialiseForm, which loads that record into the fields; the parameterless one
''' leaves the fields blank. While the user types, the suburb button lists matching suburbs, and
''' committing a choice fills in the postcode and state. Save checks the street and suburb, loads or
''' creates the record, copies the trimmed fields onto it, and on success publishes it through
''' Address and returns OK.
''' </summary>
Public Class frmAddressMaster

    ''' <summary>
    ''' Zero means a new address. This must be set before InitialiseForm runs, because that method
    ''' decides from it whether to load a record.
    ''' </summary>
    Private intAddressID As Integer = 0
    Public Address As SoldadexAddressMaster

    Public Sub New()
        InitializeComponent()
        InitialiseForm()
    End Sub
    Public Sub New(ByVal AddressID As Integer)
        InitializeComponent()
        intAddressID = AddressID
        InitialiseForm()
    End Sub

    Private Sub InitialiseForm()
        ' The fields are cleared first, so a new address opens blank even where the designer gave
        ' the controls text.
        txtStreet1.Text = ""
        txtStreet2.Text = ""
        cboSuburb.Text = ""
        txtPostcode.Text = ""
        txtState.Text = ""
        txtCountry.Text = ""
        If intAddressID > 0 Then
            Dim adr As New SoldadexAddressMaster(intAddressID)
            With adr
                txtStreet1.Text = .Street1
                txtStreet2.Text = .Street2
                cboSuburb.Text = .Suburb
                txtPostcode.Text = .Postcode
                txtState.Text = .State
                txtCountry.Text = .Country
            End With
        End If
    End Sub

    Private Sub btnSuburbLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuburbLoad.Click
        ' Lists the suburbs of the business's country that start with the text typed so far.
        Dim strStart As String = cboSuburb.Text.Trim
        ' The suburb list is limited to the country held in pintCountryID. Only suburbs that begin
        ' with the trimmed text typed so far are listed.
        Me.Cursor = Cursors.WaitCursor
        Dim gen As New ElrotraGeneral
        gen.LoadDropDown_Suburbs(cboSuburb, pintCountryID, strStart, True, Windows.Forms.SortOrder.Ascending)
        gen.Dispose()
        ' When nothing matched, the typed text is written back into the combo, so the user's entry
        ' stays as a free-typed suburb.
        If cboSuburb.Items.Count > 0 Then cboSuburb.DroppedDown = True Else cboSuburb.Text = strStart
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cboSuburb_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSuburb.SelectionChangeCommitted
        Dim intPcdID As Integer
        Try
            ' CInt of Nothing gives 0, and a value that cannot convert throws and becomes -1.
            ' Neither passes the test below, so the postcode and state are left unchanged.
            intPcdID = CInt(cboSuburb.SelectedValue)
        Catch ex As Exception
            intPcdID = -1
        End Try
        If intPcdID > 0 Then
            Dim pcd As New SoldadexPostcode(intPcdID)
            txtPostcode.Text = pcd.Postcode
            txtState.Text = pcd.State
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim adr As SoldadexAddressMaster

        ' Street2, postcode, state and country may all be saved empty.
        If txtStreet1.Text.Trim.Length = 0 Or cboSuburb.Text.Trim.Length = 0 Then
            MessageBox.Show("Please enter the street address and the suburb.", "Cannot Save", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' An edit re-reads the record by its ID. Only a new record gets the creating user and the
        ' creation time.
        If intAddressID > 0 Then
            adr = New SoldadexAddressMaster(intAddressID)
        Else
            adr = New SoldadexAddressMaster
            adr.CreateID = pusrCurrent.UserID
            adr.CreateTS = Now
        End If
        With adr
            .Street1 = txtStreet1.Text.Trim
            .Street2 = txtStreet2.Text.Trim
            .Suburb = cboSuburb.Text.Trim
            .Postcode = txtPostcode.Text.Trim
            .State = txtState.Text.Trim
            .Country = txtCountry.Text.Trim
        End With

        ' The caller links a new address to the primary contact through Address once this returns OK.
        ' Only a saved address closes the dialog; Mono closes a modal form as soon as a button sets its result.
        If adr.Save Then
            Address = adr
            Me.DialogResult = DialogResult.OK
        Else
            ' The dialog stays open with the user's entries, so the save can be retried.
            MessageBox.Show(adr.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
