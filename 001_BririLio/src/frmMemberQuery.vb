''' <summary>
''' Builds a member list in the database by collecting contact IDs under one query header row, then
''' lets the user show, email, print, export or change the status of the contacts they tick. Each
''' query button first makes sure a header exists through CreateQueryMaster, which stores the new
''' identity in intQueryID. It then inserts matching contact IDs into tblQueryDetail under that ID,
''' so later queries add to the same set until Clear sets intQueryID back to zero. After any insert
''' that adds rows, RemoveClosedAccounts trims the set according to two check boxes, and
''' RefreshQueryGrid reloads the grid from the QueryResultsGet procedure and keeps that SQL for
''' printing. Every action on the results picks rows by the unbound check box column at index 0.
''' </summary>
Public Class frmMemberQuery
    ''' <summary>
    ''' Identity of the current tblQueryMaster row. Zero means no header exists yet, so the next
    ''' query creates one. Every detail insert, delete and grid load is keyed on this value.
    ''' </summary>
    Dim intQueryID As Integer = 0
    ''' <summary>
    ''' SQL last used to fill the grid. The print button passes it to the report so the report lists
    ''' the same set. It stays empty until the first refresh.
    ''' </summary>
    Dim CurrentDataSQL As String

    Public Sub New()
        Me.InitializeComponent()
        ' The designer controls must exist before the lists and date pickers can be filled, so
        ' this call comes after InitializeComponent.
        Me.LoadContainers()
    End Sub

    ''' <summary>
    ''' Fills the four check lists from the database and sets the default enrollment window to one
    ''' month before now through now.
    ''' </summary>
    Private Sub LoadContainers()
        Dim objSoldadex As New ElrotraGeneral
        objSoldadex.LoadDropdown_AccountStatuses(Me.lstAccountStatus, pintElrotraBusinessID, True, SortOrder.Ascending)
        objSoldadex.LoadDropdown_ClassTypes(Me.lstClassTypes, pintElrotraBusinessID, True, SortOrder.Ascending)
        ' Unlike the other lists, this one is filled from a general lookup category, with 0 passed
        ' where the others pass the business ID.
        objSoldadex.LoadDropdown_GeneralLookup(Me.lstRelationship, 0, "Relationship", SortOrder.Ascending)
        objSoldadex.LoadDropDown_ItemMaster(Me.lstSales, pintElrotraBusinessID, True, SortOrder.Ascending, True)

        Me.dtpEnrollFrom.Value = DateAdd(DateInterval.Month, -1, Now)
        Me.dtpEnrollTo.Value = Now

        objSoldadex.Dispose()
    End Sub

    Private Sub btnQueryAccountStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQueryAccountStatus.Click
        If lstAccountStatus.CheckedItems.Count <= 0 Then
            MessageBox.Show("At least one Account Status must be selected!", "Invalid Selection Criteria", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Me.Cursor = Cursors.WaitCursor
        Me.QueryByAccountStatus()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub QueryByAccountStatus()
        ' Silent second guard for callers other than the button. An empty list would otherwise
        ' reach Substring with a negative length.
        If lstAccountStatus.CheckedItems.Count <= 0 Then Return

        Dim strAcsIDs As String = ""
        ' The first column of each checked row view holds the status ID. For example, checked IDs
        ' 2 and 5 build "2,5,", and the next step trims that to "2,5".
        For Each itemChecked As Data.DataRowView In lstAccountStatus.CheckedItems
            strAcsIDs &= itemChecked(0) & ","
        Next
        strAcsIDs = strAcsIDs.Substring(0, strAcsIDs.Length - 1)
        ' The header is created lazily. If its creation fails, nothing is inserted and the grid is
        ' left unchanged.
        If Me.intQueryID <= 0 Then
            If Me.CreateQueryMaster = False Then Return
        End If

        Dim objSoldadex As New ElrotraGeneral
        Dim sqlConn As Data.SqlClient.SqlConnection = objSoldadex.ConnectToDatabase
        ' Inserts one detail row for every contact of every account in the chosen statuses for the
        ' current business. The join also requires the contact and account to share a business ID.
        ' Contacts already in the set from an earlier query are not excluded, so overlapping
        ' queries add them again.
        Dim strSQL As String = "Insert Into tblQueryDetail (qrdQueryID ,qrdOtherID) " & _
                                "Select " & Me.intQueryID.ToString & " as QueryID, conID " & _
                                "From tblAccountMaster " & _
                                    "Join tblContactMaster On accAccountID = conAccountID  And accBusinessID = conBusinessID " & _
                                "Where accAccountStatusID In (" & strAcsIDs & ") And accBusinessID = " & pintElrotraBusinessID.ToString
        ' Stays zero when the insert throws, which skips the pruning and refresh below.
        Dim intRowsUpdated As Integer = 0
        Try
            Dim sqlComm As New Data.SqlClient.SqlCommand(strSQL, sqlConn)
            sqlComm.CommandType = CommandType.Text
            intRowsUpdated = sqlComm.ExecuteNonQuery()
        Catch exSQL As Exception
            ' The error is only reported. Execution continues so the connection and helper are
            ' still disposed.
            MessageBox.Show(exSQL.Message, "Unexpected Error [QueryByAccountStatus]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        sqlConn.Dispose()
        objSoldadex.Dispose()

        ' Only refreshes when rows were added, so a query that matches nothing leaves the grid as
        ' it was.
        If intRowsUpdated > 0 Then
            Me.RemoveClosedAccounts()
            Me.RefreshQueryGrid()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the account status query, but it selects contacts by relationship ID. With
    ''' nothing checked it returns with no message and no wait cursor.
    ''' </summary>
    Private Sub btnQueryByRelationship_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQueryByRelationship.Click
        If lstRelationship.CheckedItems.Count <= 0 Then Return
        Dim strRelIDs As String = ""
        For Each itemChecked As Data.DataRowView In lstRelationship.CheckedItems
            strRelIDs &= itemChecked(0) & ","
        Next
        strRelIDs = strRelIDs.Substring(0, strRelIDs.Length - 1)
        If Me.intQueryID <= 0 Then
            If Me.CreateQueryMaster = False Then Return
        End If

        Dim objSoldadex As New ElrotraGeneral
        Dim sqlConn As Data.SqlClient.SqlConnection = objSoldadex.ConnectToDatabase
        ' The filter is on the contact's relationship rather than on the account status. The
        ' business filter and join rules are the same as in the status query.
        Dim strSQL As String = "Insert Into tblQueryDetail (qrdQueryID ,qrdOtherID) " & _
                                "Select " & Me.intQueryID.ToString & " as QueryID, conID " & _
                                "From tblAccountMaster " & _
                                    "Join tblContactMaster On accAccountID = conAccountID And accBusinessID = conBusinessID " & _
                                "Where conRelationshipID In (" & strRelIDs & ") And accBusinessID = " & pintElrotraBusinessID.ToString
        Dim intRowsUpdated As Integer = 0
        Try
            Dim sqlComm As New Data.SqlClient.SqlCommand(strSQL, sqlConn)
            sqlComm.CommandType = CommandType.Text
            intRowsUpdated = sqlComm.ExecuteNonQuery()
        Catch exSQL As Exception
            MessageBox.Show(exSQL.Message, "Unexpected Error [QueryByRelationship]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        sqlConn.Dispose()
        objSoldadex.Dispose()
        If intRowsUpdated > 0 Then
            Me.RemoveClosedAccounts()
            Me.RefreshQueryGrid()
        End If
    End Sub

    ''' <summary>
    ''' Inserts a header stamped with the current user and server time, and reads back its identity
    ''' in the same batch. It returns True only when no exception occurs, and sets intQueryID as a
    ''' side effect.
    ''' </summary>
    Private Function CreateQueryMaster() As Boolean
        Dim objSoldadex As New ElrotraGeneral
        Dim sqlConn As Data.SqlClient.SqlConnection = objSoldadex.ConnectToDatabase
        ' SCOPE_IDENTITY in the same batch returns the identity made by this insert, not one made
        ' by a trigger or another session. The cast to Int lets the scalar convert straight to
        ' Integer.
        Dim strSQL As String = "Insert Into tblQueryMaster (qryCreateID,qryCreateTS) " & Environment.NewLine & _
                                "Values ( " & pusrCurrent.UserID.ToString & ", GetDate() ) " & Environment.NewLine & _
                                "Select Cast(SCOPE_IDENTITY() As Int) "
        Dim blnReturn As Boolean = False
        Try
            Dim sqlComm As New Data.SqlClient.SqlCommand(strSQL, sqlConn)
            sqlComm.CommandType = CommandType.Text
            Me.intQueryID = sqlComm.ExecuteScalar
            blnReturn = True
        Catch exSQL As Exception
            MessageBox.Show(exSQL.Message, "Unexpected Error [CreateQueryMaster]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        sqlConn.Dispose()
        objSoldadex.Dispose()

        Return blnReturn
    End Function

    ''' <summary>
    ''' Runs two independent deletes, each gated by its check box and by a header existing. The
    ''' first drops contacts whose account status has acsAccountClosed = 1. The second drops
    ''' contacts whose relationship ID is above zero. Both delete from the stored set, so unticking
    ''' a box later does not bring the rows back.
    ''' </summary>
    Private Sub RemoveClosedAccounts()
        If Me.intQueryID > 0 And Me.chkRemoveClosed.Checked = True Then
            Dim objSoldadex As New ElrotraGeneral
            Dim sqlConn As Data.SqlClient.SqlConnection = objSoldadex.ConnectToDatabase
            ' T-SQL DELETE with a second FROM clause: only tblQueryDetail rows for this query that
            ' join to the matching contact, account and status rows are removed.
            Dim strSQL As String = "Delete From tblQueryDetail " & _
                            "From tblQueryDetail " & _
                                "Join tblContactMaster On qrdOtherID = conID " & _
                                "Join tblAccountMaster on conAccountID = accAccountID  And accBusinessID = conBusinessID " & _
                                "Join tblAccountStatus on accAccountStatusID = acsID " & _
                            " Where qrdQueryID = " & Me.intQueryID.ToString & " And acsAccountClosed = 1 "
            Dim sqlComm As New Data.SqlClient.SqlCommand(strSQL, sqlConn)
            sqlComm.CommandType = CommandType.Text
            Dim intRowsUpdated As Integer = sqlComm.ExecuteNonQuery
            sqlComm.Dispose()
            sqlConn.Dispose()
            objSoldadex.Dispose()
        End If

        If Me.intQueryID > 0 And Me.chkPrimaryOnly.Checked = True Then
            Dim objSoldadex As New ElrotraGeneral
            Dim sqlConn As Data.SqlClient.SqlConnection = objSoldadex.ConnectToDatabase
            ' Joins the account only to keep the business match. The deciding condition is
            ' conRelationshipID > 0.
            Dim strSQL As String = "Delete From tblQueryDetail " & _
                                    "From tblQueryDetail " & _
                                        "Join tblContactMaster On qrdOtherID = conID " & _
                                        "Join tblAccountMaster on conAccountID = accAccountID  And accBusinessID = conBusinessID" & _
                                    " Where qrdQueryID = " & Me.intQueryID.ToString & " And conRelationshipID > 0 "
            Dim sqlComm As New Data.SqlClient.SqlCommand(strSQL, sqlConn)
            sqlComm.CommandType = CommandType.Text
            Dim intRowsUpdated As Integer = sqlComm.ExecuteNonQuery
            sqlComm.Dispose()
            sqlConn.Dispose()
            objSoldadex.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid columns by hand with AutoGenerateColumns off, so only these columns
    ''' appear. Each column binds to a procedure result by DataPropertyName. The unbound check box
    ''' column is added first so it sits at index 0, where every selection routine reads it.
    ''' </summary>
    Private Sub RefreshQueryGrid()
        grdResults.DataSource = Nothing
        grdResults.Columns.Clear()
        grdResults.AutoGenerateColumns = False

        Dim objSoldadex As New ElrotraGeneral
        Dim sqlConn As Data.SqlClient.SqlConnection = objSoldadex.ConnectToDatabase
        ' The procedure is run with the current header ID. With intQueryID at zero it is still
        ' executed.
        Dim strSQL As String = "EXEC QueryResultsGet " & Me.intQueryID.ToString & "; "

        Dim intColumn As Integer = 0
        ' Has no DataPropertyName, so it holds only the user's ticks. Those ticks are lost on
        ' every refresh.
        Dim colCheck As New DataGridViewCheckBoxColumn
        colCheck.Name = "AccountSelected"
        colCheck.ReadOnly = False
        colCheck.HeaderText = ""
        intColumn = grdResults.Columns.Add(colCheck)
        grdResults.Columns(intColumn).Width = 20

        intColumn = grdResults.Columns.Add("accAccountID", "AccountID")
        grdResults.Columns(intColumn).Width = 70
        grdResults.Columns(intColumn).DataPropertyName = "accAccountID"
        grdResults.Columns(intColumn).ReadOnly = True

        ' Hidden, but GetContactIDs and the extract read contact IDs from it by name.
        intColumn = grdResults.Columns.Add("conID", "conID")
        grdResults.Columns(intColumn).DataPropertyName = "conID"
        grdResults.Columns(intColumn).Visible = False
        grdResults.Columns(intColumn).ReadOnly = True

        intColumn = grdResults.Columns.Add("conFirstName", "First Name")
        grdResults.Columns(intColumn).DataPropertyName = "conFirstName"
        grdResults.Columns(intColumn).Width = 100
        grdResults.Columns(intColumn).ReadOnly = True

        intColumn = grdResults.Columns.Add("conLastName", "Surname")
        grdResults.Columns(intColumn).DataPropertyName = "conLastName"
        grdResults.Columns(intColumn).Width = 100
        grdResults.Columns(intColumn).ReadOnly = True

        intColumn = grdResults.Columns.Add("AccountStatus", "Account Status")
        grdResults.Columns(intColumn).DataPropertyName = "AccountStatus"
        grdResults.Columns(intColumn).Width = 110
        grdResults.Columns(intColumn).ReadOnly = True

        intColumn = grdResults.Columns.Add("AccountRelationship", "Relationship")
        grdResults.Columns(intColumn).DataPropertyName = "AccountRelationship"
        grdResults.Columns(intColumn).Width = 110
        grdResults.Columns(intColumn).ReadOnly = True

        intColumn = grdResults.Columns.Add("LastEnrollment", "LastEnrollment")
        grdResults.Columns(intColumn).DataPropertyName = "LastEnrollment"
        grdResults.Columns(intColumn).Width = 110
        grdResults.Columns(intColumn).ReadOnly = True

        ' GetData returns a DataSet, and only its first table is bound.
        grdResults.DataSource = objSoldadex.GetData(strSQL).Tables(0)

        ' Picks the singular or plural label. One row shows "1 Account Found"; zero or two rows
        ' use "Accounts".
        If grdResults.Rows.Count = 1 Then
            Me.lblStatusBar.Text = grdResults.Rows.Count & " Account Found"
        Else
            Me.lblStatusBar.Text = grdResults.Rows.Count & " Accounts Found"
        End If

        Me.CurrentDataSQL = strSQL
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' With the ID back at zero, the next query creates a fresh header. The earlier header and
        ' detail rows stay in the database.
        Me.intQueryID = 0
        Me.grdResults.DataSource = Nothing
        Me.grdResults.Columns.Clear()
        Me.lblStatusBar.Text = ""
    End Sub

    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        ' GetContactIDs returns Nothing when no ticked row has a positive contact ID. Reading
        ' Length then throws, the catch turns that into -1, and the user gets the message instead
        ' of the dialog.
        Dim intEmailIDs() As Integer = GetContactIDs()
        Dim intEmailCount As Integer = 0
        Try
            intEmailCount = intEmailIDs.Length
        Catch exID As Exception
            intEmailCount = -1
        End Try
        If intEmailCount <= 0 Then
            MessageBox.Show("There are no Account Contacts in this result set.", "Cannot Send Email", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' The email form opens modally at this form's position and receives the collected contact
        ' IDs.
        Dim frmail As New frmEmail(intEmailIDs)
        frmail.Location = Me.Location
        frmail.ShowDialog()
    End Sub

    ''' <summary>
    ''' Has two modes. With chkEnrollmentNo unticked, it adds contacts with an active enrollment in
    ''' a class of a checked type that starts inside the date range. With it ticked, it adds active
    ''' contacts with no active enrollment in that range, optionally limited to the checked types.
    ''' Both modes keep only accounts that are open and have an active status.
    ''' </summary>
    Private Sub btnQueryByEnrollment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQueryByEnrollment.Click
        ' Class types are required only in the enrolled mode.
        If Me.chkEnrollmentNo.Checked = False And lstClassTypes.CheckedItems.Count <= 0 Then
            Beep()
            Exit Sub
        End If

        Dim strClsTypIDs As String = ""
        ' The list is built only when types are checked. In the not-enrolled mode it may stay
        ' empty, and then the type filter is left out below.
        If lstClassTypes.CheckedItems.Count > 0 Then
            For Each itemChecked As Data.DataRowView In lstClassTypes.CheckedItems
                strClsTypIDs &= itemChecked(0) & ","
            Next
            strClsTypIDs = strClsTypIDs.Substring(0, strClsTypIDs.Length - 1)
        End If


        If Me.intQueryID <= 0 Then
            If Me.CreateQueryMaster = False Then Return
        End If

        Me.Cursor = Cursors.WaitCursor
        Dim objSoldadex As New ElrotraGeneral
        Dim sqlConn As Data.SqlClient.SqlConnection = objSoldadex.ConnectToDatabase

        Dim strSQL As String
        If Me.chkEnrollmentNo.Checked = False Then
            ' Both pickers are formatted as "yyyy-MMM-dd" text, where MMM is the current culture's
            ' abbreviated month name. The two bounds are compared inclusively against clsStart.
            strSQL = "Insert Into tblQueryDetail (qrdQueryID ,qrdOtherID) " & _
                         "Select " & Me.intQueryID.ToString & " as QueryID, enlContactID " & _
                         "From tblEnrollment" & _
                         " Join tblClassMaster On enlClassID = clsID " & _
                         " Join tblContactMaster On enlContactID  = conID " & _
                         " Join tblAccountMaster On conAccountID = accAccountID  And accBusinessID = conBusinessID" & _
                         " Join tblAccountStatus On accAccountStatusID = acsID  " & _
                         " Where clsTypeID In (" & strClsTypIDs & ")" & _
                            "And clsStart >= '" & Format(Me.dtpEnrollFrom.Value, "yyyy-MMM-dd") & "' " & _
                            "And clsStart <= '" & Format(Me.dtpEnrollTo.Value, "yyyy-MMM-dd") & "' " & _
                            "And acsAccountClosed = 0 And acsStatus = 1 And enlStatus = 1 And accBusinessID = " & pintElrotraBusinessID.ToString & "; "
        Else
            ' NOT IN removes every contact whose active enrollment falls in the range, leaving the
            ' ones with none.
            strSQL = "Insert Into tblQueryDetail (qrdQueryID ,qrdOtherID) " & _
                        "Select " & Me.intQueryID.ToString & " as QueryID, conID" & _
                        " From tblContactMaster " & _
                        " Join tblAccountMaster On conAccountID = accAccountID  " & _
                           " And accBusinessID = conBusinessID" & _
                        " Join tblAccountStatus On accAccountStatusID = acsID   " & _
                    " Where conBusinessID = " & pintElrotraBusinessID.ToString & " And conStatus = 1 " & _
                        " And acsAccountClosed = 0 And acsStatus = 1" & _
                        " And conID NOT IN ( " & _
                            "Select enlContactID " & _
                            " From tblEnrollment Join tblClassMaster On enlClassID = clsID" & _
                            " Where enlStatus = 1 " & _
                                "And clsStart >= '" & Format(Me.dtpEnrollFrom.Value, "yyyy-MMM-dd") & "' " & _
                                "And clsStart <= '" & Format(Me.dtpEnrollTo.Value, "yyyy-MMM-dd") & "' "
            ' The type filter goes inside the subquery, so it narrows which enrollments count. A
            ' contact enrolled only in classes of other types is still added.
            If strClsTypIDs.Trim.Length > 0 Then
                strSQL &= "And clsTypeID In (" & strClsTypIDs & ") "
            End If
            ' Closes the NOT IN subquery that was opened above.
            strSQL &= ");"
        End If
        Dim intRowsUpdated As Integer = 0
        Try
            Dim sqlComm As New Data.SqlClient.SqlCommand(strSQL, sqlConn)
            sqlComm.CommandType = CommandType.Text
            intRowsUpdated = sqlComm.ExecuteNonQuery()
        Catch exSQL As Exception
            MessageBox.Show(exSQL.Message, "Unexpected Error [btnQueryByEnrollment_Click]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        sqlConn.Dispose()
        objSoldadex.Dispose()

        If intRowsUpdated > 0 Then
            Me.RemoveClosedAccounts()
            Me.RefreshQueryGrid()
        End If

        ' Reset only after the prune and refresh, so the wait cursor covers the grid reload.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Walks the grid and collects the contact ID of each ticked row, growing the array one slot at
    ''' a time. For example, ticked rows with IDs 14 and 20 give {14, 20}. With no qualifying row
    ''' the array is never dimensioned and Nothing is returned.
    ''' </summary>
    Private Function GetContactIDs() As Integer()
        Dim intReturn() As Integer
        Dim intCounter As Integer = 0
        For intRow As Integer = 0 To Me.grdResults.RowCount - 1
            If Me.grdResults.Rows(intRow).Cells(0).Value = True Then
                Dim intContactID As Integer = 0
                Try
                    intContactID = Me.grdResults.Rows(intRow).Cells("ConID").Value
                Catch exConID As Exception
                    intContactID = -1
                End Try
                ' IDs that failed to read become -1 and are skipped along with zero.
                If intContactID > 0 Then
                    ReDim Preserve intReturn(intCounter)
                    intReturn(intCounter) = intContactID
                    intCounter += 1
                End If
            End If
        Next

        Return intReturn
    End Function

    ''' <summary>
    ''' A cancelled dialog or a non-positive choice leaves the new status at zero and ends here.
    ''' Otherwise each ticked account is loaded, given the status and saved one at a time. The grid
    ''' is not refreshed, so its status column shows old values until the next query.
    ''' </summary>
    Private Sub btnChangeStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeStatus.Click
        Dim intNewStatus As Integer = 0
        Dim frmAccStatus As New frmAccountStatusSelect
        If frmAccStatus.ShowDialog = DialogResult.OK Then
            intNewStatus = frmAccStatus.SelectedAccountStatusID
        End If
        If intNewStatus <= 0 Then Exit Sub

        Me.lblStatusBar.Text = ""
        For intRow As Integer = 0 To Me.grdResults.RowCount - 1
            If Me.grdResults.Rows(intRow).Cells(0).Value = True Then
                Dim intAccID As Integer = 0
                Try
                    intAccID = Me.grdResults.Rows(intRow).Cells("accAccountID").Value
                Catch exSQL As Exception
                    intAccID = -1
                End Try

                If intAccID > 0 Then
                    Dim objAcc As New SoldadexAccountMaster(pintElrotraBusinessID, intAccID)
                    objAcc.AccountStatusID = intNewStatus
                    Me.lblStatusBar.Text = "Updating Account " & objAcc.AccountName
                    ' Lets the status label repaint between saves, since the loop otherwise blocks
                    ' the UI thread.
                    Application.DoEvents()
                    objAcc.Save()
                End If
            End If
        Next
        Me.lblStatusBar.Text = ""
    End Sub

    ''' <summary>
    ''' Sets the tick column of every grid row to the toggle's state. Ticks are cleared again by the
    ''' next refresh.
    ''' </summary>
    Private Sub chkToggle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkToggle.CheckedChanged
        Dim intCount As Integer = 0
        For intRow As Integer = 0 To Me.grdResults.RowCount - 1
            Me.grdResults.Rows(intRow).Cells(0).Value = chkToggle.Checked
        Next
    End Sub

    Private Sub grdResults_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdResults.CellMouseDoubleClick
        Me.LoadAccount()
    End Sub

    ''' <summary>
    ''' Opens the account of the current row as a non-modal child of this form's MDI parent. When
    ''' there is no current row or the cell is not a number, the read throws, the ID becomes -1, and
    ''' a prompt is shown instead.
    ''' </summary>
    Private Sub LoadAccount()
        Me.Cursor = Cursors.WaitCursor
        Dim intAccID As Integer = 0
        Try
            intAccID = Me.grdResults.CurrentRow.Cells("accAccountID").Value
        Catch ex As Exception
            intAccID = -1
        End Try
        If intAccID <= 0 Then
            MessageBox.Show("Please select an Account from the list.", "No Account Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim frmAcc As New frmAccountMaster(intAccID)
            frmAcc.MdiParent = Me.MdiParent
            frmAcc.Location = Me.Location
            frmAcc.Show()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' InputBox returns an empty string when cancelled, and that title is passed on as is.
        Dim strTitle As String = InputBox("Please enter a Title for this Report", "Report Title", "Member Query")
        Dim objReports As New clsReports
        ' Passes the SQL stored by the last refresh. It is empty when no query has been run.
        objReports.ShowReport(clsReports.ReportName.QueryResults, Me.CurrentDataSQL, strTitle)
    End Sub

    ''' <summary>
    ''' Adds the contacts linked to active sales headers for this business that have an active line
    ''' for any checked item. Item IDs come from ListItem.ItemData rather than a row view.
    ''' </summary>
    Private Sub btnQueryBySale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQueryBySale.Click
        If lstSales.CheckedItems.Count <= 0 Then Return
        Dim strItemIDs As String = ""
        For Each itemChecked As ListItem In lstSales.CheckedItems
            strItemIDs &= itemChecked.ItemData & ","
        Next
        strItemIDs = strItemIDs.Substring(0, strItemIDs.Length - 1)
        If Me.intQueryID <= 0 Then
            If Me.CreateQueryMaster = False Then Return
        End If

        Me.Cursor = Cursors.WaitCursor
        Dim objSoldadex As New ElrotraGeneral
        Dim sqlConn As Data.SqlClient.SqlConnection = objSoldadex.ConnectToDatabase
        ' Contacts are reached through tblSalesContact by header ID and no account tables are
        ' joined. Closed accounts are therefore dropped only by the later prune, and only when its
        ' box is ticked.
        Dim strSQL As String = "Insert Into tblQueryDetail (qrdQueryID ,qrdOtherID) " & _
                                    "Select " & Me.intQueryID.ToString & " as QueryID, slcContactID " & _
                                    "From tblSalesLines " & _
                                        "Join tblSalesContact On sllSalesHeaderID  = slcSalesHeaderID " & _
                                        "Join tblSalesHeader On sllSalesHeaderID = slhID " & _
                                    "Where sllStatus = 1 And slcStatus = 1 And slhStatus = 1 " & _
                                        "And slhActive = 1 " & _
                                        "And sllItemID In (" & strItemIDs & ") " & _
                                        "And slhBusinessID = " & pintElrotraBusinessID.ToString
        Dim intRowsUpdated As Integer = 0
        Try
            Dim sqlComm As New Data.SqlClient.SqlCommand(strSQL, sqlConn)
            sqlComm.CommandType = CommandType.Text
            intRowsUpdated = sqlComm.ExecuteNonQuery()
        Catch exSQL As Exception
            MessageBox.Show(exSQL.Message, "Unexpected Error [btnQueryBySale_Click]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        sqlConn.Dispose()
        objSoldadex.Dispose()

        If intRowsUpdated > 0 Then
            Me.RemoveClosedAccounts()
            Me.RefreshQueryGrid()
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Re-runs the prune with both check boxes as they now stand, then reloads the grid. Unticking
    ''' cannot restore rows that were already deleted.
    ''' </summary>
    Private Sub chkPrimaryOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrimaryOnly.CheckedChanged
        Me.Cursor = Cursors.WaitCursor
        Me.RemoveClosedAccounts()
        Me.RefreshQueryGrid()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes a pipe-delimited text file of the ticked contacts, overwriting any existing file,
    ''' with a header line first. Each line starts with a pipe, so the first field comes after it.
    ''' Each contact gets its first email, first mobile and first address row.
    ''' </summary>
    Private Sub btnExtract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtract.Click
        Dim intRowCount As Integer = 0
        Me.lblStatusBar.Text = ""
        Me.SaveFileDialog1.Filter = "Text Files (*.txt*)|*.txt"
        If Me.SaveFileDialog1.ShowDialog = DialogResult.OK Then
            Dim strFile As String = Me.SaveFileDialog1.FileName
            Dim sw As New IO.StreamWriter(strFile, False)
            Dim strHdrLine As String = "|First Name|Surname|Email Address|Mobile Ph|Street|State|Postcode"
            sw.WriteLine(strHdrLine)

            For intRow As Integer = 0 To Me.grdResults.RowCount - 1
                If Me.grdResults.Rows(intRow).Cells(0).Value = True Then
                    Dim intContactID As Integer = 0
                    Try
                        intContactID = Me.grdResults.Rows(intRow).Cells("conID").Value
                    Catch ex As Exception
                        intContactID = -1
                    End Try
                    If intContactID > 0 Then
                        Dim objCon As New SoldadexContactMaster(intContactID)
                        Me.lblStatusBar.Text = "Extracting Contact " & objCon.Name

                        Dim strMobile As String = ""
                        Dim strEmail As String = ""
                        Dim strStreet As String = ""
                        Dim strState As String = ""
                        Dim strPostcode As String = ""

                        Dim conInfo() As SoldadexContactDetail
                        ' Indexing the contact with a detail code returns an array of details, or
                        ' Nothing when there are none. Only the first element is used.
                        conInfo = objCon(SoldadexContactMaster.enumCtmCodes.Email, False)
                        If IsNothing(conInfo) = False Then strEmail = conInfo(0).Value
                        conInfo = Nothing

                        conInfo = objCon(SoldadexContactMaster.enumCtmCodes.MobilePhone, False)
                        If IsNothing(conInfo) = False Then strMobile = conInfo(0).Value
                        conInfo = Nothing

                        If IsNothing(conInfo) = False Then strMobile = conInfo(0).Value
                        conInfo = Nothing

                        Dim objSoldadex As New ElrotraGeneral
                        ' The procedure may return several addresses. Only the first row is
                        ' exported.
                        Dim dtbAddresses As DataTable = objSoldadex.GetDataTable("EXEC AddressesByContact " & intContactID.ToString)
                        If IsNothing(dtbAddresses) = False AndAlso dtbAddresses.Rows.Count > 0 Then
                            Dim drwAddress As DataRow = dtbAddresses.Rows(0)
                            ' Null parts become empty strings before the two street lines are
                            ' joined with a space. The trim then removes the stray space when
                            ' either part is missing.
                            strStreet = IIf(IsDBNull(drwAddress("adrStreet1")) = True, "", drwAddress("adrStreet1")) & " " & IIf(IsDBNull(drwAddress("adrStreet2")) = True, "", drwAddress("adrStreet2"))
                            strStreet = strStreet.Trim
                            strState = IIf(IsDBNull(drwAddress("adrState")) = True, "", drwAddress("adrState"))
                            strPostcode = IIf(IsDBNull(drwAddress("adrPostcode")) = True, "", drwAddress("adrPostcode"))
                        End If
                        objSoldadex.Dispose()

                        Dim strExtractLine As String = "|" & objCon.FirstName & "|" & objCon.LastName & "|" & strEmail & "|" & strMobile & "|" & strStreet & "|" & strState & "|" & strPostcode

                        sw.WriteLine(strExtractLine)
                        intRowCount += 1
                    End If
                End If
                ' Called for every row, ticked or not, so the label updates and the form stays
                ' responsive during a long export.
                Application.DoEvents()
            Next
            sw.Close()
        End If

        ' Runs even when the save dialog is cancelled, which then reports "0 Rows Extracted".
        Beep()
        Me.lblStatusBar.Text = intRowCount.ToString & " Rows Extracted"
    End Sub

    Private Sub chkEnrollmentNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnrollmentNo.CheckedChanged
        ' The label is shown only while the not-enrolled mode is on.
        Me.lblEnrollmentNo.Visible = Me.chkEnrollmentNo.Checked
    End Sub
End Class
