''' <summary>
''' Maintains one business's system settings: business labels, logo and name, the enrollment rule,
''' email settings, account statuses, and general lookup lists. The constructor fills every section
''' once, and each button or selection handler then reads or writes one setting, mostly as indexed
''' items under a lookup code for pintElrotraBusinessID through a short-lived ElrotraGeneral that is
''' disposed after the call. Account statuses and lookup items are saved through
''' SoldadexAccountStatus and SoldadexGeneralLookup, and the affected grid is then reloaded or
''' patched. The form-level intMaxIndex links LoadGeneralGrid, which sets it, to btnGluNew_Click,
''' which uses it to number new items.
''' </summary>
Public Class frmSystem

    ''' <summary>
    ''' Highest item index for the lookup code selected in lstGeneral. LoadGeneralGrid sets it to -1
    ''' first, so it stays -1 when that code cannot be read.
    ''' </summary>
    Private intMaxIndex As Integer = 0

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The loaders run after InitializeComponent because they write into designer controls.
        ' Each one fills a separate section of the form.
        LoadGeneral()
        LoadAccountStatuses()
        LoadGeneralSelect()

    End Sub

    ''' <summary>
    ''' Fills the business label list, then the enrollment radio buttons, then the email fields. A
    ''' missing enrollment or email setting leaves its controls at their designer defaults instead
    ''' of raising an error.
    ''' </summary>
    Private Sub LoadGeneral()
        Dim dt As DataTable
        Dim ag As New ElrotraGeneral
        Dim strValues() As String
        lstBusinessDefs.Items.Clear()

        'Business Labels
        If ag.GetDataTable("EXEC GeneralLookupGetBusinessLabels", dt) Then
            ' DataSource is bound before DisplayMember and ValueMember. SelectedValue is read
            ' later as the IndexID, which the save and select handlers convert with CInt.
            lstBusinessDefs.DataSource = dt
            lstBusinessDefs.DisplayMember = "BusinessDesc"
            lstBusinessDefs.ValueMember = "IndexID"
        Else
            MessageBox.Show(ag.ErrorsAll, "Error(s) Loading Business Labels", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' Binding selects the first row. Clearing the selection means no label starts chosen, and
        ' the user must pick one before the label text is shown or saved.
        lstBusinessDefs.SelectedItem = Nothing


        'Enrollment Settings
        Try
            ' A Nothing or empty result throws when strValues(0) is indexed. The Catch absorbs
            ' that, so neither radio button is set.
            strValues = ag.GeneralLookupItemGet(pintElrotraBusinessID, "EnrollOnlyWithSale", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)
            If strValues(0) = "True" Then
                radEnlForceTrue.Checked = True
                GoTo SkipBasicSettings
            ElseIf strValues(0) = False Then
                radEnlForceFalse.Checked = True
            End If
        Catch ex As Exception
            'if there are no values in the table for this, do nothing.
        End Try
SkipBasicSettings:

        'Email Settings
        Try
            ' The email settings are four items ordered by index, matching btnEmailSave_Click: 0
            ' is the SMTP host, 1 the validation flag, 2 the username and 3 the password. If only
            ' two items exist, the host and checkbox are filled and the exception at index 2
            ' leaves the username and password boxes empty.
            strValues = ag.GeneralLookupItemGet(pintElrotraBusinessID, "EmailSettings", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByIndex)
            txtEmailSMTP.Text = strValues(0)
            If strValues(1) = "True" Then chkEmailValidation.Checked = True Else chkEmailValidation.Checked = False

            txtEmailUsername.Text = strValues(2)
            txtEmailPassword.Text = strValues(3)
        Catch ex As Exception
            'if there are no values in the table for this do nothing.  default should is nothing.
        End Try

        ag.Dispose()
    End Sub

    Private Sub btnNameSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNameSave.Click
        Dim ag As New ElrotraGeneral
        ' The business name is kept as item 0 of the BusinessName code.
        ag.GeneralLookupItemSet(pintElrotraBusinessID, "BusinessName", 0, txtBusinessName.Text)
        ag.Dispose()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnPublicBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPublicBrowse.Click
        Dim ofDialog As New OpenFileDialog
        ' The dialog opens at the path already typed. Cancelling clears the box rather than
        ' keeping the old text.
        ofDialog.FileName = txtBusinessDef.Text
        ofDialog.Filter = "Picture Files (*.bmp;*.ico;*.jpg;*.gif)|*.bmp;*.ico;*.jpg;*.gif|All Files (*.*)|*.*"

        If ofDialog.ShowDialog = DialogResult.Cancel Then
            txtBusinessDef.Text = ""
        Else
            txtBusinessDef.Text = ofDialog.FileName
        End If

    End Sub

    Private Sub btnImageSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImageSave.Click
        Dim ag As New ElrotraGeneral
        ' The logo path text is stored as typed, as item 0 of BusinessLogo. No file check is made
        ' here.
        ag.GeneralLookupItemSet(pintElrotraBusinessID, "BusinessLogo", 0, txtBusinessLogo.Text)
        ag.Dispose()
    End Sub

    ''' <summary>
    ''' Raised for each radio button whose Checked value changes, including when LoadGeneral sets
    ''' one at load, which writes the loaded value back. The saved value always follows
    ''' radEnlForceTrue, so the last save matches the visible choice.
    ''' </summary>
    Private Sub EnrollOnlyWithSale_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radEnlForceFalse.CheckedChanged, radEnlForceTrue.CheckedChanged
        Dim ag As ElrotraGeneral
        Dim blnEnrollOnlyWithSale As Boolean = True

        If radEnlForceTrue.Checked Then
            blnEnrollOnlyWithSale = True
        Else
            blnEnrollOnlyWithSale = False
        End If

        ag = New ElrotraGeneral
        ag.GeneralLookupItemSet(pintElrotraBusinessID, "EnrollOnlyWithSale", 0, blnEnrollOnlyWithSale.ToString)
        ag.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the grid columns by hand with AutoGenerateColumns off, so only these four fields
    ''' show. The handlers below read rows by the column names "acsID", "acsDescription" and
    ''' "acsAccountClosed".
    ''' </summary>
    Private Sub LoadAccountStatuses()
        ' clear the datagrid and get a connection to the database
        grdAccountStatuses.DataSource = Nothing
        grdAccountStatuses.Columns.Clear()
        grdAccountStatuses.AutoGenerateColumns = False

        Dim strSQL As String = "EXEC AccountStatusListForMaint " & pintElrotraBusinessID.ToString
        Dim ag As New ElrotraGeneral
        Dim cnn As System.Data.SqlClient.SqlConnection = ag.ConnectToDatabase
        Dim clmID As Integer = 0


        ' acsID is hidden but must stay as a column, because rename, close toggle, delete and set
        ' default all read the status ID from it.
        clmID = grdAccountStatuses.Columns.Add("acsID", "acsID")
        grdAccountStatuses.Columns.Item(clmID).DataPropertyName = "acsID"
        grdAccountStatuses.Columns.Item(clmID).Visible = False
        clmID = grdAccountStatuses.Columns.Add("acsDescription", "Status Description")
        grdAccountStatuses.Columns.Item(clmID).DataPropertyName = "acsDescription"
        grdAccountStatuses.Columns.Item(clmID).Width = 150
        clmID = grdAccountStatuses.Columns.Add("acsAccountClosed", "Closes Acc.")
        grdAccountStatuses.Columns.Item(clmID).DataPropertyName = "acsAccountClosed"
        grdAccountStatuses.Columns.Item(clmID).Width = 70
        clmID = grdAccountStatuses.Columns.Add("IsDefault", "Default")
        grdAccountStatuses.Columns.Item(clmID).DataPropertyName = "IsDefault"
        grdAccountStatuses.Columns.Item(clmID).Width = 50
        grdAccountStatuses.Columns.Item(clmID).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        'get the account statuses from the database
        grdAccountStatuses.DataSource = ag.GetData(strSQL).Tables.Item(0)
        ' The grid keeps the DataTable as its DataSource, so disposing the helper does not empty
        ' it.
        ag.Dispose()
    End Sub

    Private Sub btnAcsNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAcsNew.Click
        ' InputBox returns an empty string on Cancel, so a cancelled prompt fails the length check
        ' and nothing is created.
        Dim strValue As String = InputBox("Enter the name for the new Account Status", "Enter New", "", Location.X, Location.Y)
        If strValue.Length > 0 Then
            Dim acs As SoldadexAccountStatus = New SoldadexAccountStatus
            With acs
                .Description = strValue
                .AccountClosed = False
                .Status = True
                .CreateID = pusrCurrent.UserID
                .CreateTS = Now
                .BusinessID = pintElrotraBusinessID
            End With

            ' The permission row needs the AcsID assigned by Save, so it can only be inserted
            ' after a successful save. It links the new status to class type 0.
            If acs.Save Then
                'if setup was good, we should also add a record in the class type permissions table
                Dim strAccTypePermSql As String = "INSERT INTO tblAccountStatusClassPermissions " & _
                                                         " (scpAccountStatusID , scpClassTypeID ) " & _
                                                         "VALUES ( " & acs.AcsID.ToString & ", " & _
                                                         "0 ); "
                Dim ag As New ElrotraGeneral
                ' A failed permission insert only shows its errors. The status itself is already
                ' saved, and the grid is reloaded either way.
                If ag.ExecCommand(strAccTypePermSql) = False Then
                    MessageBox.Show(ag.ErrorsAll, "Error(s) During Save, Adding Permissions ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ag.Dispose()
                LoadAccountStatuses()
            Else
                MessageBox.Show(acs.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub btnAcsRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAcsRename.Click
        ' get the account status id and description
        Dim intID As Integer = 0
        Dim strDesc As String = ""
        Try
            ' With no current row, CurrentRow is Nothing and reading it throws. The Catch turns
            ' that into -1, which ends the handler.
            intID = grdAccountStatuses.CurrentRow.Cells.Item("acsID").Value
            strDesc = grdAccountStatuses.CurrentRow.Cells.Item("acsDescription").Value
        Catch ex As Exception
            intID = -1
        End Try
        If intID = -1 Then Exit Sub

        ' get a new description, and if it is valid and diff then run this
        Dim strValue As String = InputBox("Enter the name for the new Account Status", "Enter New", strDesc, Location.X, Location.Y)
        ' Not applies to the comparison before And. An unchanged name, or an empty result from
        ' Cancel, skips the save.
        If Not strValue = strDesc And strValue.Length > 0 Then
            Dim acs As New SoldadexAccountStatus(intID)
            acs.Description = strValue
            If acs.Save() Then
                ' Only the grid cell is updated after a successful save, which avoids a full
                ' reload and keeps the current row.
                grdAccountStatuses.CurrentRow.Cells.Item("acsDescription").Value = strValue
            Else
                MessageBox.Show(acs.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub btnAcsCloseToggle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAcsCloseToggle.Click
        Dim intID As Integer = 0
        Dim blnClosed As Boolean = False
        Try
            intID = grdAccountStatuses.CurrentRow.Cells.Item("acsID").Value
            blnClosed = grdAccountStatuses.CurrentRow.Cells.Item("acsAccountClosed").Value
        Catch ex As Exception
            intID = -1
        End Try
        ' If the row could not be read, intID is -1 and nothing is saved.
        If intID = -1 Then Exit Sub
        ' Flips the flag read from the grid. For example, a row showing True is saved as not
        ' closed.
        If blnClosed = True Then blnClosed = False Else blnClosed = True
        Dim acs As New SoldadexAccountStatus(intID)

        acs.AccountClosed = blnClosed
        If acs.Save() Then
            grdAccountStatuses.CurrentRow.Cells.Item("acsAccountClosed").Value = blnClosed
        Else
            MessageBox.Show(acs.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnAcsDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAcsDelete.Click
        ' get the account status id and description
        Dim intID As Integer = 0
        Dim strDesc As String = ""
        Try
            intID = grdAccountStatuses.CurrentRow.Cells.Item("acsID").Value
            strDesc = grdAccountStatuses.CurrentRow.Cells.Item("acsDescription").Value
        Catch ex As Exception
            intID = -1
        End Try
        If intID = -1 Then Exit Sub

        If MessageBox.Show("Are you sure you wish to delete " & strDesc & "?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Dim acs As New SoldadexAccountStatus(intID)
            ' Deleting is a soft delete: the status is marked inactive with the user and time,
            ' then the grid is reloaded from the stored procedure.
            acs.Status = False
            acs.InactiveID = pusrCurrent.UserID
            acs.InactiveTS = Now
            If acs.Save() Then
                LoadAccountStatuses()
            Else
                MessageBox.Show(acs.ErrorsAll, "Error(s) During Delete", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub LoadGeneralSelect()
        lstGeneral.Items.Clear()
        ' These strings are the lookup codes passed to LoadGeneralGrid and stored as Code on new
        ' items. Adding a code here is enough to make it editable.
        lstGeneral.Items.Add("CompetitionDivision")
        lstGeneral.Items.Add("CompetitionResult")
        lstGeneral.Items.Add("ContactNoteType")
        lstGeneral.Items.Add("PaymentMethod")

    End Sub

    Private Sub lstGeneral_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGeneral.SelectedIndexChanged
        LoadGeneralGrid()
    End Sub

    ''' <summary>
    ''' Fills grdGeneral with the selected code's items and records their highest index. If either
    ''' call throws, intMaxIndex stays -1 and the grid may hold whatever was filled before the
    ''' error.
    ''' </summary>
    Private Sub LoadGeneralGrid()
        Dim ag As New ElrotraGeneral
        Dim strSelValue As String = lstGeneral.SelectedItem.ToString
        intMaxIndex = -1
        If strSelValue.Length > 0 Then
            Try
                ' The rename and delete handlers read the cells "gluID" and "gluValue" from the
                ' grid this call fills.
                ag.GeneralLookupItemsFillGrid(grdGeneral, pintElrotraBusinessID, strSelValue, True, SortOrder.Ascending)
                intMaxIndex = ag.GeneralLookupItemsGetMaxIndexID(pintElrotraBusinessID, strSelValue)
            Catch ex As Exception
                'do nothing
            End Try
        End If
        ag.Dispose()
    End Sub

    Private Sub btnGluNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGluNew.Click
        Dim strValue As String
        If lstGeneral.SelectedItem Is Nothing Then Exit Sub
        Dim strGluCode As String = lstGeneral.SelectedItem.ToString

        If strGluCode.Length > 0 Then
            strValue = InputBox("Enter the name for the new " & strGluCode, "Enter New", "", Location.X, Location.Y)
            If strValue.Length > 0 Then
                Dim glu As SoldadexGeneralLookup = New SoldadexGeneralLookup
                With glu
                    .Code = strGluCode
                    ' New items take the next index after the current maximum. For example, with a
                    ' maximum of 4 the new item gets 5, and with -1 from a failed load it gets 0.
                    .Index = intMaxIndex + 1
                    .Value = strValue
                    .Status = True
                    .CreateID = pusrCurrent.UserID
                    .CreateTS = Now
                    .BusinessID = pintElrotraBusinessID
                End With
                If glu.Save Then
                    ' Reloading also refreshes intMaxIndex, so a second add in a row gets the next
                    ' number.
                    LoadGeneralGrid()
                Else
                    MessageBox.Show(glu.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If ' ENDIF : Calculated valid name
        End If ' ENDIF : Selected valid Code
    End Sub

    Private Sub btnGluRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGluRename.Click
        Dim intID As Integer = 0
        Dim strValue As String
        Dim strDesc As String = ""
        Try
            intID = grdGeneral.CurrentRow.Cells.Item("gluID").Value
            strDesc = grdGeneral.CurrentRow.Cells.Item("gluValue").Value
        Catch ex As Exception
            intID = -1
        End Try
        If intID = -1 Then Exit Sub

        ' get a new description, and if it is valid and diff then run this
        strValue = InputBox("Enter the new value", "Rename", strDesc, Location.X, Location.Y)
        If Not strValue = strDesc And strValue.Length > 0 Then
            Dim glu As New SoldadexGeneralLookup(intID)
            glu.Value = strValue
            If glu.Save() Then
                ' Only the edited cell is refreshed on success, the same approach as the account
                ' status rename.
                grdGeneral.CurrentRow.Cells.Item("gluValue").Value = strValue
            Else
                MessageBox.Show(glu.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub btnGluDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGluDelete.Click
        Dim intID As Integer = 0
        Dim strDesc As String = ""
        Try
            intID = grdGeneral.CurrentRow.Cells.Item("gluID").Value
            strDesc = grdGeneral.CurrentRow.Cells.Item("gluValue").Value
        Catch ex As Exception
            intID = -1
        End Try
        If intID = -1 Then Exit Sub

        If MessageBox.Show("Are you sure you wish to delete " & strDesc & "?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Dim glu As New SoldadexGeneralLookup(intID)
            ' Soft delete: the item is marked inactive and stamped, then the grid and intMaxIndex
            ' are reloaded.
            glu.Status = False
            glu.InactiveID = pusrCurrent.UserID
            glu.InactiveTS = Now
            If glu.Save() Then
                LoadGeneralGrid()
            Else
                MessageBox.Show(glu.ErrorsAll, "Error(s) During Delete", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub btnPaymentBatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaymentBatch.Click
        Dim frm As New frmPaymentBatch
        ' The child form opens non-modally in the same MDI parent, at this form's position.
        frm.MdiParent = Me.MdiParent
        frm.Location = Me.Location
        frm.Show()
    End Sub

    Private Sub btnInstructorMaint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInstructorMaint.Click
        Dim frm As New frmInstructorMaint
        frm.MdiParent = Me.MdiParent
        frm.Location = Me.Location
        frm.Show()
    End Sub

    Private Sub chkEmailValidation_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEmailValidation.CheckedChanged
        ' The username and password boxes are editable only while validation is checked.
        txtEmailUsername.Enabled = chkEmailValidation.Checked
        txtEmailPassword.Enabled = chkEmailValidation.Checked
    End Sub

    Private Sub frmSystem_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' CheckedChanged does not fire when LoadGeneral leaves the checkbox at its current value,
        ' so activation re-applies the enabled state to keep the boxes in step.
        chkEmailValidation_CheckedChanged(sender, e)
    End Sub

    Private Sub btnEmailSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEmailSave.Click
        Dim ag As New ElrotraGeneral
        ' Writes the four email items at the indices LoadGeneral reads back. The flag is stored as
        ' the strings "True" or "False".
        Dim blnSaved As Boolean = ag.GeneralLookupItemSet(pintElrotraBusinessID, "EmailSettings", 0, txtEmailSMTP.Text)
        ' VB's And does not short-circuit, and the call is its left operand, so every save runs
        ' even after a failure. blnSaved ends True only if all four succeed. For example, if item
        ' 1 fails, the result stays False through items 2 and 3.
        If chkEmailValidation.Checked = True Then blnSaved = ag.GeneralLookupItemSet(pintElrotraBusinessID, "EmailSettings", 1, "True") And blnSaved _
                                             Else blnSaved = ag.GeneralLookupItemSet(pintElrotraBusinessID, "EmailSettings", 1, "False") And blnSaved
        blnSaved = ag.GeneralLookupItemSet(pintElrotraBusinessID, "EmailSettings", 2, txtEmailUsername.Text) And blnSaved
        blnSaved = ag.GeneralLookupItemSet(pintElrotraBusinessID, "EmailSettings", 3, txtEmailPassword.Text) And blnSaved

        If blnSaved Then
            MessageBox.Show("Settings Saved Successfully", "Success!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(ag.ErrorsAll, "Error(s) Saving Email Settings", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ag.Dispose()
    End Sub

    Private Sub btnBusinessDefSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBusinessDefSave.Click
        Dim ag As ElrotraGeneral
        Dim intSelIndex As Integer = -1

        Me.Cursor = Cursors.WaitCursor

        Try
            ' A SelectedValue that cannot be converted throws and becomes -1. Both -1 and 0 fail
            ' the check below, and the user hears a beep.
            intSelIndex = CInt(lstBusinessDefs.SelectedValue)
        Catch ex As Exception
            intSelIndex = -1
        End Try

        If intSelIndex > 0 Then
            ag = New ElrotraGeneral
            ' The selected label's IndexID is the item index under BusinessDefs, so each label has
            ' its own text.
            If ag.GeneralLookupItemSet(pintElrotraBusinessID, "BusinessDefs", intSelIndex, txtBusinessDef.Text) Then
                MessageBox.Show("Save of Business Information Successful", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(ag.ErrorsAll, "Error(s) Saving Business Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ag.Dispose()
        Else
            Beep()
        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub lstBusinessDefs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstBusinessDefs.SelectedIndexChanged
        Dim ag As ElrotraGeneral
        Dim strValues() As String
        Dim intSelIndex As Integer = -1

        Me.Cursor = Cursors.WaitCursor

        txtBusinessDef.Text = ""
        Try
            intSelIndex = CInt(lstBusinessDefs.SelectedValue)
        Catch ex As Exception
            intSelIndex = -1
        End Try

        If intSelIndex > 0 Then
            ag = New ElrotraGeneral
            ' All BusinessDefs items are fetched in index order. The selected IndexID then picks
            ' one by position.
            strValues = ag.GeneralLookupItemGet(pintElrotraBusinessID, "BusinessDefs", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByIndex)
            ag.Dispose()
            If Not IsNothing(strValues) Then
                ' IndexIDs start at 1 and the array starts at 0. For example, IndexID 3 reads
                ' strValues(2), and only when at least three items came back; otherwise the box
                ' stays empty.
                If strValues.Length >= intSelIndex Then txtBusinessDef.Text = strValues(intSelIndex - 1)
            End If
        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Stores the current row's acsID as text in item 0 of DefaultAccountStatus. For example, ID 7
    ''' is saved as "7".
    ''' </summary>
    Private Sub btnSetDefault_Click(sender As System.Object, e As System.EventArgs) Handles btnSetDefault.Click
        Dim intStatusID As Integer = 0

        Try
            intStatusID = grdAccountStatuses.CurrentRow.Cells.Item("acsID").Value
        Catch ex As Exception
            intStatusID = -1
        End Try

        ' A missing row gives -1 and only beeps.
        If intStatusID > 0 Then

            Me.Cursor = Cursors.WaitCursor

            Dim ag As ElrotraGeneral = New ElrotraGeneral
            ag.GeneralLookupItemSet(pintElrotraBusinessID, "DefaultAccountStatus", 0, intStatusID.ToString)
            ag.Dispose()

            ' The grid is reloaded so its Default column is read again from the database after the
            ' change.
            LoadAccountStatuses()
            Me.Cursor = Cursors.Default

        Else
            Beep()
        End If

    End Sub
End Class
