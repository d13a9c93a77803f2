Public Class frmContactDetail
    Private intContactID As Integer = 0
    Private intCdtID As Integer = 0

    Sub New(ByVal ContactID As Integer)
        InitializeComponent()
        intContactID = ContactID
        InitialiseForm()
    End Sub

    Sub New(ByVal ContactID As Integer, ByVal ContactDetailID As Integer)
        InitializeComponent()
        intCdtID = ContactDetailID
        intContactID = ContactID
        InitialiseForm()
    End Sub

    Private Sub InitialiseForm()
        Dim ggen As New GeckoGeneral
        If intCdtID > 0 Then intContactID = New GGtblContactDetail(intCdtID).ContactID
        Dim acc As New GGtblAccountMaster(New GGtblContactMaster(intContactID).AccountIDGecko)
        acc.LoadDropDown_ContactNames(cboContactName)
        cboContactName.SelectedValue = intContactID
        ggen.LoadDropdown_GeneralLookup(cboType, "ContactDetailType", True, SortOrder.Ascending)
        txtValue.Text = ""
        ' A detail ID of 0 means a new record, so nothing is loaded.
        If intCdtID > 0 Then
            Dim cdt As New GGtblContactDetail(intCdtID)
            cboType.SelectedValue = cdt.TypeID
            txtValue.Text = cdt.Value
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim cdt As GGtblContactDetail
        If intCdtID > 0 Then
            cdt = New GGtblContactDetail(intCdtID)
        Else
            cdt = New GGtblContactDetail
            cdt.CreateID = pusrCurrent.UserID
            cdt.CreateTS = Now
        End If
        With cdt
            .ContactID = CInt(cboContactName.SelectedValue)
            .TypeID = CInt(cboType.SelectedValue)
            .Value = txtValue.Text
        End With
        If cdt.Save Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show(cdt.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = DialogResult.None
        End If
    End Sub

End Class
