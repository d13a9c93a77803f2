' Handles the account form's child records: it builds the account object from the form controls,
' picks a referral contact, and maintains addresses, contact details, sales, class enrollments and
' notes through grids and modal editor forms. Each Load routine clears its grid, declares its
' columns by hand, and binds them to the first table returned by a stored-procedure call that
' takes the business ID and the current account ID; several of them also set a loaded flag. Add
' and edit handlers open a modal form and then reload the matching grid, and delete handlers mark
' the record inactive rather than removing it. The address and detail add handlers do nothing
' until the account has been saved, which means intThisAccountID is above zero. The form-level
' intSelectedContactID is shared by the detail and note dialogs, and the detail add handler can
' set it.
Partial Public Class frmAccountMaster
    Inherits System.Windows.Forms.Form

#Region "mvars"
#End Region

    ''' <summary>
    ''' Returns an account object built from the form but does not save it. When intThisAccountID is
    ''' 0 a new record is started. Otherwise the stored record is loaded by business and account ID
    ''' and only its name is replaced. In both cases the five lookup IDs are then copied from the
    ''' combo boxes and from the referral text box's Tag.
    ''' </summary>
    Private Function UpdateAccountDetails() As SoldadexAccountMaster
        Dim acm As New SoldadexAccountMaster
        Dim g As New ElrotraGeneral
        Dim x As Exception

        'account record
        If Me.intThisAccountID = 0 Then

            acm = New SoldadexAccountMaster
            With acm
                .BusinessID = pintElrotraBusinessID
                ' A blank account name is replaced by title, first name and last name joined with
                ' spaces, and that result is written back to the text box so the next line copies
                ' it unchanged. For example "Mr", "Ann" and "Lee" give "Mr Ann Lee", and a blank
                ' title leaves a leading space.
                If Me.txtAccountName.Text.Trim = "" Then
                    .AccountName = Me.cboContactTitle.Text & " " & Me.txtContactFirstname.Text & " " & Me.txtContactLastname.Text
                    Me.txtAccountName.Text = .AccountName
                End If
                .AccountName = Me.txtAccountName.Text
                ' Creator user and timestamp are set only for new records. The existing-record
                ' branch keeps the values that were loaded.
                .CreateID = pusrCurrent.UserID
                .CreateTS = Now()
            End With
        Else
            ' For an existing account the record is read from storage first, so fields this
            ' function does not touch keep their stored values.
            acm = New SoldadexAccountMaster(pintElrotraBusinessID, Me.intThisAccountID)
            acm.AccountName = Me.txtAccountName.Text
        End If

        ' Each lookup is handled on its own. An empty selection converts to 0, and a value that
        ' cannot convert to Integer throws and is caught and set to 0, so 0 means "none" in all
        ' five IDs.
        Try
            acm.AccountStatusID = CType(Me.cboAccountStatus.SelectedValue, Integer)
        Catch x
            acm.AccountStatusID = 0
        End Try
        Try
            ' The referral contact ID is kept in the text box's Tag, which
            ' btnAccountReferrerID_Click fills in. A Tag that was never set converts to 0.
            acm.ReferralContactID = CType(Me.txtAccountReferralContact.Tag, Integer)
        Catch x
            acm.ReferralContactID = 0
        End Try
        Try
            acm.SourceTypeID = CType(Me.cboSourceType.SelectedValue, Integer)
        Catch x
            acm.SourceTypeID = 0
        End Try
        Try
            acm.SourceGeneralID = CType(Me.cboSourceGeneral.SelectedValue, Integer)
        Catch x
            acm.SourceGeneralID = 0
        End Try
        Try
            acm.SourceSpecificID = CType(Me.cboSourceSpecific.SelectedValue, Integer)
        Catch x
            acm.SourceSpecificID = 0
        End Try

        Return acm

    End Function

    ''' <summary>
    ''' Opens the contact picker at this form's position. On OK it loads the chosen contact to show
    ''' its name and stores the contact ID in the Tag that UpdateAccountDetails reads. The picker is
    ''' disposed whether the user confirmed or cancelled.
    ''' </summary>
    Private Sub btnAccountReferrerID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccountReferrerID.Click
        Dim frmContactSelect As New frmContactSelect
        Dim cm As SoldadexContactMaster
        Dim drsResp As DialogResult

        frmContactSelect.Top = Me.Top
        frmContactSelect.Left = Me.Left
        drsResp = frmContactSelect.ShowDialog
        If drsResp = Windows.Forms.DialogResult.OK Then
            cm = New SoldadexContactMaster(frmContactSelect.ContactID)
            Me.txtAccountReferralContact.Text = cm.Name
            Me.txtAccountReferralContact.Tag = frmContactSelect.ContactID
        End If
        frmContactSelect.Dispose()
    End Sub

    ''' <summary>
    ''' Only clears the contact entry fields; nothing is saved or removed here.
    ''' </summary>
    Private Sub btnContactNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContactNew.Click
        ClearContactFields()
    End Sub

