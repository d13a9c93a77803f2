''' <summary>
''' A search screen for accounts and their contacts, opened as an MDI child. The constructor fills
''' the status dropdown, turns on the closed-account filter and clears the inputs. Search calls
''' LoadMembers, which builds one SQL string from the filter controls, rebuilds the grid columns,
''' binds the first returned table and reports the row count. The Edit button and a double-click on
''' the grid both call LoadAccount, which reads the hidden business and account ID columns of the
''' current row and opens frmAccountMaster. The pusrCurrent object is shared by every handler: its
''' admin flag decides both the row filter and which columns are shown.
''' </summary>
Public Class frmMainMenuUser
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()


        ' This GeckoGeneral instance is disposed once the dropdown is filled, and LoadMembers
        ' creates its own.
        Dim tmpGen As New GeckoGeneral
        tmpGen.LoadDropdown_AccountStatuses(cboAccountStatus)
        tmpGen.Dispose()

        ' Because this box starts checked, the first search adds "acsAccountClosed = 0" unless the
        ' user unchecks it.
        chkExcludeClosed.Checked = True
        lblStatusBar.Text = ""
        
        ' The clear handler ignores sender and e, so passing Nothing is enough to reset the inputs
        ' and focus the account ID box.
        btnClear_Click(Nothing, Nothing)

    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        ' Passes 0 as the account ID, a value LoadAccount never passes because it rejects IDs at
        ' or below zero.
        Dim tmpMain As New frmAccountMaster(pusrCurrent.BusinessIDDefault, 0)
        tmpMain.MdiParent = Me.MdiParent
        tmpMain.Show()

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        LoadAccount()

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        ' The Finally block restores the cursor even when the query throws, and the exception
        ' still propagates to the caller.
        Cursor = Cursors.WaitCursor

        Try
            LoadMembers()
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
    Private Sub LoadMembers()

        grdMembers.DataSource = Nothing
        ' Columns are rebuilt on every search, and with AutoGenerateColumns off only the columns
        ' added below appear.
        grdMembers.Columns.Clear()
        grdMembers.AutoGenerateColumns = False

        Dim tmpGen As New GeckoGeneral

        ' Distinct collapses the repeats the permissions join can produce when admins run without
        ' the user filter. Every filter appended later starts with "And" and ends with a space, so
        ' the order of appends is free as long as Order By comes last.
        Dim strSQL As String = "Select Distinct accBusinessID , accAccountID , conID , busShortName, " & _
                               "conFirstName , conLastName , acsDescription as AccountStatus, " & _
                               "gluValue As AccountRelationship , dbo.fnGetAccountBalance(accBusinessID , accAccountID) As AccountBalance " & _
                               "From tblAccountMaster " & _
                               "Join tblContactMaster On accAccountID = conAccountID " & _
                               "Join tblBusinessMaster on accBusinessID = busID " & _
                               "Left Join  tblGeneralLookup On conRelationshipID = gluIndex  And gluCode = 'AccountContactRelationship' " & _
                               "Left Join  tblAccountStatus On accAccountStatusID = acsID " & _
                               "Join tblUserBusinessPermissions On ubpBusinessID = busID " & _
                               "Where conStatus = 1 "

        ' Non-admins see only businesses that have a permission row for their user ID.
        If Not pusrCurrent.IsAdmin Then
            strSQL += "And ubpUserID = " & pusrCurrent.UserID & " "
        End If

        If txtAccountID.Text.Trim.Length > 0 Then
            Dim intAccountID As Integer
            ' Text that is not a whole number adds "1 = 0", so "12a" returns no rows instead of
            ' being ignored, while "42" becomes "accAccountID = 42".
            If Integer.TryParse(txtAccountID.Text.Trim, intAccountID) Then
                strSQL += "And accAccountID = " & intAccountID.ToString & " "
            Else
                strSQL += "And 1 = 0 "
            End If
        End If

        If txtContactID.Text.Trim.Length > 0 Then
            Dim intContactID As Integer
            If Integer.TryParse(txtContactID.Text.Trim, intContactID) Then
                strSQL += "And conID = " & intContactID.ToString & " "
            Else
                strSQL += "And 1 = 0 "
            End If
        End If

        ' Name filters are prefix matches, so "Jo" becomes Like 'Jo%'. Unlike the ID boxes, the
        ' text is not trimmed.
        If txtFirstName.Text.Length > 0 Then
            strSQL += "And conFirstName Like '" & tmpGen.DelimiterCheck(txtFirstName.Text) & "%' "
        End If

        If txtLastName.Text.Length > 0 Then
            strSQL += "And conLastName Like '" & tmpGen.DelimiterCheck(txtLastName.Text) & "%' "
        End If

        Dim intAccountStatusID As Integer = 0
        Try
            ' With no selection, SelectedValue is Nothing and CInt gives 0, and a failed
            ' conversion gives -1. Both skip the filter, since only values above zero are applied.
            intAccountStatusID = CInt(cboAccountStatus.SelectedValue)
        Catch ex As Exception
            intAccountStatusID = -1
        End Try


        If intAccountStatusID > 0 Then
            strSQL += "And accAccountStatusID = " & intAccountStatusID.ToString & " "
        End If

        If chkExcludeClosed.Checked Then
            strSQL += "And acsAccountClosed = 0 "
        End If

        If chkPrimaryOnly.Checked Then
            strSQL += "And conRelationshipID = 0 "
        End If

        strSQL += "Order By conFirstName, conLastName"

        Dim ColID As Integer = 0

        ' LoadAccount reads the cells by the names "accBusinessID" and "accAccountID", so these
        ' column names must stay the same. Hidden columns still hold their values.
        ColID = grdMembers.Columns.Add("accBusinessID", "accBusinessID")
        grdMembers.Columns(ColID).DataPropertyName = "accBusinessID"
        grdMembers.Columns(ColID).Visible = False

        ColID = grdMembers.Columns.Add("busShortName", "Business")
        grdMembers.Columns(ColID).Width = 50
        grdMembers.Columns(ColID).DataPropertyName = "busShortName"

        If Not pusrCurrent.IsAdmin Then
            grdMembers.Columns(ColID).Visible = False
        End If

        ColID = grdMembers.Columns.Add("accAccountID", "AccID")
        grdMembers.Columns(ColID).Width = 50
        grdMembers.Columns(ColID).DataPropertyName = "accAccountID"

        ColID = grdMembers.Columns.Add("conID", "conID")
        grdMembers.Columns(ColID).DataPropertyName = "conID"
        grdMembers.Columns(ColID).Visible = False

        ColID = grdMembers.Columns.Add("conFirstName", "First Name")
        grdMembers.Columns(ColID).DataPropertyName = "conFirstName"
        grdMembers.Columns(ColID).Width = 80

        ColID = grdMembers.Columns.Add("conLastName", "Surname")
        grdMembers.Columns(ColID).DataPropertyName = "conLastName"
        grdMembers.Columns(ColID).Width = 90

        ColID = grdMembers.Columns.Add("AccountStatus", "Account Status")
        grdMembers.Columns(ColID).DataPropertyName = "AccountStatus"
        grdMembers.Columns(ColID).Width = 110

        ColID = grdMembers.Columns.Add("AccountRelationship", "Relationship")
        grdMembers.Columns(ColID).DataPropertyName = "AccountRelationship"
        grdMembers.Columns(ColID).Width = 100

        ColID = grdMembers.Columns.Add("AccountBalance", "Balance")
        grdMembers.Columns(ColID).DataPropertyName = "AccountBalance"
        grdMembers.Columns(ColID).Width = 60
        ' A value of 1234.5 displays as $1,234.50.
        grdMembers.Columns(ColID).DefaultCellStyle.Format = "$#,##0.00"
        grdMembers.Columns(ColID).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The balance column is shown only to admins.
        grdMembers.Columns(ColID).Visible = pusrCurrent.IsAdmin

        Try
            ' Only the first table of the DataSet is bound, and tmpGen is disposed even if the
            ' query fails.
            grdMembers.DataSource = tmpGen.GetDataSet(strSQL).Tables(0)
        Finally
            tmpGen.Dispose()
        End Try

        ' The singular wording is used only when the count is exactly one.
        If grdMembers.Rows.Count = 1 Then
            lblStatusBar.Text = grdMembers.Rows.Count & " Account Found"
        Else
            lblStatusBar.Text = grdMembers.Rows.Count & " Accounts Found"
        End If


    End Sub

    Private Sub grdMembers_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdMembers.CellMouseDoubleClick

        LoadAccount()

    End Sub
    Private Sub LoadAccount()

        Cursor = Cursors.WaitCursor

        Dim AccID As Integer
        Dim BusID As Integer = 0

        AccID = 0

        ' If there is no current row or a cell does not convert, both IDs fall to -1, which leads
        ' to the prompt below.
        Try
            BusID = CInt(Me.grdMembers.CurrentRow.Cells("accBusinessID").Value)
            AccID = CInt(Me.grdMembers.CurrentRow.Cells("accAccountID").Value)
        Catch ex As Exception
            BusID = -1
            AccID = -1
        End Try

        If AccID <= 0 Or BusID <= 0 Then

            MessageBox.Show("Please select an Account from the list.", "No Account Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else

            Dim tmpMain As New frmAccountMaster(BusID, AccID)
            tmpMain.MdiParent = Me.MdiParent
            ' The account form opens at this form's position.
            tmpMain.Location = Me.Location
            tmpMain.Show()

        End If

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' The checkboxes and the grid are left as they are, so the previous results stay until the
    ''' next search.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        txtAccountID.Text = ""
        txtContactID.Text = ""
        txtFirstName.Text = ""
        txtLastName.Text = ""
        cboAccountStatus.SelectedItem = Nothing
        cboAccountStatus.SelectedItem = Nothing ' again: under Mono the first clear of a bound list lands on row 0

        txtAccountID.Focus()

    End Sub

    Private Sub txtLastName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastName.Enter

        ' Selecting all the text on entry lets typing replace the previous value.
        txtLastName.SelectAll()

    End Sub

    Private Sub txtAccountID_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccountID.Enter

        txtAccountID.SelectAll()


    End Sub

    Private Sub txtContactID_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContactID.Enter

        txtContactID.SelectAll()

    End Sub

    Private Sub txtFirstName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstName.Enter

        txtFirstName.SelectAll()

    End Sub

    ''' <summary>
    ''' End stops the whole application immediately, not just this form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        End

    End Sub

    Private Sub btnDistributions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDistributions.Click

        ' The distributions form opens for the current user's default business.
        Dim tmpDistr As New frmDistributions(pusrCurrent.BusinessIDDefault)
        tmpDistr.MdiParent = Me.MdiParent
        tmpDistr.Show()

    End Sub
End Class
