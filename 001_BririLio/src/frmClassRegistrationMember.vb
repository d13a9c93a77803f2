''' <summary>
''' A kiosk-style form where members sign themselves into classes: it lists the current business's
''' classes for the present time, shows who is enrolled in the selected class, and records a new
''' enrollment when a member code is entered. Entering a code looks up exactly one account, checks
''' that the member has a valid sale for the class, and saves the enrollment. A timer drives a
''' progress bar and countdown that reload the class list about once a minute. blnLoading keeps the
''' grid's selection event from querying enrollments while the constructor fills the grid. A
''' successful registration restarts the countdown so the list is not reloaded straight after a
''' sign-in.
''' </summary>
Public Class frmClassRegistrationMember
    ''' <summary>
    ''' True only while the constructor runs, so grdClasses_SelectionChanged ignores selection
    ''' changes raised while the first class list is bound.
    ''' </summary>
    Private blnLoading As Boolean = False
    ''' <summary>
    ''' Seconds left before the next class reload. It starts at 0, so the first timer tick reloads
    ''' the classes right away.
    ''' </summary>
    Private intCountDown As Integer = 0
    ''' <summary>
    ''' Countdown length in seconds. Each second is four 250 ms timer ticks, so the progress bar's
    ''' maximum is this value times four.
    ''' </summary>
    Private cintMaxCountDown As Integer = 60

    Public Sub New()
        InitializeComponent()
        ' The flag must be set before LoadClasses binds the grid and cleared only after it, or the
        ' bind would trigger an enrollment query during construction.
        blnLoading = True
        InitialiseForm()
        LoadClasses()
        Me.blnLoading = False
    End Sub

    Private Sub InitialiseForm()
        Dim soldadexG As New ElrotraGeneral
        Dim rows As DataTable
        Dim strSQL As String
        Dim rw As DataRow

        strSQL = "SELECT * " & _
                 "From tblBusinessMaster " & _
                 "Where busID = " & pintElrotraBusinessID.ToString & _
                 ";"

        ' The welcome text is set only when exactly one business row matches. Zero or duplicate
        ' rows leave the label as designed, with no message; only a failed query shows an error.
        If soldadexG.GetDataTable(strSQL, rows) Then
            If rows.Rows.Count = 1 Then
                rw = rows.Rows(0)
                Me.lblWelcome.Text = "Welcome To " & rw.Item("busFullName")
            End If
        Else
            MessageBox.Show(soldadexG.ErrorsAll, "Error(s) Loading Business Information", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        soldadexG.Dispose()
        soldadexG = Nothing

        pgbRefresh.Value = 0
        ' The bar ends at 60 * 4 = 240, one step per 250 ms tick, so a full bar is about 60
        ' seconds.
        pgbRefresh.Maximum = cintMaxCountDown * 4
        Timer1.Interval = 250

    End Sub

    ''' <summary>
    ''' Rebuilds the class grid from scratch: it clears the binding and columns, defines fixed
    ''' columns mapped to result fields by DataPropertyName, then binds the first table returned by
    ''' the ClassesForDate procedure.
    ''' </summary>
    Private Sub LoadClasses()
        'load classes from the last five min to the next 60 min
        Dim soldadexG As ElrotraGeneral
        Dim conn As SqlClient.SqlConnection
        Dim dtClassScheduleDate As Date = Now
        Dim strSQL As String
        Dim ColIndex As Integer

        soldadexG = New ElrotraGeneral
        Me.grdClasses.DataSource = Nothing
        Me.grdClasses.Columns.Clear()
        ' Turning off auto-generation means only the columns defined below are shown, and only if
        ' their DataPropertyName matches a field in the result.
        Me.grdClasses.AutoGenerateColumns = False

        ' The arguments are the business ID, the current time in SQL Server date format, and a
        ' literal 1.
        strSQL = "EXEC ClassesForDate " & _
                        pintElrotraBusinessID.ToString & _
                        " , '" & soldadexG.ConvertDateToSQLServerFormat(dtClassScheduleDate, True, False) & _
                        "' , 1 ; "
        WriteLog("LoadClasses - " & strSQL, False)


        conn = soldadexG.ConnectToDatabase
        ColIndex = 0

        'hidden classID
        ColIndex = grdClasses.Columns.Add("clsID", "clsID")
        ' Column clsID is hidden but kept, because LoadEnrollments and RegisterEnrollment read the
        ' selected class ID from it by name.
        grdClasses.Columns(ColIndex).DataPropertyName = "clsID"
        grdClasses.Columns(ColIndex).Visible = False


        ColIndex = grdClasses.Columns.Add("clsTypeID", "clsTypeID")
        grdClasses.Columns(ColIndex).DataPropertyName = "clsTypeID"
        grdClasses.Columns(ColIndex).Visible = False


        ColIndex = grdClasses.Columns.Add("ctpName", "Class Name")
        grdClasses.Columns(ColIndex).DataPropertyName = "ctpName"
        ' Widths are fractions of the grid width: 5/10, 3/10 and 1.5/10, so on a 400 px grid these
        ' are 200, 120 and 60 px.
        grdClasses.Columns(ColIndex).Width = Me.grdClasses.Width / 10 * 5


        ColIndex = grdClasses.Columns.Add("insName", "Instructor")
        grdClasses.Columns(ColIndex).DataPropertyName = "insName"
        grdClasses.Columns(ColIndex).Width = Me.grdClasses.Width / 10 * 3


        ColIndex = grdClasses.Columns.Add("clsStart", "StartTime")
        grdClasses.Columns(ColIndex).DataPropertyName = "clsStart"
        grdClasses.Columns(ColIndex).Width = Me.grdClasses.Width / 10 * 1.5
        grdClasses.Columns(ColIndex).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdClasses.Columns(ColIndex).DefaultCellStyle.Format = "h:mm tttt"

        Me.grdClasses.DataSource = soldadexG.GetData(strSQL).Tables(0)

        conn.Dispose()
        soldadexG.Dispose()

    End Sub


    ''' <summary>
    ''' Rebuilds the enrollment grid for the class in the current row of grdClasses, using the
    ''' EnrollmentsForClass procedure.
    ''' </summary>
    Private Sub LoadEnrollments()
        Dim soldadexG As ElrotraGeneral
        Dim conn As SqlClient.SqlConnection
        Dim lngClassID As Integer = 0
        Dim strSQL As String

        Dim ColIndex As Integer

        ' If there is no current row, CurrentRow is Nothing and the read throws; the catch maps
        ' that to -1 so the grid is simply cleared.
        Try
            lngClassID = Me.grdClasses.CurrentRow.Cells("clsID").Value
        Catch ex As Exception
            lngClassID = -1
        End Try

        ' Only the binding is cleared here; the columns from the last load stay in place.
        If lngClassID <= 0 Then
            Me.grdEnrollments.DataSource = Nothing
            Return
        End If

        Me.grdEnrollments.DataSource = Nothing
        Me.grdEnrollments.Columns.Clear()
        Me.grdEnrollments.AutoGenerateColumns = False


        soldadexG = New ElrotraGeneral
        conn = soldadexG.ConnectToDatabase

        strSQL = "EXEC EnrollmentsForClass " & lngClassID.ToString & " "

        ColIndex = 0

        'hidden enrollment ID
        ColIndex = grdEnrollments.Columns.Add("enlID", "enlID")
        grdEnrollments.Columns(ColIndex).DataPropertyName = "enlID"
        grdEnrollments.Columns(ColIndex).Visible = False

        ColIndex = grdEnrollments.Columns.Add("conAccountID", "conAccountID")
        grdEnrollments.Columns(ColIndex).DataPropertyName = "conAccountID"
        grdEnrollments.Columns(ColIndex).Visible = False

        ColIndex = grdEnrollments.Columns.Add("ContactName", "Contact Name")
        grdEnrollments.Columns(ColIndex).DataPropertyName = "ContactName"
        ' Widths are in twentieths of the grid width: 4.5 + 5 + 4 + 3.5 + 2 = 19/20. On a 400 px
        ' grid the contact name column is 90 px.
        grdEnrollments.Columns(ColIndex).Width = Me.grdEnrollments.Width / 20 * 4.5

        ColIndex = grdEnrollments.Columns.Add("acsDescription", "Acc Status")
        grdEnrollments.Columns(ColIndex).DataPropertyName = "acsDescription"
        grdEnrollments.Columns(ColIndex).Width = Me.grdEnrollments.Width / 20 * 5

        ColIndex = grdEnrollments.Columns.Add("itmName", "Sales Item")
        grdEnrollments.Columns(ColIndex).DataPropertyName = "itmName"
        grdEnrollments.Columns(ColIndex).Width = Me.grdEnrollments.Width / 20 * 4

        ColIndex = grdEnrollments.Columns.Add("ExpiresIN", "Sales Expiry")
        grdEnrollments.Columns(ColIndex).DataPropertyName = "ExpiresIN"
        grdEnrollments.Columns(ColIndex).Width = Me.grdEnrollments.Width / 20 * 3.5

        ColIndex = grdEnrollments.Columns.Add("AccountBalance", "Balance")
        grdEnrollments.Columns(ColIndex).DataPropertyName = "AccountBalance"
        grdEnrollments.Columns(ColIndex).Width = Me.grdEnrollments.Width / 20 * 2
        ' Balance is shown as currency with thousands separators, e.g. 1234.5 becomes $1,234.50.
        grdEnrollments.Columns(ColIndex).DefaultCellStyle.Format = "$#,##0.00"
        grdEnrollments.Columns(ColIndex).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        Me.grdEnrollments.DataSource = soldadexG.GetData(strSQL).Tables(0)

        conn.Dispose()
        soldadexG.Dispose()

    End Sub
    ''' <summary>
    ''' Looks up the typed member code for the current business and, if exactly one account matches,
    ''' registers it into the selected class and refreshes the enrollment list.
    ''' </summary>
    Private Sub MemberRegister()
        Dim strSQL As String
        Dim soldadexG As New ElrotraGeneral
        Dim conn As SqlClient.SqlConnection
        Dim dtMembers As DataTable
        Dim rw As DataRow

        conn = soldadexG.ConnectToDatabase


        ' The code is passed as a parameter, not concatenated, and is trimmed so stray spaces from
        ' entry don't break the match.
        strSQL = "EXEC AccountSearchByMemberCode @BusinessID , @MemberCode , 0 ; "
        'run the procedure
        Dim blnFound As Boolean = False
        Dim strError As String = ""
        dtMembers = New DataTable
        Try
            Using cmd As New SqlClient.SqlCommand(strSQL, conn)
                cmd.Parameters.AddWithValue("@BusinessID", pintElrotraBusinessID)
                cmd.Parameters.AddWithValue("@MemberCode", Me.txtMemberCode.Text.Trim)
                Using da As New SqlClient.SqlDataAdapter(cmd)
                    da.Fill(dtMembers)
                End Using
            End Using
            ' blnFound only means the search ran without an exception; it does not mean a member
            ' was found.
            blnFound = True
        Catch ex As Exception
            strError = ex.Message
        End Try

        If blnFound Then
            ' Zero or several matching accounts fall through silently, with no registration and no
            ' message.
            If dtMembers.Rows.Count = 1 Then
                rw = dtMembers.Rows(0)
                Call RegisterEnrollment(rw("conID"))
                Call LoadEnrollments()
                ' Restarting the countdown and bar delays the next class reload by a full cycle
                ' after each sign-in.
                intCountDown = cintMaxCountDown
                pgbRefresh.Value = 0
            End If
        Else
            MessageBox.Show(strError, "Error(s) Searching For Member", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        conn.Dispose()
        soldadexG.Dispose()


    End Sub


    ''' <summary>
    ''' Records an enrollment for ContactID in the selected class after a birthday greeting, flagged
    ''' notes and a sale check. Enrollment is created only when the sale check succeeds and reports
    ''' a valid sale.
    ''' </summary>
    Private Sub RegisterEnrollment(ContactID As Integer)
        Dim soldadexG As ElrotraGeneral
        Dim soldadexSP As ElrotraStoredProcedures
        Dim SaleIsValid As Boolean
        Dim lngSaleHeaderID As Integer
        Dim lngSaleLineID As Integer
        Dim lngClassID As Integer = 0
        Dim lngGeckoArrangementID As Integer
        Dim strSQL As String
        Dim strMessage As String
        Dim soldadexM As SoldadexContactMaster

        Try
            lngClassID = Me.grdClasses.CurrentRow.Cells("clsID").Value
        Catch ex As Exception
            lngClassID = -1
        End Try

        If lngClassID <= 0 Then
            MessageBox.Show("No class selected from the Class List at the top.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        strSQL = ""

        soldadexG = New ElrotraGeneral
        soldadexM = New SoldadexContactMaster(ContactID)

        ' The comparison uses month and day only, so a DOB of 14 Mar 1990 matches any 14 Mar as
        ' "Mar-14".
        If Format(Now, "MMM-dd") = Format(soldadexM.DOB, "MMM-dd") Then
            MessageBox.Show("Happy Birthday " & soldadexM.FirstName, "Birthday Alert", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        'display notes if flagged
        soldadexG.DisplayFlaggedNotes(ContactID)

        'check if the latest sale has been recorded(balance = 0)
        soldadexSP = New ElrotraStoredProcedures
        strMessage = ""


        ' A False return means the check itself failed. On success, SaleIsValid, the sale header
        ' and line IDs, the direct debit arrangement ID and strMessage are read from the call's
        ' arguments.
        If Not soldadexSP.EnrollmentCheckValidSale(pintElrotraBusinessID, lngClassID, ContactID, SaleIsValid, lngSaleHeaderID, lngSaleLineID, lngGeckoArrangementID, strMessage) Then
            MessageBox.Show(soldadexSP.ErrorsAll, "Cannot Insert Enrollment", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            If Not SaleIsValid Then
                ' The case-insensitive "already exists" text marks a duplicate enrollment, which
                ' gets its own message and a beep. Any other invalid sale sends the member to
                ' staff.
                If strMessage.ToLower.Contains("already exists") Then
                    MessageBox.Show(strMessage, "Cannot Record Enrollment", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Beep()
                Else
                    Dim response As DialogResult
                    response = DialogResult.Yes
                    response = MessageBox.Show("Unfortunately you do not have a valid sale/payment for this enrollment. " & Environment.NewLine & Environment.NewLine & _
                                                "Please see a member of staff", _
                                                "Cannot Record Enrollment", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If
            End If

            If SaleIsValid Then
                'the latest sale has been recorded - check for the enrollment
                'before inserting a new record

                If lngGeckoArrangementID > 0 Then
                    'A Gecko Payment exists in the system - maybe it hasn't been taken yet
                    'update the payment just in case
                    Dim objGecko As New clsGeckoFunctions
                    ' A failed sync is reported, but the enrollment is still saved below.
                    If Not objGecko.SyncGeckoPayments(pintElrotraBusinessID, pintGeckoBusinessID, soldadexM.AccountID, lngGeckoArrangementID, True) Then
                        'can't sync payments with gecko
                        MessageBox.Show(objGecko.ErrorsAll, "Error(s) Syncing With The Gecko Direct Debit System", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        'this is not the end
                    End If
                End If

                'no valid enrollment was found - so create new
                Dim objEn As New SoldadexEnrollment
                With objEn
                    .ContactID = ContactID
                    .ClassID = lngClassID
                    .SalesHeaderID = lngSaleHeaderID
                    .SalesLineID = lngSaleLineID
                    .CreateID = pusrCurrent.UserID
                    .CreateTS = Now
                    .Status = True
                    .AttendanceID = 3 'IN
                End With

                If Not objEn.Save Then
                    MessageBox.Show(objEn.ErrorsAll, "Errors During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Application.DoEvents()

            End If
        End If
        Cursor = Cursors.Default


        ' The code box is cleared and focused for the next member on every path except the
        ' no-class early return.
        Me.txtMemberCode.Text = ""

        soldadexG.Dispose()
        soldadexG = Nothing
        soldadexM = Nothing

        Me.txtMemberCode.Focus()
    End Sub


    ''' <summary>
    ''' Reloads enrollments whenever the class selection changes, except while the constructor is
    ''' loading.
    ''' </summary>
    Private Sub grdClasses_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdClasses.SelectionChanged
        If blnLoading Then Return
        Call LoadEnrollments()


    End Sub

    ''' <summary>
    ''' Runs every 250 ms. The bar climbs one step per tick, and the countdown drops by one each
    ''' time the bar value is a multiple of 4.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Shows the raw bar value and the countdown, e.g. "8 - 58".
        Me.Label1.Text = Me.pgbRefresh.Value.ToString & " - " & Me.intCountDown
        Dim modnumber As Object

        ' This keeps Value at or below Maximum, because setting it above Maximum throws. With a
        ' Maximum of 240 the bar stops at 240.
        If pgbRefresh.Value + 1 <= pgbRefresh.Maximum Then
            pgbRefresh.Value += 1
        End If
        ' Trace after a reset: value 0, countdown 60. At value 4 the countdown is 59, and at value
        ' 240 it reaches 0. On the next tick the classes reload and both values reset.
        If intCountDown = 0 Then
            Cursor = Cursors.WaitCursor
            Call LoadClasses()
            Cursor = Cursors.Default
            intCountDown = cintMaxCountDown
            pgbRefresh.Value = 0
        Else
            modnumber = (pgbRefresh.Value Mod 4)
            Select Case modnumber
                Case 0
                    intCountDown -= 1
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The wait cursor covers the whole lookup and registration, and MemberRegister's errors are
    ''' reported by message boxes, not thrown.
    ''' </summary>
    Private Sub btnCodeEnter_Click(sender As System.Object, e As System.EventArgs) Handles btnCodeEnter.Click
        Cursor = Cursors.WaitCursor
        Call MemberRegister()
        Cursor = Cursors.Default
    End Sub
End Class