#Region "Addresses"
    ''' <summary>
    ''' Adds a new address entered in frmAddressMaster. The address is attached to the account's
    ''' primary contact, not to the account directly, so an account without a primary contact cannot
    ''' store addresses through this path.
    ''' </summary>
    Private Sub btnAddressAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddressAdd.Click
        Dim DlgResp As DialogResult
        Dim frmAddresses As frmAddressMaster

        If Me.intThisAccountID > 0 Then
            frmAddresses = New frmAddressMaster
            frmAddresses.Location = Me.Location
            frmAddresses.lblAccountName.Text = txtAccountName.Text
            DlgResp = frmAddresses.ShowDialog
            If DlgResp = Windows.Forms.DialogResult.OK Then
                'link to the contact
                Dim cntContactID As Integer
                Dim acm As SoldadexAccountMaster

                'get the primary contact id
                acm = New SoldadexAccountMaster(pintElrotraBusinessID, Me.intThisAccountID)
                ' A fresh account object is loaded from storage just to look up the primary
                ' contact ID; a value of 0 or less is treated as "no primary contact".
                cntContactID = acm.GetPrimaryContactID
                ' With no primary contact the address is not linked and a message is shown.
                If cntContactID > 0 Then
                    With frmAddresses.Address
                        If .AddToContact(cntContactID) Then
                            Me.lblStatusBar.Text = "Address Saved Sucessfully"
                        Else
                            MessageBox.Show("The address could not be saved.", "Error Saving Address", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End With
                Else
                    MessageBox.Show("This account has no primary contact, so the address could not be saved.", "Error Saving Address", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            ' The grid reloads whether the dialog was confirmed or cancelled.
            LoadAddresses()
        Else
            Me.lblStatusBar.Text = "Please save account record before adding addresses"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the address grid from scratch. Clearing DataSource before Columns and turning off
    ''' AutoGenerateColumns means only the columns declared below appear, each filled from the
    ''' result field named in its DataPropertyName.
    ''' </summary>
    Private Sub LoadAddresses()
        Dim gn As ElrotraGeneral
        Dim strSql As String
        Dim intColNum As Integer
        ' The grid width is split into tenths, and Street takes five and Suburb four. For a 500 px
        ' grid the unit is 50, so Street is 250 px and Suburb is 200 px, leaving one tenth unused.
        Dim sngColWidth As Single = CType(Me.grdAddresses.Width / 10, Single)

        gn = New ElrotraGeneral
        strSql = "EXEC AddressesByAccount " & pintElrotraBusinessID.ToString & ", " & Me.intThisAccountID.ToString

        Me.grdAddresses.DataSource = Nothing
        Me.grdAddresses.Columns.Clear()
        Me.grdAddresses.AutoGenerateColumns = False
        intColNum = 0
        ' The hidden ID column is added first so that it has index 0, which the double-click and
        ' delete handlers read through Cells(0).
        intColNum = Me.grdAddresses.Columns.Add("adrID", "adrID")
        Me.grdAddresses.Columns.Item(intColNum).DataPropertyName = "adrID"
        Me.grdAddresses.Columns.Item(intColNum).Visible = False
        intColNum = Me.grdAddresses.Columns.Add("Street", "Street")
        Me.grdAddresses.Columns.Item(intColNum).DataPropertyName = "Street"
        Me.grdAddresses.Columns.Item(intColNum).Width = CType(sngColWidth * 5, Integer)
        intColNum = Me.grdAddresses.Columns.Add("adrSuburb", "Suburb")
        Me.grdAddresses.Columns.Item(intColNum).DataPropertyName = "adrSuburb"
        Me.grdAddresses.Columns.Item(intColNum).Width = CType(sngColWidth * 4, Integer)
        ' Binds the first table of the result. The helper is disposed only after binding, once the
        ' table has been handed to the grid.
        Me.grdAddresses.DataSource = gn.GetData(strSql).Tables(0)
        gn.Dispose()
        gn = Nothing
    End Sub

    ''' <summary>
    ''' Opens the address editor for the current row's ID, taken from hidden column 0. If there is
    ''' no current row or the value is not an integer, the cast throws and the handler exits
    ''' silently. The grid reloads only when the editor returns OK.
    ''' </summary>
    Private Sub grdAddresses_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdAddresses.CellMouseDoubleClick
        Dim DlgResp As DialogResult
        Dim frmAddresses As frmAddressMaster
        Dim cntAddressID As Integer

        'get the id of the selected record
        Try
            cntAddressID = CType(Me.grdAddresses.CurrentRow.Cells(0).Value, Integer)
        Catch x As Exception
            cntAddressID = -1
            Exit Sub
        End Try

        ' Unlike the add path, no primary-contact linking is done here; the editor receives only
        ' the address ID.
        frmAddresses = New frmAddressMaster(cntAddressID)
        frmAddresses.Top = 75
        frmAddresses.Left = 75
        frmAddresses.lblAccountName.Text = Me.txtAccountName.Text
        DlgResp = frmAddresses.ShowDialog
        If DlgResp = Windows.Forms.DialogResult.OK Then
            'link to the contact
            LoadAddresses()
        End If
    End Sub

    ''' <summary>
    ''' Deletes by marking the address inactive. Status is set to False, the current user and time
    ''' are stamped, and the record is saved. The confirmation defaults to No (Button2), and the
    ''' grid reloads even if the user declines or the save fails.
    ''' </summary>
    Private Sub btnAddressDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddressDel.Click
        'make this address inactive
        Dim cntAddressID As Integer

        'get the id of the selected record
        Try
            cntAddressID = CType(Me.grdAddresses.CurrentRow.Cells(0).Value, Integer)
        Catch x As Exception
            cntAddressID = -1
            Exit Sub
        End Try

        If MessageBox.Show("Are you sure you wish to delete the selected address?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Dim adr As New SoldadexAddressMaster(cntAddressID)

            With adr
                .Status = False
                .InactiveID = pusrCurrent.UserID
                .InactiveTS = Now
            End With
            If Not adr.Save() Then
                MessageBox.Show("The address could not be deleted.", "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        LoadAddresses()
    End Sub

#End Region

#Region "Details"
    ''' <summary>
    ''' Requires a saved account. If no contact is selected, the first row of the contacts grid is
    ''' used as the contact for the new detail.
    ''' </summary>
    Private Sub btnDetailsAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetailsAdd.Click
        Dim DlgResp As DialogResult
        Dim frmDetails As frmContactDetail

        If Me.intThisAccountID > 0 Then

            ' The fallback writes into the form-level intSelectedContactID, so later detail and
            ' note dialogs also get this contact. An empty contacts grid throws on Rows(0), and -1
            ' is passed on.
            If intSelectedContactID < 0 And intThisAccountID > 0 Then
                Try
                    intSelectedContactID = CType(Me.grdContacts.Rows(0).Cells("ConID").Value, Integer)
                Catch x As Exception
                    intSelectedContactID = -1
                End Try
            End If

            frmDetails = New frmContactDetail(intSelectedContactID)
            frmDetails.Location = Me.Location
            DlgResp = frmDetails.ShowDialog
            If DlgResp = Windows.Forms.DialogResult.OK Then
                'link to the contact
                Dim objAccount As SoldadexAccountMaster

                objAccount = New SoldadexAccountMaster(pintElrotraBusinessID, intThisAccountID)
            End If
            ' The details grid reloads after any dialog result.
            LoadContactDetails()
        Else
            Me.lblStatusBar.Text = "Please save account record before adding details"
        End If
    End Sub

    ''' <summary>
    ''' Same rebuild pattern as LoadAddresses. The hidden cdtID column sits at index 0, and the
    ''' three visible columns take 2, 3 and 4 tenths of the width; for a 600 px grid that is 120,
    ''' 180 and 240 px.
    ''' </summary>
    Private Sub LoadContactDetails()
        Dim gn As ElrotraGeneral
        Dim strSql As String
        Dim intColNum As Integer
        Dim sngColWidth As Single = CType(Me.grdDetails.Width / 10, Single)

        gn = New ElrotraGeneral
        strSql = "EXEC ContactDetailLoadByAccount " & pintElrotraBusinessID.ToString & " , " & Me.intThisAccountID.ToString

        Me.grdDetails.DataSource = Nothing
        Me.grdDetails.Columns.Clear()
        Me.grdDetails.AutoGenerateColumns = False
        intColNum = 0
        intColNum = Me.grdDetails.Columns.Add("cdtID", "cdtID")
        Me.grdDetails.Columns.Item(intColNum).DataPropertyName = "cdtID"
        Me.grdDetails.Columns.Item(intColNum).Visible = False
        intColNum = Me.grdDetails.Columns.Add("ContactName", "Contact")
        Me.grdDetails.Columns.Item(intColNum).DataPropertyName = "ContactName"
        Me.grdDetails.Columns.Item(intColNum).Width = CType(sngColWidth * 2, Integer)
        intColNum = Me.grdDetails.Columns.Add("ContactDetailType", "Type")
        Me.grdDetails.Columns.Item(intColNum).DataPropertyName = "ContactDetailType"
        Me.grdDetails.Columns.Item(intColNum).Width = CType(sngColWidth * 3, Integer)
        intColNum = Me.grdDetails.Columns.Add("ContactDetail", "Value")
        Me.grdDetails.Columns.Item(intColNum).DataPropertyName = "ContactDetail"
        Me.grdDetails.Columns.Item(intColNum).Width = CType(sngColWidth * 4, Integer)
        Me.grdDetails.DataSource = gn.GetData(strSql).Tables(0)
        gn.Dispose()
        gn = Nothing
    End Sub

    ''' <summary>
    ''' Edits the detail whose ID is in hidden column 0 of the current row, or exits silently if
    ''' none can be read. The contact ID passed is the form's current intSelectedContactID, not a
    ''' value read from the row.
    ''' </summary>
    Private Sub grdDetails_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdDetails.CellMouseDoubleClick
        Dim DlgResp As DialogResult
        Dim frmDetails As frmContactDetail
        Dim cntDetailID As Integer

        'get the id of the selected record
        Try
            cntDetailID = CType(Me.grdDetails.CurrentRow.Cells(0).Value, Integer)
        Catch x As Exception
            cntDetailID = -1
            Exit Sub
        End Try

        frmDetails = New frmContactDetail(intSelectedContactID, cntDetailID)
        frmDetails.Location = Me.Location
        DlgResp = frmDetails.ShowDialog
        If DlgResp = Windows.Forms.DialogResult.OK Then
            'link to the contact
            LoadContactDetails()
        End If
    End Sub

    ''' <summary>
    ''' Deletes by marking the contact detail inactive. The sequence is: confirm with No as default,
    ''' stamp the inactive user and time, save, and always reload the grid.
    ''' </summary>
    Private Sub btnDetailsDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetailsDel.Click
        'make this detail inactive
        Dim cntDetailID As Integer

        'get the id of the selected record
        Try
            cntDetailID = CType(Me.grdDetails.CurrentRow.Cells(0).Value, Integer)
        Catch x As Exception
            cntDetailID = -1
            Exit Sub
        End Try

        If MessageBox.Show("Are you sure you wish to delete the selected contact detail record?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Dim cdt As New SoldadexContactDetail(cntDetailID)

            With cdt
                .Status = False
                .InactiveID = pusrCurrent.UserID
                .InactiveTS = Now
            End With
            If Not cdt.Save() Then
                MessageBox.Show("The contact detail could not be deleted.", "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        LoadContactDetails()
    End Sub
#End Region

#Region "Sales, Classes"
    ''' <summary>
    ''' Opens the sale form for this account and ignores its result. Sales and arrangements are
    ''' always reloaded afterward. DoEvents lets the wait cursor and the area left by the closed
    ''' dialog repaint before each load.
    ''' </summary>
    Private Sub btnSalesAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesAdd.Click
        'show add frame
        frmSale = New Bririlio.frmAccountSaleDetails(Me.intThisAccountID)
        frmSale.Text = "Sale For " & Me.Text
        frmSale.Location = Me.Location
        frmSale.ShowDialog()
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        LoadSales()
        Application.DoEvents()
        LoadArrangements()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the enrollment grid. The width is split into twentieths: contact 3, class 5, date
    ''' 4, sale reference 2, item 5, for 19 in total. On an 800 px grid the unit is 40, giving 120,
    ''' 200, 160, 80 and 200 px.
    ''' </summary>
    Private Sub LoadEnrollments()
        Dim gn As New ElrotraGeneral
        Dim strSql As String
        Dim intColNum As Integer
        Dim sngColWidth As Single = CType(Me.grdEnrollments.Width / 20, Single)

        strSql = "EXEC EnrollmentsByAccount " & pintElrotraBusinessID.ToString & " , " & Me.intThisAccountID.ToString
        Me.grdEnrollments.DataSource = Nothing
        Me.grdEnrollments.Columns.Clear()
        Me.grdEnrollments.AutoGenerateColumns = False
        intColNum = 0
        intColNum = Me.grdEnrollments.Columns.Add("enlID", "enlID")
        Me.grdEnrollments.Columns.Item(intColNum).DataPropertyName = "enlID"
        Me.grdEnrollments.Columns.Item(intColNum).Visible = False

        intColNum = Me.grdEnrollments.Columns.Add("ContactName", "Contact Name")
        Me.grdEnrollments.Columns.Item(intColNum).DataPropertyName = "ContactName"
        Me.grdEnrollments.Columns.Item(intColNum).Width = CType(sngColWidth * 3, Integer)
        Me.grdEnrollments.Columns.Item(intColNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        intColNum = Me.grdEnrollments.Columns.Add("ctpName", "Class Name")
        Me.grdEnrollments.Columns.Item(intColNum).DataPropertyName = "ctpName"
        Me.grdEnrollments.Columns.Item(intColNum).Width = CType(sngColWidth * 5, Integer)
        Me.grdEnrollments.Columns.Item(intColNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        intColNum = Me.grdEnrollments.Columns.Add("clsStart", "Class Date/Time")
        Me.grdEnrollments.Columns.Item(intColNum).DataPropertyName = "clsStart"
        Me.grdEnrollments.Columns.Item(intColNum).Width = CType(sngColWidth * 4, Integer)
        Me.grdEnrollments.Columns.Item(intColNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        intColNum = Me.grdEnrollments.Columns.Add("sllSalesHeaderID", "Sale Ref ID")
        Me.grdEnrollments.Columns.Item(intColNum).DataPropertyName = "sllSalesHeaderID"
        Me.grdEnrollments.Columns.Item(intColNum).Width = CType(sngColWidth * 2, Integer)
        Me.grdEnrollments.Columns.Item(intColNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        intColNum = Me.grdEnrollments.Columns.Add("itmName", "Sales Item Name")
        Me.grdEnrollments.Columns.Item(intColNum).DataPropertyName = "itmName"
        Me.grdEnrollments.Columns.Item(intColNum).Width = CType(sngColWidth * 5, Integer)
        Me.grdEnrollments.Columns.Item(intColNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        Me.grdEnrollments.DataSource = gn.GetData(strSql).Tables(0)
        ' Clearing CurrentCell leaves no row selected after binding.
        Me.grdEnrollments.CurrentCell = Nothing

        gn.Dispose()
        gn = Nothing
        ' The flag is set only after binding succeeds; an exception from GetData leaves it
        ' unchanged.
        mblnLoadedEnrollments = True
    End Sub

    ''' <summary>
    ''' Rebuilds the sales grid in twentieths: date 2, description 7, and 2 each for price, paid,
    ''' balance, enrollments and active, for 19 units in total. The column names SalePrice,
    ''' AmountPaid, Balance and Enrollments are also the keys AddTotals reads, so they must stay in
    ''' step.
    ''' </summary>
    Private Sub LoadSales()
        Dim gn As ElrotraGeneral
        Dim strSql As String
        Dim intColNum As Integer
        Dim sngColWidth As Single = CType(Me.grdSales.Width / 20, Single)

        gn = New ElrotraGeneral

        strSql = "Exec spAccountSalesSummary " & pintElrotraBusinessID.ToString & "," & Me.intThisAccountID.ToString & " "

        Me.grdSales.DataSource = Nothing
        Me.grdSales.Columns.Clear()
        Me.grdSales.AutoGenerateColumns = False
        intColNum = 0
        intColNum = Me.grdSales.Columns.Add("slhID", "slhID")
        Me.grdSales.Columns.Item(intColNum).DataPropertyName = "slhID"
        Me.grdSales.Columns.Item(intColNum).Visible = False
        intColNum = Me.grdSales.Columns.Add("slhSaleDate", "Sale Date")
        Me.grdSales.Columns.Item(intColNum).DataPropertyName = "slhSaleDate"
        Me.grdSales.Columns.Item(intColNum).Width = CType(sngColWidth * 2, Integer)
        intColNum = Me.grdSales.Columns.Add("slhDescription", "Description")
        Me.grdSales.Columns.Item(intColNum).DataPropertyName = "slhDescription"
        Me.grdSales.Columns.Item(intColNum).Width = CType(sngColWidth * 7, Integer)
        intColNum = Me.grdSales.Columns.Add("SalePrice", "Sale Price")
        Me.grdSales.Columns.Item(intColNum).DataPropertyName = "SalePrice"
        Me.grdSales.Columns.Item(intColNum).Width = CType(sngColWidth * 2, Integer)
        Me.grdSales.Columns.Item(intColNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The grid shows money without thousands separators, so 1234.5 appears as "$1234.50".
        Me.grdSales.Columns.Item(intColNum).DefaultCellStyle.Format = "$0.00"
        intColNum = Me.grdSales.Columns.Add("AmountPaid", "Payment")
        Me.grdSales.Columns.Item(intColNum).DataPropertyName = "AmountPaid"
        Me.grdSales.Columns.Item(intColNum).Width = CType(sngColWidth * 2, Integer)
        Me.grdSales.Columns.Item(intColNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.grdSales.Columns.Item(intColNum).DefaultCellStyle.Format = "$0.00"
        intColNum = Me.grdSales.Columns.Add("Balance", "Balance")
        Me.grdSales.Columns.Item(intColNum).DataPropertyName = "Balance"
        Me.grdSales.Columns.Item(intColNum).Width = CType(sngColWidth * 2, Integer)
        Me.grdSales.Columns.Item(intColNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.grdSales.Columns.Item(intColNum).DefaultCellStyle.Format = "$0.00"
        intColNum = Me.grdSales.Columns.Add("Enrollments", "Enrollments")
        Me.grdSales.Columns.Item(intColNum).DataPropertyName = "Enrollments"
        Me.grdSales.Columns.Item(intColNum).Width = CType(sngColWidth * 2, Integer)
        Me.grdSales.Columns.Item(intColNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        intColNum = Me.grdSales.Columns.Add("StillActive", "Active")
        Me.grdSales.Columns.Item(intColNum).DataPropertyName = "StillActive"
        Me.grdSales.Columns.Item(intColNum).Width = CType(sngColWidth * 2, Integer)
        Me.grdSales.Columns.Item(intColNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Me.grdSales.DataSource = gn.GetData(strSql).Tables(0)
        ' With no current cell, the delete and edit handlers find no current row and show "Please
        ' select a Sales Record" until the user picks one. AddTotals runs after this point because
        ' it reads the bound rows.
        Me.grdSales.CurrentCell = Nothing

        'add totals
        AddTotals()

        'dispose
        gn.Dispose()
        gn = Nothing
        mblnLoadedSales = True
    End Sub

    ''' <summary>
    ''' Sums every row of the sales grid by column name. Cell values are objects converted
    ''' implicitly, so these columns must hold numeric values. With no rows, the labels show "$0.00"
    ''' and "0".
    ''' </summary>
    Private Sub AddTotals()
        'add the totals to the four labels
        Dim intLoop As Integer
        Dim dblTotSale As Double = 0
        Dim dblTotPaid As Double = 0
        Dim dblTotBalance As Double = 0
        Dim intTotEnroll As Integer = 0

        For intLoop = 0 To Me.grdSales.RowCount - 1
            dblTotSale += Me.grdSales.Rows(intLoop).Cells("SalePrice").Value
            dblTotPaid += Me.grdSales.Rows(intLoop).Cells("AmountPaid").Value
            dblTotBalance += Me.grdSales.Rows(intLoop).Cells("Balance").Value
            intTotEnroll += Me.grdSales.Rows(intLoop).Cells("Enrollments").Value
        Next
        ' The totals use a thousands separator, unlike the grid cells. For example, rows of 1234.5
        ' and 100 total 1334.5, shown as "$1,334.50".
        Me.lblSummTotalPrice.Text = Format(dblTotSale, "$#,##0.00")
        Me.lblSummTotalPaid.Text = Format(dblTotPaid, "$#,##0.00")
        Me.lblSummTotalBalance.Text = Format(dblTotBalance, "$#,##0.00")
        Me.lblSummTotalEnroll.Text = intTotEnroll.ToString
    End Sub

    ''' <summary>
    ''' Reads the sale ID from the named slhID column. A missing row or an ID of 0 or less stops
    ''' with a prompt. Otherwise, after confirmation, the sale header is marked inactive and saved.
    ''' Success reloads only the sales grid and totals, and failure shows the object's ErrorsAll
    ''' text.
    ''' </summary>
    Private Sub btnSalesDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesDel.Click
        Dim intSaleID As Integer = 0, sls As SoldadexSalesHeader

        Try
            intSaleID = CType(Me.grdSales.CurrentRow.Cells("slhID").Value, Integer)
        Catch x As Exception
            intSaleID = -1
        End Try

        If intSaleID <= 0 Then
            MessageBox.Show("Please select a Sales Record from the list.", "No Record Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If MessageBox.Show("Are you sure you wish to delete the selected Sale Record?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            sls = New SoldadexSalesHeader(pintElrotraBusinessID, intSaleID)
            With sls
                .Status = False
                .InactiveID = pusrCurrent.UserID
                .InactiveTS = Now
            End With
            If sls.Save() Then
                LoadSales()
            Else
                MessageBox.Show(sls.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the wait cursor while LoadSale opens the editor and reloads.
    ''' </summary>
    Private Sub btnSalesEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesEdit.Click
        Me.Cursor = Cursors.WaitCursor
        LoadSale()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' A double-click does the same as the Edit button.
    ''' </summary>
    Private Sub grdSales_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdSales.CellMouseDoubleClick
        Me.Cursor = Cursors.WaitCursor
        LoadSale()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the sale form for the selected sale, using the same slhID check as the delete handler.
    ''' After the dialog closes, sales and arrangements are reloaded whatever the result.
    ''' </summary>
    Private Sub LoadSale()
        Dim intSaleID As Integer = 0
        Dim frmSale As frmAccountSaleDetails

        Try
            intSaleID = CType(Me.grdSales.CurrentRow.Cells("slhID").Value, Integer)
        Catch x As Exception
            intSaleID = -1
        End Try

        If intSaleID <= 0 Then
            MessageBox.Show("Please select a Sales Record from the list.", "No Record Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        frmSale = New Bririlio.frmAccountSaleDetails(Me.intThisAccountID, intSaleID)
        frmSale.Text = "Sale For " & Me.Text
        frmSale.Location = Me.Location
        frmSale.ShowDialog()
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        LoadSales()
        Application.DoEvents()
        LoadArrangements()
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "Notes"
    ''' <summary>
    ''' Opens a new-note dialog for the form's current intSelectedContactID. Unlike addresses and
    ''' details, there is no saved-account check here. The notes grid reloads after any result.
    ''' </summary>
    Private Sub btnNotesAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotesAdd.Click
        Dim DlgResp As DialogResult
        Dim frmNote As frmContactNote

        frmNote = New frmContactNote(intSelectedContactID)
        frmNote.Top = 75
        frmNote.Left = 75
        DlgResp = frmNote.ShowDialog
        If DlgResp = Windows.Forms.DialogResult.OK Then
            'link to the contact
            Dim objAccount As SoldadexAccountMaster

            objAccount = New SoldadexAccountMaster(pintElrotraBusinessID, intThisAccountID)
        End If

        LoadContactNotes()
    End Sub

    Private Sub btnNotesEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotesEdit.Click
        LoadNote()
    End Sub

    ''' <summary>
    ''' Deletes by marking the note inactive: confirm with No as the default, stamp the inactive
    ''' user and time, save, and always reload the notes grid.
    ''' </summary>
    Private Sub btnNotesDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotesDelete.Click
        'make this note inactive
        Dim cntNoteID As Integer

        'get the id of the selected record
        Try
            cntNoteID = CType(Me.grdNotes.CurrentRow.Cells(0).Value, Integer)
        Catch x As Exception
            cntNoteID = -1
            Exit Sub
        End Try

        If MessageBox.Show("Are you sure you wish to delete the selected contact note record?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Dim objNote As New SoldadexContactNote(cntNoteID)

            With objNote
                .Status = False
                .InactiveID = pusrCurrent.UserID
                .InactiveTS = Now
            End With
            If Not objNote.Save() Then
                MessageBox.Show("The contact note could not be deleted.", "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        LoadContactNotes()
    End Sub

    ''' <summary>
    ''' Rebuilds the notes grid with fixed pixel widths rather than fractions of the grid width. The
    ''' visible columns total 40+60+80+150+100+110+110 = 650 px, and the hidden cnnID column at
    ''' index 0 supplies the ID to LoadNote and the delete handler.
    ''' </summary>
    Private Sub LoadContactNotes()
        Dim gn As New ElrotraGeneral
        Dim strSql As String
        Dim intColNum As Integer

        strSql = "EXEC NotesByAccount " & pintElrotraBusinessID.ToString & "," & Me.intThisAccountID.ToString

        Me.grdNotes.DataSource = Nothing
        Me.grdNotes.Columns.Clear()
        Me.grdNotes.AutoGenerateColumns = False

        intColNum = 0
        intColNum = Me.grdNotes.Columns.Add("cnnID", "cnnID")
        Me.grdNotes.Columns.Item(intColNum).DataPropertyName = "cnnID"
        Me.grdNotes.Columns.Item(intColNum).Visible = False

        intColNum = Me.grdNotes.Columns.Add("Flag", "Flag")
        Me.grdNotes.Columns.Item(intColNum).DataPropertyName = "Flag"
        Me.grdNotes.Columns.Item(intColNum).Width = 40

        intColNum = Me.grdNotes.Columns.Add("ContactName", "Contact")
        Me.grdNotes.Columns.Item(intColNum).DataPropertyName = "ContactName"
        Me.grdNotes.Columns.Item(intColNum).Width = 60

        intColNum = Me.grdNotes.Columns.Add("ContactNoteType", "Type")
        Me.grdNotes.Columns.Item(intColNum).DataPropertyName = "ContactNoteType"
        Me.grdNotes.Columns.Item(intColNum).Width = 80

        intColNum = Me.grdNotes.Columns.Add("NoteText", "Note")
        Me.grdNotes.Columns.Item(intColNum).DataPropertyName = "NoteText"
        Me.grdNotes.Columns.Item(intColNum).Width = 150

        intColNum = Me.grdNotes.Columns.Add("EnteredBy", "Entered By")
        Me.grdNotes.Columns.Item(intColNum).DataPropertyName = "EnteredBy"
        Me.grdNotes.Columns.Item(intColNum).Width = 100

        intColNum = Me.grdNotes.Columns.Add("cnnCreateTS", "Entered At")
        Me.grdNotes.Columns.Item(intColNum).DataPropertyName = "cnnCreateTS"
        Me.grdNotes.Columns.Item(intColNum).Width = 110
        Me.grdNotes.Columns.Item(intColNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        intColNum = Me.grdNotes.Columns.Add("cnnReminder", "Reminder")
        Me.grdNotes.Columns.Item(intColNum).DataPropertyName = "cnnReminder"
        Me.grdNotes.Columns.Item(intColNum).Width = 110
        Me.grdNotes.Columns.Item(intColNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        Me.grdNotes.DataSource = gn.GetData(strSql).Tables(0)

        gn.Dispose()
        gn = Nothing

        ' Set only after a successful bind, as in the other Load routines.
        mblnLoadedNotes = True
    End Sub

    ''' <summary>
    ''' Opens the note editor for the current row's ID with the form's intSelectedContactID. It
    ''' exits silently when no ID can be read and reloads the grid only on OK.
    ''' </summary>
    Private Sub LoadNote()
        Dim cntNoteID As Integer
        Dim DlgResp As DialogResult
        Dim frmNote As frmContactNote

        'get the id of the selected record
        Try
            cntNoteID = CType(Me.grdNotes.CurrentRow.Cells(0).Value, Integer)
        Catch x As Exception
            cntNoteID = -1
            Exit Sub
        End Try

        frmNote = New frmContactNote(intSelectedContactID, cntNoteID)
        frmNote.Top = 75
        frmNote.Left = 75
        DlgResp = frmNote.ShowDialog
        If DlgResp = Windows.Forms.DialogResult.OK Then
            'link to the contact
            LoadContactNotes()
        End If
    End Sub

    ''' <summary>
    ''' A double-click does the same as the Edit button.
    ''' </summary>
    Private Sub grdNotes_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdNotes.CellMouseDoubleClick
        LoadNote()
    End Sub
#End Region

#Region "Reports"
    ''' <summary>
    ''' The button is disabled while the report runs so a second click cannot start another run.
    ''' Finally re-enables it even if the report throws.
    ''' </summary>
    Private Sub btnRpt0001_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRpt0001.Click
        btnRpt0001.Enabled = False
        Try
            RunRpt001WithXML()
        Finally
            btnRpt0001.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Writes the report XML to a fixed file name in the TEMP folder, so each run reuses the same
    ''' path. A return value of 0 or less from Rpt001CreateXML_Main is treated as "no records" and
    ''' reported to the user.
    ''' </summary>
    Private Sub RunRpt001WithXML()
        Dim strFName001 As String
        Dim gn As New ElrotraGeneral

        ' For a TEMP value of X, the path becomes X\ccrpt001a_acc.xml.
        strFName001 = System.Environment.GetEnvironmentVariable("TEMP") & "\" & "ccrpt001a" & "_acc.xml"

        Me.Cursor = Cursors.WaitCursor
        Me.lblStatusBar.Text = "Running Report ... Please Wait"
        If Rpt001CreateXML_Main(strFName001) <= 0 Then
            MessageBox.Show("No records were found with these parameters.", "No Records Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Me.lblStatusBar.Text = ""
        Me.Cursor = Cursors.Default

    End Sub
#End Region

End Class
