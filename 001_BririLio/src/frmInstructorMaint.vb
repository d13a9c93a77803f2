' Maintains the instructor list for the current business. A grid shows active instructors, and
' entering a row loads that instructor into the title combo and name box. The shared intSelectedID
' decides what Save does: 0 builds a new instructor with creation audit values, and a positive ID
' edits the existing one. Delete never removes a row; it marks the instructor inactive and saves.
' After every successful save the fields are cleared and the grid is rebuilt.
Imports System.Windows.Forms
Imports System.Data.SqlClient
Public Class frmInstructorMaint
    ''' <summary>
    ''' Zero means the next save creates a new record; CellEnter sets -1 when the row ID can't be
    ''' read, and the reset that follows puts it back to 0.
    ''' </summary>
    Dim intSelectedID As Integer = 0

    Public Sub New()
        InitializeComponent()

        ' re-populate controls and/or variables
        Dim genElrotra As New ElrotraGeneral
        genElrotra.LoadDropdown_GeneralLookup(cboTitle, 0, "ContactTitle", System.Windows.Forms.SortOrder.Ascending)

        ' re-populate grid
        LoadInstructors()

    End Sub
    Private Sub LoadInstructors()

        'Clear things up in case we're calling this during active grid
        grdInstructors.DataSource = Nothing
        ' Each load adds its three columns again, so without this clear every reload after a save
        ' or delete would duplicate them.
        grdInstructors.Columns.Clear()

        'Turn OFF Auto-Generating of Columns
        grdInstructors.AutoGenerateColumns = False

        ' Only rows with insStatus = 1 for the current business are listed, so instructors flagged
        ' inactive by Delete drop out of the grid.
        Dim strSQL As String = "Select * From tblInstructors " & _
            "Where insStatus = 1 " & _
            " and insBusinessID = " & pintElrotraBusinessID.ToString & _
            " ORDER BY insName Asc; "

        Dim genElrotra As New ElrotraGeneral
        Dim cnElrotra As SqlConnection = genElrotra.ConnectToDatabase
        Dim intCol As Integer = 0

        'Add the ID Column
        intCol = grdInstructors.Columns.Add("insID", "insID")
        grdInstructors.Columns(intCol).DataPropertyName = "insID"
        ' This column is hidden but still bound, so CellEnter and Delete can read insID from the
        ' current row.
        grdInstructors.Columns(intCol).Visible = False

        'Add the Title Column
        intCol = grdInstructors.Columns.Add("insTitle", "Title")
        grdInstructors.Columns(intCol).DataPropertyName = "insTitle"
        ' Example: a grid 300 wide gives Title 100 and Name 200.
        grdInstructors.Columns(intCol).Width = CInt(grdInstructors.Width / 3)

        'Add the Name Textbox Column
        intCol = grdInstructors.Columns.Add("insName", "Name")
        grdInstructors.Columns(intCol).DataPropertyName = "insName"
        grdInstructors.Columns(intCol).Width = CInt((grdInstructors.Width / 3) * 2)

        grdInstructors.DataSource = genElrotra.GetData(strSQL).Tables(0)
        genElrotra.Dispose()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        InitialiseForm()

    End Sub
    Private Sub InitialiseForm()

        intSelectedID = 0

        txtName.Text = ""
        cboTitle.Text = ""
        cboTitle.Focus()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim booFromScratch As Boolean = False
        Dim objInstructor As SoldadexInstructor

        If intSelectedID = 0 Then
            booFromScratch = True
        End If

        If booFromScratch = True Then
            objInstructor = New SoldadexInstructor
            objInstructor.CreateID = pusrCurrent.UserID
            objInstructor.CreateTS = Now
        Else
            ' For an existing record, only title, name and business are set below; the creation
            ' audit fields are left as constructed.
            objInstructor = New SoldadexInstructor(intSelectedID)
        End If

        With objInstructor
            .Title = cboTitle.Text
            .Name = txtName.Text
            .BusinessID = pintElrotraBusinessID
        End With

        ' On success, btnNew_Click runs InitialiseForm a second time, leaving the form ready for a
        ' new entry.
        If objInstructor.Save = True Then

            InitialiseForm()
            LoadInstructors()

            'Manually RaiseEvent for the "New" button
            btnNew_Click(sender, e)

        Else
            MessageBox.Show(objInstructor.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub grdInstructors_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdInstructors.CellEnter

        Try
            ' Reading the cell can throw, for example when there is no current row. The catch sets
            ' -1 so the form resets instead of loading.
            intSelectedID = CInt(grdInstructors.CurrentRow.Cells("insID").Value)
        Catch ex As Exception
            intSelectedID = -1
        End Try

        If intSelectedID > 0 Then
            LoadInstructor()
        Else
            InitialiseForm()
        End If

    End Sub
    Private Sub LoadInstructor()

        Dim objInstructor As New SoldadexInstructor(intSelectedID)

        With objInstructor

            txtName.Text = .Name

            'Begin the more difficult assignment of Combos
            cboTitle.Text = .Title

        End With

        ' Select the loaded text so typing replaces it rather than appending.
        cboTitle.SelectionStart = 0
        cboTitle.SelectionLength = cboTitle.Text.Length

        txtName.SelectionStart = 0
        txtName.SelectionLength = txtName.TextLength

    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim objInstructor As SoldadexInstructor

        Try
            ' The ID is read from the grid again rather than taken from intSelectedID. If it can't
            ' be read, the method exits without asking.
            intSelectedID = CInt(grdInstructors.CurrentRow.Cells("insID").Value)
        Catch ex As Exception
            intSelectedID = 0
            Exit Sub
        End Try

        objInstructor = New SoldadexInstructor(intSelectedID)

        ' Button2 makes No the default, so pressing Enter does not delete.
        If MessageBox.Show("Are you sure you wish to Delete " & objInstructor.Name & " ?", _
               "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

            'Flag the Record as Inactive
            objInstructor.Status = False
            ' This is a soft delete: the record keeps its data and gains inactive audit values.
            objInstructor.InactiveID = pusrCurrent.UserID
            objInstructor.InactiveTS = Now

            If objInstructor.Save Then
                InitialiseForm()
                LoadInstructors()
            Else
                MessageBox.Show(objInstructor.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

End Class
