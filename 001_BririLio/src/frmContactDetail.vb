' Edits one detail value, such as a phone number, for a contact, or creates a new one. Each
' constructor stores the IDs and then calls InitialiseForm, which fills the contact and type combo
' boxes and loads the existing record when a detail ID was given. On a successful save, the form
' exposes the record through ContactDetail and closes.
Imports BririLio.ElrotraGeneral
Imports BririLio.modElrotra

Public Class frmContactDetail
    Private intContactID As Integer = 0
    ''' <summary>
    ''' Zero means the form is adding a new detail rather than editing one.
    ''' </summary>
    Private intCdtID As Integer = 0
    Public ContactDetail As SoldadexContactDetail

    Sub New(ByVal ContactID As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        intContactID = ContactID

        InitialiseForm()
    End Sub

    Sub New(ByVal ContactID As Integer, ByVal ContactDetailID As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        intCdtID = ContactDetailID
        intContactID = ContactID
        ' Both IDs must be set before this call, because InitialiseForm reads them.
        InitialiseForm()
    End Sub

    Private Sub ClearForm()
        cboType.Text = ""
        txtValue.Text = ""
    End Sub

    Private Sub InitialiseForm()
        Dim lgen As New ElrotraGeneral
        Dim cnt As New SoldadexContactMaster(intContactID)
        Dim intAccountID As Integer = cnt.AccountID
        ' The account comes from the contact, so the name list holds only contacts of that same
        ' account.
        Dim acc As New SoldadexAccountMaster(pintElrotraBusinessID, intAccountID)

        'Load Contact Names in a combo box
        acc.LoadDropDown_ContactNames(cboContactName)

        'Autoset the combo box to the contact we are in...
        cboContactName.SelectedValue = intContactID

        'load Contact Detail Types...
        lgen.LoadDropdown_GeneralLookup(cboType, 0, "ContactDetailType", SortOrder.Ascending)

        ' Blanking happens before LoadDetail, so any loaded values are not wiped out.
        ClearForm()

        If intCdtID > 0 Then
            LoadDetail()
        End If

        lgen.Dispose()
        lgen = Nothing
    End Sub

    Private Sub LoadDetail()
        Dim cdt As New SoldadexContactDetail(intCdtID)

        With cdt
            cboType.SelectedValue = .TypeID
            txtValue.Text = .Value
        End With
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim blnIsNew As Boolean
        Dim cdt As SoldadexContactDetail

        If intCdtID > 0 Then
            blnIsNew = False
            cdt = New SoldadexContactDetail(intCdtID)
        Else
            blnIsNew = True
            ' ID 0 builds a new record, and only new records get creator and timestamp.
            cdt = New SoldadexContactDetail(0)
            cdt.CreateID = pusrCurrent.UserID
            cdt.CreateTS = Now
        End If

        With cdt
            ' The contact comes from the combo box, so the user can move the detail to another
            ' contact in the account.
            .ContactID = CInt(cboContactName.SelectedValue)
            .TypeID = CInt(cboType.SelectedValue)
            .Value = txtValue.Text
        End With

        If cdt.Save Then
            ContactDetail = cdt
            Me.Close()
        Else
            MessageBox.Show(cdt.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A failed save sets DialogResult to None, so a modal caller gets no result.
            Me.DialogResult = DialogResult.None
        End If

    End Sub

End Class
