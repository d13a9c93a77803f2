''' <summary>
''' Dialog for picking one of the current business's items. OK or a double-click returns OK only
''' while an entry is selected, and the chosen entry stays as the list's selected item, since the
''' form records it nowhere else.
''' </summary>
Public Class frmItemSelect

    Public Sub New()
        InitializeComponent()
        Dim gen As New ElrotraGeneral
        ' Each entry is a ListItem whose ItemData is the itmID.
        gen.LoadDropDown_ItemMaster(lstItemDescriptions, pintElrotraBusinessID, True, Windows.Forms.SortOrder.Ascending)
        gen.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If IsNothing(lstItemDescriptions.SelectedItem) Then
            MessageBox.Show("Please select an Item from the list.", "No Item Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub lstItemDescriptions_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstItemDescriptions.DoubleClick
        ' With no selection, a double-click does nothing, and it shows no message the way OK does.
        If Not IsNothing(lstItemDescriptions.SelectedItem) Then Me.DialogResult = DialogResult.OK
    End Sub

End Class
