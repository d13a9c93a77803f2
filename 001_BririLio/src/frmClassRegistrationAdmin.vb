''' <summary>
''' Runs the class register for one displayed date: it lists that date's classes, generates missing
''' classes from the weekly class timetable, shows the enrolments of the selected class and enrols a
''' contact found by member search. Changing the date runs RefreshForm, which rebuilds the class
''' grid through LoadGrid, GenerateClasses and LoadClasses and then the enrolment grid through
''' LoadEnrollments. Registration needs a selected class row and a selected member row whose
''' ContactID has the "member-contact" form. Persistence goes through the Soldadex objects' Save
''' methods and ElrotraGeneral. blnLoading stops grid reloads and setting writes while the form
''' loads.
''' </summary>
Public Class frmClassRegistrationAdmin

    Private Const cgrdClassName As Integer = 0
    Private Const cgrdClassInstructor As Integer = 1
    Private Const cgrdClassStart As Integer = 2
    Private Const cgrdClassMstID As Integer = 3
    Private Const cgrdClassTimeTableID As Integer = 4

    Private Const cgrdMbrSrchMemberID As Integer = 0

    Private Const cNewClass As Integer = -1

    Private Const cgrdEnrolMemberID As Integer = 0

    ''' <summary>
    ''' True only while the Load handler runs, so that LoadGrid, grdClasses_SelectionChanged and
    ''' chkScanner_CheckedChanged skip work that Load does itself.
    ''' </summary>
    Private blnLoading As Boolean = False
    ''' <summary>
    ''' Read from the "EnrollOnlyWithSale" lookup at load time, with True as the default when the
    ''' lookup is missing or cannot be read.
    ''' </summary>
    Private blnRequiresValidSale As Boolean = True
