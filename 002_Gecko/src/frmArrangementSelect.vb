''' <summary>
''' A dialog that lists the payment arrangements for one account within one business so the user can
''' pick one. The constructor stores the two IDs and loads the rows through clsGeckoStoredProcedures
''' into a grid whose columns are defined by hand. Clicking OK copies the selected row's rngID into
''' the ArrangementID property, where callers read the choice.
''' </summary>
Public Class frmArrangementSelect
    Private intBusinessID As Integer = 0
    Private intAccountID As Integer = 0
    Private intArrangementID As Integer = 0
    ''' <summary>
    ''' Used by the three date columns to show day, abbreviated month name and four-digit year.
    ''' </summary>
    Private Const cDateFormat As String = "dd-MMM-yyyy"

    Public Sub New(ByVal BusinessID As Integer, ByVal AccountID As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        intBusinessID = BusinessID
        ' Both IDs must be stored before InitialiseForm runs, because LoadArrangements passes them
        ' to the query.
        intAccountID = AccountID

        InitialiseForm()

    End Sub
    Private Sub InitialiseForm()

        LoadArrangements()

    End Sub

    Private Sub LoadArrangements()
        Dim dt As DataTable
        Dim GSP As New clsGeckoStoredProcedures

        ' On success the table is bound to the grid; on failure all collected errors are shown and
        ' the grid stays unbound.
        If GSP.ArrangementListByAccount(dt, intBusinessID, intAccountID, True) Then
            ' Columns are built before binding, so only the columns defined here appear.
            SetDataGridArrangements()
            Me.grdArrangements.DataSource = dt
        Else
            MessageBox.Show(GSP.ErrorsAll, "Error(s) Getting Arrangement Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    Private Sub SetDataGridArrangements()

        Me.grdArrangements.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' Clearing the source and the columns first lets this run again without adding duplicate
        ' columns.
        Me.grdArrangements.DataSource = Nothing
        Me.grdArrangements.Columns.Clear()
        Me.grdArrangements.AutoGenerateColumns = False

        Dim lngColIX As Integer = 0

        lngColIX = Me.grdArrangements.Columns.Add("rngID", "ID")
        ' DataPropertyName copies the column Name, so every Name must match a DataTable column
        ' exactly; the second Add argument is only header text.
        Me.grdArrangements.Columns(lngColIX).DataPropertyName = Me.grdArrangements.Columns(lngColIX).Name

        lngColIX = Me.grdArrangements.Columns.Add("rngBusinessID", "rngBusinessID")
        Me.grdArrangements.Columns(lngColIX).DataPropertyName = Me.grdArrangements.Columns(lngColIX).Name
        Me.grdArrangements.Columns(lngColIX).Visible = False

        lngColIX = Me.grdArrangements.Columns.Add("rngAccountID", "AccountID")
        Me.grdArrangements.Columns(lngColIX).DataPropertyName = Me.grdArrangements.Columns(lngColIX).Name
        Me.grdArrangements.Columns(lngColIX).Visible = False

        lngColIX = Me.grdArrangements.Columns.Add("rngPaymentAmount", "Amount")
        Me.grdArrangements.Columns(lngColIX).DataPropertyName = Me.grdArrangements.Columns(lngColIX).Name
        ' For example, 1234.5 displays as $1,234.50, right-aligned.
        Me.grdArrangements.Columns(lngColIX).DefaultCellStyle.Format = "$#,##0.00"
        Me.grdArrangements.Columns(lngColIX).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        lngColIX = Me.grdArrangements.Columns.Add("gluValue", "Frequency")
        Me.grdArrangements.Columns(lngColIX).DataPropertyName = Me.grdArrangements.Columns(lngColIX).Name

        lngColIX = Me.grdArrangements.Columns.Add("rngPaymentDateFirst", "First Payment")
        Me.grdArrangements.Columns(lngColIX).DataPropertyName = Me.grdArrangements.Columns(lngColIX).Name
        Me.grdArrangements.Columns(lngColIX).DefaultCellStyle.Format = cDateFormat

        lngColIX = Me.grdArrangements.Columns.Add("rngPaymentDateNext", "Next Payment")
        Me.grdArrangements.Columns(lngColIX).DataPropertyName = Me.grdArrangements.Columns(lngColIX).Name
        Me.grdArrangements.Columns(lngColIX).DefaultCellStyle.Format = cDateFormat

        lngColIX = Me.grdArrangements.Columns.Add("rngCreateTS", "Created Date")
        Me.grdArrangements.Columns(lngColIX).DataPropertyName = Me.grdArrangements.Columns(lngColIX).Name
        Me.grdArrangements.Columns(lngColIX).DefaultCellStyle.Format = cDateFormat

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            ' The cell is found by column Name, so renaming rngID breaks this lookup. An empty
            ' grid (no CurrentRow) or a value that cannot be cast lands in the Catch.
            intArrangementID = CType(Me.grdArrangements.CurrentRow.Cells("rngID").Value, Integer)
        Catch ex As Exception
            intArrangementID = -1
        End Try

    End Sub
    ''' <summary>
    ''' Stays 0 if OK was never clicked, and is -1 if reading the selected row failed.
    ''' </summary>
    Public ReadOnly Property ArrangementID As Integer
        Get
            Return intArrangementID
        End Get
    End Property

End Class
