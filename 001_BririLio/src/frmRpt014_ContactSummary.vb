''' <summary>
''' Dialog that runs the member summary report for one contact of an account, from an optional start
''' date. The constructor labels the account and contact and ticks the date only when the given date
''' can be shown. Run requires a contact, passes either the ticked date or the earliest picker date
''' to clsRpt014_MemberSummary, and closes once the report succeeds.
''' </summary>
Public Class frmRpt014_ContactSummary

    Private intContactID As Integer = 0

    ''' <summary>
    ''' A FromDate the picker cannot show (such as MinValue) leaves the date unticked, which reports everything.
    ''' </summary>
    Public Sub New(ByVal AccountID As Integer, ByVal ContactID As Integer, ByVal FromDate As Date)
        InitializeComponent()
        intContactID = ContactID
        lblContact.Text = "Account " & AccountID.ToString
        ' The contact's name is fetched only for a positive ContactID; otherwise the label shows
        ' just the account.
        If ContactID > 0 Then lblContact.Text &= ": " & New SoldadexContactMaster(ContactID).Name
        If FromDate > dtpFromDate.MinDate Then
            dtpFromDate.Value = FromDate
            dtpFromDate.Checked = True
        Else
            ' While unticked, the picker still shows a date one year back as a starting point the
            ' user can tick.
            dtpFromDate.Value = DateAdd(DateInterval.Year, -1, Today)
            dtpFromDate.Checked = False
        End If
    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        If intContactID <= 0 Then
            MessageBox.Show("Please select a Contact on the account first.", "No Contact Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The time of day is dropped from a ticked date. An unticked picker sends
        ' DateTimePicker.MinimumDateTime, so the report is not limited by date.
        Dim dtFrom As Date = If(dtpFromDate.Checked, dtpFromDate.Value.Date, DateTimePicker.MinimumDateTime)
        Dim rpt As New clsRpt014_MemberSummary(pintElrotraBusinessID, intContactID, dtFrom)
        Me.Cursor = Cursors.WaitCursor
        Dim blnOK As Boolean = rpt.DoReport()
        Me.Cursor = Cursors.Default
        If blnOK Then
            Me.Close()
        Else
            MessageBox.Show(rpt.ErrorsAll, "Error(s) During Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
