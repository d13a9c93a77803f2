''' <summary>
''' Windows form for managing one business's payment batches: a grid lists them and an editor adds,
''' edits, closes, deletes or marks one as the default. The shared field intSelectedID links the
''' two. Selecting a grid row loads that batch into the editor, and Save then either creates a new
''' batch or updates the selected one through SoldadexPaymentBatch. After each successful write the
''' editor is cleared and the grid is reloaded. The default batch is held as a general lookup value
''' for the business, and the grid query joins to it to show a marker.
''' </summary>
Public Class frmPaymentBatch

    ''' <summary>
    ''' 0 makes Save create a new batch, a positive value makes it update that batch, and -1 records
    ''' that the grid selection could not be read.
    ''' </summary>
    Private intSelectedID As Integer = 0

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' InitialiseForm runs after the grid is bound so the editor starts blank, whatever a
        ' selection change during binding loaded into it.
        LoadBatches()
        InitialiseForm()

    End Sub

    Private Sub LoadBatches()
        ' Load the payment batches for this business into the grid

        Dim strSQL As String
        Dim objElrotra As ElrotraGeneral
        Dim cnn As SqlClient.SqlConnection
        Dim intColumn As Integer

        ' Clearing the data source and columns first stops repeated reloads from stacking
        ' duplicate columns, and with auto-generation off only the columns added below appear even
        ' though the query selects every field.
        grdBatches.DataSource = Nothing
        grdBatches.Columns.Clear()
        grdBatches.AutoGenerateColumns = False

        ' The left join matches a batch only when its pmbID equals the business's
        ' DefaultPaymentBatch lookup value, so with a value of "7" batch 7 shows '<--' and all
        ' others show ''. pmbStatus = 1 hides deleted batches, and the newest open date sorts
        ' first.
        strSQL = "Select *, Case pmbOpen When 1 then 'Open' Else 'Closed' End As BatchStatus, " & _
            "Case gluCode When 'DefaultPaymentBatch' Then '<--' Else '' End As DefaultBatch " & _
            "From tblPaymentBatch Left Join tblGeneralLookup On pmbID = Cast(gluValue As Int) And gluCode = 'DefaultPaymentBatch' And gluBusinessID = " & _
            pintElrotraBusinessID.ToString & _
            " Where pmbStatus = 1 " & _
            " And pmbBusinessID = " & pintElrotraBusinessID.ToString & _
            " ORDER BY pmbDateOpen Desc "
        objElrotra = New ElrotraGeneral
        cnn = objElrotra.ConnectToDatabase

        intColumn = 0
        ' The hidden pmbID column is required because selection, delete and set-default all read
        ' the ID from this cell.
        intColumn = grdBatches.Columns.Add("pmbID", "pmbID")
        grdBatches.Columns(intColumn).DataPropertyName = "pmbID"
        grdBatches.Columns(intColumn).Visible = False

        intColumn = grdBatches.Columns.Add("pmbName", "Batch Name")
        grdBatches.Columns(intColumn).DataPropertyName = "pmbName"
        ' The widths are fractions of the grid width that add up to 0.95, so on an 800-pixel grid
        ' the name column is 240 pixels wide.
        grdBatches.Columns(intColumn).Width = grdBatches.Width * 0.3

        intColumn = grdBatches.Columns.Add("BatchStatus", "Status")
        grdBatches.Columns(intColumn).DataPropertyName = "BatchStatus"
        grdBatches.Columns(intColumn).Width = grdBatches.Width * 0.125

        intColumn = grdBatches.Columns.Add("pmbDateOpen", "Open Date")
        grdBatches.Columns(intColumn).DataPropertyName = "pmbDateOpen"
        grdBatches.Columns(intColumn).Width = grdBatches.Width * 0.2
        grdBatches.Columns(intColumn).DefaultCellStyle.Format = "d"

        intColumn = grdBatches.Columns.Add("pmbDateClose", "Close Date")
        grdBatches.Columns(intColumn).DataPropertyName = "pmbDateClose"
        grdBatches.Columns(intColumn).Width = grdBatches.Width * 0.2
        grdBatches.Columns(intColumn).DefaultCellStyle.Format = "d"

        intColumn = grdBatches.Columns.Add("DefaultBatch", "Default")
        grdBatches.Columns(intColumn).DataPropertyName = "DefaultBatch"
        grdBatches.Columns(intColumn).Width = grdBatches.Width * 0.125

        grdBatches.DataSource = objElrotra.GetData(strSQL).Tables(0)

        objElrotra.Dispose()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        InitialiseForm()

    End Sub

    Private Sub InitialiseForm()
        ' Clear all the input fields and prepare the form to add a new batch

        intSelectedID = 0
        chkClose.Checked = False
        txtName.Text = ""
        dtpOpen.Value = Now
        dtpClosed.Value = Now
        txtName.Focus()
        ' Set Default stays disabled until an existing batch is selected.
        btnSetDefault.Enabled = False

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Save either a new or an existing batch

        Dim objPaymentBatch As SoldadexPaymentBatch

        If intSelectedID = 0 Then
            objPaymentBatch = New SoldadexPaymentBatch

            With objPaymentBatch

                ' Creation audit fields and the business are set only for new batches.
                .CreateID = pusrCurrent.UserID
                .CreateTS = Now
                .BusinessID = pintElrotraBusinessID

            End With

        Else
            objPaymentBatch = New SoldadexPaymentBatch(intSelectedID)

        End If

        With objPaymentBatch

            ' An open batch stores Date.MinValue as its close date, which is why LoadBatch shows
            ' Now for open batches instead of that value.
            If chkClose.Checked Then
                .Open = False
                .DateClose = dtpClosed.Value
            Else
                .Open = True
                .DateClose = Date.MinValue
            End If
            .Name = txtName.Text
            .DateOpen = dtpOpen.Value

        End With

        If objPaymentBatch.Save Then

            InitialiseForm()
            LoadBatches()

            ' Clearing again after the reload leaves the editor blank even if rebinding the grid
            ' selected a row.
            btnNew_Click(sender, e)

        Else
            ' On failure the user's input stays in the editor so it can be corrected.
            MessageBox.Show(objPaymentBatch.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

    End Sub

    Private Sub grdBatches_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdBatches.SelectionChanged

        Try
            ' A missing current row or a non-numeric cell ends in -1, and the editor is then
            ' cleared rather than loaded.
            intSelectedID = CInt(Me.grdBatches.CurrentRow.Cells("pmbID").Value)
        Catch ex As Exception
            intSelectedID = -1
        End Try

        If intSelectedID > 0 Then
            LoadBatch()
        Else
            InitialiseForm()
        End If

    End Sub

    Private Sub LoadBatch()

        Dim objPaymentBatch As SoldadexPaymentBatch
        objPaymentBatch = New SoldadexPaymentBatch(intSelectedID)

        With objPaymentBatch
            If .Open Then
                chkClose.Checked = False
                ' So that it displays the default value for the date picker
                dtpClosed.Value = Now
            Else
                chkClose.Checked = True
                dtpClosed.Value = .DateClose
            End If
            txtName.Text = .Name
            dtpOpen.Value = .DateOpen
        End With

        ' The whole name is selected so that typing replaces it.
        txtName.SelectionStart = 0
        txtName.SelectionLength = txtName.TextLength

        btnSetDefault.Enabled = True

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim objPaymentBatch As SoldadexPaymentBatch
        Dim intDeleteID As Integer

        Try
            ' If no ID can be read, the handler exits without showing a prompt.
            intDeleteID = CInt(Me.grdBatches.CurrentRow.Cells("pmbID").Value)
        Catch ex As Exception
            intDeleteID = -1
            Exit Sub
        End Try

        ' The batch is loaded first so the confirmation message can show its name.
        objPaymentBatch = New SoldadexPaymentBatch(intDeleteID)

        If MessageBox.Show("Are you sure you wish to Delete " & objPaymentBatch.Name & " ?", "Confirm Delete", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

            ' This delete only clears Status and records who did it and when. The grid query's
            ' pmbStatus = 1 filter then hides the batch.
            objPaymentBatch.Status = False
            objPaymentBatch.InactiveID = pusrCurrent.UserID
            objPaymentBatch.InactiveTS = Now

            If objPaymentBatch.Save Then

                InitialiseForm()
                LoadBatches()

            Else
                MessageBox.Show(objPaymentBatch.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        End If

    End Sub

    Private Sub btnSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDefault.Click
        ' Set the selected batch as the default for this business

        Dim objElrotra As ElrotraGeneral

        Try
            ' The ID is read again from the current row instead of reusing intSelectedID.
            intSelectedID = CInt(Me.grdBatches.CurrentRow.Cells("pmbID").Value)
        Catch ex As Exception
            intSelectedID = -1
            Exit Sub
        End Try

        objElrotra = New ElrotraGeneral

        ' Write the info and then reload the list of batches
        If objElrotra.GeneralLookupItemSet(pintElrotraBusinessID, "DefaultPaymentBatch", 0, intSelectedID.ToString) Then

            LoadBatches()

        End If

        objElrotra.Dispose()

    End Sub

    ''' <summary>
    ''' The title-bar help button opens the help form without a page, while btnHelp opens it on this
    ''' screen's page. Both are shown non-modally.
    ''' </summary>
    Private Sub frmPaymentBatch_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked

        Dim frm As frmHelp
        frm = New frmHelp
        frm.Icon = Me.Icon
        frm.Show()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        Dim frm As frmHelp
        frm = New frmHelp("payment-batches.aspx")
        frm.Icon = Me.Icon
        frm.Show()

    End Sub

End Class
