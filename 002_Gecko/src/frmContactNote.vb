Public Class frmContactNote
    Private intContactID As Integer = 0
    Private intCnnID As Integer = 0

    Public Sub New(ByVal ContactID As Integer)
        InitializeComponent()
        intContactID = ContactID
        InitialiseForm()
    End Sub

    Public Sub New(ByVal ContactID As Integer, ByVal ContactNoteID As Integer)
        InitializeComponent()
        intCnnID = ContactNoteID
        intContactID = ContactID
        InitialiseForm()
    End Sub

    Private Sub InitialiseForm()
        Dim ggen As New GeckoGeneral
        If intCnnID > 0 Then intContactID = New GGtblContactNote(intCnnID).ContactID
        Dim acc As New GGtblAccountMaster(New GGtblContactMaster(intContactID).AccountIDGecko)
        acc.LoadDropDown_ContactNames(cboContactName)
        cboContactName.SelectedValue = intContactID
        ggen.LoadDropdown_GeneralLookup(cboType, "ContactNoteType", True, SortOrder.Ascending)
        ' A note ID of 0 means a new note, defaulting to the first type.
        If intCnnID > 0 Then
            Dim cnn As New GGtblContactNote(intCnnID)
            cboContactName.SelectedValue = cnn.ContactID
            cboType.SelectedValue = cnn.TypeID
            txtValue.Text = cnn.Text
            chkFlag.Checked = cnn.Flag
        ElseIf cboType.Items.Count > 0 Then
            cboType.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim cnn As GGtblContactNote
        If intCnnID > 0 Then
            cnn = New GGtblContactNote(intCnnID)
        Else
            cnn = New GGtblContactNote
            cnn.CreateID = pusrCurrent.UserID
            cnn.CreateTS = Now
        End If
        With cnn
            .ContactID = CInt(cboContactName.SelectedValue)
            .TypeID = CInt(cboType.SelectedValue)
            .Text = txtValue.Text
            .Flag = chkFlag.Checked
        End With
        If cnn.Save Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show(cnn.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = DialogResult.None
        End If
    End Sub

End Class
