''' <summary>
''' Lets the user maintain grading styles and, for the selected style, an ordered list of grading
''' levels, each with a name and a required class count. Styles live in tblGeneralLookup under the
''' code 'GradingStyle' and levels live in tblGradeMaster, both scoped to pintElrotraBusinessID, and
''' deletes mark rows inactive instead of removing them. Choosing a style calls LoadGradings to
''' rebuild the grid, selecting a grid row copies it into the edit panel, and btnGradeSave.Tag
''' carries the edited grade ID, where 0 means insert. The shared blnLoading flag stops the
''' selection handlers from reacting while the list or grid is being refilled.
''' </summary>
Public Class frmGradingMaster
    ''' <summary>
    ''' Set while lstStyles or grdGradings is being filled, so their selection handlers return at
    ''' once instead of reloading the grid or overwriting the edit panel.
    ''' </summary>
    Private blnLoading As Boolean = False

    Public Sub New()
        InitializeComponent()

        ' Filling the style list raises SelectedIndexChanged, and the flag keeps that event from
        ' triggering LoadGradings before the form is ready.
        blnLoading = True

        With New ElrotraGeneral
            .LoadDropdown_GeneralLookup(lstStyles, pintElrotraBusinessID, "GradingStyle", SortOrder.Ascending)
        End With

        blnLoading = False
    End Sub

    Private Sub btnStyleNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStyleNew.Click
        Dim strNewStyle As String = InputBox("Input The Name Of Your New Style", "Add A New Style", "")

        ' InputBox returns an empty string on Cancel, so a cancelled or blank entry adds nothing.
        If strNewStyle.Trim.Length > 0 Then
            With New ElrotraStoredProcedures
                ' On success the list is refilled so the new style shows up, and on failure the
                ' helper's collected errors are shown.
                If .GeneralLookupInsert(pintElrotraBusinessID, "GradingStyle", strNewStyle, pusrCurrent.UserID, 0) Then
                    With New ElrotraGeneral
                        .LoadDropdown_GeneralLookup(lstStyles, pintElrotraBusinessID, "GradingStyle", SortOrder.Ascending)
                    End With
                Else
                    MessageBox.Show(.ErrorsAll, "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With
        End If
    End Sub

    Private Sub lstStyles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstStyles.DoubleClick
        'Modify The Selected Style
        Dim intStyleID As Integer = 0
        Dim strStyleName As String = ""

        ' Any failure reading the selection is swallowed, and the check below continues only when
        ' a positive ID was read.
        Try
            intStyleID = lstStyles.SelectedValue
            Dim drvStyle As DataRowView = lstStyles.Items(lstStyles.SelectedIndex)
            strStyleName = drvStyle("gluValue")
        Catch ex As Exception

        End Try

        ' An ID of 0 means nothing usable was selected, so the rename is skipped.
        If intStyleID > 0 Then
            Dim strNewStyle As String = InputBox("Input The New Name Of Your Style", "Rename Style", strStyleName)

            If strNewStyle.Trim.Length > 0 Then
                With New ElrotraGeneral
                    ' The list's selected value is matched against gluIndex, and only an active
                    ' row (gluStatus = 1) of this business can be renamed.
                    Dim strSQL As String = "UPDATE tblGeneralLookup SET gluValue = @gluValue WHERE gluCode = 'GradingStyle' AND gluBusinessID = @gluBusinessID AND gluStatus = 1 AND gluIndex = @gluIndex"
                    Dim strError As String = ""

                    ' A new ElrotraGeneral is passed because the helper disposes it. The With
                    ' instance is still needed for the reload.
                    If ExecCommandWithParameters(New ElrotraGeneral, strSQL, strError, _
                        New SqlClient.SqlParameter With {.ParameterName = "@gluValue", .Value = strNewStyle}, _
                        New SqlClient.SqlParameter With {.ParameterName = "@gluBusinessID", .Value = pintElrotraBusinessID}, _
                        New SqlClient.SqlParameter With {.ParameterName = "@gluIndex", .Value = intStyleID}) Then
                        ' The list is reloaded after both success and failure so it matches what
                        ' the database now holds.
                        .LoadDropdown_GeneralLookup(lstStyles, pintElrotraBusinessID, "GradingStyle", SortOrder.Ascending)
                    Else
                        MessageBox.Show(strError, "Error(s) Renaming Style", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        .LoadDropdown_GeneralLookup(lstStyles, pintElrotraBusinessID, "GradingStyle", SortOrder.Ascending)
                    End If

                    ' Releases the With instance, which the helper never saw because it was given
                    ' its own instance to dispose.
                    .Dispose()
                End With

            End If

        End If

    End Sub

    Private Sub btnStyleDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStyleDelete.Click
        'Delete the selected style
        Dim intStyleID As Integer = 0
        Dim strStyleName As String = ""

        Try
            intStyleID = lstStyles.SelectedValue
            Dim drvStyle As DataRowView = lstStyles.Items(lstStyles.SelectedIndex)
            strStyleName = drvStyle("gluValue")
        Catch ex As Exception

        End Try

        ' Deletion needs a positive ID and an explicit Yes, and the default button is No so
        ' pressing Enter does not delete.
        If intStyleID > 0 Then
            If MessageBox.Show("Are you sure you wish to delete " & strStyleName & "?", "Confirm Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) _
            = Windows.Forms.DialogResult.Yes Then
                With New ElrotraGeneral
                    ' Marks the style inactive with a timestamp instead of removing the row, and
                    ' the gluStatus = 1 filter makes a second delete of the same style change
                    ' nothing.
                    Dim strSQL As String = "UPDATE tblGeneralLookup SET gluStatus = 0, gluInactiveTS = sysDateTime() WHERE gluCode = 'GradingStyle' AND gluBusinessID = " & pintElrotraBusinessID.ToString & " AND gluStatus = 1 AND gluIndex = " & intStyleID.ToString

                    If .ExecCommand(strSQL) Then
                        .LoadDropdown_GeneralLookup(lstStyles, pintElrotraBusinessID, "GradingStyle", SortOrder.Ascending)
                    Else
                        MessageBox.Show(.ErrorsAll, "Error(s) Deleting Style", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                    .Dispose()
                End With
            Else
                'Do Nothing

            End If

        End If

    End Sub

    ''' <summary>
    ''' Choosing another style reloads that style's grading levels into the grid.
    ''' </summary>
    Private Sub lstStyles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstStyles.SelectedIndexChanged

        'Ignore While Loading
        If blnLoading Then Exit Sub

        Cursor = Cursors.WaitCursor

        LoadGradings()

        Cursor = Cursors.Default
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts the edit panel into insert mode, because btnGradeSave_Click treats a Tag of 0 as a new
    ''' grade.
    ''' </summary>
    Private Sub btnGradeNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGradeNew.Click
        btnGradeSave.Tag = "0"
        txtGradeDesc.Text = ""
        txtGradeClasses.Text = ""
        txtGradeDesc.Focus()
    End Sub

    Private Sub btnGradeDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGradeDel.Click
        Dim intGradingID As Integer = 0
        Dim intStyleID As Integer = 0

        Try
            ' If no row is current the read throws and the handler exits before asking anything.
            intGradingID = grdGradings.CurrentRow.Cells("grdID").Value
            intStyleID = lstStyles.SelectedValue
        Catch ex As Exception
            intGradingID = -1
            Exit Sub
        End Try

        If MessageBox.Show("Are you sure you wish to delete the selected grading level?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) _
            = Windows.Forms.DialogResult.Yes Then

            Cursor = Cursors.WaitCursor

            With New ElrotraGeneral
                ' Marks the grade inactive rather than deleting it, limited to the selected style,
                ' this business and active rows.
                Dim strSQL As String = "UPDATE tblGradeMaster SET grdStatus = 0, grdInactiveTS = SysDateTime() WHERE grdBusinessID = " & pintElrotraBusinessID.ToString & " AND grdStyleID = " & intStyleID.ToString & " AND grdID = " & intGradingID.ToString & " AND grdStatus = 1; "

                If .ExecCommand(strSQL) Then
                    ' After the grid is reloaded the panel is cleared so it no longer shows the
                    ' grade that was just removed.
                    LoadGradings()
                    'Reset The Panel
                    btnGradeNew_Click(sender, e)
                Else
                    MessageBox.Show(.ErrorsAll, "Error(s) Doing Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                .Dispose()
            End With

            Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the selected style and always ends with the panel in insert mode, with
    ''' blnLoading set the whole time so the rebinding does not load rows into the panel.
    ''' </summary>
    Private Sub LoadGradings()
        blnLoading = True
        Dim intStyleID As Integer = 0
        Try
            intStyleID = lstStyles.SelectedValue
        Catch ex As Exception
            ' With no readable selection the ID becomes -1 and the grid is left as it is.
            intStyleID = -1
        End Try

        If intStyleID > 0 Then
            With New ElrotraGeneral
                Dim dtGradings As DataTable = Nothing
                ' The stored procedure takes the business ID and the style ID, in that order, as
                ' plain values in the command text.
                If .GetDataTable("EXEC GradingMasterListByStyle " & pintElrotraBusinessID.ToString & " , " & intStyleID.ToString, dtGradings) Then
                    ' Unbinding and clearing the columns first lets the named columns be added
                    ' again on every reload without duplicates.
                    grdGradings.DataSource = Nothing
                    grdGradings.Columns.Clear()
                    grdGradings.AutoGenerateColumns = False

                    Dim intG As Integer = 0
                    ' grdID and grdSort are hidden but still needed, because the selection,
                    ' delete, save and sort handlers read them by name from the grid cells.
                    intG = grdGradings.Columns.Add("grdID", "grdID")
                    grdGradings.Columns(intG).DataPropertyName = "grdID"
                    grdGradings.Columns(intG).Visible = False

                    intG = grdGradings.Columns.Add("grdName", "Belt / Level Description")
                    grdGradings.Columns(intG).DataPropertyName = "grdName"

                    intG = grdGradings.Columns.Add("grdEnrollmentsReq", "Classes Req.")
                    grdGradings.Columns(intG).DataPropertyName = "grdEnrollmentsReq"
                    grdGradings.Columns(intG).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    intG = grdGradings.Columns.Add("grdSort", "grdSort")
                    grdGradings.Columns(intG).DataPropertyName = "grdSort"
                    grdGradings.Columns(intG).Visible = False

                    grdGradings.DataSource = dtGradings
                Else
                    MessageBox.Show(.ErrorsAll, "Error(s) Getting Style Grading List", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If
                .Dispose()
            End With
        End If

        ' Passing Nothing is enough because btnGradeNew_Click only uses its arguments in its
        ' signature.
        btnGradeNew_Click(Nothing, Nothing)
        blnLoading = False
    End Sub

    Private Sub grdGradings_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGradings.SelectionChanged
        If blnLoading Then Exit Sub

        'Load the current row for editing
        Dim intGradeID As Integer = 0

        Try
            ' If no row is current the read throws and the ID becomes -1, so the panel keeps its
            ' contents.
            intGradeID = grdGradings.CurrentRow.Cells("grdID").Value
        Catch ex As Exception
            intGradeID = -1
        End Try

        If intGradeID > 0 Then
            ' Storing the grade ID in the Tag switches the next save from insert to update for
            ' this grade.
            btnGradeSave.Tag = intGradeID
            txtGradeDesc.Text = grdGradings.CurrentRow.Cells("grdName").Value
            ' A NULL class count is shown as an empty box instead of being turned into text.
            If IsDBNull(grdGradings.CurrentRow.Cells("grdEnrollmentsReq").Value) Then
                txtGradeClasses.Text = ""
            Else
                txtGradeClasses.Text = grdGradings.CurrentRow.Cells("grdEnrollmentsReq").Value
            End If
        End If
    End Sub

    Private Sub btnGradeSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGradeSave.Click
        'Insert or Update the Grading Level
        Dim intGradeID As Integer = 0
        Dim intStyleID As Integer = 0
        Try
            intStyleID = lstStyles.SelectedValue
            ' The Tag holds either the text "0" from btnGradeNew_Click or an integer ID, and if
            ' the conversion fails the ID becomes -1, which also leads to an insert.
            intGradeID = btnGradeSave.Tag
        Catch ex As Exception
            intGradeID = -1
        End Try

        Dim strSQL As String = ""
        ' A new grade is placed after the current ones. It gets one more than the highest grdSort shown.
        Dim intNextSort As Integer = 1
        For Each dgvRow As DataGridViewRow In grdGradings.Rows
            ' NULL sort cells are skipped so they do not stop the scan.
            If Not IsDBNull(dgvRow.Cells("grdSort").Value) AndAlso CInt(dgvRow.Cells("grdSort").Value) >= intNextSort Then intNextSort = CInt(dgvRow.Cells("grdSort").Value) + 1
        Next

        With New ElrotraGeneral
            Dim dblReqClasses As Double = 0
            ' A blank or non-numeric class count is saved as 0, so "abc" becomes 0 and "12.5"
            ' becomes 12.5.
            If txtGradeClasses.Text.Trim.Length = 0 Then
                dblReqClasses = 0
            ElseIf Not IsNumeric(txtGradeClasses.Text) Then
                dblReqClasses = 0
            Else
                dblReqClasses = CDbl(txtGradeClasses.Text)
            End If

            Dim strError As String = ""
            Dim blnSaved As Boolean = False

            ' An ID of 0 or less means insert, and the new row is made active and stamped with the
            ' current user and server time.
            If intGradeID <= 0 Then
                strSQL = "INSERT INTO tblGradeMaster " & _
                   "   (grdStyleID ,grdBusinessID ,grdName ,grdSort ,grdStatus ,grdCreateID ,grdCreateTS ,grdEnrollmentsReq ) " & _
                   "VALUES ( @grdStyleID , @grdBusinessID , @grdName , @grdSort , 1 , @grdCreateID , SysDateTime() , @grdEnrollmentsReq ); "
                blnSaved = ExecCommandWithParameters(New ElrotraGeneral, strSQL, strError, _
                    New SqlClient.SqlParameter With {.ParameterName = "@grdStyleID", .Value = intStyleID}, _
                    New SqlClient.SqlParameter With {.ParameterName = "@grdBusinessID", .Value = pintElrotraBusinessID}, _
                    New SqlClient.SqlParameter With {.ParameterName = "@grdName", .Value = txtGradeDesc.Text}, _
                    New SqlClient.SqlParameter With {.ParameterName = "@grdSort", .Value = intNextSort}, _
                    New SqlClient.SqlParameter With {.ParameterName = "@grdCreateID", .Value = pusrCurrent.UserID}, _
                    New SqlClient.SqlParameter With {.ParameterName = "@grdEnrollmentsReq", .Value = dblReqClasses})
            Else
                ' An update changes only the name and the class count, so the grade keeps its
                ' position, and it matches only an active grade of this business and style.
                strSQL = "UPDATE tblGradeMaster SET grdName = @grdName , grdEnrollmentsReq = @grdEnrollmentsReq WHERE grdBusinessID = @grdBusinessID AND grdStyleID = @grdStyleID AND grdID = @grdID AND grdStatus = 1; "
                blnSaved = ExecCommandWithParameters(New ElrotraGeneral, strSQL, strError, _
                    New SqlClient.SqlParameter With {.ParameterName = "@grdName", .Value = txtGradeDesc.Text}, _
                    New SqlClient.SqlParameter With {.ParameterName = "@grdEnrollmentsReq", .Value = dblReqClasses}, _
                    New SqlClient.SqlParameter With {.ParameterName = "@grdBusinessID", .Value = pintElrotraBusinessID}, _
                    New SqlClient.SqlParameter With {.ParameterName = "@grdStyleID", .Value = intStyleID}, _
                    New SqlClient.SqlParameter With {.ParameterName = "@grdID", .Value = intGradeID})
            End If

            ' Only a successful save reloads the grid, and on failure the panel keeps the user's
            ' input so they can try again.
            If blnSaved Then
                LoadGradings()
                'Reset The Panel
                btnGradeNew_Click(sender, e)
            Else
                MessageBox.Show(strError, "Error(s) Doing Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Runs one parameterised non-query on a connection taken from bgGeneral and returns True only
    ''' when it ran without an exception. Any error text is placed in strError, and bgGeneral is
    ''' disposed on every path, so the caller must pass an instance it will not use again.
    ''' </summary>
    Private Function ExecCommandWithParameters(ByVal bgGeneral As ElrotraGeneral, ByVal strSQL As String, ByRef strError As String, ByVal ParamArray prmValues() As SqlClient.SqlParameter) As Boolean
        Try
            Dim sqlCon As SqlClient.SqlConnection = bgGeneral.ConnectToDatabase
            ' A missing or unopened connection is reported through the helper's collected errors,
            ' and no command is run.
            If sqlCon Is Nothing OrElse sqlCon.State <> ConnectionState.Open Then
                strError = bgGeneral.ErrorsAll
                Return False
            End If
            Try
                Using sc As New SqlClient.SqlCommand
                    sc.CommandType = CommandType.Text
                    sc.Connection = sqlCon
                    sc.CommandText = strSQL
                    ' Each call receives newly built SqlParameter objects, which matters because a
                    ' parameter can belong to only one command's collection.
                    sc.Parameters.AddRange(prmValues)
                    sc.ExecuteNonQuery()
                End Using
                Return True
            Catch ex As Exception
                ' The exception message becomes the error text that the callers show in their
                ' message boxes.
                strError = ex.Message
                Return False
            Finally
                ' The connection is closed whether the command succeeded or failed.
                sqlCon.Close()
            End Try
        Finally
            bgGeneral.Dispose()
        End Try
    End Function

    Private Sub btnSortUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSortUp.Click
        Cursor = Cursors.WaitCursor
        'Find the selected row (verify it exists and is selected)
        Dim intIndex As Integer = -1
        Dim intSortOrder As Integer = -1
        Try
            ' With no selected row the indexer throws, which leaves intIndex at -1.
            intIndex = grdGradings.SelectedRows.Item(0).Index
            intSortOrder = grdGradings.SelectedRows.Item(0).Cells("grdSort").Value
        Catch ex As Exception

        End Try

        ' Index 0 is already the top row, and -1 means nothing is selected, so both cases only
        ' beep.
        If intIndex <= 0 Then
            'Do Nothing
            Beep()
        Else
            'Shift the selected row up (row <- this_row)
            'Make the sortorder of the row above equal to the shifted row
            'Make the sort order of the selected row = shifted row - 1
            grdGradings.Rows(intIndex).Cells("grdSort").Value = intSortOrder - 1
            ' Swaps positions with the row above. For example, if row 2 has grdSort 5, it gets 4
            ' and row 1 gets 5.
            grdGradings.Rows(intIndex - 1).Cells("grdSort").Value = intSortOrder
            ' The new sort values exist only in the grid cells until they are written, and the
            ' reload then reselects the row one position up.
            SaveGradingsortOrder()
            LoadGradings()
            grdGradings.Rows(intIndex - 1).Selected = True
        End If
        Cursor = Cursors.Default
    End Sub

    Private Sub btnSortDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSortDown.Click
        Cursor = Cursors.WaitCursor
        'Find the selected row (verify it exists and is selected)
        Dim intIndex As Integer = -1
        Dim intSortOrder As Integer = -1
        Try
            intIndex = grdGradings.SelectedRows.Item(0).Index
            intSortOrder = grdGradings.SelectedRows.Item(0).Cells("grdSort").Value
        Catch ex As Exception

        End Try

        ' -1 means nothing is selected, and the last grid index cannot move down, so both cases
        ' only beep.
        If intIndex < 0 Then
            'Do Nothing
            Beep()
        ElseIf intIndex >= grdGradings.Rows.Count - 1 Then
            'Do Nothing
            Beep()
        Else
            'Shift the selected row down (this_row -> row)
            'Make the sortorder of the row below equal to the shifted row
            'Make the sort order of the selected row = shifted row + 1
            grdGradings.Rows(intIndex).Cells("grdSort").Value = intSortOrder + 1
            ' Swaps positions with the row below. For example, if row 1 has grdSort 3, it gets 4
            ' and row 2 gets 3.
            grdGradings.Rows(intIndex + 1).Cells("grdSort").Value = intSortOrder
            SaveGradingsortOrder()
            LoadGradings()
            grdGradings.Rows(intIndex + 1).Selected = True
        End If

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes the grdSort value of every grid row back to tblGradeMaster, one UPDATE per row on a
    ''' single connection, with each row matched by its grdID within this business.
    ''' </summary>
    Private Sub SaveGradingsortOrder()
        With New ElrotraGeneral
            Dim sqlCon As SqlClient.SqlConnection = .ConnectToDatabase
            ' If the connection did not open, nothing is written and no message is shown.
            If sqlCon.State = ConnectionState.Open Then
                For intRow = 0 To grdGradings.Rows.Count - 1
                    'Get The Grade ID & UPDATE it!
                    Dim intGradeId As Integer = 0
                    Dim intStyleId As Integer = 0
                    Try
                        intStyleId = lstStyles.SelectedValue
                        intGradeId = btnGradeSave.Tag
                    Catch ex As Exception
                        intGradeId = -1
                    End Try

                    ' The WHERE clause leaves out the style because grdID alone picks the grade,
                    ' and grdStatus = 1 skips inactive grades.
                    Dim strSQL As String = "UPDATE tblGradeMaster SET grdSort = @grdSort WHERE grdBusinessID = @grdBusinessID AND grdID = @grdID AND grdStatus = 1; "

                    Dim sc As New SqlClient.SqlCommand
                    sc.CommandType = CommandType.Text
                    sc.Connection = sqlCon
                    sc.CommandText = strSQL
                    ' The values come straight from the grid cells, so they include any sort
                    ' values just changed by the move handlers.
                    sc.Parameters.AddWithValue("@grdSort", grdGradings.Rows(intRow).Cells("grdSort").Value)
                    sc.Parameters.AddWithValue("@grdBusinessID", pintElrotraBusinessID)
                    sc.Parameters.AddWithValue("@grdID", grdGradings.Rows(intRow).Cells("grdID").Value)
                    Try
                        sc.ExecuteNonQuery()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Error(s) Saving New Sort Order", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' After the first failing row the loop stops, and later rows keep their
                        ' old sort values in the database.
                        Exit For
                    End Try

                Next

                ' The connection is closed only on the path where it was opened.
                sqlCon.Close()
            End If

            .Dispose()
        End With

    End Sub
End Class
