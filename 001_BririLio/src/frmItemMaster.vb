''' <summary>
''' Maintains the sales items of the current business. A grid lists items from tblItemMaster joined
''' to the ItemType lookup. Selecting a row loads that item into the edit controls, and Save or
''' Delete writes it through SoldadexItemMaster and then reloads the grid. ToggleItemParameters
''' enables the validity, expiry and permit controls from the item type and the chosen validity
''' radio button, and SaveItem reads those Enabled states to decide what it stores. The price, tax
''' and total boxes keep each other in step through ValueChanged handlers that share one guard flag.
''' Whether a grid row is current decides if Save updates an existing item or creates a new one.
''' </summary>
Public Class frmItemMaster
    ''' <summary>
    ''' ClearForm, AddTotals and nudTotal_ValueChanged set this flag while they change price boxes
    ''' themselves, so those changes do not start the opposite calculation.
    ''' </summary>
    Private mblnCalculatingPrice As Boolean = False    'Need to watch for recursion in the control updates of PriceTotal

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim clsGeneral As New ElrotraGeneral

        ' The lookups are filled before the grid and ClearForm run, because ClearForm and row
        ' loading set SelectedIndex and SelectedValue on these combos.
        clsGeneral.LoadDropdown_GeneralLookup(Me.cboType, 0, "ItemType", SortOrder.Ascending)
        clsGeneral.LoadDropdown_GeneralLookup(Me.cboExpiry, 0, "ExpiryPeriod", SortOrder.Ascending)
        clsGeneral.LoadDropdown_GeneralLookup(Me.cboPermitFor, 0, "ClassPermitPeriod", SortOrder.Ascending)

        Call LoadSalesItems()
        ' With no current row, SaveItem treats the form as a new item until the user picks a row.
        Me.grdItems.CurrentCell = Nothing

        Call ClearForm()

        Call clsGeneral.Dispose()
    End Sub

#Region "Form Set up and Controls"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid columns from scratch and rebinds to a fresh query. Because
    ''' AutoGenerateColumns is off, only the columns added here are shown. itmID must stay column 0,
    ''' since SaveItem, btnDelete_Click and LoadSalesItem read Cells(0) as the item key.
    ''' </summary>
    Private Sub LoadSalesItems()
        Dim clsGeneral As ElrotraGeneral
        Dim cnn As SqlClient.SqlConnection
        Dim strSQL As String
        Dim intCol As Integer

        Me.grdItems.DataSource = Nothing
        Me.grdItems.Columns.Clear()
        Me.grdItems.AutoGenerateColumns = False

        'connect to the database
        clsGeneral = New ElrotraGeneral
        ' The connection is disposed at the end of this method, after the data is bound.
        cnn = clsGeneral.ConnectToDatabase()

        'get the data
        strSQL = "Select itmID, itmName, gluValue As ItemType, itmPriceBase, itmPriceTax, itmPriceBase + itmPriceTax As PriceTotal, itmStatus " & _
                    "From tblItemMaster Join tblGeneralLookup on gluCode = 'ItemType' And gluIndex = itmTypeID " & _
                    "Where itmBusinessID = " & modElrotra.pintElrotraBusinessID.ToString()

        ' Deleted items are saved with Status False, so this filter hides them from the list.
        If Me.chkShowActiveOnly.Checked Then
            strSQL = strSQL & " And itmStatus = 1 "
        End If

        strSQL = strSQL & " Order By itmName; "

        '************************
        '    BUILD GRID COLUMNS 
        '************************

        intCol = 0
        ' Columns.Add returns the new column's index, which the following lines use to set its
        ' properties.
        intCol = Me.grdItems.Columns.Add("itmID", "itmID")
        Me.grdItems.Columns(intCol).DataPropertyName = "itmID"
        Me.grdItems.Columns(intCol).Visible = False

        intCol = Me.grdItems.Columns.Add("ItemType", "Item Type")
        Me.grdItems.Columns(intCol).DataPropertyName = "ItemType"
        Me.grdItems.Columns(intCol).Width = 100

        intCol = Me.grdItems.Columns.Add("itmName", "Sales Item Name")
        Me.grdItems.Columns(intCol).DataPropertyName = "itmName"
        Me.grdItems.Columns(intCol).Width = 200

        intCol = Me.grdItems.Columns.Add("itmPriceBase", "Base Price")
        Me.grdItems.Columns(intCol).DataPropertyName = "itmPriceBase"
        Me.grdItems.Columns(intCol).Width = 70
        Me.grdItems.Columns(intCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The "$0.00" format shows two decimals, so 12.5 appears as $12.50.
        Me.grdItems.Columns(intCol).DefaultCellStyle.Format = "$0.00"

        intCol = Me.grdItems.Columns.Add("itmPriceTax", "Tax Price")
        Me.grdItems.Columns(intCol).DataPropertyName = "itmPriceTax"
        Me.grdItems.Columns(intCol).Width = 70
        Me.grdItems.Columns(intCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.grdItems.Columns(intCol).DefaultCellStyle.Format = "$0.00"

        ' PriceTotal is not stored; the query computes it as itmPriceBase + itmPriceTax.
        intCol = Me.grdItems.Columns.Add("PriceTotal", "Total Price")
        Me.grdItems.Columns(intCol).DataPropertyName = "PriceTotal"
        Me.grdItems.Columns(intCol).Width = 70
        Me.grdItems.Columns(intCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.grdItems.Columns(intCol).DefaultCellStyle.Format = "$0.00"


        '*******************
        '    BIND THE DATA
        '*******************

        Me.grdItems.DataSource = clsGeneral.GetData(strSQL).Tables(0)

        'clean up
        If cnn IsNot Nothing Then cnn.Dispose()
        Call clsGeneral.Dispose()
        ' The current cell is cleared again after binding so the reloaded grid starts with no row
        ' current.
        Me.grdItems.CurrentCell = Nothing
    End Sub
#End Region

#Region "Toolbar"
    Private Sub btnCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalc.Click
        Try
            ' Shell throws when calc.exe cannot be started, and the Catch turns that into an error
            ' message.
            Shell("calc.exe", AppWinStyle.MinimizedFocus)
        Catch
            MessageBox.Show("Cannot located the Windows Calculator", "File Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    Private Sub chkOnce_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOnce.CheckedChanged
        ' Checking this box zeroes all four validity counts; unchecking it leaves the values
        ' alone.
        If Me.chkOnce.Checked Then
            Me.nudDays.Value = 0
            Me.nudYears.Value = 0
            Me.nudMonths.Value = 0
            Me.nudClasses.Value = 0
        End If
    End Sub



    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The wait cursor covers both validation and the save, and is reset afterwards.
        Me.Cursor = Cursors.WaitCursor

        If ValidateForSave() Then
            Call SaveItem()
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Finds the key from the current grid row. With no row, CurrentRow is Nothing, the Catch sets
    ''' -1, and a new item is created with its creator and creation time stamped. Validity counts
    ''' are zeroed first, and only the chosen radio's values are copied in, so radValidOnce saves
    ''' all zeros.
    ''' </summary>
    Private Sub SaveItem()
        Dim clsItem As SoldadexItemMaster
        Dim intID As Integer

        Try
            intID = CInt(Me.grdItems.CurrentRow.Cells(0).Value)
        Catch ex As Exception
            intID = -1
        End Try

        If intID > 0 Then
            clsItem = New SoldadexItemMaster(intID)
        Else
            clsItem = New SoldadexItemMaster

            clsItem.CreateID = pusrCurrent.UserID
            clsItem.CreateTS = Now()
        End If

        With clsItem
            .BusinessID = pintElrotraBusinessID
            .Name = Me.txtName.Text
            .TypeID = CInt(Me.cboType.SelectedValue)
            .ValidYears = 0
            .ValidMonths = 0
            .ValidDays = 0
            .ValidClasses = 0

            If radValidTime.Checked Then
                .ValidDays = CInt(Me.nudDays.Value)
                .ValidMonths = CInt(Me.nudMonths.Value)
                .ValidYears = CInt(Me.nudYears.Value)

            ElseIf radValidClasses.Checked Then
                .ValidClasses = CInt(Me.nudClasses.Value)
            End If


            ' Format rounds to two decimals before CDbl, so a box value of 9.0909 is stored as
            ' 9.09.
            .PriceBase = CDbl(Format(Me.nudPrice.Value, "0.00"))
            .PriceTax = CDbl(Format(Me.nudTax.Value, "0.00"))

            ' Disabled options are saved as off, so settings that ToggleItemParameters hid are not
            ' stored.
            If Me.chkAuto.Enabled Then
                .AutoGenerates = Me.chkAuto.Checked
            Else
                .AutoGenerates = False
            End If

            If Me.chkGecko.Enabled Then
                ' CInt(True) is -1 in Visual Basic and Abs turns it into 1, while False gives 0.
                ' LoadSalesItem checks for 1.
                .GeckoArngTypeID = Math.Abs(CInt(Me.chkGecko.Checked))
            Else
                .GeckoArngTypeID = 0
            End If
            .Expires = Me.chkExpiry.Checked
            .ExpiresIn = CInt(Me.nudExpiry.Value)
            ' When no combo entry is selected, ExpirePeriodID is not assigned here; PermitPeriodID
            ' below follows the same rule.
            If Not IsNothing(Me.cboExpiry.SelectedItem) Then .ExpirePeriodID = CInt(Me.cboExpiry.SelectedValue)
            .PermitClasses = Me.chkPermitFor.Checked
            .PermitValue = CInt(Me.nudPermitFor.Value)
            If Not IsNothing(Me.cboPermitFor.SelectedItem) Then .PermitPeriodID = CInt(Me.cboPermitFor.SelectedValue)

        End With

        ' On failure the item's combined errors are shown and the form is left as it was, so the
        ' user can correct it and save again.
        If clsItem.Save Then
            Call LoadSalesItems()
            Call ClearForm()
        Else
            MsgBox(clsItem.ErrorsAll)
        End If
    End Sub
    ''' <summary>
    ''' Has a single rule. An item whose type value is 0 needs at least one nonzero count among
    ''' days, months, years and classes. Items of any other type pass.
    ''' </summary>
    Private Function ValidateForSave() As Boolean
        Dim blnOK As Boolean = True
        Dim strErrorMessage As String = ""

        If Me.cboType.SelectedValue = 0 Then    'NORMAL ITEM
            ' For example, days 0, months 6, years 0 and classes 0 passes, and all four at 0
            ' fails.
            If Me.nudDays.Value = 0 And Me.nudYears.Value = 0 And Me.nudMonths.Value = 0 And Me.nudClasses.Value = 0 Then
                'ITEM HAS NO EXPIRY DEFINED
                blnOK = False
                strErrorMessage = strErrorMessage & "You have not defined an expiry for this Item" & Environment.NewLine
            End If
        End If

        If Not blnOK Then
            MessageBox.Show(strErrorMessage, "Cannot Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Return blnOK
    End Function

    ''' <summary>
    ''' Deletes softly: the record is kept, with Status False and the inactivation user and time.
    ''' With no current row, the Catch exits before asking.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim clsItem As SoldadexItemMaster
        Dim intID As Integer

        Try
            intID = CInt(Me.grdItems.CurrentRow.Cells(0).Value)
        Catch ex As Exception
            intID = -1
            Exit Sub
        End Try

        If MessageBox.Show("Are you sure you wish to delete the selected Sales Item from the list?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
                        MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then


            clsItem = New SoldadexItemMaster(intID)

            With clsItem
                .Status = False
                .InactiveID = pusrCurrent.UserID
                .InactiveTS = Now()
            End With

            Call clsItem.Save()
        End If

        ' The grid is reloaded even when the user answers No.
        Call LoadSalesItems()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

    End Sub

    Private Sub chkAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAuto.CheckedChanged
        ' The auto-generate amount can be edited only while the box is ticked.
        Me.nudAuto.Enabled = Me.chkAuto.Checked
    End Sub

    ''' <summary>
    ''' Resets type, name, validity counts, prices and the two option boxes. Expiry, permit and
    ''' validity radio controls are left as they are.
    ''' </summary>
    Private Sub ClearForm()
        Me.cboType.SelectedIndex = -1
        Me.txtName.Text = ""
        Me.nudDays.Value = 0
        Me.nudYears.Value = 0
        Me.nudMonths.Value = 0
        Me.nudClasses.Value = 0
        ' Without the flag, zeroing price would recompute the total and zeroing the total would
        ' split it back into price and tax.
        mblnCalculatingPrice = True
        Me.nudPrice.Value = 0
        Me.nudTax.Value = 0
        Me.nudTotal.Value = 0
        mblnCalculatingPrice = False
        Me.chkAuto.Checked = False
        Me.chkGecko.Checked = False
    End Sub

    ''' <summary>
    ''' ToggleItemParameters runs first against the current state. Setting cboType and the validity
    ''' radio below fires their handlers, which run it again for the loaded item.
    ''' </summary>
    Private Sub LoadSalesItem()
        Dim clsItem As SoldadexItemMaster
        Dim intID As Integer

        Call ToggleItemParameters()

        Try
            intID = CInt(Me.grdItems.CurrentRow.Cells(0).Value)
        Catch ex As Exception
            intID = -1
            Exit Sub
        End Try

        ' Clearing first makes sure values from the previous item do not carry over.
        Call ClearForm()
        If intID > 0 Then
            clsItem = New SoldadexItemMaster(intID)

            With clsItem
                Me.cboType.SelectedValue = .TypeID
                Me.txtName.Text = .Name
                Me.nudDays.Value = .ValidDays
                Me.nudMonths.Value = .ValidMonths
                Me.nudYears.Value = .ValidYears
                Me.nudClasses.Value = .ValidClasses
                ' These assignments are not guarded by the flag, so AddTotals rebuilds the total
                ' as base plus tax.
                Me.nudPrice.Value = CDec(.PriceBase)
                Me.nudTax.Value = CDec(.PriceTax)
                Me.chkAuto.Checked = .AutoGenerates
                ' Any other value leaves the box unticked, as ClearForm left it.
                If .GeckoArngTypeID = 1 Then
                    Me.chkGecko.Checked = True
                End If
                Me.chkExpiry.Checked = .Expires
                Me.nudExpiry.Value = CDec(.ExpiresIn)
                Me.cboExpiry.SelectedValue = .ExpirePeriodID
                Me.chkPermitFor.Checked = .PermitClasses
                Me.nudPermitFor.Value = CDec(.PermitValue)
                Me.cboPermitFor.SelectedValue = .PermitPeriodID
            End With


            ' Time validity takes priority over classes. Months 12 with classes 10 selects time,
            ' and all zeros selects once.
            If Me.nudYears.Value > 0 Or Me.nudMonths.Value > 0 Or Me.nudDays.Value > 0 Then
                Me.radValidTime.Checked = True
            ElseIf Me.nudClasses.Value > 0 Then
                Me.radValidClasses.Checked = True
            Else
                Me.radValidOnce.Checked = True
            End If
        End If
    End Sub

    Private Sub grdItems_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdItems.SelectionChanged
        ' Fires on user selection and on grid rebinding, so the edit controls follow whatever row
        ' becomes current.
        Call LoadSalesItem()
    End Sub

    Private Sub chkShowActiveOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowActiveOnly.CheckedChanged
        ' Not while InitializeComponent ticks the box: New loads the grid after the lookups.
        If Me.Created Then Call LoadSalesItems()
    End Sub

    Private Sub btnPackages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPackages.Click
        Dim frmPackages As New frmPackageItems

        ' The package items form opens inside the same MDI parent as this form.
        frmPackageItems.MdiParent = Me.MdiParent
        frmPackageItems.Show()
    End Sub

    ''' <summary>
    ''' Splits the total so that tax is one eleventh and price is ten times the tax. A total of 110
    ''' gives tax 10 and price 100, and 55 gives 5 and 50.
    ''' </summary>
    Private Sub CalcPriceFromTotal()
        Dim decTax As Decimal = 0

        Try
            decTax = Me.nudTotal.Value / 11
        Catch ex As Exception
            decTax = 0
        End Try

        Me.nudPrice.Value = decTax * 10
        Me.nudTax.Value = decTax
    End Sub

    ''' <summary>
    ''' Handles both price and tax. The flag stops the resulting total change from being split back.
    ''' Price 100 and tax 10 set the total to 110.
    ''' </summary>
    Private Sub AddTotals(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPrice.ValueChanged, nudTax.ValueChanged
        'AddTotals is the recursion, if not calculating add up the totals
        If Not mblnCalculatingPrice Then

            'Currently calculating the price
            mblnCalculatingPrice = True

            'add up the totals
            Me.nudTotal.Value = Me.nudPrice.Value + Me.nudTax.Value

            'End the calculations
            mblnCalculatingPrice = False

        End If
    End Sub

    ''' <summary>
    ''' Typing a total splits it through CalcPriceFromTotal, and the flag stops those price and tax
    ''' changes from recomputing the total.
    ''' </summary>
    Private Sub nudTotal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudTotal.ValueChanged
        'CalcPriceFromTotal is the recursion, if not calculating split the total
        If Not mblnCalculatingPrice Then

            'Currently calculating the price
            mblnCalculatingPrice = True

            'split the total into price and tax
            Call Me.CalcPriceFromTotal()

            'End the calculations
            mblnCalculatingPrice = False

        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Clearing the current row is what makes the next Save create a new item instead of
        ' updating the last selected one.
        Me.grdItems.CurrentCell = Nothing
        Call ClearForm()
        Call ToggleItemParameters()
        Me.cboType.Focus()
    End Sub

    Private Sub nudPrice_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPrice.Enter
        ' Selects the box's text from the start when it gets focus, so typing replaces the shown
        ' value; the tax and total boxes below do the same.
        Me.nudPrice.Select(0, nudPrice.ToString.Length)
    End Sub
    Private Sub nudTax_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudTax.Enter
        Me.nudTax.Select(0, nudTax.ToString.Length)
    End Sub
    Private Sub nudTotal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudTotal.Enter
        Me.nudTotal.Select(0, nudTotal.ToString.Length)
    End Sub

    ''' <summary>
    ''' Disables every optional control, then turns on only those that fit. For type 0, all three
    ''' radios are enabled. Time enables years, months, days, permit, auto and the Gecko box.
    ''' Classes enables the class count, permit and expiry. Once enables nothing further. For other
    ''' types, or a value that fails to convert, the radios are disabled as well.
    ''' </summary>
    Private Sub ToggleItemParameters()
        Dim intType As Integer = -1

        'reset everything

        Me.nudYears.Enabled = False
        Me.nudMonths.Enabled = False
        Me.nudDays.Enabled = False
        Me.nudClasses.Enabled = False
        Me.nudExpiry.Enabled = False
        Me.nudPermitFor.Enabled = False

        Me.chkAuto.Enabled = False
        Me.chkExpiry.Enabled = False
        Me.chkPermitFor.Enabled = False
        Me.chkGecko.Enabled = False

        Me.cboExpiry.Enabled = False
        Me.cboPermitFor.Enabled = False

        'turn on the applicable items

        Try
            ' A SelectedValue that cannot be converted lands in the Catch and leaves -1, which
            ' takes the else branch.
            intType = CInt(Me.cboType.SelectedValue)
        Catch ex As Exception
            intType = -1
        End Try

        If intType = 0 Then     'normal item type
            Me.radValidClasses.Enabled = True
            Me.radValidOnce.Enabled = True
            Me.radValidTime.Enabled = True

            If Me.radValidTime.Checked Then
                Me.nudYears.Enabled = True
                Me.nudMonths.Enabled = True
                Me.nudDays.Enabled = True
                Me.nudPermitFor.Enabled = True
                Me.chkPermitFor.Enabled = True
                Me.cboPermitFor.Enabled = True
                Me.chkAuto.Enabled = True
                Me.chkGecko.Enabled = True
            ElseIf Me.radValidClasses.Checked Then
                Me.nudClasses.Enabled = True
                Me.nudPermitFor.Enabled = True
                Me.cboPermitFor.Enabled = True
                Me.chkPermitFor.Enabled = True
                Me.nudExpiry.Enabled = True
                Me.chkExpiry.Enabled = True
                Me.cboExpiry.Enabled = True
            End If
        Else    'Once off item, all tic boxes are turned off
            Me.radValidClasses.Enabled = False
            Me.radValidOnce.Enabled = False
            Me.radValidTime.Enabled = False
        End If
    End Sub

    Private Sub radValidTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radValidTime.CheckedChanged, radValidOnce.CheckedChanged, radValidClasses.CheckedChanged
        ' One handler serves all three radios, so enablement is re-applied both when a radio is
        ' unchecked and when another is checked.
        Call ToggleItemParameters()
    End Sub

    Private Sub cboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType.SelectedIndexChanged
        ' Also fires when ClearForm and LoadSalesItem set the type in code, keeping enablement in
        ' step with loaded or cleared values.
        Call ToggleItemParameters()
    End Sub
End Class
