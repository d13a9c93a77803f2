Option Explicit On

Public Class frmCompetitionMaster


    ''' <summary>
    ''' Set while the constructor fills the competition grid, so that binding it does not trigger a
    ''' full record and competitor load. Only grdComps_SelectionChanged and btnDelete_Click check
    ''' it, and it is False again once construction ends.
    ''' </summary>
    Private blnLoading As Boolean = False                           ' used to ensure that certain events do not fire while we are 
    ' initialising and loading the form data
    Private mstrDivisions() As String                               ' used to store the competition divisions
    Private mstrResults() As String                                 ' used to store the competition results

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        blnLoading = True

        ' default dates for competition filtering - 
        dtpDisplayFrom.Value = DateAdd(DateInterval.Year, -1, Now())
        ' The default filter window runs from one year before now to one year after, so it spans
        ' two years centred on the moment the form opens.
        dtpDisplayTo.Value = DateAdd(DateInterval.Year, 1, Now())

        ' This must run while blnLoading is still True, because binding the grid raises
        ' SelectionChanged before any record should be loaded.
        LoadComps()
        blnLoading = False

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnListComps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListComps.Click

        Me.Cursor = Cursors.WaitCursor
        LoadComps()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub LoadComps()

        Dim Gen As New ElrotraGeneral                                ' General DB procedures
        Dim dt As DataTable                                         ' datatable into which we will load the competition data
        Dim strSQL As String                                        ' we use this to store SQL statements
        Dim Index As Integer                                        ' used for adding new columns to the grid


        ' The business ID and the two formatted dates are passed by position to CompetitionList,
        ' with each date enclosed in single quotes.
        strSQL = "EXEC CompetitionList " & _
                 pintElrotraBusinessID.ToString & ", '" & _
                 Gen.ConvertDateToSQLServerFormat(dtpDisplayFrom.Value, True, False) & "', '" & _
                 Gen.ConvertDateToSQLServerFormat(dtpDisplayTo.Value, True, False) & "' "


        ' retrieve available competitions that match our date range from the DB
        If Gen.GetDataTable(strSQL, dt) Then

            ' clear all rows from the datagrid in preparation for binding
            grdComps.DataSource = Nothing
            ' clear all columns from the datagridview in preparation for clean configuration of columns
            grdComps.Columns.Clear()
            ' turn AutoGenerateColumns off (otherwise blank columns will be added for every field in the databound
            ' datatable and are never cleared from the datagridview through repeated refreshes
            grdComps.AutoGenerateColumns = False

            ' Columns.Add returns the index of the new column, so each Add below overwrites this
            ' starting value.
            Index = 0

            ' competition ID - not visible - used internally when updating the rows
            Index = grdComps.Columns.Add("cmpID", "cmpID")
            ' Each column binds to the field with the same name, so the names must match the
            ' fields returned by CompetitionList. Other handlers also read the "cmpID" and
            ' "cmpName" cells by these names.
            grdComps.Columns(Index).DataPropertyName = grdComps.Columns(Index).Name
            grdComps.Columns(Index).Visible = False

            ' competition name - visible
            Index = grdComps.Columns.Add("cmpName", "Competition Name")
            grdComps.Columns(Index).DataPropertyName = grdComps.Columns(Index).Name
            grdComps.Columns(Index).Visible = True
            ' Width takes 40% of the grid width, with 30% and 25% for the next two columns. At the
            ' designer width of 411 this gives 164, 123 and 103 pixels.
            grdComps.Columns(Index).Width = grdComps.Width * 0.4

            ' competition date start - visible
            Index = grdComps.Columns.Add("cmpDateStart", "Date")
            grdComps.Columns(Index).DataPropertyName = grdComps.Columns(Index).Name
            grdComps.Columns(Index).Visible = True
            grdComps.Columns(Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            grdComps.Columns(Index).Width = grdComps.Width * 0.3

            ' number of competitors - visible
            Index = grdComps.Columns.Add("Competitors", "Competitors")
            grdComps.Columns(Index).DataPropertyName = grdComps.Columns(Index).Name
            grdComps.Columns(Index).Visible = True
            grdComps.Columns(Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            grdComps.Columns(Index).Width = grdComps.Width * 0.25

            ' now bind the datatable to the datagrid
            grdComps.DataSource = dt

        Else
            ' On failure the grid keeps whatever rows and columns it showed before.
            MessageBox.Show(Gen.ErrorsAll, "Error(s) Loading Competitions", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Gen.Dispose()
        Gen = Nothing

    End Sub

    Private Sub grdComps_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdComps.SelectionChanged

        Dim Gen As ElrotraGeneral
        Dim dt As DataTable
        Dim CompID As Integer = 0
        Dim strSQL As String

        ' get the ID of the competition
        If blnLoading Then Return

        Try
            ' CurrentRow is Nothing when the grid has no rows, and a DBNull ID will not convert.
            ' Both cases land in the Catch and become -1, which the check below treats as no
            ' selection.
            CompID = CInt(grdComps.CurrentRow.Cells("cmpID").Value)
        Catch ex As Exception
            CompID = -1
        End Try

        Me.Cursor = Cursors.WaitCursor

        ' update the tag value of the form with the selected competition ID
        Me.Tag = CompID

        ' initialise the competition record fields ready to accept the details of our selected competition
        InitialiseForm()

        ' Any non-positive ID leaves the fields blank and the competitor grid unbound, as
        ' InitialiseForm set them.
        If CompID > 0 Then

            ' we have a valid competition record
            Gen = New ElrotraGeneral
            ' The ID is formatted from an Integer, so only digits reach the statement.
            strSQL = "SELECT * FROM tblCompetitionMaster WHERE cmpID = " & CompID.ToString & ";"

            ' load the competition record
            If Gen.GetDataTable(strSQL, dt) Then

                ' Zero or several matching rows leave the fields at the defaults InitialiseForm
                ' set.
                If dt.Rows.Count = 1 Then

                    ' only process the first row in the datatable
                    With dt.Rows(0)
                        ' set the main properties
                        txtName.Text = CStr(.Item("cmpName"))
                        ' CStr throws on DBNull, so cmpName and cmpDescription must hold values
                        ' for this block to complete.
                        txtDesc.Text = CStr(.Item("cmpDescription"))
                        ' A null or unparseable start date leaves the picker at Now from
                        ' InitialiseForm instead of clearing it.
                        If Not IsDBNull(.Item("cmpDateStart")) AndAlso IsDate(.Item("cmpDateStart")) Then dtpStartDate.Value = CDate(.Item("cmpDateStart"))
                    End With
                End If

            Else
                ' The competitors are still loaded after this error, because the code below sits
                ' outside the If.
                MessageBox.Show(Gen.ErrorsAll, "Error(s) Loading Competition Record", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Gen.Dispose()
            Gen = Nothing

            ' load the competitors
            LoadCompetitors(CompID)

        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' This clears the form for a new entry. The competitor grid keeps its columns and only loses
    ''' its rows.
    ''' </summary>
    Private Sub InitialiseForm()

        ' populates default values into the form - used when adding a new comp or deselecting an existing comp

        ' clear the tag
        Me.Tag = -1

        txtName.Text = ""
        txtDesc.Text = ""
        dtpStartDate.Value = Now()
        grdCompetitors.DataSource = Nothing

    End Sub

    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click

        ' deselects any selected comp and clears competition and competitor fields ready to add new record
        grdComps.ClearSelection()
        InitialiseForm()

    End Sub

    ''' <summary>
    ''' Save only ever inserts. The selected competition's ID is not read here, so saving while an
    ''' existing competition is shown creates another record.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim Gen As ElrotraGeneral
        Dim strSQL As String

        Me.Cursor = Cursors.WaitCursor

        If ValidateForSave() Then

            ' SAVE
            ' if we got here then we can save the competition 
            Gen = New ElrotraGeneral

            ' A new competition starts with cmpStatus 1, and the delete handler sets it to 0. The
            ' creation time comes from the server's SysDateTime, not the client clock.
            strSQL = "INSERT INTO tblCompetitionMaster  " & _
                     "(cmpBusinessID,cmpName,cmpDescription,cmpDateStart,cmpStatus,cmpCreateID,cmpCreateTS) " & _
              "VALUES (" & pintElrotraBusinessID.ToString & _
                  ",'" & Gen.DelimiterCheck(txtName.Text) & "' , '" & _
                  Gen.DelimiterCheck(txtDesc.Text) & "' , '" & _
                  Gen.ConvertDateToSQLServerFormat(dtpStartDate.Value, True, False) & "' , 1 , " & _
                  pusrCurrent.UserID & " , SysdateTime() ) ; "

            ' After a successful insert the list is reloaded with the current filter. The new
            ' competition appears only if its start date falls inside that range.
            If Gen.ExecCommand(strSQL) Then

                ' record saved - 
                InitialiseForm()
                LoadComps()

            Else
                MessageBox.Show(Gen.ErrorsAll, "Error(s) Updating Database", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Gen.Dispose()
            Gen = Nothing

        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Function ValidateForSave() As Boolean

        ' validate the competition record to ensure that all required fields have been completed
        ' if everything required is complete then return true, else false

        ValidateForSave = True

        ' A name of only spaces counts as empty. The description may be left blank.
        If txtName.Text.Trim.Length = 0 Then
            ' no name entered
            MessageBox.Show("You must define the name of this competition", "Cannot Save", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ValidateForSave = False
        End If

    End Function

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim CompID As Integer = 0
        Dim Gen As ElrotraGeneral
        Dim strSQL As String

        ' get the ID of the competition
        If blnLoading Then Return

        Try
            CompID = CInt(grdComps.CurrentRow.Cells("cmpID").Value)
        Catch ex As Exception
            CompID = -1
        End Try

        Me.Cursor = Cursors.WaitCursor

        ' update the tag value of the form with the selected competition ID
        Me.Tag = CompID

        If CompID > 0 Then

            ' Button2 makes No the default, so pressing Enter does not delete.
            If MessageBox.Show("Are you sure you wish to Delete:" & _
                               Environment.NewLine & Environment.NewLine & _
                               grdComps.CurrentRow.Cells("cmpName").Value, _
                               "Confirm Delete", _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Warning, _
                               MessageBoxDefaultButton.Button2) = vbYes Then

                Gen = New ElrotraGeneral
                ' The delete is soft. The row stays in the table with status 0 and the time and
                ' user who retired it.
                strSQL = "UPDATE tblCompetitionMaster SET " & _
                         "cmpStatus = 0, cmpInactiveTS = SysDateTime() , " & _
                         "cmpInactiveID = " & pusrCurrent.UserID.ToString & " WHERE cmpID = " & CompID.ToString & ";"

                If Gen.ExecCommand(strSQL) Then

                    InitialiseForm()
                    LoadComps()

                Else
                    MessageBox.Show(Gen.ErrorsAll, _
                                    "Error(s) Updating Database", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)
                End If

                Gen.Dispose()
                Gen = Nothing

            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnEnroll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnroll.Click

        Dim CompID As Integer = 0
        Dim dlgSelect As frmContactSelect
        Dim dlgResult As DialogResult
        Dim Gen As ElrotraGeneral
        Dim strSQL As String

        Try
            CompID = CInt(grdComps.CurrentRow.Cells("cmpID").Value)
        Catch ex As Exception
            CompID = -1
        End Try


        ' With no competition selected, the user only hears a beep and no dialog opens.
        If CompID > 0 Then
            dlgSelect = New frmContactSelect

            ' position the select dialog near to the main dialog
            dlgSelect.Top = Me.Top
            dlgSelect.Left = Me.Left

            dlgResult = dlgSelect.ShowDialog

            If dlgResult = Windows.Forms.DialogResult.OK Then
                ' user has selected a competitor to enrol into the competition
                Gen = New ElrotraGeneral
                ' A new entry starts with result ID 0, status 1 and no division. Nothing here
                ' stops the same contact from being enrolled twice.
                strSQL = "INSERT INTO tblCompetitors (cptCompetitionID , cptContactID, cptResultID , " & _
                         "cptStatus, cptCreateID, cptCreateTS) " & _
                         "VALUES (" & CompID.ToString & "," & dlgSelect.ContactID.ToString & _
                         ", 0 , 1 , " & pusrCurrent.UserID.ToString & ", SysdateTime() );"
                If Gen.ExecCommand(strSQL) Then

                    LoadCompetitors(CompID)

                Else
                    MessageBox.Show(Gen.ErrorsAll, _
                                    "Error(s) Updating Database", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)
                End If
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here
            ' after ContactID has been read.
            dlgSelect.Dispose()

        Else
            Beep()
        End If

    End Sub

    Private Sub LoadCompetitors(ByVal CompID As Integer)

        ' loads the competitors for the passed competition ID into the datagrid, adds columns for division,
        ' result and competitor details and makes appropriate columns read only.

        Dim Gen As New ElrotraGeneral
        Dim dt As DataTable
        Dim strSQL As String = "EXEC CompetitorsByCompetition " & CompID.ToString & "; "
        Dim dgvButton As DataGridViewButtonColumn
        Dim dgvCombo As DataGridViewComboBoxColumn
        Dim Index As Integer                                ' used as an index on our auto generated colums
        Dim Counter As Integer                              ' counter used in populating our division and results arrays
        Dim strDiv As String                                ' used to store each division name in turn
        Dim strRes As String                                ' used to store each result name in turn

        If Gen.GetDataTable(strSQL, dt) Then

            ' clear any existing contents and disable auto generate columns - we configure them ourselves
            grdCompetitors.DataSource = Nothing
            grdCompetitors.Columns.Clear()
            grdCompetitors.AutoGenerateColumns = False

            ' add column for competitor ID - not visible
            Index = 0
            ' Column order is cptID, ContactName, Division, Result, then the Delete button. The
            ' cell handlers test the fixed indexes 2, 3 and 4, so inserting or moving a column
            ' breaks them.
            Index = grdCompetitors.Columns.Add("cptID", "cptID")
            With grdCompetitors
                .Columns(Index).DataPropertyName = .Columns(Index).Name
                .Columns(Index).Visible = False
            End With

            ' add column for competitor name - we format the name in 1st, 2nd or shared forename order to suit the club preference
            ' (not currently implemented - presumes 1st forename first

            ' competitor name
            Index = grdCompetitors.Columns.Add("ContactName", "Competitor Name")
            With grdCompetitors
                .Columns(Index).DataPropertyName = .Columns(Index).Name
                .Columns(Index).Visible = True
                .Columns(Index).Width = .Width * 0.4
                ' make this column read only
                .Columns(Index).ReadOnly = True
            End With

            ' Add a dropdown list for the division column - based on our lookup table
            Counter = 0

            ' create our combobox
            dgvCombo = New DataGridViewComboBoxColumn
            dgvCombo.HeaderText = "Division"
            ' The bound "Division" value must match one of the combo Items. A value missing from
            ' the lookup list makes the grid raise DataError.
            dgvCombo.Name = "Division"
            dgvCombo.DataPropertyName = "Division"
            dgvCombo.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox

            ' now load in our divisions from our lookup table
            For Each strDiv In Gen.GeneralLookupItemGet(pintElrotraBusinessID, "CompetitionDivision", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)
                ' add to the display list in the combo
                dgvCombo.Items.Add(strDiv)
                ' resize our array of divisions in preparation for the next item
                ReDim Preserve mstrDivisions(Counter)
                ' work around any unicode issues by storing the division description in an array sharing the same index as the combobox items
                mstrDivisions(Counter) = strDiv
                ' increment the counter
                Counter += 1
            Next strDiv

            ' now add the combobox to the datatable
            grdCompetitors.Columns.Add(dgvCombo)
            grdCompetitors.Columns("Division").Width = grdCompetitors.Width * 0.2


            ' Add a dropdown list for the result column - based on our lookup table
            Counter = 0

            ' create our combobox
            dgvCombo = New DataGridViewComboBoxColumn
            dgvCombo.HeaderText = "Result"
            dgvCombo.Name = "Result"
            dgvCombo.DataPropertyName = "Result"
            dgvCombo.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox

            ' now load in our results from our lookup table
            For Each strRes In Gen.GeneralLookupItemGet(pintElrotraBusinessID, "CompetitionResult", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)
                ' add to the display list in the combo
                dgvCombo.Items.Add(strRes)
                ' resize our array of results in preparation for the next item
                ReDim Preserve mstrResults(Counter)
                ' work around any unicode issues by storing the result description in an array sharing the same index as the combobox items
                mstrResults(Counter) = strRes
                ' increment the counter
                Counter += 1
            Next strRes

            ' now add the combobox to the datatable
            grdCompetitors.Columns.Add(dgvCombo)
            grdCompetitors.Columns("Result").Width = grdCompetitors.Width * 0.2

            ' add the delete button column
            dgvButton = New DataGridViewButtonColumn
            ' This button column is index 4, the one grdCompetitors_CellClick treats as Delete.
            grdCompetitors.Columns.Add(dgvButton)
            dgvButton.HeaderText = ""
            dgvButton.Text = "Delete"
            dgvButton.Name = "btn"
            dgvButton.UseColumnTextForButtonValue = True

            ' now bind the datasource
            grdCompetitors.DataSource = dt

        Else
            MessageBox.Show(Gen.ErrorsAll, "Error(s) Loading Competitors", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Gen.Dispose()
        Gen = Nothing

    End Sub

    ''' <summary>
    ''' For a combo cell this fires only after the edit is committed, usually when the cell loses
    ''' focus, not on each pick from the list.
    ''' </summary>
    Private Sub grdCompetitors_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdCompetitors.CellValueChanged

        Dim Gen As ElrotraGeneral
        Dim blnUpdate As Boolean = False
        Dim ReferenceID As Integer = 0
        Dim strField As String = ""
        Dim strSQL As String

        lblStatus.Text = ""

        ' we try to catch changes in the division and result columns here.

        Gen = New ElrotraGeneral

        ' find out which cell we are updating
        Select Case grdCompetitors.CurrentCell.ColumnIndex
            ' The displayed text is mapped back to its lookup ID, and that ID is what gets stored.
            Case 2  ' Division reference in the general lookup table
                strField = "cptDivisionID"
                blnUpdate = True
                ReferenceID = Gen.GeneralLookupIndexGet(pintElrotraBusinessID, "CompetitionDivision", CStr(grdCompetitors.CurrentCell.Value))
            Case 3  ' Result reference in the general lookup table
                strField = "cptResultID"
                blnUpdate = True
                ReferenceID = Gen.GeneralLookupIndexGet(pintElrotraBusinessID, "CompetitionResult", CStr(grdCompetitors.CurrentCell.Value))
        End Select

        If blnUpdate = True Then
            ' event fired on an update field 
            Dim CompetitorID As Integer = 0
            Dim strName As String = ""

            ' get the ID of the competitor
            Try
                CompetitorID = CInt(grdCompetitors.CurrentRow.Cells("cptID").Value)
                strName = CStr(grdCompetitors.CurrentRow.Cells("ContactName").Value)
            Catch ex As Exception
                CompetitorID = -1
            End Try

            If CompetitorID > 0 Then
                ' we have a valid competitor ID, so we try and update
                strSQL = "UPDATE tblCompetitors SET " & strField & " = " & _
                         ReferenceID.ToString & "WHERE cptID = " & CompetitorID.ToString & ";"

                If Gen.ExecCommand(strSQL) Then
                    ' competition record updated
                    lblStatus.Text = "Competition record updated for " & strName
                Else
                    MessageBox.Show(Gen.ErrorsAll, "Error(s) Updating Record", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

        End If
        Gen.Dispose()
        Gen = Nothing

    End Sub

    Private Sub grdCompetitors_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdCompetitors.CellEnter

        ' auto activates the combobox in this cell
        If e.ColumnIndex = 2 Or e.ColumnIndex = 3 Then
            Dim dgvSender As DataGridView = CType(sender, DataGridView)
            ' Only a combo edit type gets the key press. F4 opens the drop-down, so a single click
            ' both enters the cell and shows the list.
            If dgvSender.Item(e.ColumnIndex, e.RowIndex).EditType.ToString = _
                "System.Windows.Forms.DataGridViewComboBoxEditingControl" Then
                SendKeys.Send("{F4}")
            End If
        End If

    End Sub

    Private Sub grdCompetitors_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdCompetitors.CellClick

        ' here we monitor for clicks on a competitor record, but we only process those in the delete button column (index 4)

        If e.ColumnIndex = 4 AndAlso e.RowIndex >= 0 Then

            Dim CompetitorID As Integer = 0
            Dim strName As String = ""
            Dim Gen As ElrotraGeneral
            Dim strSQL As String

            ' get the ID of the competitor
            Try
                CompetitorID = CInt(grdCompetitors.CurrentRow.Cells("cptID").Value)
                strName = CStr(grdCompetitors.CurrentRow.Cells("ContactName").Value)
            Catch ex As Exception
                CompetitorID = -1
            End Try

            If CompetitorID > 0 Then

                If MessageBox.Show("Are you sure you wish to remove this competition record?", _
                                   "Confirm Delete", _
                                   MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Warning, _
                                   MessageBoxDefaultButton.Button2) = vbYes Then

                    Gen = New ElrotraGeneral
                    ' Like the competition delete, this only marks the entry inactive with the
                    ' time and user.
                    strSQL = "UPDATE tblCompetitors SET " & _
                            "cptStatus = 0 , " & _
                            "cptInactiveTS = SysDateTime(),  " & _
                            "cptInactiveID = " & pusrCurrent.UserID.ToString & " " & _
                            "WHERE cptID = " & CompetitorID.ToString & ";"

                    If Gen.ExecCommand(strSQL) Then
                        ' competition record deleted - update status and remove row from grid
                        lblStatus.Text = "Competition record removed for " & strName
                        ' The row is removed from the grid only after the update succeeds, so the
                        ' grid is not reloaded from the database here.
                        grdCompetitors.Rows.Remove(grdCompetitors.CurrentRow)
                    Else
                        ' couldn't delete the competition record 
                        MessageBox.Show(Gen.ErrorsAll, _
                                        "Error(s) Updating Record", _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Error)
                    End If

                    Gen.Dispose()
                    Gen = Nothing

                End If

            End If

        End If

    End Sub


End Class
