''' <summary>
''' The form loads the effect list and the trigger list on creation. Save stores the name, effect
''' and result fields.
''' </summary>
Public Class frmTriggerMaster
    ''' <summary>
    ''' Id of the trigger that Save should update, where zero or below makes Save create a trigger.
    ''' LoadSparks sets it from the current grid row, and LoadTriggers and btnTriggerNew_Click reset
    ''' it to -1.
    ''' </summary>
    Dim intSelectedTrigger As Integer

    Public Sub New()

        InitializeComponent()

        Dim objGeneral As New ElrotraGeneral
        ' The effect types are loaded before anything else, so cboTriggerEffect has values for the
        ' effect handler and for Save to read.
        objGeneral.LoadDropdown_GeneralLookup(cboTriggerEffect, pintElrotraBusinessID, "TriggerEffectType", SortOrder.Ascending)

        'Load triggers
        LoadTriggers()


    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Close tool window
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the trigger grid from scratch. AutoGenerateColumns is off, so each column is added
    ''' by hand and bound by DataPropertyName to a field of the spTriggersGet result. The table is
    ''' bound afterwards. This runs at construction and after every successful save.
    ''' </summary>
    Private Sub LoadTriggers()
        'Clear grid
        grdTriggers.DataSource = Nothing
        grdTriggers.Columns.Clear()

        grdTriggers.AutoGenerateColumns = False

        Dim objGeneral As New ElrotraGeneral
        Dim SQLConn As SqlClient.SqlConnection = objGeneral.ConnectToDatabase()

        Dim dt As DataTable
        Dim intCol As Integer
        Dim strSQL As String

        strSQL = "Exec spTriggersGet " & pintElrotraBusinessID.ToString

        intCol = 0
        'Build specific columns
        intCol = grdTriggers.Columns.Add("trgID", "trgID")
        grdTriggers.Columns(intCol).DataPropertyName = "trgID"
        ' trgID is hidden but LoadSparks reads it back to learn which trigger is current.
        grdTriggers.Columns(intCol).Visible = False

        intCol = grdTriggers.Columns.Add("trgName", "Trigger Name")
        grdTriggers.Columns(intCol).DataPropertyName = "trgName"
        grdTriggers.Columns(intCol).Width = 150

        intCol = grdTriggers.Columns.Add("EffectType", "Type Of Effect")
        grdTriggers.Columns(intCol).DataPropertyName = "EffectType"
        grdTriggers.Columns(intCol).Width = 150

        intCol = grdTriggers.Columns.Add("NewValue", "Resulting Value")
        grdTriggers.Columns(intCol).DataPropertyName = "NewValue"
        grdTriggers.Columns(intCol).Width = 150

        ' Only the first table of the returned DataSet is bound.
        dt = objGeneral.GetData(strSQL).Tables(0)
        SQLConn.Dispose()

        grdTriggers.DataSource = dt

        grdTriggers.CurrentCell = Nothing
        ' Binding made a row current for a moment, so the next Save adds a new trigger.
        intSelectedTrigger = -1

        btnCancel.Focus()


    End Sub

    ''' <summary>
    ''' Reads trgID from the current row. With no current row, the cell access throws, and the
    ''' method returns without touching the edit fields or the spark grid. Otherwise the id is
    ''' stored in intSelectedTrigger, so the next Save edits that trigger.
    ''' </summary>
    Private Sub LoadSparks()
        'Clear grid
        Dim intTriggerID As Integer

        Try
            intTriggerID = grdTriggers.CurrentRow.Cells("trgID").Value
            intSelectedTrigger = intTriggerID
        Catch ex As Exception
            intTriggerID = -1
            Exit Sub
        End Try

        ' An id of zero or less leaves the fields and the spark grid as they were.
        If intTriggerID > 0 Then
            ' Save edits the selected trigger, so its values are shown in the fields.
            txtTriggerName.Text = grdTriggers.CurrentRow.Cells("trgName").Value.ToString
            cboTriggerEffect.Text = grdTriggers.CurrentRow.Cells("EffectType").Value.ToString
            cboTriggerResult.Text = grdTriggers.CurrentRow.Cells("NewValue").Value.ToString

            grdSparks.DataSource = Nothing
            grdSparks.Columns.Clear()

            grdSparks.AutoGenerateColumns = False

            Dim objGeneral As New ElrotraGeneral
            Dim SQLConn As SqlClient.SqlConnection = objGeneral.ConnectToDatabase()

            Dim dt As DataTable
            Dim intCol As Integer
            Dim strSQL As String

            ' Sparks are fetched only for the trigger id just read from the current row.
            strSQL = "Exec spTriggerSparksGet " & intTriggerID.ToString

            intCol = 0
            'Build specific columns
            intCol = grdSparks.Columns.Add("trsID", "trsID")
            grdSparks.Columns(intCol).DataPropertyName = "trsID"
            grdSparks.Columns(intCol).Visible = False

            intCol = grdSparks.Columns.Add("SparkType", "Spark Type")
            grdSparks.Columns(intCol).DataPropertyName = "SparkType"
            grdSparks.Columns(intCol).Width = 150

            intCol = grdSparks.Columns.Add("SparkValue", "Spark Value")
            grdSparks.Columns(intCol).DataPropertyName = "SparkValue"
            grdSparks.Columns(intCol).Width = 150

            dt = objGeneral.GetData(strSQL).Tables(0)
            SQLConn.Dispose()

            grdSparks.DataSource = dt

        End If


    End Sub

    Private Sub grdTriggers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdTriggers.Click

        LoadSparks()

    End Sub

    ''' <summary>
    ''' Selection changes that do not come from a mouse click, such as keyboard moves, also refresh
    ''' the sparks this way.
    ''' </summary>
    Private Sub grdTriggers_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdTriggers.SelectionChanged

        LoadSparks()

    End Sub

    ''' <summary>
    ''' Clearing the current cell and setting intSelectedTrigger to -1 makes the next Save create a
    ''' trigger instead of updating the one last shown.
    ''' </summary>
    Private Sub btnTriggerNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTriggerNew.Click

        'Clear grids
        grdTriggers.CurrentCell = Nothing
        grdSparks.DataSource = Nothing

        txtTriggerName.Text = ""
        cboTriggerEffect.Text = ""
        ' Result choices depend on the effect type, which is blanked on the line before, so the
        ' old choices are removed.
        cboTriggerResult.Items.Clear()

        intSelectedTrigger = -1

        txtTriggerName.Focus()

    End Sub

    ''' <summary>
    ''' Refills cboTriggerResult with the choices for the chosen effect type. Only
    ''' AccountStatusChange loads anything, so any other type leaves the result list empty.
    ''' </summary>
    Private Sub cboTriggerEffect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTriggerEffect.SelectedIndexChanged

        Dim objGeneral As New ElrotraGeneral
        Dim intSelectedEffectType As Integer
        cboTriggerResult.Items.Clear()

        Try
            ' With nothing selected this falls to -1, which matches no case.
            intSelectedEffectType = If(cboTriggerEffect.SelectedIndex < 0, -1, CInt(cboTriggerEffect.SelectedValue))
        Catch ex As Exception
            ' A SelectedValue that cannot be converted to an integer is treated the same as having
            ' no selection.
            intSelectedEffectType = -1
        End Try
        Select Case intSelectedEffectType
            Case ElrotraGeneral.TriggerEffectType.AccountStatusChange 'Account status change, load account statuses.
                objGeneral.LoadDropdown_AccountStatuses(cboTriggerResult, pintElrotraBusinessID, True, SortOrder.Ascending)
        End Select

    End Sub

    ''' <summary>
    ''' Builds an empty SoldadexTriggerMaster when intSelectedTrigger is zero or less, and otherwise
    ''' constructs one from the selected id. It then copies the form fields in and saves. On success
    ''' the grid reloads, which resets the selection so the next Save creates a trigger.
    ''' </summary>
    Private Sub btnContactSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContactSave.Click
        Dim objTrigger As SoldadexTriggerMaster

        If intSelectedTrigger <= 0 Then
            objTrigger = New SoldadexTriggerMaster()

        Else
            objTrigger = New SoldadexTriggerMaster(intSelectedTrigger)

        End If

        With objTrigger
            .Name = txtTriggerName.Text
            .EffectTypeID = CInt(cboTriggerEffect.SelectedValue)
            .EffectToID = CInt(cboTriggerResult.SelectedValue)
            ' Creator and creation time are assigned only for a new trigger, so an edit does not
            ' set them here.
            If intSelectedTrigger <= 0 Then
                .CreateID = pusrCurrent.UserID
                .CreateTS = Now
            End If
        End With

        If objTrigger.Save Then
            LoadTriggers()
        Else
            ' ErrorsAll is read from the same object whose Save just returned False.
            MessageBox.Show(objTrigger.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

End Class
