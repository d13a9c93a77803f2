''' <summary>
''' Lets the user create or edit one address record. Constructing the form with a positive ID loads
''' that record into the controls, while the parameterless constructor starts blank. Save copies the
''' controls into a GGtblAddressMaster and, only if its Save succeeds, exposes it through Address
''' for the caller. Choosing a suburb refills postcode, state and country from a GGtblPostcode
''' lookup.
''' </summary>
Public Class frmAddressMaster

    ''' <summary>
    ''' Zero means a new record, and it stays zero unless the ID constructor supplies another value.
    ''' </summary>
    Private intAddressID As Integer = 0
    ''' <summary>
    ''' Assigned only after a successful save, so it stays Nothing if the user never saves
    ''' successfully.
    ''' </summary>
    Public Address As GGtblAddressMaster

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        InitialiseForm()
    End Sub
    Public Sub New(ByVal AddressID As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        ' Must be set before InitialiseForm, because that call reads it to decide whether to load
        ' a record.
        intAddressID = AddressID
        InitialiseForm()
    End Sub

    Private Sub ClearForm()
        txtStreet1.Text = ""
        txtStreet2.Text = ""
        cboSuburb.Text = ""
        txtPostcode.Text = ""
        cboState.Text = ""
        txtCountry.Text = ""
    End Sub
    Private Sub InitialiseForm()
        ClearForm()
        If intAddressID > 0 Then LoadAddress()
    End Sub
    Private Sub LoadAddress()
        Dim addLoad As New GGtblAddressMaster(intAddressID)
        With addLoad
            txtStreet1.Text = .Street1
            txtStreet2.Text = .Street2
            cboSuburb.Text = .Suburb
            txtPostcode.Text = .Postcode
            cboState.Text = .State
            txtCountry.Text = .Country
        End With
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim saveAddress As GGtblAddressMaster
        Dim booNewRec As Boolean
        ' Any ID of zero or below is saved as a new record, and only new records receive the
        ' creator and creation timestamp.
        If intAddressID > 0 Then
            booNewRec = False
            saveAddress = New GGtblAddressMaster(intAddressID)
        Else
            booNewRec = True
            saveAddress = New GGtblAddressMaster(0)
            With saveAddress
                .CreateID = pusrCurrent.UserID
                .CreateTS = Now
            End With
        End If
        With saveAddress
            .Street1 = txtStreet1.Text
            .Street2 = txtStreet2.Text
            .Suburb = cboSuburb.Text
            .Postcode = txtPostcode.Text
            .State = cboState.Text
            .Country = txtCountry.Text
        End With
        ' On failure Address keeps whatever it held before, so an earlier successful save is not
        ' lost.
        If saveAddress.Save = True Then
            Address = saveAddress
        Else
            MessageBox.Show(saveAddress.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnSuburbLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuburbLoad.Click
        Me.Cursor = Cursors.WaitCursor
        Dim gecGen As New GeckoGeneral
        gecGen.LoadDropDown_Suburbs(cboSuburb, 1, "", True, SortOrder.Ascending)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnSuburbLoad_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnSuburbLoad.KeyPress
    End Sub

    Private Sub btnSuburbLoad_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnSuburbLoad.KeyUp

    End Sub

    Private Sub cboSuburb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSuburb.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        ' These are cleared first so that values from the previous suburb do not remain when the
        ' lookup is skipped.
        txtPostcode.Text = ""
        cboState.Text = ""
        txtCountry.Text = ""
        Dim intPcodeID As Integer = 0
        Try
            ' No selection or a value that is not numeric ends up as -1, so the lookup is skipped.
            intPcodeID = CInt(cboSuburb.SelectedValue)
        Catch ex As Exception
            intPcodeID = -1
        End Try
        ' A SelectedValue of 0 also skips the lookup, just like the -1 from a failed conversion.
        If intPcodeID > 0 Then
            Dim pcoodLoad As New GGtblPostcode(intPcodeID)
            txtPostcode.Text = pcoodLoad.Postcode
            cboState.Text = pcoodLoad.State
            ' The country is written as a fixed value and is not read from the postcode record.
            txtCountry.Text = "Australia"
        End If
        Me.Cursor = Cursors.Default
    End Sub

End Class