#Region "View/Display Routines"

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub soldadex_frmRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting the date, loading the grids and setting chkScanner below would otherwise start
        ' reloads and a settings write partway through loading.
        blnLoading = True

        ' The display date drives both the ClassesForDate query and timetable generation, so it
        ' must be set before LoadGrid.
        dtpDisplay.Value = Now()
        ' While blnLoading is set, LoadGrid only generates today's classes; the explicit
        ' LoadClasses below then shows the result.
        LoadGrid()
        Me.MdiParent.Refresh()
        Application.DoEvents()
        ' Reloads the grid so that classes generated by LoadGrid appear, because LoadGrid skipped
        ' its own reload during loading.
        LoadClasses()

        chkScanner.CheckState = CheckState.Unchecked
        Dim ag As New ElrotraGeneral
        ' The first lookup value is compared after lowercasing, so "True" or "TRUE" both tick the
        ' scanner box. A missing value or an empty array is caught, and the box stays unticked.
        Dim strLookupValues() As String = ag.GeneralLookupItemGet(pintElrotraBusinessID, "BarcodeScanner", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)
        Try
            If Not IsNothing(strLookupValues) Then
                ' blnLoading is still True here, so ticking the box does not write the setting
                ' back through chkScanner_CheckedChanged.
                If strLookupValues(0).ToLower = "true" Then
                    chkScanner.CheckState = CheckState.Checked
                End If
            End If
        Catch ex As Exception

        End Try

        ' Exactly "True" gives True. Any value CBool reads as False, such as "False" or "0", gives
        ' False. Anything that throws, such as "yes" or no lookup at all, leaves the default True.
        strLookupValues = ag.GeneralLookupItemGet(pintElrotraBusinessID, "EnrollOnlyWithSale", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)
        Try
            ' strLookupValues can be Nothing here; the resulting exception is caught, and
            ' blnRequiresValidSale keeps its default.
            If strLookupValues(0) = "True" Then
                blnRequiresValidSale = True
            Else
                If CBool(strLookupValues(0)) = False Then
                    blnRequiresValidSale = False
                End If
            End If
        Catch ex As Exception

        End Try

        ag.Dispose() : ag = Nothing

        blnLoading = False
    End Sub

    Private Sub LoadClasses()
        'identify business
        'identify date
        Me.grdClasses.DataSource = Nothing
        ' Columns are rebuilt on every load with AutoGenerateColumns off, so only the listed
        ' result fields are shown, matched by DataPropertyName.
        grdClasses.Columns.Clear()
        grdClasses.AutoGenerateColumns = False

        ' The date goes to ClassesForDate as a yyyyMMdd string, so only the calendar day of
        ' dtpDisplay counts and its time of day is ignored.
        Dim strSQL As String = "EXEC ClassesForDate " & pintElrotraBusinessID.ToString & " , '" & Format(dtpDisplay.Value, "yyyyMMdd") & "' "

        WriteLog("LoadClasses - " & strSQL, False)
        Dim ag As New ElrotraGeneral
        Dim sqlcon As SqlClient.SqlConnection = ag.ConnectToDatabase

        Dim i As Integer = 0
        ' clsID and clsTypeID are hidden, but other methods read them by column name: every action
        ' reads clsID, and GenerateClasses matches on clsTypeID.
        i = grdClasses.Columns.Add("clsID", "clsID")
        grdClasses.Columns.Item(i).DataPropertyName = "clsID"
        grdClasses.Columns.Item(i).Visible = False

        i = grdClasses.Columns.Add("clsTypeID", "clsTypeID")
        grdClasses.Columns.Item(i).DataPropertyName = "clsTypeID"
        grdClasses.Columns.Item(i).Visible = False

        i = grdClasses.Columns.Add("ctpName", "Class Name")
        grdClasses.Columns.Item(i).DataPropertyName = "ctpName"
        ' Widths are tenths of the grid width; for a 600-pixel grid the name, instructor and start
        ' columns get 300, 180 and 90 pixels.
        grdClasses.Columns.Item(i).Width = (grdClasses.Width / 10) * 5

        i = grdClasses.Columns.Add("insName", "Instructor")
        grdClasses.Columns.Item(i).DataPropertyName = "insName"
        grdClasses.Columns.Item(i).Width = (grdClasses.Width / 10) * 3

        i = grdClasses.Columns.Add("clsStart", "StartTime")
        grdClasses.Columns.Item(i).DataPropertyName = "clsStart"
        grdClasses.Columns.Item(i).Width = (grdClasses.Width / 10) * 1.5
        grdClasses.Columns.Item(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' clsStart is shown as a time of day only, because every row belongs to the same displayed
        ' date.
        grdClasses.Columns.Item(i).DefaultCellStyle.Format = "h:mm tttt"

        ' The grid binds to the first table that GetData returns, and its rows become the list
        ' that GenerateClasses checks against.
        grdClasses.DataSource = ag.GetData(strSQL).Tables(0)
        sqlcon.Dispose() : ag.Dispose()

    End Sub

    ''' <summary>
    ''' Creates one ClassMaster record for each active timetable slot on the displayed weekday that
    ''' has no matching class in the grid yet. OnlyTodayAndFuture blocks generation for past dates
    ''' unless btnGenerate passes False.
    ''' </summary>
    Private Sub GenerateClasses(Optional ByVal OnlyTodayAndFuture As Boolean = True)
        'check all today's classes in class times, and ensure that there is a classmaster generated...

        LoadClasses()
        ' The grid has just been reloaded, so the duplicate check below sees the classes already
        ' stored. Today's midnight is the cutoff: any time today passes, while yesterday exits
        ' here after loading when OnlyTodayAndFuture is True.
        If dtpDisplay.Value < CDate(Format(Now, "Short Date")) And OnlyTodayAndFuture = True Then Exit Sub

        Dim intCount As Integer = 0
        Dim ag As New ElrotraGeneral
        Dim sqlcon As SqlClient.SqlConnection = ag.ConnectToDatabase
        'add classes to ClassMaster from today's ClassTimes
        Dim strSQL As String = "SELECT * FROM tblClassTimes JOIN tblClassType On ctiTypeID = ctpID And ctpStatus = 1 And ctpBusinessID = " & pintElrotraBusinessID.ToString & " WHERE ctiDayOfWeek = " & Weekday(dtpDisplay.Value) & " AND ctiStatus = 1 "
        WriteLog("GenerateClasses - " & strSQL, False)
        ' Weekday uses Sunday as 1, so a Monday display date selects the rows with ctiDayOfWeek 2,
        ' restricted to active times of active class types for this business.
        Dim sqlCmd = New SqlClient.SqlCommand(strSQL, sqlcon)
        Dim sdr As SqlClient.SqlDataReader = sqlCmd.ExecuteReader

        Do While sdr.Read
            Dim blnReturn As Boolean = False

            Try
                ' A slot counts as already generated when a grid row has the same class type and
                ' the same short-time start; for example, type 7 at 6:00 PM is skipped if that row
                ' exists.
                For i As Integer = 0 To grdClasses.Rows.Count - 1
                    If grdClasses.Item("clsTypeID", i).Value = sdr.Item("ctiTypeID") And Format(grdClasses.Item("clsStart", i).Value, "Short Time") = Format(sdr.Item("ctiStartTime"), "Short Time") Then
                        blnReturn = True
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            If blnReturn = False Then
                Dim objClass As New SoldadexClassMaster

                objClass.TypeID = sdr.Item("ctiTypeID")
                ' The start joins the display date with the slot's time of day, so a 6:00 PM slot
                ' becomes 6:00 PM on the shown date.
                objClass.StartTime = CDate(Format(dtpDisplay.Value, "Short Date") & " " & Format(sdr.Item("ctiStartTime"), "Short Time"))
                objClass.InstructorID = 0
                objClass.Notes = ""
                objClass.Status = True
                objClass.CreateID = pusrCurrent.UserID
                objClass.CreateTS = Now()
                ' A failed save only shows the errors; the loop goes on to the next timetable
                ' slot.
                If objClass.Save() = False Then
                    MessageBox.Show(objClass.ErrorsAll, "Unexpected Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Loop
        ' New classes are saved but not shown here; callers reload the grid afterwards.
        sdr.Close()
        sqlCmd.Dispose() : sqlcon.Dispose() : ag.Dispose()

    End Sub

    ''' <summary>
    ''' Generation always runs. The reload is skipped during form load because Load calls
    ''' LoadClasses itself after this.
    ''' </summary>
    Private Sub LoadGrid()
        GenerateClasses()

        If Not blnLoading Then LoadClasses()
    End Sub

    ''' <summary>
    ''' A date picked from the dropdown refreshes both grids.
    ''' </summary>
    Private Sub dtpDisplay_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDisplay.CloseUp
        Me.Cursor = Cursors.WaitCursor
        RefreshForm()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub dtpDisplay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpDisplay.KeyPress
    End Sub

    ''' <summary>
    ''' Every key release in the date picker, including arrow keys that step the date, refreshes
    ''' both grids.
    ''' </summary>
    Private Sub dtpDisplay_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpDisplay.KeyUp
        Me.Cursor = Cursors.WaitCursor
        RefreshForm()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub dtpDisplay_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtpDisplay.MouseUp
    End Sub

    Private Sub dtpDisplay_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDisplay.ValueChanged
    End Sub

    ''' <summary>
    ''' Clears the member ID box, regenerates and reloads the classes for the current date, reloads
    ''' the enrolments of the current class row, then puts focus back on the date picker so keyboard
    ''' date changes keep working.
    ''' </summary>
    Private Sub RefreshForm()

        ClearForm()
        LoadGrid()
        LoadEnrollments()
        dtpDisplay.Focus()

    End Sub

    Private Sub soldadex_frmRegister_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    End Sub

    Private Sub txtClassNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

#End Region

    ''' <summary>
    ''' The wait cursor covers the whole registration, including its message boxes.
    ''' </summary>
    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Me.Cursor = Cursors.WaitCursor

        RegisterEnrollment()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enrols the contact of the selected member row in the selected class. It checks the sale
    ''' through EnrollmentCheckValidSale, may sync direct-debit payments, saves a SoldadexEnrollment
    ''' and reloads the enrolment grid. Each validation failure writes to the first status bar
    ''' panel, beeps and exits before any object is created.
    ''' </summary>
    Private Sub RegisterEnrollment()
        Dim strCustAcctID As String = "" : Dim strContactID As String = ""
        Dim strMbrCode As String = "" : Dim strMbrID As String = ""
        Dim intClassID As Integer = 0
        Dim intPosn As Integer
        ' The status panel is cleared first, so the text left after the call belongs to this
        ' attempt only.
        StatusBar1.Panels(0).Text = ""

        'get classid and ensure correct ID
        Try
            ' No current row, or a null or non-numeric clsID, becomes -1 and is rejected below
            ' together with zero.
            intClassID = CInt(grdClasses.CurrentRow.Cells("clsID").Value)
        Catch ex As Exception
            intClassID = -1
        End Try
        If intClassID <= 0 Then
            StatusBar1.Panels(0).Text = "No class selected from the Class List on the Left."
            Beep()
            Exit Sub
        End If

        'check if an account selected; 
        strCustAcctID = ""
        Try
            ' The member grid's ContactID column holds the "member code-contact id" text produced
            ' by the account search.
            strCustAcctID = grdMembers.CurrentRow.Cells("ContactID").Value
        Catch ex As Exception
            strCustAcctID = ""
        End Try
        If strCustAcctID.Length <= 0 Then
            StatusBar1.Panels(0).Text = "No Account Contact selected from the Contacts List."
            Beep()
            Exit Sub
        End If
        intPosn = 0
        Try
            ' The dash splits the value: "1234-56" gives position 4. A missing dash gives -1 and a
            ' leading dash gives 0, and both are rejected.
            intPosn = strCustAcctID.IndexOf("-")
        Catch ex As Exception
            intPosn = -1
        End Try
        If intPosn <= 0 Then
            StatusBar1.Panels(0).Text = "Account/Contact ID is in an invalid format."
            Beep()
            Exit Sub
        End If
        ' For "1234-56", strMbrCode is "1234" (the account used for the payment sync) and
        ' strContactID is "56" (the contact being enrolled).
        strMbrCode = strCustAcctID.Substring(0, intPosn)
        strContactID = strCustAcctID.Substring(intPosn + 1)

        Dim ag As New ElrotraGeneral

        'check if it is contact's birthday
        Dim objContact As New SoldadexContactMaster(CInt(strContactID))
        ' Only month and day are compared, so a birthday matches in any year.
        If Format(Now(), "MMM-dd") = Format(objContact.DOB, "MMM-dd") Then _
            MessageBox.Show("Happy Birthday " & objContact.FirstName, "Birthday Alert", MessageBoxButtons.OK, MessageBoxIcon.Information)
        objContact = Nothing

        'check if any flagged notes
        ag.DisplayFlaggedNotes(CInt(strContactID))

        'check for account/enrolment having a valid sale available to be used; 
        Dim ast As New ElrotraStoredProcedures
        ' The call's result is whether the check itself ran; after it, blnValid, the sales header
        ' and line ids, the arrangement id and strReasoning are read from the variables passed in.
        Dim blnValid As Boolean
        Dim intHdrID As Integer, intLineID As Integer, intGeckoArngID As Integer
        Dim strReasoning As String = ""
        If ast.EnrollmentCheckValidSale(pintElrotraBusinessID, intClassID, CInt(strContactID), blnValid, intHdrID, intLineID, intGeckoArngID, strReasoning) Then
            If Not blnValid Then 'no valid sale!
                ' A reasoning text containing "already exists" (any case) only goes to the status
                ' bar, with no option to override. Any other reason asks the user, with No as the
                ' default button.
                If strReasoning.ToLower.Contains("already exists") Then
                    StatusBar1.Panels(0).Text = strReasoning
                    Beep()
                Else
                    Dim dlgr As DialogResult = Windows.Forms.DialogResult.Yes
                    dlgr = MessageBox.Show("Account does not have a valid sale/payment for this enrollment: " & Environment.NewLine & Environment.NewLine & strReasoning & Environment.NewLine & Environment.NewLine & "Do you want to insert this Enrollment anyway?", "No Valid Sales Record", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2)
                    If dlgr = DialogResult.Yes Then
                        blnValid = True
                    End If
                End If
            End If

            ' Reached either with a valid sale or after the user chose to enrol anyway; in the
            ' second case the sales ids may still be zero.
            If blnValid Then
                'get gecko payments for the account
                If intGeckoArngID > 0 Then
                    Dim cgf As New clsGeckoFunctions
                    ' The sync runs only for accounts with a direct-debit arrangement id above
                    ' zero. A failed sync shows its errors, but the enrolment is still saved.
                    If Not cgf.SyncGeckoPayments(pintElrotraBusinessID, pintGeckoBusinessID, CInt(strMbrCode), intGeckoArngID, True) Then
                        MessageBox.Show(cgf.ErrorsAll, "Error(s) Syncing With The Gecko Direct Debit System", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If

                'make the enrolment record...
                Dim objEnrollment As New SoldadexEnrollment
                ' The enrolment links to the sales header and line from the validity check, so
                ' every saved enrolment records which sale it uses.
                With objEnrollment
                    .ContactID = CInt(strContactID)
                    .ClassID = intClassID
                    .SalesHeaderID = intHdrID
                    .SalesLineID = intLineID
                    .CreateID = pusrCurrent.UserID
                    .CreateTS = Now()
                    .Status = True
                    .AttendanceID = 3
                End With
                ' On success the enrolment grid reloads, so the new row and the counts appear at
                ' once.
                If objEnrollment.Save Then
                    StatusBar1.Panels(0).Text = "Contact registered for class."
                    LoadEnrollments()
                Else
                    MessageBox.Show(objEnrollment.ErrorsAll, "Errors During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Application.DoEvents()
            End If
        Else
            ' Reached when the check itself fails, not when it reports no valid sale; nothing is
            ' saved.
            MessageBox.Show(ast.ErrorsAll, "Cannot Insert Enrollment", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Me.Cursor = Cursors.Default
        ' The search boxes are cleared on every path that reaches here, so the next scan or name
        ' search starts empty.
        txtMemberID.Text = ""
        txtFirst.Text = ""
        txtSurname.Text = ""
        ag.Dispose() : ag = Nothing
        ' With scanner mode on, focus goes back to the member ID box, ready for the next barcode.
        If chkScanner.CheckState = CheckState.Checked Then
            txtMemberID.Focus()
        Else
            txtFirst.Focus()
        End If
    End Sub

    Private Sub RegisterEnrollment_bkp()
        Dim intClassID As Integer = 0
        Dim intPosn As Integer
        Dim strCustAcctID As String = "", strMbrCode As String = "", strMbrID As String = ""

        'get classid and ensure id passed through
        Try
            intClassID = CInt(grdClasses.CurrentRow.Cells("clsID").Value)
        Catch ex As Exception
            intClassID = -1
        End Try
        If intClassID <= 0 Then
            StatusBar1.Text = "No class selected from the Class List on the Left."
            Beep()
            Exit Sub
        End If

        'get contactID and check if an account selected; 
        strCustAcctID = ""
        If txtMemberID.Text.Trim.Length > 0 Then
            strCustAcctID = txtMemberID.Text.Trim
        Else
            Try
                strCustAcctID = grdMembers.CurrentRow.Cells("ContactID").Value
            Catch ex As Exception
                strCustAcctID = ""
            End Try
        End If

        If strCustAcctID.Length <= 0 Then
            StatusBar1.Panels(0).Text = "No Account Contact selected from the Contacts List."
            Beep()
            Exit Sub
        End If
        intPosn = 0
        Try
            intPosn = strCustAcctID.IndexOf("-")
        Catch ex As Exception
            intPosn = -1
        End Try
        If intPosn <= 0 Then
            StatusBar1.Panels(0).Text = "Account/Contact ID is in an invalid format."
            Beep()
            Exit Sub
        End If
        strMbrCode = strCustAcctID.Substring(0, intPosn)
        strMbrID = strCustAcctID.Substring(intPosn + 1)

        Dim ag As New ElrotraGeneral
        Dim sqlCon As SqlClient.SqlConnection = ag.ConnectToDatabase
        Dim sqlCmd As SqlClient.SqlCommand
        Dim sdr As SqlClient.SqlDataReader

        'check to ensure that contact is not already registered for this class
        Dim blnError As Boolean = False

        Dim strSQL As String = "SELECT Count(*) FROM tblEnrollment (NoLock) WHERE enlContactID = @ContactID AND enlClassID = " & intClassID.ToString & " AND enlStatus = 1 "
        sqlCmd = New SqlClient.SqlCommand(strSQL, sqlCon)
        sqlCmd.Parameters.AddWithValue("@ContactID", strMbrID)
        sdr = sqlCmd.ExecuteReader
        If sdr.Read AndAlso sdr.Item(0) > 0 Then
            blnError = True
            StatusBar1.Panels(0).Text = "Enrolment record already exists for this Class and Contact!"
        End If
        sdr.Close()
        sqlCmd.Dispose()

        'check if it is contact's birthday
        Dim objContact As New SoldadexContactMaster(CInt(strMbrID))
        If Format(Now(), "MMM-dd") = Format(objContact.DOB, "MMM-dd") Then _
            MessageBox.Show("Happy Birthday " & objContact.FirstName, "Birthday Alert", MessageBoxButtons.OK, MessageBoxIcon.Information)

        'check if any flagged notes
        ag.DisplayFlaggedNotes(CInt(strMbrID))

        'check if it is contact's account
        If Not blnError Then
            'check the account status agains the arrears level of the classtype; 
            Dim objClass As New SoldadexClassMaster(intClassID)
            If Not ag.CheckAccountStatusForEnrollment(CInt(strMbrCode), objClass.TypeID) Then
                MessageBox.Show("This Contact's Account Status reflects that this Contact cannot be enrolled in this Class." & Environment.NewLine & Environment.NewLine & "Please double-check the Account and alter the Status into a permissable one.", "Invalid Account Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor

            'check to ensure that the contact has a valid sale to allow entry to the class
            'firstly, check for account setup - fees, direct debits, packages, etc; 
            Dim cgf As New clsGeckoFunctions
            cgf.SyncGeckoPayments(pintElrotraBusinessID, pintGeckoBusinessID, CInt(strMbrCode))

            'secondly, check for account/enrolment having a valid sale available to be used; 
            Dim blnValid As Boolean = False
            Dim intHdrID As Integer = 0, intLineID As Integer = 0, intGeckoArngID As Integer = 0

            sqlCmd = New SqlClient.SqlCommand("Exec spAccountSaleGetValidForEnrollment @ContactID , " & objClass.TypeID, sqlCon)
            sqlCmd.CommandType = CommandType.Text
            sqlCmd.Parameters.AddWithValue("@ContactID", strMbrID)
            sdr = sqlCmd.ExecuteReader
            If sdr.Read Then
                intHdrID = sdr.Item("ValidSalesHeaderID")
                intLineID = sdr.Item("ValidSalesLineID")
                intGeckoArngID = sdr.Item("GeckoArngID")
            End If
            sqlCmd.Dispose()

            If intHdrID > 0 And intLineID > 0 Then
                blnValid = True
            Else
                If intGeckoArngID > 0 Then
                    MessageBox.Show("This Account is on a Gecko Arrangement, but there doesn't seem to be a valid payment for this period.", "Arrangement Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    blnValid = False
                End If
            End If

            If blnValid Then
                If Not ag.SaleAndContactCheck(intHdrID, CInt(strMbrID)) Then
                    blnValid = False
                End If
            End If

            If Not blnValid And blnRequiresValidSale Then
                Dim dlgr As DialogResult = Windows.Forms.DialogResult.Yes

                dlgr = MessageBox.Show("Account does not have a valid sale/payment for this enrollment. Please check the sales records for this Account." & Environment.NewLine & Environment.NewLine & "Do you want to insert this Enrollment anyway?", "No Valid Sales Record", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2)
                If dlgr = DialogResult.Yes Then blnValid = True
            Else
                blnValid = True
            End If
            If blnValid Then
                Dim objEnrollment As New SoldadexEnrollment
                With objEnrollment
                    .ContactID = CInt(strMbrID)
                    .ClassID = intClassID
                    .SalesHeaderID = intHdrID
                    .SalesLineID = intLineID
                    .CreateID = pusrCurrent.UserID
                    .CreateTS = Now()
                    .Status = True
                    .AttendanceID = 3
                End With
                If objEnrollment.Save Then
                    StatusBar1.Panels(0).Text = "Contact registered for class."
                    LoadEnrollments()
                Else
                    MessageBox.Show(objEnrollment.ErrorsAll, "Errors During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Application.DoEvents()
            End If
            Me.Cursor = Cursors.Default
        End If

        txtMemberID.Text = ""
        txtFirst.Text = ""
        txtSurname.Text = ""
        sqlCon.Dispose()
        ag.Dispose()
        If chkScanner.CheckState = CheckState.Checked Then
            txtMemberID.Focus()
        Else
            txtFirst.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shows the selected class's enrolments and its head counts: enrolled rows, the stored
    ''' non-member count and their sum. It also loads the cancelled flag into chkCancel.
    ''' </summary>
    Private Sub LoadEnrollments()
        'identify business
        'identify date
        Dim intClassID As Integer = 0

        ' Zeroed first, so an early exit with no class selected leaves the labels at 0.
        lblMembers.Text = "0" : lblTotalCount.Text = "0"
        Try
            intClassID = CInt(grdClasses.CurrentRow.Cells("clsID").Value)
        Catch ex As Exception
            intClassID = -1
        End Try

        ' Without a valid class the enrolment grid is unbound, but the columns are kept.
        If intClassID <= 0 Then
            grdEnrollments.DataSource = Nothing
            Exit Sub
        End If
        grdEnrollments.DataSource = Nothing
        grdEnrollments.Columns.Clear()
        grdEnrollments.AutoGenerateColumns = False

        Dim ag As New ElrotraGeneral
        Dim sqlcon As SqlClient.SqlConnection = ag.ConnectToDatabase
        ' The same EnrollmentsForClass procedure feeds the class report in btnReport_Click, so the
        ' grid and the printout list the same rows.
        Dim strSQL As String = "EXEC EnrollmentsForClass " & intClassID.ToString & " "

        Dim i As Integer = 0
        ' enlID and conAccountID are hidden but read by name: removal uses enlID and the
        ' double-click uses conAccountID.
        i = grdEnrollments.Columns.Add("enlID", "enlID")
        grdEnrollments.Columns.Item(i).DataPropertyName = "enlID"
        grdEnrollments.Columns.Item(i).Visible = False

        i = grdEnrollments.Columns.Add("conAccountID", "conAccountID")
        grdEnrollments.Columns.Item(i).DataPropertyName = "conAccountID"
        grdEnrollments.Columns.Item(i).Visible = False

        i = grdEnrollments.Columns.Add("ContactName", "Contact Name")
        grdEnrollments.Columns.Item(i).DataPropertyName = "ContactName"
        ' Widths are twentieths of the grid width and add up to 19/20; for an 800-pixel grid the
        ' columns get 180, 200, 160, 140 and 80 pixels.
        grdEnrollments.Columns.Item(i).Width = (grdEnrollments.Width / 20) * 4.5

        i = grdEnrollments.Columns.Add("acsDescription", "Acc Status")
        grdEnrollments.Columns.Item(i).DataPropertyName = "acsDescription"
        grdEnrollments.Columns.Item(i).Width = (grdEnrollments.Width / 20) * 5

        i = grdEnrollments.Columns.Add("itmName", "Sales Item")
        grdEnrollments.Columns.Item(i).DataPropertyName = "itmName"
        grdEnrollments.Columns.Item(i).Width = (grdEnrollments.Width / 20) * 4

        i = grdEnrollments.Columns.Add("ExpiresIN", "Sales Expiry")
        grdEnrollments.Columns.Item(i).DataPropertyName = "ExpiresIN"
        grdEnrollments.Columns.Item(i).Width = (grdEnrollments.Width / 20) * 3.5

        i = grdEnrollments.Columns.Add("AccountBalance", "Balance")
        grdEnrollments.Columns.Item(i).DataPropertyName = "AccountBalance"
        grdEnrollments.Columns.Item(i).Width = (grdEnrollments.Width / 20) * 2
        grdEnrollments.Columns.Item(i).DefaultCellStyle.Format = "$#,##0.00"
        grdEnrollments.Columns.Item(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdEnrollments.DataSource = ag.GetData(strSQL).Tables(0)
        ' The member count is the number of bound grid rows.
        lblMembers.Text = grdEnrollments.Rows.Count

        Dim intNonMembers As Integer = 0

        strSQL = "SELECT clsNonMembers, clsCancelled FROM tblClassMaster WHERE clsID = " & intClassID.ToString & " "
        Dim sqlCmd As New SqlClient.SqlCommand(strSQL, sqlcon)
        Dim sdr As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
        If sdr.Read Then
            ' A null clsNonMembers counts as 0.
            If Not IsDBNull(sdr.Item("clsNonMembers")) Then intNonMembers = sdr.Item("clsNonMembers")
            ' Setting Checked in code does not raise Click, so this load does not reach
            ' chkCancel_Click and ClassCancelToggle.
            chkCancel.Checked = sdr.Item("clsCancelled")
        End If
        sqlCmd.Dispose()
        ' When the value changes, nudNonMembers_ValueChanged runs and saves that number back to
        ' the current class.
        nudNonMembers.Value = intNonMembers

        ' The total is members plus non-members; for example, 12 enrolled and 3 non-members show
        ' 15.
        lblTotalCount.Text = CInt(lblMembers.Text) + nudNonMembers.Value
        sqlcon.Dispose() : ag.Dispose()

    End Sub

    ''' <summary>
    ''' Only the member ID box is cleared; the name boxes keep their text across date changes.
    ''' </summary>
    Private Sub ClearForm()
        txtMemberID.Text = ""
    End Sub

#Region "Member Search Routines"

    ''' <summary>
    ''' Searches accounts for this business by member code when txtMemberID has text, otherwise by
    ''' first name and surname. It binds the results to grdMembers, and in scanner mode a single
    ''' result is enrolled at once.
    ''' </summary>
    Private Sub MemberSearch()
        'identify business
        'identify date
        Dim strSQL As String = ""

        Me.grdMembers.DataSource = Nothing
        grdMembers.Columns.Clear()
        grdMembers.AutoGenerateColumns = False

        Dim ag As New ElrotraGeneral
        Dim sqlcon As SqlClient.SqlConnection = ag.ConnectToDatabase

        ' The include-closed flag goes to the search procedure as 0 or 1.
        Dim strClosed As String = "0" : If chkIncludeClosed.Checked = True Then strClosed = "1"

        Dim sqlCmd As New SqlClient.SqlCommand()
        sqlCmd.Connection = sqlcon
        sqlCmd.CommandType = CommandType.Text
        ' Member code takes priority: any non-blank member ID ignores the name boxes.
        If txtMemberID.Text.Trim.Length > 0 Then
            strSQL = "EXEC AccountSearchByMemberCode " & pintElrotraBusinessID.ToString _
                    & " , @MemberCode , " & strClosed & ";"
            sqlCmd.Parameters.AddWithValue("@MemberCode", txtMemberID.Text.Trim)
        Else
            strSQL = "EXEC AccountSearchByName " & pintElrotraBusinessID.ToString _
                    & " , @FirstName , @Surname , " & strClosed & ";"
            sqlCmd.Parameters.AddWithValue("@FirstName", txtFirst.Text.Trim)
            sqlCmd.Parameters.AddWithValue("@Surname", txtSurname.Text.Trim)
        End If
        sqlCmd.CommandText = strSQL

        Dim i As Integer = 0
        i = grdMembers.Columns.Add("accBusinessID", "accBusinessID")
        grdMembers.Columns.Item(i).Visible = False
        grdMembers.Columns.Item(i).DataPropertyName = "accBusinessID"

        i = grdMembers.Columns.Add("accAccountID", "AccountID")
        grdMembers.Columns.Item(i).Visible = False
        grdMembers.Columns.Item(i).DataPropertyName = "accAccountID"

        i = grdMembers.Columns.Add("conID", "conID")
        grdMembers.Columns.Item(i).DataPropertyName = "conID"
        grdMembers.Columns.Item(i).Visible = False

        ' ContactID is the "code-contact" text that RegisterEnrollment splits at the dash.
        i = grdMembers.Columns.Add("ContactID", "ContactID")
        grdMembers.Columns.Item(i).DataPropertyName = "ContactID"
        grdMembers.Columns.Item(i).Width = (grdMembers.Width / 10) * 2

        i = grdMembers.Columns.Add("conFirstName", "First Name")
        grdMembers.Columns.Item(i).DataPropertyName = "conFirstName"
        grdMembers.Columns.Item(i).Width = (grdMembers.Width / 10) * 2.5

        i = grdMembers.Columns.Add("conLastName", "Last Name")
        grdMembers.Columns.Item(i).DataPropertyName = "conLastName"
        grdMembers.Columns.Item(i).Width = (grdMembers.Width / 10) * 2.5

        i = grdMembers.Columns.Add("acsDescription", "Acc Status")
        grdMembers.Columns.Item(i).DataPropertyName = "acsDescription"
        grdMembers.Columns.Item(i).Visible = False

        i = grdMembers.Columns.Add("ContactRelationship", "Relationship")
        grdMembers.Columns.Item(i).DataPropertyName = "ContactRelationship"
        grdMembers.Columns.Item(i).Width = (grdMembers.Width / 10) * 2.5

        Dim dtMembers As New DataTable
        Dim sda As New SqlClient.SqlDataAdapter(sqlCmd)
        sda.Fill(dtMembers)
        sda.Dispose()
        sqlCmd.Dispose()
        sqlcon.Dispose() : ag.Dispose()
        grdMembers.DataSource = dtMembers
        If chkScanner.Checked = True And grdMembers.Rows.Count = 1 Then
            RegisterEnrollment()
        End If
    End Sub
#End Region

    Private Sub grdMembers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMembers.DoubleClick
        Dim intBusID As Integer = 0 : Dim intAcctID As Integer = 0
        Try
            ' Both ids are read, but only the account id is passed on; a failed read gives -1,
            ' which ShowMemberScreen ignores.
            intBusID = CInt(grdMembers.CurrentRow.Cells("accBusinessID").Value)
            intAcctID = CInt(grdMembers.CurrentRow.Cells("accAccountID").Value)
        Catch ex As Exception
            intBusID = -1 : intAcctID = -1
        End Try
        ShowMemberScreen(intAcctID)
    End Sub

    Private Sub grdEnrolments_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEnrollments.DoubleClick
        Dim intAccountID As Integer = 0
        Try
            intAccountID = CInt(grdEnrollments.CurrentRow.Cells("conAccountID").Value)
        Catch ex As Exception
            intAccountID = -1
        End Try
        Me.Cursor = Cursors.WaitCursor
        ShowMemberScreen(intAccountID)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the account form for one account as a non-modal MDI child at this form's position.
    ''' </summary>
    Private Sub ShowMemberScreen(ByVal AccountID As Integer)
        ' Non-positive ids come from failed cell reads in the double-click handlers, so nothing
        ' opens.
        If AccountID <= 0 Then Exit Sub
        Dim frm As New frmAccountMaster(AccountID)
        frm.MdiParent = Me.MdiParent
        frm.Location = Me.Location
        frm.Show()

    End Sub

    Private Sub btnPrintBarcodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintBarcodes.Click

    End Sub

    Private Sub txtSurname_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSurname.Enter
        Try
            Me.txtSurname.SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtFirst_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirst.Enter
        Try
            Me.txtFirst.SelectAll()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the spinner value to the current class as its non-member count. It runs both for user
    ''' edits and when LoadEnrollments sets the value.
    ''' </summary>
    Private Sub nudNonMembers_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudNonMembers.ValueChanged
        Dim intClassID As Integer = 0
        Try
            intClassID = CInt(grdClasses.CurrentRow.Cells("clsID").Value)
        Catch ex As Exception
            intClassID = -1
        End Try
        ' With no class selected the change is not saved, and the form beeps.
        If intClassID <= 0 Then
            Beep()
            Exit Sub
        End If

        ' The class is loaded by id and saved with only NonMembers changed.
        Dim objClass As New SoldadexClassMaster(intClassID)
        objClass.NonMembers = nudNonMembers.Value
        If objClass.Save Then
        Else
            MessageBox.Show(objClass.ErrorsAll, "Errors During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Adds a one-off class on the displayed date from a type and start and finish times picked in
    ''' frmClassNew, then reloads the class grid.
    ''' </summary>
    Private Sub btnNewClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewClass.Click
        Dim fClassNew As New frmClassNew

        fClassNew.Location = Me.Location
        If fClassNew.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim intTypeID As Integer = 0
            Try
                ' A missing or non-numeric selection becomes 0, and nothing is created.
                intTypeID = CInt(fClassNew.lstClasses.SelectedValue)
            Catch ex As Exception
                intTypeID = 0
            End Try
            If Not intTypeID <= 0 Then
                Dim soldadex As New SoldadexClassMaster
                soldadex.TypeID = intTypeID
                ' The date comes from the display date and the time of day from the dialog's
                ' picker, so a 6:30 PM start lands at 6:30 PM on the shown date.
                soldadex.StartTime = CDate(Format(dtpDisplay.Value, "dd-MMM-yyyy") & " " & Format(fClassNew.dtpStart.Value, "Short Time"))
                soldadex.EndTime = CDate(Format(dtpDisplay.Value, "dd-MMM-yyyy") & " " & Format(fClassNew.dtpFinish.Value, "Short Time"))
                soldadex.InstructorID = 0
                soldadex.Notes = ""
                soldadex.Status = True
                soldadex.CreateID = pusrCurrent.UserID
                soldadex.CreateTS = Now()
                If soldadex.Save = False Then
                    MessageBox.Show(soldadex.ErrorsAll, "Unexpected Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ' LoadGrid also runs timetable generation for the date before reloading.
                    LoadGrid()
                    LoadClasses()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Soft-removes the selected enrolment after confirmation, by marking it inactive and recording
    ''' who did it and when.
    ''' </summary>
    Private Sub btnEnrolRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnrolRemove.Click
        Dim intEnrolID As Integer = 0
        Try
            intEnrolID = CInt(grdEnrollments.CurrentRow.Cells("enlID").Value)
        Catch ex As Exception
            intEnrolID = -1
        End Try
        ' With no enrolment selected this exits silently, with no beep or message.
        If intEnrolID <= 0 Then Exit Sub
        If MessageBox.Show("Are you sure you wish to remove this enrollment?", "Please Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Dim objEnrollment As New SoldadexEnrollment(intEnrolID)
            ' The record stays in the database with Status False and the inactive user and time
            ' set.
            objEnrollment.Status = False
            objEnrollment.InactiveID = pusrCurrent.UserID
            objEnrollment.InactiveTS = Now()
            If objEnrollment.Save Then
                StatusBar1.Panels(0).Text = "Member Enrolment Removed."
                LoadEnrollments()
            Else
                MessageBox.Show(objEnrollment.ErrorsAll, "Error(s) occurred during update", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Regenerates and reloads the classes, then reloads the enrolments of the current class row.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        LoadGrid()
        LoadEnrollments()
    End Sub

    Private Sub btnPrintEnrolments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintEnrolments.Click

    End Sub

    ''' <summary>
    ''' Soft-deletes the selected class after confirmation, then marks each of its enrolments
    ''' inactive.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim intClassID As Integer = 0
        Try
            intClassID = CInt(grdClasses.CurrentRow.Cells("clsID").Value)
        Catch ex As Exception
            intClassID = -1
        End Try
        If intClassID <= 0 Then
            Beep()
            Exit Sub
        End If

        If MessageBox.Show("Are you sure you wish to delete this Class?" & vbCrLf & vbCrLf & "All enrolments will also be deleted.", "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Dim ac As New SoldadexClassMaster(intClassID)
            ac.Status = False
            ac.InactiveID = pusrCurrent.UserID
            ac.InactiveTS = Now()
            If ac.Save Then
                StatusBar1.Panels(0).Text = "Class has been deleted."
            Else
                MessageBox.Show(ac.ErrorsAll, "Errors During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' A failed class save stops here, so its enrolments are left untouched.
                Exit Sub
            End If
            ' Each enrollment of the class is set inactive in its own Save, after the class save
            ' has succeeded.
            If Not IsNothing(ac.Enrollments) Then
                For Each soldadexEnrol As SoldadexEnrollment In ac.Enrollments
                    soldadexEnrol.Status = False
                    soldadexEnrol.InactiveID = pusrCurrent.UserID
                    soldadexEnrol.InactiveTS = Now()
                    If Not soldadexEnrol.Save() Then
                        ' A failed enrolment save does not stop the loop; the remaining enrolments
                        ' are still processed.
                        StatusBar1.Panels(0).Text = "Class has been deleted, but not all enrolments were removed."
                        MessageBox.Show(soldadexEnrol.ErrorsAll, "Errors During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Next
            End If

            ' Only the class grid reloads here.
            LoadClasses()
        End If
    End Sub

    Private Sub grdClassesNet_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdClasses.Click, grdClasses.CurrentCellChanged
    End Sub

    ''' <summary>
    ''' Double-clicking a class picks an instructor from frmInstructorSelect and saves it to that
    ''' class.
    ''' </summary>
    Private Sub grdClassesNet_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdClasses.DoubleClick
        Dim intClassID As Integer = 0
        Try
            intClassID = CInt(grdClasses.CurrentRow.Cells("clsID").Value)
        Catch ex As Exception
            intClassID = -1
        End Try
        If intClassID <= 0 Then
            Beep()
            Exit Sub
        End If

        Dim frm As New frmInstructorSelect
        frm.Location = Me.Location
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim intInstID As Integer = 0
            Try
                ' A selection that cannot convert to an integer exits without saving.
                intInstID = CInt(frm.lstInstructors.SelectedValue)
            Catch ex As Exception
                Exit Sub
            End Try
            ' The class is reloaded by id, so only InstructorID changes in what is saved.
            Dim ac As New SoldadexClassMaster(intClassID)
            ac.InstructorID = intInstID

            If ac.Save Then
                LoadClasses()
            Else
                MessageBox.Show(ac.ErrorsAll, "Error(s) occurred during update", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Enrolments follow the selected class, except during form load.
    ''' </summary>
    Private Sub grdClasses_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdClasses.SelectionChanged
        If Not blnLoading Then LoadEnrollments()
    End Sub

    Private Sub chkCancel_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCancel.CheckStateChanged
    End Sub

    ''' <summary>
    ''' Saves chkCancel's current state as the selected class's Cancelled flag; callers set the
    ''' checkbox first.
    ''' </summary>
    Private Sub ClassCancelToggle()
        Dim intClassID As Integer = 0
        Try
            intClassID = CInt(grdClasses.CurrentRow.Cells("clsID").Value)
        Catch ex As Exception
            intClassID = -1
        End Try
        If intClassID <= 0 Then
            Beep()
            Exit Sub
        End If

        Dim soldadexClass As New SoldadexClassMaster(intClassID)

        ' The checkbox value is read as it is at call time, so callers must have updated it first.
        soldadexClass.Cancelled = chkCancel.Checked
        If soldadexClass.Save Then
        Else
            MessageBox.Show(soldadexClass.ErrorsAll, "Errors During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' By the time Click is raised the checkbox has already toggled, so ClassCancelToggle saves the
    ''' new state before the form refreshes.
    ''' </summary>
    Private Sub chkCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCancel.Click
        Me.Cursor = Cursors.WaitCursor
        ClassCancelToggle()
        RefreshForm()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub chkCancel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkCancel.KeyPress
        ' Only the space bar acts; other keys pass through.
        If e.KeyChar <> " "c Then Exit Sub
        e.Handled = True
        ' The handler flips the box itself and marks the key handled, then saves the new state and
        ' refreshes as for a click.
        chkCancel.Checked = Not chkCancel.Checked
        Me.Cursor = Cursors.WaitCursor
        ClassCancelToggle()
        RefreshForm()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Typing a name makes Enter run the member search.
    ''' </summary>
    Private Sub txtFirst_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFirst.KeyPress, txtSurname.KeyPress
        Me.AcceptButton = btnMemberSearch
    End Sub

    ''' <summary>
    ''' Any change to the member ID, including a barcode scan, makes Enter run the member search.
    ''' </summary>
    Private Sub txtMemberID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMemberID.TextChanged
        Me.AcceptButton = btnMemberSearch
    End Sub

    ''' <summary>
    ''' Unlike the automatic path, generation here runs for past dates too, because
    ''' OnlyTodayAndFuture is False.
    ''' </summary>
    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        Me.Cursor = Cursors.WaitCursor
        'add classes to ClassMaster from the displayed date's ClassTimes

        GenerateClasses(False)
        ' GenerateClasses loads the grid before creating classes, so this reload shows the ones it
        ' just added.
        LoadClasses()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the class enrolment report from the same EnrollmentsForClass results as the grid,
    ''' passing them through an XML file in the application's Temp folder.
    ''' </summary>
    Private Sub btnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.Click
        'identify class
        Dim intClassID As Integer = 0 : Dim strClassName As String = ""
        Try
            intClassID = CInt(grdClasses.CurrentRow.Cells("clsID").Value)
            ' The report title is the class name and the start value on two lines.
            strClassName = grdClasses.CurrentRow.Cells("ctpName").Value & vbCrLf & grdClasses.CurrentRow.Cells("clsStart").Value
        Catch ex As Exception
            intClassID = -1
        End Try
        If intClassID <= 0 Then
            Beep()
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        'file contents
        Dim ag As New ElrotraGeneral
        Dim sqlcon As SqlClient.SqlConnection = ag.ConnectToDatabase

        Dim strSQL As String = "EXEC EnrollmentsForClass " & intClassID.ToString & " "

        Dim crp00X_ClassEnrollments As New crp009_ClassEnrollments
        crp00X_ClassEnrollments.SummaryInfo.ReportTitle = strClassName

        'create a dataset from the xmlfile
        Dim dsData As New DataSet

        ' The Temp folder is created under the application folder if it does not exist, before the
        ' file path is built.
        Dim strXMLFileFolder As String = pstrApplicationFolder & "\Temp\"
        Dim strXMLFileName As String
        If Not IO.Directory.Exists(strXMLFileFolder) Then IO.Directory.CreateDirectory(strXMLFileFolder)
        strXMLFileName = strXMLFileFolder & "Enrollments.xml"

        'create the xml file
        If ag.CreateXMLFile(strXMLFileName, strSQL, "enrollment") Then
            ' The data set is read back from the XML file that CreateXMLFile wrote from the query.
            dsData = New DataSet
            dsData.ReadXml(strXMLFileName)

            ' The report is bound to the data set read from the file and shown in portrait
            ' orientation.
            crp00X_ClassEnrollments.SetDataSource(dsData)
            ag.DisplayReport(crp00X_ClassEnrollments, CrystalDecisions.Shared.PaperOrientation.Portrait, Nothing)
        Else
            MessageBox.Show(ag.ErrorsAll, "Error(s) Producing Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        'finished
        sqlcon.Dispose() : ag.Dispose()
        sqlcon = Nothing : ag = Nothing
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Saves the scanner checkbox as the business's "BarcodeScanner" lookup value.
    ''' </summary>
    Private Sub chkScanner_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkScanner.CheckedChanged
        ' During load the box is set from that same lookup, so writing it back is skipped.
        If blnLoading Then Exit Sub

        Dim ag As New ElrotraGeneral
        ' Stores lowercase "true" or "false", which the case-insensitive test in the Load handler
        ' reads back.
        Dim strVal As String = "false" : If chkScanner.CheckState = CheckState.Checked Then strVal = "true"
        If Not ag.GeneralLookupItemSet(pintElrotraBusinessID, "BarcodeScanner", 0, strVal) Then
            MessageBox.Show(ag.ErrorsAll, "Error Setting Barcode Scanner Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ag.Dispose() : ag = Nothing
    End Sub

    ''' <summary>
    ''' Search runs under the wait cursor; in scanner mode a single result also registers within
    ''' this call.
    ''' </summary>
    Private Sub btnMemberSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMemberSearch.Click
        Me.Cursor = Cursors.WaitCursor
        MemberSearch()
        Me.Cursor = Cursors.Default
    End Sub
End Class
