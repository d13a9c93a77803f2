''' <summary>
''' Lets the user maintain packages and the sales items in each one: create, rename and deactivate
''' packages, add or deactivate items, and change an item's base and tax price. Choosing a package
''' in lstPackages stores its ID in intPkgID. LoadPackageItems then uses that ID to query the
''' package's active items, binds them to grdPackageItems and calls CalcPriceTotals to fill the
''' three total text boxes. Package edits clear the grid and reload lstPackages through SoldadexGen,
''' while item edits call LoadPackageItems again so the grid and totals show the saved state.
''' Deletes never remove rows; they set Status to False with the inactivating user and time, and the
''' query keeps only rows with pkiStatus = 1.
''' </summary>
Public Class frmPackageItems

    ''' <summary>
    ''' Package ID of the current list selection, read by LoadPackageItems. It is 0 before any
    ''' selection and -1 when the selected item can't be read, and LoadPackageItems does nothing
    ''' while it is 0 or less. The rename and delete handlers declare a local of the same name,
    ''' which hides this field inside them.
    ''' </summary>
    Private intPkgID As Integer = 0
    Dim SoldadexGen As New ElrotraGeneral

    Private Sub frmItemPackages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills lstPackages with the packages of the business in pintElrotraBusinessID, in
        ' ascending order.
        SoldadexGen.LoadDropDown_PackageMaster(lstPackages, pintElrotraBusinessID, True, SortOrder.Ascending)
    End Sub

    Private Sub lstPackages_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPackages.SelectedIndexChanged
        ' The grid is cleared first, so if the selection can't be read, the previous package's
        ' items don't stay on screen.
        grdPackageItems.DataSource = Nothing

        Try
            ' ItemData carries the package ID. With no selection, or an item that isn't a
            ' ListItem, the cast or member access throws, and the catch sets -1 so no load
            ' happens.
            intPkgID = CInt(CType(lstPackages.SelectedItem, ListItem).ItemData)
            LoadPackageItems()
        Catch Ex As Exception
            intPkgID = -1
        End Try

    End Sub

    Private Sub LoadPackageItems()
        Dim cnnConnection As SqlClient.SqlConnection
        Dim I As Integer
        Dim strSQL As String

        ' Guards against the 0 and -1 values described on intPkgID.
        If intPkgID <= 0 Then
            Exit Sub
        End If

        grdPackageItems.DataSource = Nothing
        ' Columns are rebuilt on every load with auto-generation off, so the grid shows only the
        ' columns defined here. Each column binds by DataPropertyName to a column name or alias in
        ' the query.
        grdPackageItems.Columns.Clear()
        grdPackageItems.AutoGenerateColumns = False

        cnnConnection = SoldadexGen.ConnectToDatabase()

        ' Joins package items to the item master to get the item name and computes PriceTotal per
        ' row, so a base of 10.00 with tax of 0.80 shows 10.80. Only rows with pkiStatus = 1 are
        ' returned, which leaves out items deactivated by btnItemDelete.
        strSQL = "Select pkiID, itmName, pkiPriceBase, pkiPriceTax , pkiPriceBase + pkiPriceTax As PriceTotal " & _
            "From tblPackageItems Join tblItemMaster On pkiItemID = itmID Where pkiPackageID = " & intPkgID.ToString & " And pkiStatus = 1 Order By itmName "

        I = 0

        ' The pkiID column stays hidden, but btnItemDelete and btnPriceChange read the current
        ' row's ID from it by this column name.
        I = grdPackageItems.Columns.Add("pkiID", "pkiID")
        grdPackageItems.Columns(I).DataPropertyName = "pkiID"
        grdPackageItems.Columns(I).Visible = False

        I = grdPackageItems.Columns.Add("itmName", "Sales Item Name")
        grdPackageItems.Columns(I).DataPropertyName = "itmName"
        grdPackageItems.Columns(I).Width = 188

        I = grdPackageItems.Columns.Add("pkiPriceBase", "Base Price")
        grdPackageItems.Columns(I).DataPropertyName = "pkiPriceBase"
        ' The price column widths follow the widths of the total text boxes.
        grdPackageItems.Columns(I).Width = txtPrice.Width
        grdPackageItems.Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdPackageItems.Columns(I).DefaultCellStyle.Format = "$0.00"

        I = grdPackageItems.Columns.Add("pkiPriceTax", "Tax Price")
        grdPackageItems.Columns(I).DataPropertyName = "pkiPriceTax"
        grdPackageItems.Columns(I).Width = txtTax.Width
        grdPackageItems.Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdPackageItems.Columns(I).DefaultCellStyle.Format = "$0.00"

        I = grdPackageItems.Columns.Add("PriceTotal", "Total Price")
        grdPackageItems.Columns(I).DataPropertyName = "PriceTotal"
        grdPackageItems.Columns(I).Width = txtTotal.Width
        grdPackageItems.Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdPackageItems.Columns(I).DefaultCellStyle.Format = "$0.00"

        ' The first table returned by GetData becomes the grid's data source.
        grdPackageItems.DataSource = SoldadexGen.GetData(strSQL).Tables(0)
        cnnConnection.Dispose()
        ' Clearing the current cell leaves no current row, so btnItemDelete and btnPriceChange do
        ' nothing until the user clicks a row.
        grdPackageItems.CurrentCell = Nothing

        ' Totals are recalculated from the rows just bound.
        CalcPriceTotals()

    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim strText As String
        Dim M As SoldadexPackageMaster
        Dim blnResult As Boolean

        ' InputBox returns an empty string when cancelled, so a cancel and a blank or all-space
        ' name both skip the save.
        strText = InputBox("Please Enter The New Packages's Name:", "New Package", , Me.Left, Me.Top)

        If Trim(strText) <> "" Then
            M = New SoldadexPackageMaster
            With M
                ' A new package is saved active, stamped with the creating user and time.
                .BusinessID = pintElrotraBusinessID
                .Name = strText
                .Status = True
                .CreateID = pusrCurrent.UserID
                .CreateTS = Now
            End With

            blnResult = M.Save()

            If blnResult Then
                grdPackageItems.DataSource = Nothing
                ' The list is reloaded so the new package appears. The grid is cleared because the
                ' old selection no longer applies.
                SoldadexGen.LoadDropDown_PackageMaster(lstPackages, pintElrotraBusinessID, True, SortOrder.Ascending)
            Else
                MessageBox.Show("Error saving new Package Name." & Environment.NewLine & M.ErrorsAll, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub btnPackageRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPackageRename.Click
        Dim strText As String
        Dim intPkgID As Integer = 0
        Dim M As SoldadexPackageMaster
        Dim blnResult As Boolean

        Try
            intPkgID = CInt(CType(lstPackages.SelectedItem, ListItem).ItemData)
        Catch Ex As Exception
            MessageBox.Show("Please Select a Package Description.", "No Package Selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' The current text of lstPackages is offered as the default response.
        strText = InputBox("Please Enter The Package's New Name:", "Re-Name Package", lstPackages.Text, Me.Left, Me.Top)

        If Trim(strText) <> "" Then
            ' The object is built from the selected ID, and only Name is set before Save.
            M = New SoldadexPackageMaster(intPkgID)
            With M
                .Name = strText
            End With

            blnResult = M.Save()

            If blnResult Then
                grdPackageItems.DataSource = Nothing
                SoldadexGen.LoadDropDown_PackageMaster(lstPackages, pintElrotraBusinessID, True, SortOrder.Ascending)
            Else
                MessageBox.Show("Error saving new Package Name." & Environment.NewLine & M.ErrorsAll, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        ' Runs whatever the outcome, including a cancelled prompt, so the list is refreshed and
        ' the grid emptied every time.
        grdPackageItems.DataSource = Nothing
        SoldadexGen.LoadDropDown_PackageMaster(lstPackages, pintElrotraBusinessID, True, SortOrder.Ascending)

    End Sub

    Private Sub btnPackageDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPackageDelete.Click
        Dim intPkgID As Integer = 0
        Dim M As SoldadexPackageMaster
        Dim blnResult As Boolean

        Try
            intPkgID = CInt(CType(lstPackages.SelectedItem, ListItem).ItemData)
        Catch Ex As Exception
            MessageBox.Show("Please Select a Package Description.", "No Package Selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' Button2 makes No the default, so pressing Enter does not deactivate the package.
        If MessageBox.Show("Are you sure you wish to delete this Package?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

            M = New SoldadexPackageMaster(intPkgID)

            With M
                ' A soft delete: the package is marked inactive with the user and time instead of
                ' being removed.
                .Status = False
                .InactiveID = pusrCurrent.UserID
                .InactiveTS = Now
            End With

            blnResult = M.Save()

            If blnResult Then
                grdPackageItems.DataSource = Nothing
                SoldadexGen.LoadDropDown_PackageMaster(lstPackages, pintElrotraBusinessID, True, SortOrder.Ascending)
            Else
                MessageBox.Show("Error deleting the Package." & Environment.NewLine & M.ErrorsAll, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If

        grdPackageItems.DataSource = Nothing
        SoldadexGen.LoadDropDown_PackageMaster(lstPackages, pintElrotraBusinessID, True, SortOrder.Ascending)

    End Sub

    Private Sub btnItemAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnItemAdd.Click
        Dim frmSelect As frmItemSelect
        Dim intItemPkgID As Integer = 0
        Dim intItemID As Integer = 0
        Dim blnResult As Boolean

        Try
            intItemPkgID = CInt(CType(lstPackages.SelectedItem, ListItem).ItemData)
        Catch Ex As Exception
            MessageBox.Show("Please Select a Package Description.", "No Package Selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        frmSelect = New frmItemSelect()
        ' The selection dialog opens at this form's position.
        frmSelect.Location = Me.Location

        If frmSelect.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Try
                ' After OK, the item ID is read from the dialog's lstItemDescriptions. A failed
                ' read shows the error and sets -1, which skips the save.
                intItemID = CType(CType(frmSelect.lstItemDescriptions.SelectedItem, ListItem).ItemData, Integer)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Unexpected Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                intItemID = -1
            End Try

            If intItemID > 0 Then
                Dim M As SoldadexItemMaster
                Dim J As SoldadexPackageItems
                ' The package item starts with the item master's base price, tax and
                ' GeckoArngTypeID. btnPriceChange later changes only the package item's own
                ' values.
                M = New SoldadexItemMaster(intItemID)
                J = New SoldadexPackageItems()
                With J
                    .PackageID = intItemPkgID
                    .ItemID = intItemID
                    .PriceBase = M.PriceBase
                    .PriceTax = M.PriceTax
                    .GeckoArngTypeID = M.GeckoArngTypeID
                    .Status = True
                    .CreateID = pusrCurrent.UserID
                    .CreateTS = Now
                End With
                blnResult = J.Save()
                If blnResult Then
                    ' LoadPackageItems reloads using the intPkgID field, not intItemPkgID. The two
                    ' match when the selection event has already set the field.
                    LoadPackageItems()
                Else
                    MessageBox.Show("Error Saving the Item." & Environment.NewLine & J.ErrorsAll, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If
    End Sub

    Private Sub btnItemDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnItemDelete.Click
        Dim intPackageItemID As Integer = 0
        Dim blnResult As Boolean

        Try
            ' Reads the hidden pkiID of the current row. With no current row, the access throws
            ' and the ID stays 0, so nothing is deleted.
            intPackageItemID = CInt(grdPackageItems.CurrentRow.Cells("pkiID").Value)
        Catch
            intPackageItemID = 0
        End Try

        If intPackageItemID > 0 Then
            If MessageBox.Show("Are you sure you wish to delete this Package Item?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                Dim J As SoldadexPackageItems
                J = New SoldadexPackageItems(intPackageItemID)
                J.InactiveID = pusrCurrent.UserID
                J.InactiveTS = Now
                ' Setting Status to False drops the item from the query's pkiStatus = 1 filter on
                ' the next load.
                J.Status = False
                blnResult = J.Save
                If blnResult Then
                    LoadPackageItems()
                Else
                    MessageBox.Show("Error Saving the Package." & Environment.NewLine & J.ErrorsAll, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If 'Message Box Answered Yes
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Sums the base price and tax over every grid row and writes the price, tax and combined total
    ''' to the three text boxes.
    ''' </summary>
    Private Sub CalcPriceTotals()
        Dim dblTotalPrice As Double = 0
        Dim dblTotalTax As Double = 0

        Try
            Dim I As Integer = 0

            For I = 0 To grdPackageItems.Rows.Count - 1
                ' Cell values are converted to Double by late binding. A cell that can't be
                ' converted throws, the catch ends the loop, and the text boxes show the sums of
                ' the rows before that cell.
                dblTotalPrice += grdPackageItems.Rows(I).Cells("pkiPriceBase").Value
                dblTotalTax += grdPackageItems.Rows(I).Cells("pkiPriceTax").Value
            Next

        Catch
            'Do Nothing
        End Try

        ' Formatted with thousands separators, so a sum of 1234.5 shows as $1,234.50. The total is
        ' price plus tax, so 20.00 and 1.60 give $21.60.
        txtPrice.Text = Format(dblTotalPrice, "$#,##0.00")
        txtTax.Text = Format(dblTotalTax, "$#,##0.00")
        txtTotal.Text = Format(dblTotalPrice + dblTotalTax, "$#,##0.00")

    End Sub

    Private Sub btnPriceChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPriceChange.Click
        Dim intPackageItemID As Integer
        Dim sngOldPrice As Single
        Dim sngOldTax As Single
        Dim frmPrice As frmPriceCalculator
        Dim blnResult As Boolean

        Try
            ' The ID and current prices come from the current row. With no current row, the ID is
            ' set to 0 and the dialog is skipped.
            intPackageItemID = grdPackageItems.CurrentRow.Cells("pkiID").Value
            sngOldPrice = grdPackageItems.CurrentRow.Cells("pkiPriceBase").Value
            sngOldTax = grdPackageItems.CurrentRow.Cells("pkiPriceTax").Value
        Catch Ex As Exception
            intPackageItemID = 0
        End Try

        If intPackageItemID > 0 Then

            frmPrice = New frmPriceCalculator()
            ' Places the calculator at the MDI parent's top-left corner, which requires this form
            ' to have an MdiParent.
            frmPrice.Top = Me.MdiParent.Top
            frmPrice.Left = Me.MdiParent.Left

            ' The current values are shown, and the new values default to them, so pressing OK
            ' without edits saves the same prices.
            frmPrice.nudCurPrice.Value = CDec(sngOldPrice)
            frmPrice.nudCurTax.Value = CDec(sngOldTax)
            frmPrice.nudCurTotal.Value = CDec(sngOldPrice + sngOldTax)
            frmPrice.nudNewPrice.Value = CDec(sngOldPrice)
            frmPrice.nudNewTax.Value = CDec(sngOldTax)

            If frmPrice.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim J As SoldadexPackageItems

                J = New SoldadexPackageItems(intPackageItemID)
                With J
                    ' The new values are formatted to two decimals before assignment, so 12.5 is
                    ' assigned as "12.50".
                    .PriceBase = Format(frmPrice.nudNewPrice.Value, "0.00")
                    .PriceTax = Format(frmPrice.nudNewTax.Value, "0.00")
                End With
                blnResult = J.Save

                If blnResult Then
                    LoadPackageItems()
                Else
                    MessageBox.Show("Error Saving the Item." & Environment.NewLine & J.ErrorsAll, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

    End Sub

End Class
