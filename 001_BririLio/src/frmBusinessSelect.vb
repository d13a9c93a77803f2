''' <summary>
''' Lets the user choose which business to work in. If the user's access rows include busID 0, the
''' list is replaced by every business in tblBusinessMaster. OK or a double-click stores the chosen
''' busID in pintElrotraBusinessID and returns OK.
''' </summary>
Public Class frmBusinessSelect

    ''' <summary>
    ''' Businesses is the user's UserBusinessGetAccess rows (busID, busShortName); a busID of 0 gives access to every business.
    ''' </summary>
    Public Sub New(ByVal Businesses As DataTable)
        InitializeComponent()
        ' For example, access rows {0} and {5} turn into the full business list, not just business
        ' 5.
        If Businesses.Select("busID = 0").Length > 0 Then
            Dim objGeneral As New ElrotraGeneral
            Businesses = objGeneral.GetDataTable("SELECT busID, busShortName FROM tblBusinessMaster ORDER BY busShortName")
            objGeneral.Dispose()
        End If
        lstBusinesses.DataSource = Businesses
        lstBusinesses.DisplayMember = "busShortName"
        lstBusinesses.ValueMember = "busID"
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, lstBusinesses.DoubleClick
        ' With an empty list or no selection, the dialog stays open and pintElrotraBusinessID is
        ' not changed.
        If IsNothing(lstBusinesses.SelectedValue) Then
            MessageBox.Show("Please select a Business from the list.", "No Business Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        pintElrotraBusinessID = CInt(lstBusinesses.SelectedValue)
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
