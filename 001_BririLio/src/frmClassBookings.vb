' Implements a Windows Forms screen for scheduling classes of one type and booking members into
' them. Picking a class type or a summary date fills grdClasses with one row per class. Selecting
' a row loads that class's enrollments into grdEnrollments. A name search fills grdMembers, and
' Register joins the chosen class row and member row into a new enrollment after several checks.
' grdClasses is rebuilt with one of two column layouts: the summary layout from
' LoadClassesSummary, or the per-date layout from LoadClassesForDate, which GenerateClasses uses.
' Any code that reads a grdClasses cell by name therefore depends on which loader ran last.
Imports System.IO

Public Class frmClassBookings

    ''' <summary>
    ''' True only while the constructor runs InitialiseForm. Filling lstClassTypes raises selection
    ''' events, and the handlers check this flag so they skip their database reloads until
    ''' construction has finished.
    ''' </summary>
    Dim blnLoadingForm As Boolean
    ''' <summary>
    ''' Starts as True and is overwritten once from the "EnrollOnlyWithSale" lookup in
    ''' InitialiseForm. RegisterEnrollment only asks the user to confirm an enrollment that has no
    ''' valid sale while this is True.
    ''' </summary>
    Dim blnRequiresValidSale As Boolean = True
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        blnLoadingForm = True
        ' The flag is cleared only after InitialiseForm returns, so any selection events raised
        ' while the class type list is being bound do nothing.
        InitialiseForm()
        blnLoadingForm = False
    End Sub
    Private Sub InitialiseForm()
        Call LoadClassTypes()

        Dim objGeneral As ElrotraGeneral = New ElrotraGeneral
        Dim blnProcessed As Boolean = False
        ' Only the first element of the returned array is used below.
        Dim strResult() As String = objGeneral.GeneralLookupItemGet(pintElrotraBusinessID _
                                                                     , "EnrollOnlyWithSale" _
                                                                     , True _
                                                                     , Windows.Forms.SortOrder.Ascending _
                                                                     , ElrotraGeneral.GeneralLookupSort.ByValue)
        ' The exact text "True" sets the flag directly. Any other text goes through CBool, so
        ' "False" or "0" clears it. Text that cannot be converted, or an empty array, throws
        ' inside this Try and leaves the default of True.
        Try
            If strResult(0) = "True" Then
                Me.blnRequiresValidSale = True
            ElseIf CBool(strResult(0)) = False Then
                Me.blnRequiresValidSale = False
            End If

        Catch ex As Exception
            blnProcessed = False
        End Try

        objGeneral.Dispose()
    End Sub

    Private Sub LoadClassTypes()
        Dim objGeneral As ElrotraGeneral = New ElrotraGeneral
        ' Binds the class types for the current business to lstClassTypes in ascending order. The
        ' constructor's flag stops the SelectedIndexChanged handler from acting during this bind.
        objGeneral.LoadDropdown_ClassTypes(Me.lstClassTypes, pintElrotraBusinessID, True, Windows.Forms.SortOrder.Ascending)
        objGeneral.Dispose()
    End Sub

    ''' <summary>
    ''' Rebuilds grdClasses in the summary layout for the selected class type, passing ForDate to
    ''' the EnrollmentsByClassType procedure. When no type is selected, the grid is simply emptied.
    ''' </summary>
    Private Sub LoadClassesSummary(ByVal ForDate As DateTime)
        Dim intSelectedClassType As Integer = 0
        Try
            ' SelectedValue can be Nothing or not numeric while the list is binding. The
            ' conversion then fails, and -1 is treated the same as having no selection.
            intSelectedClassType = CInt(Me.lstClassTypes.SelectedValue)
        Catch ex As Exception
            intSelectedClassType = -1
        End Try

        ' Unbinding first means classes of a previously selected type are never left on screen.
        If intSelectedClassType <= 0 Then
            Me.grdClasses.DataSource = Nothing
            Exit Sub
        Else
            Me.grdClasses.DataSource = Nothing

            ' The columns are recreated on every call because LoadClassesForDate puts a different
            ' column set on this same grid. With AutoGenerateColumns off, only the columns
            ' declared below appear, and any other columns the procedure returns stay hidden.
            Me.grdClasses.Columns.Clear()
            Me.grdClasses.AutoGenerateColumns = False

            Dim objGeneral As New ElrotraGeneral
            Dim conn As SqlClient.SqlConnection = objGeneral.ConnectToDatabase

            ' The class type ID and the date are concatenated into the EXEC text. The date is
            ' formatted by ConvertDateToSQLServerFormat, and the second argument is the literal 0.
            Dim strSQL As String = "EXEC EnrollmentsByClassType " & intSelectedClassType.ToString & " , 0 " & " , '" & objGeneral.ConvertDateToSQLServerFormat(ForDate, True, False) & "'; "
            Dim i As Integer = 0

            'sorts out the grid columns
            i = Me.grdClasses.Columns.Add("clsID", "clsID")
            ' The hidden clsID column is what the double-click, register, report and enrollment
            ' loaders read to identify the current class.
            Me.grdClasses.Columns(i).DataPropertyName = "clsID"
            Me.grdClasses.Columns(i).Visible = False

            i = Me.grdClasses.Columns.Add("clsStart", "Start Date & Time")
            Me.grdClasses.Columns(i).DataPropertyName = "clsStart"
            ' The widths take 35%, 35% and 20% of the grid width. On a 600-pixel grid that gives
            ' 210, 210 and 120, leaving about a tenth of the width for the row header and scroll
            ' bar.
            Me.grdClasses.Columns(i).Width = Me.grdClasses.Width * 0.35

            i = Me.grdClasses.Columns.Add("insName", "Instructor")
            Me.grdClasses.Columns(i).DataPropertyName = "insName"
            Me.grdClasses.Columns(i).Width = Me.grdClasses.Width * 0.35

            i = Me.grdClasses.Columns.Add("Enrollments", "Enrollments")
            Me.grdClasses.Columns(i).DataPropertyName = "Enrollments"
            Me.grdClasses.Columns(i).Width = Me.grdClasses.Width * 0.2

            ' Right-aligns the enrollment count. UpdateEnrollmentCount later overwrites this count
            ' for the current row.
            Me.grdClasses.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' The first table returned by GetData becomes the grid's data source. The connection
            ' from ConnectToDatabase is disposed only after the grid is bound.
            Me.grdClasses.DataSource = objGeneral.GetData(strSQL).Tables(0)
            conn.Dispose()
            objGeneral.Dispose()
            objGeneral = Nothing
        End If


    End Sub

    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        ' The date dialog opens at the current date and time, and the chosen value becomes the
        ' last day to generate.
        Dim frmDate As New frmDateSelect(Now)
        frmDate.Text = "Generate Classes Until When?"
        If frmDate.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            Call GenerateClasses(frmDate.DateSelected, False)
            ' GenerateClasses leaves grdClasses holding the last day's per-date list. Reloading
            ' the summary puts back the layout that the other handlers expect.
            Call LoadClassesSummary(Me.dtpSummaryFrom.Value)
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Walks each day from today through UntilDate. For each day, it loads the classes that already
    ''' exist into grdClasses, reads the active timetable slots for the selected type on that
    ''' weekday, and saves a new class for every slot that has no matching class on the grid.
    ''' </summary>
    Private Sub GenerateClasses(ByVal UntilDate As DateTime, Optional ByVal OnlyTodayAndFuture As Boolean = True)
        Dim intSelectedClassType As Integer = 0
        Try
            intSelectedClassType = CInt(Me.lstClassTypes.SelectedValue)
        Catch ex As Exception
            intSelectedClassType = -1
        End Try
        If intSelectedClassType <= 0 Then
            ' Nothing is generated unless a class type is selected.
            Exit Sub
        Else
            Dim intCount As Integer = 0
            Dim objGeneral As New ElrotraGeneral
            Dim conn As SqlClient.SqlConnection = objGeneral.ConnectToDatabase
            Dim strSQL As String
            Dim dbCom As Object
            Dim dbRead As SqlClient.SqlDataReader
            Dim blnProcessed As Boolean
            Dim i As Integer
            Dim objClass As SoldadexClassMaster
            Dim dtCurrentDate As Date
            ' Starts at today's midnight. With UntilDate at 15:00 today, only today is processed,
            ' because midnight is no later than 15:00. If UntilDate is before today, the loop
            ' never runs.
            dtCurrentDate = Now.Date
            Do While dtCurrentDate <= UntilDate
                ' The grid serves as the list of classes that already exist on this date, so it
                ' must be loaded before the slots are compared against it.
                Call LoadClassesForDate(dtCurrentDate)
                ' Weekday with Sunday as the first day returns 1 for Sunday through 7 for
                ' Saturday, so ctiDayOfWeek must use that numbering. Only active slots (ctiStatus
                ' = 1) of the selected, active type (ctpStatus = 1) for this business are
                ' returned.
                strSQL = "SELECT * FROM tblClassTimes JOIN tblClassType On ctiTypeID = ctpID And ctpStatus = 1 And ctpBusinessID = " & pintElrotraBusinessID.ToString & " And ctpID = " & intSelectedClassType.ToString & " WHERE ctiDayOfWeek = " & Weekday(dtCurrentDate, FirstDayOfWeek.Sunday) & " AND ctiStatus = 1; "
                WriteLog("GenerateClasses - " & strSQL, False)
                dbCom = New SqlClient.SqlCommand(strSQL, conn)
                ' dbCom is declared as Object, so ExecuteReader is called late-bound here.
                dbRead = dbCom.ExecuteReader
                Do While dbRead.Read
                    blnProcessed = False
                    ' Any exception while scanning the rows, such as an empty clsStart, ends the
                    ' scan. blnProcessed keeps whatever value it had, so the slot is created
                    ' unless a match was already found.
                    Try
                        For i = 0 To Me.grdClasses.Rows.Count - 1
                            ' VB's And does not short-circuit, so both tests are always evaluated.
                            ' A class matches only on the same type and the same Short Time text.
                            ' An existing 6:00 PM class suppresses a 6:00 PM slot, but a 6:30 PM
                            ' slot is still created.
                            If Me.grdClasses.Item("clsTypeID", i).Value = dbRead.Item("ctiTypeID") And Format(Me.grdClasses.Item("clsStart", i).Value, "Short Time") = Format(dbRead.Item("ctiStartTime"), "Short Time") Then
                                blnProcessed = True
                                Exit For
                            End If

                        Next
                    Catch ex As Exception
                    End Try
                    If blnProcessed = False Then
                        objClass = New SoldadexClassMaster
                        objClass.TypeID = dbRead("ctiTypeID")
                        ' Combines the date being generated with the slot's time of day.
                        objClass.StartTime = Format(dtCurrentDate, "Short Date") & " " & Format(dbRead("ctiStartTime"), "Short Time")
                        ' An instructor ID of 0 leaves the class unassigned. An instructor can
                        ' later be set by double-clicking the class in grdClasses.
                        objClass.InstructorID = 0
                        objClass.Notes = ""
                        objClass.Status = True

                        objClass.CreateID = pusrCurrent.UserID
                        objClass.CreateTS = Now
                        ' A failed save reports its errors and then carries on with the next slot
                        ' and day.
                        If objClass.Save = False Then
                            MessageBox.Show(objClass.ErrorsAll, "Unexpected Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                    End If
                Loop
                ' The reader must be closed before the next day's command runs on the same
                ' connection, because SqlClient allows only one open reader per connection unless
                ' multiple active result sets are enabled.
                dbRead.Close()
                dtCurrentDate = DateAdd(DateInterval.Day, 1, dtCurrentDate)
            Loop
            conn.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds grdClasses in the per-date layout for every class of this business on ForDate. This
    ''' layout includes the hidden clsTypeID column that GenerateClasses matches against, but it has
    ''' no Enrollments column.
    ''' </summary>
    Private Sub LoadClassesForDate(ByVal ForDate As DateTime)
        Me.grdClasses.DataSource = Nothing

        Me.grdClasses.Columns.Clear()
        Me.grdClasses.AutoGenerateColumns = False

        ' The date is passed as eight-digit year-month-day text, which does not depend on the
        ' machine's culture settings.
        Dim strSQL As String = "EXEC ClassesForDate " & pintElrotraBusinessID.ToString & " , '" & Format(ForDate, "yyyyMMdd") & "' "
        WriteLog("LoadClasses - " & strSQL, False)

        Dim objGeneral As New ElrotraGeneral
        Dim conn As SqlClient.SqlConnection = objGeneral.ConnectToDatabase

        Dim i As Integer = 0

        i = Me.grdClasses.Columns.Add("clsID", "clsID")
        Me.grdClasses.Columns(i).DataPropertyName = "clsID"
        Me.grdClasses.Columns(i).Visible = False

        ' Only this layout has clsTypeID. The summary layout lacks it, so GenerateClasses must
        ' call this loader before comparing.
        i = Me.grdClasses.Columns.Add("clsTypeID", "clsTypeID")
        Me.grdClasses.Columns(i).DataPropertyName = "clsTypeID"
        Me.grdClasses.Columns(i).Visible = False

        i = Me.grdClasses.Columns.Add("ctpName", "Class Name")
        Me.grdClasses.Columns(i).DataPropertyName = "ctpName"
        ' The columns take 5, 3 and 1.5 tenths of the grid width, which is 95% in total.
        Me.grdClasses.Columns(i).Width = Me.grdClasses.Width / 10 * 5

        i = Me.grdClasses.Columns.Add("insName", "Instructor")
        Me.grdClasses.Columns(i).DataPropertyName = "insName"
        Me.grdClasses.Columns(i).Width = Me.grdClasses.Width / 10 * 3

        i = Me.grdClasses.Columns.Add("clsStart", "StartTime")
        Me.grdClasses.Columns(i).DataPropertyName = "clsStart"
        Me.grdClasses.Columns(i).Width = Me.grdClasses.Width / 10 * 1.5
        Me.grdClasses.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.grdClasses.Columns(i).DefaultCellStyle.Format = "h:mm tttt"

        Me.grdClasses.DataSource = objGeneral.GetData(strSQL).Tables(0)
        conn.Dispose()
    End Sub

    'load the summary screen showing details of all classes for a particular type
    Private Sub lstClassTypes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstClassTypes.SelectedIndexChanged
        ' Does nothing while the constructor is still binding the list.
        If Not Me.blnLoadingForm Then
            Cursor = Cursors.WaitCursor
            Call LoadClassesSummary(Me.dtpSummaryFrom.Value)
            Cursor = Cursors.Default
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub grdClasses_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdClasses.SelectionChanged
        ' The grid also raises this event when it is rebound, so every reload of grdClasses also
        ' reloads the enrollments for whichever row becomes current.
        If Not Me.blnLoadingForm Then
            Cursor = Cursors.WaitCursor
            Call LoadEnrollmentsForClass()
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Assigns an instructor to the class under the cursor. The class is saved with only
    ''' InstructorID changed, and then the summary is reloaded so the new name is shown.
    ''' </summary>
    Private Sub grdClassesNet_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdClasses.DoubleClick
        Dim intClassID As Integer = 0
        Try
            intClassID = CInt(Me.grdClasses.CurrentRow.Cells("clsID").Value)
        Catch ex As Exception
            ' Having no current row or an empty ID gives -1, which leads to the beep below.
            intClassID = -1
        End Try
        If intClassID > 0 Then
            Dim frmInstructor As frmInstructorSelect = New frmInstructorSelect
            frmInstructor.Location = Me.Location
            If frmInstructor.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim intSelection As Integer
                Try
                    ' If no instructor was picked, the conversion fails and the handler exits
                    ' without saving.
                    intSelection = CInt(frmInstructor.lstInstructors.SelectedValue)
                Catch
                    Exit Sub
                End Try

                Dim objClass As New SoldadexClassMaster(intClassID)
                objClass.InstructorID = intSelection
                If objClass.Save Then
                    Call LoadClassesSummary(Me.dtpSummaryFrom.Value)
                Else
                    MessageBox.Show(objClass.ErrorsAll, "Error(s) occurred during update", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Reloads grdEnrollments for the current class row and chooses a heading that depends on
    ''' whether the class has started. It then writes the row count back into the class grid.
    ''' </summary>
    Private Sub LoadEnrollmentsForClass()
        Dim intClassID As Integer = 0
        Try
            intClassID = CInt(Me.grdClasses.CurrentRow.Cells("clsID").Value)
        Catch ex As Exception
            intClassID = -1
        End Try
        ' Having no current class row just empties the enrollment grid.
        If intClassID <= 0 Then
            Me.grdEnrollments.DataSource = Nothing
            Exit Sub
        Else
            Me.lblEnrollments.Text = "Members Enrolled:"
            ' A class starting one hour from now gives "Members Booked In:", and one that has
            ' already started gives the attended wording. A value that is not a date leaves
            ' "Members Enrolled:".
            Dim strValue As String = CStr(Me.grdClasses.CurrentRow.Cells("clsStart").Value)
            If IsDate(strValue) Then
                If CDate(strValue) > Now Then
                    Me.lblEnrollments.Text = "Members Booked In:"
                Else
                    Me.lblEnrollments.Text = "Members' Attended Record:"
                End If
            End If
            Me.grdEnrollments.DataSource = Nothing

            ' The columns are rebuilt on every call, in a fixed order. grdEnrolments_DoubleClick
            ' relies on AttendanceStatus staying at index 5.
            Me.grdEnrollments.Columns.Clear()
            Me.grdEnrollments.AutoGenerateColumns = False

            Dim objGeneral As New ElrotraGeneral
            Dim conn As SqlClient.SqlConnection = objGeneral.ConnectToDatabase
            Dim strSQL As String
            strSQL = "EXEC AttendancesForClass " & intClassID.ToString & "; "

            Dim i As Integer = 0

            'sorts out the grid columns
            i = Me.grdEnrollments.Columns.Add("enlID", "enlID")
            Me.grdEnrollments.Columns(i).DataPropertyName = "enlID"
            Me.grdEnrollments.Columns(i).Visible = False

            i = Me.grdEnrollments.Columns.Add("conAccountID", "conAccountID")
            Me.grdEnrollments.Columns(i).DataPropertyName = "conAccountID"
            Me.grdEnrollments.Columns(i).Visible = False

            i = Me.grdEnrollments.Columns.Add("ContactName", "Contact Name")
            Me.grdEnrollments.Columns(i).DataPropertyName = "ContactName"
            ' The widths are in twentieths of the grid width: 4.5, 5, 4, 3.5 and 2, which is 19/20
            ' in total.
            Me.grdEnrollments.Columns(i).Width = Me.grdEnrollments.Width / 20 * 4.5

            i = Me.grdEnrollments.Columns.Add("acsDescription", "Acc Status")
            Me.grdEnrollments.Columns(i).DataPropertyName = "acsDescription"
            Me.grdEnrollments.Columns(i).Width = Me.grdEnrollments.Width / 20 * 5

            i = Me.grdEnrollments.Columns.Add("itmName", "Sales Item")
            Me.grdEnrollments.Columns(i).DataPropertyName = "itmName"
            Me.grdEnrollments.Columns(i).Width = Me.grdEnrollments.Width / 20 * 4

            ' This is column index 5, counting the hidden enlID and conAccountID columns as 0 and
            ' 1.
            i = Me.grdEnrollments.Columns.Add("AttendanceStatus", "Status")
            Me.grdEnrollments.Columns(i).DataPropertyName = "AttendanceStatus"
            Me.grdEnrollments.Columns(i).Width = Me.grdEnrollments.Width / 20 * 3.5

            i = Me.grdEnrollments.Columns.Add("AccountBalance", "Balance")
            Me.grdEnrollments.Columns(i).DataPropertyName = "AccountBalance"
            Me.grdEnrollments.Columns(i).Width = Me.grdEnrollments.Width / 20 * 2

            ' Shows the balance as currency. For example, 1234.5 is displayed as $1,234.50.
            Me.grdEnrollments.Columns(i).DefaultCellStyle.Format = "$#,##0.00"
            Me.grdEnrollments.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            Me.grdEnrollments.DataSource = objGeneral.GetData(strSQL).Tables(0)
            conn.Dispose()
            objGeneral.Dispose()

            ' Runs after the grid is bound so that the count matches the rows just loaded.
            Call UpdateEnrollmentCount()
        End If
    End Sub
    Private Sub dtpSummaryFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpSummaryFrom.ValueChanged
        ' Does nothing while the constructor is still running.
        If Not Me.blnLoadingForm Then
            Cursor = Cursors.WaitCursor
            Call LoadClassesSummary(Me.dtpSummaryFrom.Value)
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Searches accounts by first name and surname for the current business and rebuilds grdMembers
    ''' with the results.
    ''' </summary>
    Private Sub MemberSearch(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMemberSearch.Click
        Me.grdMembers.DataSource = Nothing

        Me.grdMembers.Columns.Clear()
        Me.grdMembers.AutoGenerateColumns = False

        Dim objGeneral As New ElrotraGeneral
        Dim conn As SqlClient.SqlConnection = objGeneral.ConnectToDatabase
        Dim strArch As String = "0"
        ' "1" asks the procedure to include closed accounts as well.
        If Me.chkIncludeClosed.Checked = True Then strArch = "1"
        ' Both name texts pass through DelimiterCheck before being placed inside quoted literals.
        Dim strSQL As String = "EXEC AccountSearchByName " & pintElrotraBusinessID.ToString & " , '" & objGeneral.DelimiterCheck(Me.txtFirst.Text) & "' , '" & objGeneral.DelimiterCheck(Me.txtSurname.Text) & "' , " & strArch
        Dim i As Integer = 0

        i = Me.grdMembers.Columns.Add("accBusinessID", "accBusinessID")
        Me.grdMembers.Columns(i).Visible = False
        Me.grdMembers.Columns(i).DataPropertyName = "accBusinessID"

        i = Me.grdMembers.Columns.Add("accAccountID", "AccountID")
        Me.grdMembers.Columns(i).Visible = False
        Me.grdMembers.Columns(i).DataPropertyName = "accAccountID"

        i = Me.grdMembers.Columns.Add("conID", "conID")
        Me.grdMembers.Columns(i).DataPropertyName = "conID"
        Me.grdMembers.Columns(i).Visible = False

        ' This visible value holds the account ID and the contact ID joined by a hyphen.
        ' RegisterEnrollment splits it at the first hyphen.
        i = Me.grdMembers.Columns.Add("ContactID", "ContactID")
        Me.grdMembers.Columns(i).DataPropertyName = "ContactID"
        ' The visible columns take 1.5, 2, 2, 2 and 2 tenths of the grid width.
        Me.grdMembers.Columns(i).Width = Me.grdMembers.Width / 10 * 1.5

        i = Me.grdMembers.Columns.Add("conFirstName", "First Name")
        Me.grdMembers.Columns(i).DataPropertyName = "conFirstName"
        Me.grdMembers.Columns(i).Width = Me.grdMembers.Width / 10 * 2

        i = Me.grdMembers.Columns.Add("conLastName", "Last Name")
        Me.grdMembers.Columns(i).DataPropertyName = "conLastName"
        Me.grdMembers.Columns(i).Width = Me.grdMembers.Width / 10 * 2

        i = Me.grdMembers.Columns.Add("acsDescription", "Acc Status")
        Me.grdMembers.Columns(i).DataPropertyName = "acsDescription"
        Me.grdMembers.Columns(i).Width = Me.grdMembers.Width / 10 * 2

        i = Me.grdMembers.Columns.Add("ContactRelationship", "Relationship")
        Me.grdMembers.Columns(i).DataPropertyName = "ContactRelationship"
        Me.grdMembers.Columns(i).Width = Me.grdMembers.Width / 10 * 2

        Me.grdMembers.DataSource = objGeneral.GetData(strSQL).Tables(0)
        conn.Dispose()
    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Me.Cursor = Cursors.WaitCursor
        Call RegisterEnrollment()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enrolls the contact selected in grdMembers into the class selected in grdClasses. The steps
    ''' run in order: validate both selections, reject an existing active enrollment, check the
    ''' account status, synchronise payments, look up a valid sale, confirm with the user if needed,
    ''' and save. The search boxes are then cleared.
    ''' </summary>
    Private Sub RegisterEnrollment()
        'get Class ID
        Dim intClsID As Integer = 0
        Try
            intClsID = CInt(Me.grdClasses.CurrentRow.Cells("clsID").Value)
        Catch ex As Exception
            intClsID = -1
        End Try
        ' Problems with the selections are reported on lblStatus with a beep, not in a message
        ' box.
        If intClsID <= 0 Then
            Me.lblStatus.Text = "No class selected from the Class List on the Left."
            Beep()
            Exit Sub
        End If
        'get Contact & Account ID
        Dim ContactAccountValue As String = ""
        Dim intHyphenPosition As Integer = 0
        Try
            ' An empty cell or having no current row makes the conversion throw, which gives an
            ' empty string.
            ContactAccountValue = CStr(Me.grdMembers.CurrentRow.Cells("ContactID").Value)
        Catch ex As Exception
            ContactAccountValue = ""
        End Try
        If ContactAccountValue.Length <= 0 Then
            Me.lblStatus.Text = "No Account Contact selected from the Contacts List."
            Beep()
            Exit Sub
        End If

        intHyphenPosition = 0
        Try
            intHyphenPosition = ContactAccountValue.IndexOf("-")
        Catch ex As Exception
            intHyphenPosition = -1
        End Try
        ' A result of -1 (no hyphen) or 0 (nothing before the hyphen) is rejected. For example,
        ' "123-45" has its hyphen at index 3, giving AccountID "123" and ContactID "45".
        If intHyphenPosition <= 0 Then
            Me.lblStatus.Text = "Account/Contact ID is in an invalid format."
            Beep()
            Exit Sub
        End If

        Dim AccountID As String = ContactAccountValue.Substring(0, intHyphenPosition)
        Dim ContactID As String = ContactAccountValue.Substring(intHyphenPosition + 1)


        'check now if that Contact has already been enrolled
        Dim objGeneral As New ElrotraGeneral
        Dim conn As SqlClient.SqlConnection = objGeneral.ConnectToDatabase
        Dim blnAlreadyEnrolled As Boolean = False

        Dim dbCom As SqlClient.SqlCommand
        Dim dbRead As SqlClient.SqlDataReader

        ' Only enrollments with enlStatus = 1 for this contact and class count as duplicates.
        Dim strSQL As String = "SELECT Count(*) FROM tblEnrollment WHERE enlContactID = @ContactID AND enlClassID = " & intClsID.ToString & " AND enlStatus = 1; "

        dbCom = New SqlClient.SqlCommand(strSQL, conn)
        dbCom.Parameters.AddWithValue("@ContactID", ContactID)
        dbRead = dbCom.ExecuteReader
        If dbRead.Read Then
            ' The count comes back as an Object, so this comparison is late-bound.
            If dbRead.Item(0) > 0 Then
                blnAlreadyEnrolled = True
                Me.lblStatus.Text = "Enrolment record already exists for this Class and Contact!"
            End If
        End If
        dbRead.Close()
        dbCom.Dispose()

        ' For a duplicate, every check and the save are skipped, but the search boxes are still
        ' cleared below.
        If blnAlreadyEnrolled = False Then
            Dim objClass As New SoldadexClassMaster(intClsID)

            ' The account status is checked against the class's type. On failure the method
            ' returns at once, so the search text is left in place.
            If objGeneral.CheckAccountStatusForEnrollment(AccountID, objClass.TypeID) = False Then
                MessageBox.Show("This Contact's Account Status reflects that this Contact cannot be enrolled in this Class." _
                        & Environment.NewLine & Environment.NewLine _
                        & "Please double-check the Account and alter the Status into a permissable one.", _
                        "Invalid Account Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            Cursor = Cursors.WaitCursor

            'sync Gecko Payments
            Dim objGecko As New clsGeckoFunctions
            ' Runs before the valid-sale lookup below, which reads this contact's sales for the
            ' class type.
            objGecko.SyncGeckoPayments(pintElrotraBusinessID, pintGeckoBusinessID, CInt(AccountID))

            Dim blnValidSale As Boolean = False
            Dim lngValidSalesHeaderID As Integer = 0
            Dim lngValidSalesLineID As Integer = 0
            Dim lngGeckoArrangementID As Integer = 0

            ' Only the first row of the result is read, giving the header, line and arrangement
            ' IDs.
            dbCom = New SqlClient.SqlCommand("Exec spAccountSaleGetValidForEnrollment @ContactID , " & objClass.TypeID, conn)
            dbCom.Parameters.AddWithValue("@ContactID", ContactID)
            dbCom.CommandType = CommandType.Text
            dbRead = dbCom.ExecuteReader
            If dbRead.Read Then
                lngValidSalesHeaderID = dbRead("ValidSalesHeaderID")
                lngValidSalesLineID = dbRead("ValidSalesLineID")
                lngGeckoArrangementID = dbRead("GeckoArngID")

            End If
            dbCom.Dispose()
            ' A valid sale needs both a header ID and a line ID above zero. Without them, a
            ' positive arrangement ID only triggers a warning, and the sale stays invalid in every
            ' other case.
            If lngValidSalesHeaderID > 0 And lngValidSalesLineID > 0 Then
                blnValidSale = True

            ElseIf lngGeckoArrangementID > 0 Then
                MessageBox.Show("This Account is on a Gecko Arrangement, but there doesn't seem to be a valid payment for this period.", "Arrangement Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
                blnValidSale = False
            End If

            If blnValidSale = True Then
                ' SaleAndContactCheck can still reject a sale that was found, using the header ID
                ' and the contact.
                If objGeneral.SaleAndContactCheck(lngValidSalesHeaderID, CInt(ContactID)) _
                        = False Then blnValidSale = False
            End If
            ' An invalid sale leads to a prompt only when blnRequiresValidSale is set, with No as
            ' the default button, and Yes forces the enrollment. In every other case the
            ' enrollment goes ahead. With the requirement off and no sale, it is saved with sales
            ' IDs of 0.
            If blnValidSale = False And Me.blnRequiresValidSale = True Then
                Dim rslt As DialogResult = Windows.Forms.DialogResult.Yes
                rslt = MessageBox.Show("Account does not have a valid sale/payment for this enrollment. Please check the sales records for this Account." _
                              & Environment.NewLine & Environment.NewLine _
                              & "Do you want to insert this Enrollment anyway?", _
                              "No Valid Sales Record", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2)
                If rslt = Windows.Forms.DialogResult.Yes Then
                    blnValidSale = True
                End If
            Else
                blnValidSale = True
            End If
            If blnValidSale Then
                Dim objEnrollment As New SoldadexEnrollment

                With objEnrollment
                    .ContactID = ContactID
                    .ClassID = intClsID
                    .SalesHeaderID = lngValidSalesHeaderID
                    .SalesLineID = lngValidSalesLineID
                    .CreateID = pusrCurrent.UserID
                    .CreateTS = Now
                    .Status = True
                    ' Every new enrollment starts with attendance ID 1.
                    .AttendanceID = 1
                End With
                If objEnrollment.Save Then
                    Me.lblStatus.Text = "Contact registered for class."
                    ' Reloading the enrollment grid also refreshes the count in the class grid.
                    Call LoadEnrollmentsForClass()
                Else
                    MessageBox.Show(objEnrollment.ErrorsAll, "Errors During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Application.DoEvents()
            End If
            Cursor = Cursors.Default
        End If


        ' Reached after a duplicate, a declined prompt, a successful save or a failed save, but
        ' not after the early exits above.
        Me.txtFirst.Text = ""
        Me.txtSurname.Text = ""
        Me.txtFirst.Focus()

        conn.Dispose()
        objGeneral.Dispose()

    End Sub

    ''' <summary>
    ''' A double-click on the attendance column toggles that enrollment's attendance and reloads the
    ''' grid. A double-click on any other column opens the member's account screen.
    ''' </summary>
    Private Sub grdEnrolments_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEnrollments.DoubleClick
        Me.Cursor = Cursors.WaitCursor

        If Me.grdEnrollments.CurrentCell Is Nothing Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim intColIndex As Integer = Me.grdEnrollments.CurrentCell.ColumnIndex
        ' Index 5 is the AttendanceStatus column in the layout built by LoadEnrollmentsForClass.
        If intColIndex = 5 Then
            Try
                Dim AttendanceValue As String = ""
                Dim EnlID As Integer = 0
                Dim ClassDate As DateTime


                Try
                    EnlID = CInt(Me.grdEnrollments.CurrentRow.Cells("enlID").Value)
                    ' The class date comes from the current row of grdClasses. Any failure here,
                    ' such as a missing row or a value that is not a date, is swallowed and the
                    ' reload is skipped.
                    ClassDate = CDate(grdClasses.CurrentRow.Cells("clsStart").Value)
                    ToggleAttendanceStatus(EnlID, ClassDate)
                    Call LoadEnrollmentsForClass()
                Catch ex As Exception
                    AttendanceValue = ""
                End Try


            Catch ex As Exception
                Beep()
            End Try
        Else
            Dim intAccID As Integer = 0
            Try
                ' A failed conversion gives -1, which ShowMemberScreen ignores.
                intAccID = CInt(Me.grdEnrollments.CurrentRow.Cells("conAccountID").Value)
            Catch ex As Exception
                intAccID = -1
            End Try
            Call ShowMemberScreen(intAccID)
        End If
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub grdMembers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMembers.DoubleClick
        Dim intAccID As Integer = 0
        Try
            intAccID = CInt(Me.grdMembers.CurrentRow.Cells("accAccountID").Value)
        Catch ex As Exception
            intAccID = -1
        End Try

        Me.Cursor = Cursors.WaitCursor
        Call ShowMemberScreen(intAccID)
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Opens the account screen without blocking, as a child of this form's MDI parent and at this
    ''' form's position. IDs of zero or less, which the callers use to signal failure, open nothing.
    ''' </summary>
    Private Sub ShowMemberScreen(ByVal AccountID As Integer)
        If AccountID <= 0 Then Exit Sub
        Dim frmMember As New frmAccountMaster(AccountID)
        frmMember.MdiParent = Me.MdiParent
        frmMember.Location = Me.Location
        frmMember.Show()
    End Sub
    Private Function ToggleAttendanceStatus(ByVal EnlID As Integer, ByVal ClassDate As DateTime) As Boolean
        Dim objGeneral As New ElrotraGeneral
        Dim strDir As String = "0"
        ' The second argument is "1" for a class that starts after now and "0" otherwise. For a
        ' class tomorrow, the procedure receives 1.
        If ClassDate > Now Then strDir = "1"
        Dim blnProcessed As Boolean = objGeneral.ExecCommand("EXEC ToggleEnrollmentAttendance " & EnlID.ToString & "," & strDir)
        ' Errors are shown here, and the result is also returned to the caller.
        If blnProcessed = False Then MessageBox.Show(objGeneral.ErrorsAll, "Error(s) Changing The Attendance", MessageBoxButtons.OK, MessageBoxIcon.Error)
        objGeneral.Dispose()
        objGeneral = Nothing

        Return blnProcessed
    End Function

    ''' <summary>
    ''' Removes an enrollment by marking it inactive and recording the user and time, rather than
    ''' deleting the row. It then reloads the enrollment grid.
    ''' </summary>
    Private Sub btnEnrolRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnrolRemove.Click
        Dim intEnlID As Integer = 0
        Try
            intEnlID = CInt(Me.grdEnrollments.CurrentRow.Cells("enlID").Value)
        Catch ex As Exception
            intEnlID = -1
        End Try
        ' Does nothing when no enrollment row is current.
        If intEnlID <= 0 Then Exit Sub

        Dim dlgRes As DialogResult = MessageBox.Show("Are you sure you wish to remove this enrollment all together?", _
                                                     "Please Confirm", _
                                                                                   MessageBoxButtons.YesNo, _
                                                                                   MessageBoxIcon.Exclamation, _
                                                                                   MessageBoxDefaultButton.Button2)
        If dlgRes = Windows.Forms.DialogResult.Yes Then
            Dim objEnrol As SoldadexEnrollment = New SoldadexEnrollment(intEnlID)
            objEnrol.Status = False
            objEnrol.InactiveID = pusrCurrent.UserID
            objEnrol.InactiveTS = Now
            If objEnrol.Save = True Then
                LoadEnrollmentsForClass()
            Else
                MessageBox.Show(objEnrol.ErrorsAll, "Error(s) occurred during update", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Function UpdateEnrollmentCount() As Boolean
        ' Only the summary layout has an Enrollments column, so after the per-date loader this
        ' does nothing. The count is written to the current row's bound value only, and nothing is
        ' saved to the database here.
        If grdClasses.Columns.Contains("Enrollments") Then Me.grdClasses.CurrentRow.Cells("Enrollments").Value = grdEnrollments.Rows.Count
    End Function

    ''' <summary>
    ''' Builds the enrollment report for the current class by writing the procedure's result to an
    ''' XML file, reading that file back into a DataSet, and using it as the report's data source.
    ''' </summary>
    Private Sub btnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.Click
        Dim intClassID As Integer = 0
        Try
            intClassID = CInt(Me.grdClasses.CurrentRow.Cells("clsID").Value)
        Catch ex As Exception
            intClassID = -1
        End Try
        If intClassID <= 0 Then
            Beep()
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim objElrotra As ElrotraGeneral = New ElrotraGeneral
        Dim strSQL As String
        Dim strTitle As String = ""
        Dim rptReport As crp009_ClassEnrollments
        Dim objXML As DataSet
        Dim strXMLFolder As String
        Dim strXMLFile As String

        Dim objConn As SqlClient.SqlConnection = objElrotra.ConnectToDatabase
        strSQL = "EXEC EnrollmentsForClass " & intClassID.ToString & " "
        rptReport = New crp009_ClassEnrollments

        rptReport.SummaryInfo.ReportTitle = strTitle
        objXML = New DataSet
        ' The folder path is joined by plain concatenation, so pstrApplicationFolder must end with
        ' a path separator.
        strXMLFolder = pstrApplicationFolder & "Temp\"
        If Directory.Exists(strXMLFolder) = False Then
            Directory.CreateDirectory(strXMLFolder)
        End If
        ' The file name is fixed, so each report overwrites the file left by the previous one.
        strXMLFile = strXMLFolder & "Enrollments.xml"

        If objElrotra.CreateXMLFile(strXMLFile, strSQL, "enrollment") Then
            objXML = New DataSet
            objXML.ReadXml(strXMLFile)
            rptReport.SetDataSource(objXML)
            objElrotra.DisplayReport(rptReport, CrystalDecisions.Shared.PaperOrientation.Portrait, Nothing)

        Else
            MessageBox.Show(objElrotra.ErrorsAll, "Error(s) Producing Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        objConn.Dispose()
        objElrotra = Nothing
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Creates a single class of the chosen type on the date shown in dtpSummaryFrom, using the
    ''' start and finish times picked in the dialog. The summary is then reloaded.
    ''' </summary>
    Private Sub btnNewClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewClass.Click
        Dim frmNew As frmClassNew = New frmClassNew
        frmNew.Location = Me.Location
        If frmNew.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim intClasstypeID As Integer
            Try
                intClasstypeID = CInt(frmNew.lstClasses.SelectedValue)
            Catch ex As Exception
                ' If no class type was picked, the result is 0 and nothing is created.
                intClasstypeID = 0
            End Try
            If intClasstypeID > 0 Then
                Dim objClass As New SoldadexClassMaster
                objClass.TypeID = intClasstypeID
                ' The start and finish combine the summary picker's date with each time picker's
                ' time of day.
                objClass.StartTime = Format(Me.dtpSummaryFrom.Value, "dd-MMM-yyyy") & " " & Format(frmNew.dtpStart.Value, "Short Time")
                objClass.EndTime = Format(Me.dtpSummaryFrom.Value, "dd-MMM-yyyy") & " " & Format(frmNew.dtpFinish.Value, "Short Time")
                objClass.InstructorID = 0
                objClass.Notes = ""
                objClass.Status = True

                objClass.CreateID = pusrCurrent.UserID
                objClass.CreateTS = Now
                If objClass.Save = False Then
                    MessageBox.Show(objClass.ErrorsAll, "Unexpected Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Call LoadClassesSummary(Me.dtpSummaryFrom.Value)
                End If
            End If
        End If
    End Sub
End Class
