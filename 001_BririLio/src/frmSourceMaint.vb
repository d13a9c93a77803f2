''' <summary>
''' Maintains a three-level tree of source records held in tblSource, shown in three grids where
''' each row points at its parent through srcParentID and level 1 rows use parent 0. LoadSource
''' fills any grid for a given parent, and selecting a row in grid 1 or grid 2 reloads the grid
''' below it, so selection drives the data downward. The New, Toggle, Delete and double-click rename
''' handlers read the chosen row's srcID, call one of four SQL helpers, then reload or patch the
''' affected grid. The mblnFormLoading flag, set only while the constructor runs, stops the
''' selection handlers from cascading during the first load.
''' </summary>
Public Class frmSourceMaint

    ''' <summary>
    ''' True only while the constructor runs InitialiseForm; the SelectionChanged handlers and
    ''' LoadSource check it so that binding grid 1 does not trigger loads of the lower grids before
    ''' the form is ready.
    ''' </summary>
    Dim mblnFormLoading As Boolean = False


    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mblnFormLoading = True
        ' Wrapped by the flag so the SelectionChanged events raised while grid 1 is bound are
        ' ignored; grids 2 and 3 stay empty until the user picks a row.
        InitialiseForm()
        mblnFormLoading = False

    End Sub

    Private Sub InitialiseForm()

        ' Parent 0 selects the level 1 rows, which have no parent.
        LoadSource(grdSource1, 0)

    End Sub

    ''' <summary>
    ''' Rebuilds DG's columns and binds it to the live rows of the current business whose
    ''' srcParentID equals ParentID, sorted by description.
    ''' </summary>
    Private Sub LoadSource(ByRef DG As DataGridView, ByVal ParentID As Integer)
        ' Load the Source Column with all the values currently defined in the tblSource
        ' Disabled first: under Mono this repaints at once, which fails while the columns are cleared.
        DG.Enabled = False
        ' Unbinding before clearing keeps the grid from referring to columns being removed; the
        ' columns are rebuilt by hand on every call, so repeated calls never stack duplicates.
        DG.DataSource = Nothing
        DG.Columns.Clear()
        ' With auto-generation off, only the three columns added below appear even though the
        ' query selects every column.
        DG.AutoGenerateColumns = False

        ' While constructing, only the level 1 load with ParentID 0 goes on; a child load returns
        ' here with the grid emptied and still disabled.
        If mblnFormLoading And ParentID > 0 Then Exit Sub

        Dim objSource As New ElrotraGeneral
        Dim conSource As SqlClient.SqlConnection = objSource.ConnectToDatabase

        ' srcStatus = 1 hides rows that DeleteSource has set to 0; srcActive is not filtered, so
        ' inactive rows still show, with their setting in the Active column.
        Dim SQL As String = "SELECT * FROM tblSource WHERE srcParentID = " & ParentID.ToString & " AND srcBusinessID = " & pintElrotraBusinessID.ToString & " AND srcStatus = 1 ORDER BY srcDescription; "

        Dim col As Integer = 0

        ' srcID is kept as a hidden column because every handler reads the current row's srcID
        ' cell to know which record to act on or which parent to load.
        col = DG.Columns.Add("srcID", "srcID")
        ' A DataPropertyName equal to the column name binds the column to the table column of the
        ' same name.
        DG.Columns(col).DataPropertyName = DG.Columns(col).Name
        DG.Columns(col).Visible = False

        col = DG.Columns.Add("srcDescription", "Source Description")
        DG.Columns(col).DataPropertyName = DG.Columns(col).Name
        ' Widths are fractions of the grid's width at load time, converted to whole pixels: a 400
        ' pixel grid gives 260 for the description and 80 for Active.
        DG.Columns(col).Width = DG.Width * 0.65

        col = DG.Columns.Add("srcActive", "Active")    ' this column stores the SETTING
        DG.Columns(col).DataPropertyName = DG.Columns(col).Name
        DG.Columns(col).Width = DG.Width * 0.2
        DG.Columns(col).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Binding and clearing the selection can raise SelectionChanged; outside construction that
        ' reloads the grid below for whatever row is then current.
        DG.DataSource = objSource.GetData(SQL).Tables(0)

        DG.ClearSelection()
        DG.Enabled = True

        ' The helper object is created per call and disposed once the table is bound.
        objSource.Dispose()
        objSource = Nothing

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Renames the selected level 1 record in place.
    ''' </summary>
    Private Sub grdSource1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdSource1.CellDoubleClick
        Me.Cursor = Cursors.WaitCursor

        Dim ID As Integer = 0
        Dim Desc As String = ""

        ' CurrentRow is Nothing when the grid is empty and a DBNull value cannot be converted, so
        ' any failure here becomes -1 and the handler does nothing.
        Try
            ID = grdSource1.CurrentRow.Cells("srcID").Value
            Desc = grdSource1.CurrentRow.Cells("srcDescription").Value
        Catch ex As Exception
            ID = -1
        End Try

        If ID >= 0 Then

            ' InputBox returns an empty string when cancelled, so Cancel and a blank or
            ' whitespace-only entry both just beep below; a non-blank entry is saved untrimmed.
            Dim NewDesc As String = InputBox("Ente the new description for this Source Type", "Rename", Desc)

            If NewDesc.Trim.Length = 0 Then
                Beep()
            Else
                ' Update the SQL
                Dim Errors As String = ""

                If UpdateSourceDesc(ID, NewDesc, Errors) Then
                    ' Only the cell is updated, not reloaded, so the ORDER BY srcDescription sort
                    ' is not reapplied until the grid is next loaded.
                    grdSource1.CurrentRow.Cells("srcDescription").Value = NewDesc
                Else
                    MessageBox.Show(Errors, "Unable To Save New Source Description", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same rename flow as grid 1, acting on the current level 2 row.
    ''' </summary>
    Private Sub grdSource2_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdSource2.CellDoubleClick
        Me.Cursor = Cursors.WaitCursor

        Dim ID As Integer = 0
        Dim Desc As String = ""

        Try
            ID = grdSource2.CurrentRow.Cells("srcID").Value
            Desc = grdSource2.CurrentRow.Cells("srcDescription").Value
        Catch ex As Exception
            ID = -1
        End Try

        If ID >= 0 Then

            Dim NewDesc As String = InputBox("Ente the new description for this Source Type", "Rename", Desc)

            If NewDesc.Trim.Length = 0 Then
                Beep()
            Else
                ' Update the SQL
                Dim Errors As String = ""

                If UpdateSourceDesc(ID, NewDesc, Errors) Then
                    grdSource2.CurrentRow.Cells("srcDescription").Value = NewDesc
                Else
                    MessageBox.Show(Errors, "Unable To Save New Source Description", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same rename flow, acting on the current level 3 row.
    ''' </summary>
    Private Sub grdSource3_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdSource3.CellDoubleClick
        Me.Cursor = Cursors.WaitCursor

        Dim ID As Integer = 0
        Dim Desc As String = ""

        Try
            ID = grdSource3.CurrentRow.Cells("srcID").Value
            Desc = grdSource3.CurrentRow.Cells("srcDescription").Value
        Catch ex As Exception
            ID = -1
        End Try

        If ID >= 0 Then

            Dim NewDesc As String = InputBox("Ente the new description for this Source Code", "Rename", Desc)

            If NewDesc.Trim.Length = 0 Then
                Beep()
            Else
                ' Update the SQL
                Dim Errors As String = ""

                If UpdateSourceDesc(ID, NewDesc, Errors) Then
                    grdSource3.CurrentRow.Cells("srcDescription").Value = NewDesc
                Else
                    MessageBox.Show(Errors, "Unable To Save New Source Description", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Cascades a level 1 selection: grid 2 is reloaded with that row's children and grid 3 is
    ''' unbound, since its rows belonged to a level 2 row that is no longer shown.
    ''' </summary>
    Private Sub grdSource1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSource1.SelectionChanged
        If mblnFormLoading Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        Dim ParentSourceID As Integer = 0

        Try
            ParentSourceID = grdSource1.CurrentRow.Cells("srcID").Value
        Catch ex As Exception
            ParentSourceID = -1
        End Try

        If ParentSourceID >= 0 Then
            LoadSource(grdSource2, ParentSourceID)
            ' Setting only DataSource to Nothing removes grid 3's rows but leaves its columns in
            ' place.
            grdSource3.DataSource = Nothing
        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' A level 2 selection fills grid 3 with that row's children; grid 3 has no selection handler
    ''' because nothing sits below it.
    ''' </summary>
    Private Sub grdSource2_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSource2.SelectionChanged
        If mblnFormLoading Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        Dim ParentSourceID As Integer = 0

        Try
            ParentSourceID = grdSource2.CurrentRow.Cells("srcID").Value
        Catch ex As Exception
            ParentSourceID = -1
        End Try

        If ParentSourceID >= 0 Then LoadSource(grdSource3, ParentSourceID)

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Adds a level 1 record under parent 0 and reloads grid 1 so it appears in sorted position.
    ''' </summary>
    Private Sub btn1New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1New.Click
        Me.Cursor = Cursors.WaitCursor

        Dim NewSource As String = InputBox("Define your new Level 1 Source Type:", "New Type", "")

        If NewSource.Trim.Length = 0 Then
            Beep()
        Else
            Dim Errors As String = ""

            If InsertNewSource(0, NewSource, Errors) Then
                LoadSource(grdSource1, 0)
            Else
                MessageBox.Show(Errors, "Unable To Save New Source Type", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btn2New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2New.Click
        Me.Cursor = Cursors.WaitCursor

        Dim ParentSourceID As Integer = 0

        ' The new level 2 record takes the current grid 1 row as its parent; with no row selected
        ' nothing is inserted.
        Try
            ParentSourceID = grdSource1.CurrentRow.Cells("srcID").Value
        Catch ex As Exception
            ParentSourceID = -1
        End Try

        If ParentSourceID >= 0 Then

            Dim NewSource As String = InputBox("Define your new Level 2 Source Description:", "New Description", "")

            If NewSource.Trim.Length = 0 Then
                Beep()
            Else

                Dim Errors As String = ""

                If InsertNewSource(ParentSourceID, NewSource, Errors) Then
                    ' Only grid 2 is reloaded; the parent selection in grid 1 is unchanged.
                    LoadSource(grdSource2, ParentSourceID)
                Else
                    MessageBox.Show(Errors, "Unable To Save New Source Description", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btn3New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3New.Click
        Me.Cursor = Cursors.WaitCursor

        Dim ParentSourceID As Integer = 0

        Try
            ' Level 3 records hang under the current grid 2 row.
            ParentSourceID = grdSource2.CurrentRow.Cells("srcID").Value
        Catch ex As Exception
            ParentSourceID = -1
        End Try

        If ParentSourceID >= 0 Then

            Dim NewSource As String = InputBox("Define your new Level 3 Specific Code:", "New Code", "")

            If NewSource.Trim.Length = 0 Then
                Beep()
            Else

                Dim Errors As String = ""

                If InsertNewSource(ParentSourceID, NewSource, Errors) Then
                    LoadSource(grdSource3, ParentSourceID)
                Else
                    MessageBox.Show(Errors, "Unable To Save New Source Code", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Inserts one record under ParentID for the current business and user, writing srcStatus and
    ''' srcActive as 1 so the row passes LoadSource's filter at once. Returns the result of
    ''' ExecCommand; Errors is assigned only on failure, so callers pass in an empty string.
    ''' </summary>
    Private Function InsertNewSource(ByVal ParentID As Integer, ByVal NewSource As String, ByRef Errors As String) As Boolean
        Dim blnOk As Boolean = True
        Dim objSource As New ElrotraGeneral
        ' SysDateTime() is evaluated by the database server, so the create timestamp comes from
        ' its clock rather than the client's.
        Dim SQL As String = "INSERT INTO tblSource " & _
                            "(srcParentID , srcDescription , srcStatus , srcCreateID , srcCreateTS , srcBusinessID , srcActive ) " & _
                            "VALUES (" & ParentID.ToString & ", '" & objSource.DelimiterCheck(NewSource) & "', 1 , " & pusrCurrent.UserID.ToString & ", SysDateTime() , " & pintElrotraBusinessID.ToString & ", 1 ); "

        blnOk = objSource.ExecCommand(SQL)

        If Not blnOk Then Errors = objSource.ErrorsAll

        objSource.Dispose()
        objSource = Nothing

        Return blnOk

    End Function

    ''' <summary>
    ''' Changes only srcDescription of the row with the given srcID; parent, status and active
    ''' setting are untouched.
    ''' </summary>
    Private Function UpdateSourceDesc(ByVal SourceID As Integer, ByVal NewSource As String, ByRef Errors As String) As Boolean
        Dim blnOk As Boolean = True
        Dim objSource As New ElrotraGeneral
        Dim SQL As String = "UPDATE tblSource SET srcDescription = '" & objSource.DelimiterCheck(NewSource) & "' " & _
                            "WHERE srcID = " & SourceID.ToString & "; "

        blnOk = objSource.ExecCommand(SQL)

        If Not blnOk Then Errors = objSource.ErrorsAll

        objSource.Dispose()
        objSource = Nothing

        Return blnOk
    End Function

    ''' <summary>
    ''' Flips srcActive between 0 and 1 in one statement on the server, so the form needs no current
    ''' value: a row at 1 becomes 0 and the next toggle makes it 1 again. The row stays listed
    ''' because LoadSource does not filter on srcActive.
    ''' </summary>
    Private Function ToggleSource(ByVal SourceID As Integer, ByRef Errors As String) As Boolean
        Dim blnOK As Boolean = True
        Dim objSource As New ElrotraGeneral
        Dim SQL As String = "Update tblSource Set srcActive = " & _
                            " Case srcActive " & _
                            "  When 0 Then 1 " & _
                            "  When 1 Then 0 " & _
                            " End From tblSource Where srcID = " & SourceID.ToString & "; "

        blnOK = objSource.ExecCommand(SQL)

        If Not blnOK Then Errors = objSource.ErrorsAll

        objSource.Dispose()
        objSource = Nothing

        Return blnOK
    End Function

    ''' <summary>
    ''' Grid 1 is reloaded after the toggle to show the new Active value; grids 2 and 3 are left as
    ''' they are.
    ''' </summary>
    Private Sub btn1Toggle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1Toggle.Click
        Me.Cursor = Cursors.WaitCursor

        Dim SourceID As Integer = 0

        Try
            SourceID = grdSource1.CurrentRow.Cells("srcID").Value
        Catch ex As Exception
            SourceID = -1
        End Try

        If SourceID >= 0 Then

            Dim Errors As String = ""

            If ToggleSource(SourceID, Errors) Then
                LoadSource(grdSource1, 0)
            Else
                MessageBox.Show(Errors, "Unable To Toggle the Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btn2Toggle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2Toggle.Click
        Me.Cursor = Cursors.WaitCursor

        Dim SourceID As Integer = 0

        Try
            SourceID = grdSource2.CurrentRow.Cells("srcID").Value
        Catch ex As Exception
            SourceID = -1
        End Try

        If SourceID >= 0 Then

            Dim Errors As String = ""

            If ToggleSource(SourceID, Errors) = True Then
                ' The parent is read again from grid 1 outside the Try, so this expects grid 1
                ' still to hold the row that grid 2 was loaded from.
                Dim ParentID As Integer = grdSource1.CurrentRow.Cells("srcID").Value
                LoadSource(grdSource2, ParentID)
            Else
                MessageBox.Show(Errors, "Unable To Toggle The Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btn3Toggle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3Toggle.Click
        Me.Cursor = Cursors.WaitCursor

        Dim SourceID As Integer = 0

        Try
            SourceID = grdSource3.CurrentRow.Cells("srcID").Value
        Catch ex As Exception
            SourceID = -1
        End Try

        If SourceID >= 0 Then

            Dim Errors As String = ""

            If ToggleSource(SourceID, Errors) Then
                ' Grid 3 is reloaded under the current grid 2 row, which is where its rows came
                ' from.
                Dim ParentID As Integer = grdSource2.CurrentRow.Cells("srcID").Value
                LoadSource(grdSource3, ParentID)
            Else
                MessageBox.Show(Errors, "Unable To Toggle The Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Removes a level 1 record after confirmation; No is the default button, so pressing Enter
    ''' cancels.
    ''' </summary>
    Private Sub btn1Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1Delete.Click
        Me.Cursor = Cursors.WaitCursor

        Dim SourceID As Integer = 0

        Try
            SourceID = grdSource1.CurrentRow.Cells("srcID").Value
        Catch ex As Exception
            SourceID = -1
        End Try

        If SourceID >= 0 Then

            If MessageBox.Show("If you DELETE this Source then you will NOT be able to recover it. " & System.Environment.NewLine & "If you wish to hide it, then simply Toggle the Status instead. ", "Are You Sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                Dim Errors As String = ""

                ' Grids 2 and 3 are unbound because their rows belonged to the record just
                ' removed; reloading grid 1 may then refill grid 2 through SelectionChanged for
                ' the new current row.
                If DeleteSource(SourceID, Errors) Then
                    grdSource2.DataSource = Nothing
                    grdSource3.DataSource = Nothing
                    LoadSource(grdSource1, 0)
                Else
                    MessageBox.Show(Errors, "Unable To Delete The Source", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btn2Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2Delete.Click
        Me.Cursor = Cursors.WaitCursor

        Dim SourceID As Integer = 0

        Try
            SourceID = grdSource2.CurrentRow.Cells("srcID").Value
        Catch ex As Exception
            SourceID = -1
        End Try

        If SourceID >= 0 Then

            ' Same confirmation as level 1, defaulting to No.
            If MessageBox.Show("If you DELETE this Source then you will NOT be able to recover it. " & System.Environment.NewLine & "If you wish to hide it, then simply Toggle the Status instead. ", "Are You Sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                Dim Errors As String = ""

                If DeleteSource(SourceID, Errors) Then
                    ' Grid 2 is reloaded under the same grid 1 parent and grid 3 emptied, as its
                    ' parent row is gone.
                    Dim ParentID As Integer = grdSource1.CurrentRow.Cells("srcID").Value
                    LoadSource(grdSource2, ParentID)
                    grdSource3.DataSource = Nothing
                Else
                    MessageBox.Show(Errors, "Unable To Delete The Source", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btn3Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3Delete.Click
        Me.Cursor = Cursors.WaitCursor

        Dim SourceID As Integer = 0

        Try
            SourceID = grdSource3.CurrentRow.Cells("srcID").Value
        Catch ex As Exception
            SourceID = -1
        End Try

        If SourceID >= 0 Then

            If MessageBox.Show("If you DELETE this Source then you will NOT be able to recover it. " & System.Environment.NewLine & "If you wish to hide it, then simply Toggle the Status instead. ", "Are You Sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                Dim Errors As String = ""

                If DeleteSource(SourceID, Errors) Then
                    ' Only grid 3 changes; its parent in grid 2 is still current.
                    Dim ParentID As Integer = grdSource2.CurrentRow.Cells("srcID").Value
                    LoadSource(grdSource3, ParentID)
                Else
                    MessageBox.Show(Errors, "Unable To Delete The Source", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Marks the row with srcStatus 0 and records the user and server time in srcInactiveID and
    ''' srcInactiveTS; the row stays in tblSource but LoadSource's srcStatus = 1 filter hides it.
    ''' Child rows are not changed by this statement.
    ''' </summary>
    Private Function DeleteSource(ByVal SourceID As Integer, ByRef Errors As String) As Boolean
        Dim blnOK As Boolean = True
        Dim objSource As New ElrotraGeneral
        Dim SQL As String = "Update tblSource Set srcStatus = 0 , srcInactiveID = " & pusrCurrent.UserID.ToString & ", srcInactiveTS = SysDateTime() From tblSource Where srcID = " & SourceID.ToString & "; "

        blnOK = objSource.ExecCommand(SQL)

        If Not blnOK Then Errors = objSource.ErrorsAll

        objSource.Dispose()
        objSource = Nothing

        Return blnOK
    End Function

End Class
