Public Class frmSalesLineAdd
    '*PROPERTIES AND VARIABLES
    Private SoldadexGen As New ElrotraGeneral

    '*PRIVATE FUNCTIONS
    Private Sub RefreshForm()
        '   Description:    Loads lists to their appropriate values
        '   Created:        May 9, 2014 12:13PM

        Dim ddAll As New ListItem("[Display All Items]", "*ALL")

        Call SoldadexGen.LoadDropDown_PackageMaster(lstPackage, pintElrotraBusinessID, True, SortOrder.Ascending)
        ' Inserted after the packages load so the all-items entry sits at the top.
        lstPackage.Items.Insert(0, ddAll)
    End Sub

    Private Sub frmSalesOrderLineAdd_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        '   Created:        May 9, 2014 1:08PM

        Call RefreshForm()
    End Sub

    Private Sub lstPackage_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstPackage.SelectedIndexChanged
        '   Description:    Selects the package from the list, and selects the corresponding items associated with that package
        '   Created:        May 9, 2014 1:02PM
        '   Updated:        March 22, 2015 12:19PM

        Dim intPackageID As Integer = 0
        Dim x As Integer

        lstPackage.DataSource = Nothing

        Try
            ' The "*ALL" entry, no selection or non-numeric ItemData makes this throw; the Catch
            ' maps each to -1, which lists all items.
            intPackageID = CInt(CType(lstPackage.SelectedItem, ListItem).ItemData)
        Catch
            intPackageID = -1
        End Try

        If intPackageID <= 0 Then
            Call SoldadexGen.LoadDropDown_ItemMaster(lstItems, pintElrotraBusinessID, True, SortOrder.Ascending, False)
        Else
            Call SoldadexGen.LoadDropDown_PackageItems(lstItems, intPackageID, True, SortOrder.Ascending)
            ' Preselect every item of the package, which MultiSimple allows; an empty package
            ' selects nothing.
            For x = 0 To lstItems.Items.Count - 1
                lstItems.SetSelected(x, True)
            Next
        End If
    End Sub
End Class
