' Searches member accounts and lists them in a grid, opens the chosen account in frmAccountMaster,
' and opens other maintenance forms as siblings under the same MDI parent. For business 2 it can
' also download a file of online registrations. Each status from the DownloadWorker is shown in
' lblStatusBar, and on completion ProcessWebFile imports the records. ProcessWebFile reads
' pipe-separated name=value lines and saves an account, contact, address, contact details and
' notes for each record stamped after a stored cutoff. The cutoff (plus one second) goes into
' Me.Tag. The text "Generating Report" in lblStatusBar together with tmrDlWorker hands control to
' the report step, so the text, the timer and Tag form a shared protocol between ProcessWebFile
' and tmrDlWorker_Tick.
Imports VB = Microsoft.VisualBasic
Imports SQ = System.Data.SqlClient

Public Class frmMemberMenu
    ''' <summary>
    ''' Declared WithEvents so dlwMain_StatusChanged receives its events; assigning a new worker
    ''' unhooks the handler from the previous one.
    ''' </summary>
    Private WithEvents dlwMain As DownloadWorker
    ''' <summary>
    ''' ProcessWebFile reads registrations from this file in the temp folder after a download
    ''' completes.
    ''' </summary>
    Private strWebPage As String = System.IO.Path.GetTempPath() & "Web_Enrol.txt"
    ''' <summary>
    ''' Fills the status combo for the current business in ascending order, defaults the search to
    ''' excluding closed accounts, clears the status bar and then applies SetSecurity.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The helper object is used only to load the combo and is disposed straight after.
        With New ElrotraGeneral
            .LoadDropdown_AccountStatuses(Me.cboAccountStatus, pintElrotraBusinessID, True, SortOrder.Ascending)
            .Dispose()
        End With
        chkExcludeClosed.Checked = True
        Me.lblStatusBar.Text = ""
        Me.SetSecurity()

    End Sub
    ''' <summary>
    ''' Only ever makes controls visible, never hides them, so for any business other than 2 the
    ''' download button keeps whatever visibility it started with.
    ''' </summary>
    Private Sub SetSecurity()

        Me.btnQuery.Visible = True
        Me.lblQuery.Visible = True
        ' The download button and its label are shown only when pintElrotraBusinessID is 2.
        Select Case pintElrotraBusinessID
            Case 2
                Me.btnDownload.Visible = True
                Me.lblDownload.Visible = True
        End Select

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each click builds a fresh worker that saves into strWebPage, replacing any earlier worker
    ''' held in dlwMain.
    ''' </summary>
    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        ' dlwMain_StatusChanged runs ProcessWebFile once the file is in.
        dlwMain = New DownloadWorker(My.Settings.WebEnquiryUrl, strWebPage)
        dlwMain.DownloadFile()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Opens the account form with 0, a value LoadAccount never passes because it rejects IDs
        ' of 0 or less.
        Dim frmAdd As New BririLio.frmAccountMaster(0)
        frmAdd.MdiParent = Me.MdiParent
        frmAdd.Show()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Me.LoadAccount()
    End Sub

    ''' <summary>
    ''' When the search yields exactly one row, that account is opened at once without needing a
    ''' double-click.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Me.Cursor = Cursors.WaitCursor
        LoadMembers()
        If grdMembers.RowCount = 1 Then
            LoadAccount()
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rebuilds the grid columns from scratch on every search, builds the SQL text from the filter
    ''' controls, binds the result and reports the row count in the status bar.
    ''' </summary>
    Private Sub LoadMembers()

        Dim strSQL As String
        Dim intColNbr As Integer

        ' Clearing the source and columns and switching off auto-generation means only the seven
        ' columns defined below appear, each bound through DataPropertyName.
        grdMembers.DataSource = Nothing
        grdMembers.Columns.Clear()
        grdMembers.AutoGenerateColumns = False

        With New ElrotraGeneral

            ' This connection is disposed once GetData has filled the grid.
            Dim sqlconn As SQ.SqlConnection = .ConnectToDatabase

            ' Base query: one row per active contact of an active account in the current business.
            ' The left joins keep contacts that have no relationship or status row. The trailing
            ' spaces and newlines let each appended "And" clause follow cleanly.
            strSQL = "Select accAccountID , conID , conFirstName , conLastName , acsDescription as AccountStatus, gluValue As AccountRelationship , dbo.fnGetAccountBalance(accBusinessID , accAccountID) As AccountBalance" & _
                    " From tblAccountMaster " & _
                    "Inner Join tblContactMaster On accAccountID = conAccountID And accBusinessID = conBusinessID " & _
                    "Left Join  tblGeneralLookup On conRelationshipID = gluIndex  And gluCode = 'Relationship' " & _
                    "Left Join  tblAccountStatus On accAccountStatusID = acsID " & _
                    "Where accStatus = 1 And accBusinessID = " & pintElrotraBusinessID.ToString & " " & System.Environment.NewLine & _
                    "  And conStatus = 1 And conBusinessID = " & pintElrotraBusinessID.ToString & " " & System.Environment.NewLine

            ' A non-numeric ID such as "12a" becomes -1, producing "And accAccountID = -1", so a
            ' mistyped ID still narrows the search instead of being dropped.
            If txtAccountID.Text.Trim.Length > 0 Then
                Dim intSearchAccID As Integer
                If Not Integer.TryParse(txtAccountID.Text.Trim, intSearchAccID) Then intSearchAccID = -1
                strSQL = strSQL & "And accAccountID = " & intSearchAccID.ToString & " "
            End If
            If txtContactID.Text.Trim.Length > 0 Then
                Dim intSearchConID As Integer
                If Not Integer.TryParse(txtContactID.Text.Trim, intSearchConID) Then intSearchConID = -1
                strSQL = strSQL & "And conID = " & intSearchConID.ToString & " "
            End If
            ' Prefix match: "Jo" becomes Like 'Jo%' and matches John and Joanne. The length test
            ' uses the untrimmed text, so a box holding only spaces gives Like '%' and matches
            ' every contact.
            If txtFirstName.Text.Length > 0 Then
                strSQL = strSQL & "And conFirstName Like '" & .DelimiterCheck(txtFirstName.Text.Trim) & "%' "
            End If

            If txtLastName.Text.Length > 0 Then
                strSQL = strSQL & "And conLastName Like '" & .DelimiterCheck(txtLastName.Text.Trim) & "%' "
            End If

            ' No selection converts to 0 and an unconvertible value to -1; the status filter is
            ' added only for values above 0.
            Dim intCASID As Integer = 0
            Try
                intCASID = CInt(cboAccountStatus.SelectedValue)
            Catch ex As Exception
                intCASID = -1
            End Try

            If intCASID > 0 Then
                strSQL = strSQL & "And accAccountStatusID = " & intCASID.ToString & " "
            End If

            ' acsAccountClosed comes from a left-joined table, so with this box ticked an account
            ' with no matching status row gives NULL = 0, which is not true, and is also left out.
            If chkExcludeClosed.Checked = True Then strSQL &= "And acsAccountClosed = 0 "
            ' Relationship ID 0 is the only value kept when primary-only is ticked.
            If chkPrimaryOnly.Checked = True Then strSQL &= "And conRelationshipID = 0 "

            strSQL &= "Order By conFirstName, conLastName; "

            ' Columns.Add returns the new column's index, which each following line uses. The
            ' account ID must stay the first column because LoadAccount reads cell 0 by position.
            intColNbr = 0
            intColNbr = grdMembers.Columns.Add("accAccountID", "AccID")
            grdMembers.Columns(intColNbr).Width = 50
            grdMembers.Columns(intColNbr).DataPropertyName = "accAccountID"

            intColNbr = grdMembers.Columns.Add("conID", "conID")
            grdMembers.Columns(intColNbr).DataPropertyName = "conID"
            ' conID is bound but hidden, so it stays in the row data without being shown.
            grdMembers.Columns(intColNbr).Visible = False


            intColNbr = grdMembers.Columns.Add("conFirstName", "First Name")
            grdMembers.Columns(intColNbr).DataPropertyName = "conFirstName"
            grdMembers.Columns(intColNbr).Width = 80

            intColNbr = grdMembers.Columns.Add("conLastName", "Surname")
            grdMembers.Columns(intColNbr).DataPropertyName = "conLastName"
            grdMembers.Columns(intColNbr).Width = 90

            intColNbr = grdMembers.Columns.Add("AccountStatus", "Account Status")
            grdMembers.Columns(intColNbr).DataPropertyName = "AccountStatus"
            grdMembers.Columns(intColNbr).Width = 110

            intColNbr = grdMembers.Columns.Add("AccountRelationship", "Relationship")
            grdMembers.Columns(intColNbr).DataPropertyName = "AccountRelationship"
            grdMembers.Columns(intColNbr).Width = 100

            intColNbr = grdMembers.Columns.Add("AccountBalance", "Balance")
            grdMembers.Columns(intColNbr).DataPropertyName = "AccountBalance"
            grdMembers.Columns(intColNbr).Width = 60
            ' With this pattern a balance of 1234.5 shows as $1,234.50, right-aligned.
            grdMembers.Columns(intColNbr).DefaultCellStyle.Format = "$#,##0.00"
            grdMembers.Columns(intColNbr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            grdMembers.DataSource = .GetData(strSQL).Tables(0)
            sqlconn.Dispose()

            ' The label switches between "Account" and "Accounts"; for example, 3 rows gives "3
            ' Accounts Found".
            If grdMembers.Rows.Count = 1 Then
                Me.lblStatusBar.Text = CType(grdMembers.Rows.Count, String) & " Account Found"
            Else
                Me.lblStatusBar.Text = CType(grdMembers.Rows.Count, String) & " Accounts Found"
            End If

        End With
    End Sub

    Private Sub grdMembers_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdMembers.CellMouseDoubleClick
        Me.LoadAccount()
    End Sub
    ''' <summary>
    ''' Reads the account ID from cell 0 of the current row. No current row or a non-integer value
    ''' makes the conversion throw and gives -1, so any result of 0 or less shows the prompt instead
    ''' of opening a form. A valid ID opens frmAccountMaster at this form's screen position.
    ''' </summary>
    Private Sub LoadAccount()
        Me.Cursor = Cursors.WaitCursor
        Dim intAccId As Integer = 0

        Try
            intAccId = CType(grdMembers.CurrentRow.Cells(0).Value, Integer)
        Catch ex As Exception
            intAccId = -1
        End Try
        If intAccId <= 0 Then
            MessageBox.Show("Please select an Account from the list.", _
                            "No Account Selected", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Else
            Dim frmAccountDetail As New frmAccountMaster(intAccId)
            frmAccountDetail.MdiParent = Me.MdiParent
            frmAccountDetail.Location = Me.Location
            frmAccountDetail.Show()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Empties every search box and the status choice, then puts the cursor back in the account ID
    ''' box ready for a new search.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtAccountID.Text = ""
        txtContactID.Text = ""
        txtFirstName.Text = ""
        txtLastName.Text = ""
        cboAccountStatus.SelectedItem = Nothing
        ' The first clear moves a bound combo to its first row; the second leaves no status filter.
        cboAccountStatus.SelectedItem = Nothing
        txtAccountID.Focus()

    End Sub
    ''' <summary>
    ''' Turns each download status into status bar text. Completed also runs the import directly
    ''' inside this handler, and ErrorOccured shows the worker's own error text.
    ''' </summary>
    Private Sub dlwMain_StatusChanged(ByRef sender As DownloadWorker, ByVal OldStatus As DownloadWorker.DownLoadStatus, ByVal NewStatus As DownloadWorker.DownLoadStatus) Handles dlwMain.StatusChanged
        Select Case NewStatus
            Case DownloadWorker.DownLoadStatus.Completed
                Me.lblStatusBar.Text = "File Download Completed"
                Me.ProcessWebFile()

            Case DownloadWorker.DownLoadStatus.Connected
                Me.lblStatusBar.Text = "Connected"
            Case DownloadWorker.DownLoadStatus.Connecting
                Me.lblStatusBar.Text = "Connecting"
            Case DownloadWorker.DownLoadStatus.Downloading
                Me.lblStatusBar.Text = "Downloading"
            Case DownloadWorker.DownLoadStatus.ErrorOccured
                Me.lblStatusBar.Text = sender.ErrorDescription
            Case DownloadWorker.DownLoadStatus.Idle
                Me.lblStatusBar.Text = "Idle"
        End Select
    End Sub
    ''' <summary>
    ''' Imports the downloaded registrations. It reads the cutoff and the new-account status from
    ''' the OnlineRegistration lookup, then parses each line of strWebPage into unsaved objects. For
    ''' records stamped after the cutoff it saves the account first, then the contact, then the
    ''' items that need the contact's ID. Finally it hands over to the timer for the report.
    ''' </summary>
    Private Sub ProcessWebFile()

        With New ElrotraGeneral

            Dim sdSinceDate As Date
            Dim sMaxDate As String = "", intAcctStatus As Integer = 0
            Try
                Dim strBuff() As String
                ' Element 1 of the lookup is the last import time and element 2 the status ID for
                ' new accounts. A short array or a non-numeric status stops the import before the
                ' file is opened.
                strBuff = .GeneralLookupItemGet(pintElrotraBusinessID, "OnlineRegistration", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByIndex)
                sMaxDate = strBuff(1)
                intAcctStatus = CInt(strBuff(2))
            Catch ex As Exception
                Me.lblStatusBar.Text = ex.Message
                Exit Sub
            End Try

            ' A parseable stored time becomes the cutoff, and Tag gets it plus one second, so a
            ' stored 10:15:30 gives Tag 10:15:31 on the same day. With no valid time, records from
            ' the past year are accepted and Tag is left unchanged.
            If IsDate(sMaxDate) Then
                sdSinceDate = sMaxDate
                Me.Tag = Format(DateAdd(DateInterval.Second, 1, sdSinceDate), "dd-MMMM-yyyy HH:mm:ss")

            Else
                sdSinceDate = DateAdd(DateInterval.Year, -1, Now)
            End If

            ' The file is opened read-only with read sharing; each line holds one registration.
            Dim fsWebFile As New System.IO.FileStream(Me.strWebPage, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
            Dim sr As New System.IO.StreamReader(fsWebFile)
            ' intRecords starts at 1 so the first saved record reports "Imported 1".
            Dim strBuffer As String, intRecords As Integer = 1
            Try
            Do While sr.Peek <> -1
                strBuffer = sr.ReadLine()
                Dim tempBuff() As String = Split(strBuffer, "|")
                Dim tempAccount As SoldadexAccountMaster = New SoldadexAccountMaster()
                Dim tempContact As SoldadexContactMaster = New SoldadexContactMaster()
                Dim tempAddress As SoldadexAddressMaster = New SoldadexAddressMaster()
                Dim intSubscript As Integer = 0, intDelimInx As Integer
                Dim strArbName As String = "", strArbValue As String = ""
                Dim arrNotesData() As SoldadexContactNote = Nothing, tempNote As SoldadexContactNote
                Dim tempEMail As SoldadexContactDetail = Nothing, tempHome As SoldadexContactDetail = Nothing
                Dim tempWkPh As SoldadexContactDetail = Nothing, tempCell As SoldadexContactDetail = Nothing
                Dim tempEmCont As SoldadexContactDetail = Nothing, tempEmPh As SoldadexContactDetail = Nothing
                ' The default Date is the earliest possible value, so a record without a usable
                ' yyyymmdd field never passes the cutoff test below and is not saved.
                Dim dtDataDateTime As Date = Nothing
                ' The loop stops one short of the last piece, so only text followed by a "|" is
                ' read; "title=Mr|first_name=Ann|" splits into three pieces and the empty third is
                ' skipped.
                For intField As Integer = 0 To UBound(tempBuff) - 1

                    strArbName = ""
                    strArbValue = ""
                    ' A field with no "=" gets an empty name and is skipped; otherwise the name is the
                    ' text before the first "=" and the value everything after it, so a value may
                    ' itself contain "=".
                    intDelimInx = InStr(tempBuff(intField), "=")
                    ' For "title=Mr" the "=" is at position 6, giving the name "title" (5
                    ' characters) and the value "Mr".
                    strArbName = Microsoft.VisualBasic.Left(tempBuff(intField), Math.Max(intDelimInx - 1, 0))
                    strArbValue = Mid(tempBuff(intField), intDelimInx + 1)
                    Select Case strArbName
                        ' The value is read by position: year at characters 1-4, month 5-6, day
                        ' 7-8, hour 10-11, minute 13-14 and second 16-17, with one separator at 9,
                        ' 12 and 15. MonthAsWord turns the month number into a word for the
                        ' rebuilt day-month-year text. The details below copy dtDataDateTime when
                        ' their field is parsed, so any detail field that comes before this one in
                        ' the line gets the default time.
                        Case "yyyymmdd"
                            Dim strSDate As String, strYear As String, strMonth As String, strDay As String
                            Dim strHour As String, strMinute As String, strSecond As String
                            strYear = Microsoft.VisualBasic.Left(strArbValue, 4)
                            strMonth = Mid(strArbValue, 5, 2)
                            strDay = Mid(strArbValue, 7, 2)
                            strHour = Mid(strArbValue, 10, 2)
                            strMinute = Mid(strArbValue, 13, 2)
                            strSecond = Mid(strArbValue, 16, 2)
                            strSDate = strDay & "-" & .MonthAsWord(Val(strMonth)) & "-" _
                                & strYear & " " & strHour & ":" & strMinute & ":" & strSecond
                            If IsDate(strSDate) Then
                                dtDataDateTime = CType(strSDate, Date)
                            End If
                        ' Only the first letter is kept, upper-cased, so "female" is stored as
                        ' "F".
                        Case "gender"
                            If strArbValue.Length > 0 Then
                                tempContact.Gender = strArbValue.Substring(0, 1).ToUpper
                            End If
                        Case "title"
                            tempContact.Title = strArbValue
                        Case "first_name"
                            tempContact.FirstName = strArbValue
                        Case "last_name"
                            tempContact.LastName = strArbValue
                        Case "dob"
                            If IsDate(strArbValue) Then
                                tempContact.DOB = CType(strArbValue, Date)
                            End If
                        Case "address1"
                            tempAddress.Street1 = strArbValue
                        Case "address2"
                            tempAddress.Street2 = strArbValue
                        Case "suburb"
                            tempAddress.Suburb = strArbValue
                        Case "state"
                            tempAddress.State = strArbValue
                        Case "post_code"
                            tempAddress.Postcode = strArbValue
                        Case "country"
                            tempAddress.Country = strArbValue
                        ' A detail object is created only for a non-empty value, and only created
                        ' objects are saved later. A repeated field replaces the earlier object,
                        ' so the last one wins.
                        Case "email"
                            If strArbValue.Length > 0 Then
                                tempEMail = New SoldadexContactDetail
                                tempEMail.TypeID = SoldadexContactMaster.enumCtmCodes.Email 'eMail
                                tempEMail.Value = strArbValue
                                tempEMail.CreateTS = dtDataDateTime
                                tempEMail.CreateID = 2 'Admin ID
                            End If
                        Case "home_phone"
                            If strArbValue.Length > 0 Then
                                tempHome = New SoldadexContactDetail
                                tempHome.TypeID = 1 'Home #
                                tempHome.Value = strArbValue
                                tempHome.CreateTS = dtDataDateTime
                                tempHome.CreateID = 2 'Admin ID
                            End If
                        Case "work_phone"
                            If strArbValue.Length > 0 Then
                                tempWkPh = New SoldadexContactDetail
                                tempWkPh.TypeID = 2 'Work
                                tempWkPh.Value = strArbValue
                                tempWkPh.CreateTS = dtDataDateTime
                                tempWkPh.CreateID = 2 'Admin ID
                            End If
                        Case "mobile_phone"
                            If strArbValue.Length > 0 Then
                                tempCell = New SoldadexContactDetail
                                tempCell.TypeID = SoldadexContactMaster.enumCtmCodes.MobilePhone 'mobile #
                                tempCell.Value = strArbValue
                                tempCell.CreateTS = dtDataDateTime
                                tempCell.CreateID = 2 'Admin ID
                            End If
                        Case "emergency_contact_name"
                            If strArbValue.Length > 0 Then
                                tempEmCont = New SoldadexContactDetail
                                tempEmCont.TypeID = 5 'Em Contact
                                tempEmCont.Value = strArbValue
                                tempEmCont.CreateTS = dtDataDateTime
                                tempEmCont.CreateID = 2 'Admin ID
                            End If
                        Case "emergency_contact_phone"
                            If strArbValue.Length > 0 Then
                                tempEmPh = New SoldadexContactDetail
                                tempEmPh.TypeID = 6 'Em Phone
                                tempEmPh.Value = strArbValue
                                tempEmPh.CreateTS = dtDataDateTime
                                tempEmPh.CreateID = pusrCurrent.UserID
                            End If
                        ' Each note grows the array by one with ReDim Preserve; intSubscript holds
                        ' the count and the next free slot.
                        Case "last_medical_check"
                            ReDim Preserve arrNotesData(intSubscript)
                            arrNotesData(intSubscript) = New SoldadexContactNote
                            arrNotesData(intSubscript).Text = "Last Medical Check: " & strArbValue
                            arrNotesData(intSubscript).TypeID = 1 'Note
                            intSubscript = intSubscript + 1

                        ' Only an answer of "yes", ignoring case and surrounding spaces, becomes a
                        ' note; "high_low_blood_pressure" becomes "high low blood pressure [Answer
                        ' of Yes to Online Registration Question]".
                        Case "heart_condition_chest_pain", "high_low_blood_pressure", "diabetes", _
                                "circulation", "epilepsy", "rheumatic_fever", "arthritis", _
                                "muscle_bone_joint_problems", "liver_kidney", "asthma", "medication_details",
                                "alcohol_drug_dependancy", "an,exia_bulimia", "other_condition_details",
                                "surgery_details", "smoker", "exercising", "exercising_details"

                            If LCase(Trim(strArbValue)) = "yes" Then
                                ReDim Preserve arrNotesData(intSubscript)
                                arrNotesData(intSubscript) = New SoldadexContactNote
                                arrNotesData(intSubscript).Text = strArbName.Replace("_", " ") & " [Answer of Yes to Online Registration Question]"
                                arrNotesData(intSubscript).TypeID = 1 'Note
                                intSubscript = intSubscript + 1
                            End If

                        ' The text after the first "-" is trimmed and converted to a Short for
                        ' SourceLookup along with the account's three source fields. A value with
                        ' no "-", or a non-numeric second piece, throws before the call and is
                        ' ignored.
                        Case "how"
                            Try
                                Dim astrTemp() As String = strArbValue.Split(CType("-", Char))
                                .SourceLookup(CShort(astrTemp(1).Trim), tempAccount.SourceTypeID, _
                                                            tempAccount.SourceGeneralID, tempAccount.SourceSpecificID)
                            Catch ex As Exception

                            End Try

                    End Select

                Next

                ' Only records stamped strictly after the cutoff are saved; one stamped exactly at
                ' the cutoff is skipped.
                If dtDataDateTime > sdSinceDate Then

                    tempAccount.ReferralContactID = "0"
                    tempAccount.BusinessID = pintElrotraBusinessID
                    tempAccount.AccountName = tempContact.Name
                    tempAccount.CreateTS = dtDataDateTime
                    tempAccount.CreateID = 2 'Admin User
                    tempAccount.AccountStatusID = intAcctStatus

                    ' Nothing else is saved unless the account saves. The contact takes the new
                    ' AccountID, and its ConID then links the address, the details and the notes,
                    ' so this order must hold.
                    If tempAccount.Save Then
                        tempContact.AccountID = tempAccount.AccountID
                        tempContact.BusinessID = pintElrotraBusinessID
                        tempContact.CreateTS = dtDataDateTime
                        tempContact.CreateID = 2 'Admin User
                        tempContact.Save()
                        tempAddress.CreateID = 2
                        tempAddress.CreateTS = dtDataDateTime
                        ' The address is linked to the contact only when its own save reports
                        ' success.
                        If tempAddress.Save Then
                            tempAddress.AddToContact(tempContact.ConID)
                        End If
                        If IsNothing(tempCell) = False Then
                            tempCell.ContactID = tempContact.ConID
                            tempCell.Save()
                        End If
                        If IsNothing(tempHome) = False Then
                            tempHome.ContactID = tempContact.ConID
                            tempHome.Save()
                        End If
                        If IsNothing(tempWkPh) = False Then
                            tempWkPh.ContactID = tempContact.ConID
                            tempWkPh.Save()
                        End If
                        If IsNothing(tempEMail) = False Then
                            tempEMail.ContactID = tempContact.ConID
                            tempEMail.Save()
                        End If
                        If IsNothing(tempEmCont) = False Then
                            tempEmCont.ContactID = tempContact.ConID
                            tempEmCont.Save()
                        End If
                        If IsNothing(tempEmPh) = False Then
                            tempEmPh.ContactID = tempContact.ConID
                            tempEmPh.Save()
                        End If

                        ' Notes are stamped with the current time, unlike the details, which carry
                        ' the registration time.
                        If arrNotesData IsNot Nothing Then
                            For Each tempNote In arrNotesData
                                tempNote.CreateID = 2
                                tempNote.CreateTS = Now
                                tempNote.ContactID = tempContact.ConID
                                tempNote.Save()
                            Next
                        End If

                        ' A failure writing the lookup here is swallowed so the record still
                        ' counts as imported.
                        Try
                            .GeneralLookupItemSet(pintElrotraBusinessID, "OnlineRegistration", 1, Format(dtDataDateTime, "dd-MMM-yyyy"))
                        Catch ex As Exception

                        End Try
                        Me.lblStatusBar.Text = "Imported " & intRecords.ToString & " Accounts Into Elrotra "
                        intRecords = intRecords + 1
                        .GeneralLookupItemSet(pintElrotraBusinessID, "OnlineRegistration", 1, Format(Now, "dd-MMM-yyyy hh:mm:ss tttt"))


                    End If
                End If

                ' Lets the form repaint between records so the "Imported n" text is visible during
                ' a long import.
                Application.DoEvents()

            Loop
            Catch ex As Exception
                Me.lblStatusBar.Text = ex.Message
                Exit Sub
            Finally
                ' The reader is disposed on both the normal and the error path.
                sr.Dispose()
            End Try
            FileClose(1)
            sr.Dispose()

            ' tmrDlWorker_Tick acts only while the status bar holds exactly this text, so the
            ' string here and in the tick handler must match.
            Me.lblStatusBar.Text = "Generating Report"
            Me.tmrDlWorker.Enabled = True
        End With

    End Sub
    Private Sub DisplayWebFileReport(ByVal SinceDate As Date)


    End Sub
    ''' <summary>
    ''' Runs spRpt0002 for the given date and writes each result row as an Account element, with one
    ''' child element named after each column. The return value is the number of rows written. A row
    ''' with columns A and B becomes
    ''' &lt;Account&gt;&lt;A&gt;..&lt;/A&gt;&lt;B&gt;..&lt;/B&gt;&lt;/Account&gt;.
    ''' </summary>
    Private Function Rpt002CreateXML(ByVal XMLFile As String, ByVal SinceDate As Date) As Integer
        Rpt002CreateXML = 0
        Dim fwXML As New System.IO.StreamWriter(XMLFile, False)
        fwXML.WriteLine("<Accounts>")


        Dim objElrotra As New ElrotraGeneral, Cmd As SQ.SqlCommand

        Dim Conn As SQ.SqlConnection = objElrotra.ConnectToDatabase()

        ' The date is formatted by ConvertDateToSQLServerFormat and placed inside quotes as the
        ' procedure's only argument.
        Cmd = New SQ.SqlCommand("exec spRpt0002 '" & objElrotra.ConvertDateToSQLServerFormat(SinceDate, True, True) & "' ", Conn)
        Cmd.CommandType = CommandType.Text
        Dim dtr As SQ.SqlDataReader = Cmd.ExecuteReader()

        Do While dtr.Read
            fwXML.WriteLine("  <Account>")
            For intfld As Integer = 0 To dtr.FieldCount - 1
                Dim strData As String = ""
                ' A database null is written as an empty element rather than being skipped.
                If IsDBNull(dtr(intfld)) = True Then
                    strData = ""
                Else
                    strData = dtr(intfld)
                End If

                ' Ampersands and angle brackets are escaped so they are not read as markup.
                strData = objElrotra.CharacterCheckForXML(strData)
                fwXML.WriteLine("    <" & dtr.GetName(intfld) & ">" & strData & "</" & dtr.GetName(intfld) & ">")

            Next
            fwXML.WriteLine("  </Account>")

            Rpt002CreateXML += 1
            Application.DoEvents()
        Loop
        dtr.Close()
        Cmd.Dispose()
        fwXML.WriteLine("</Accounts>")
        fwXML.Close()

        Conn.Dispose()

        objElrotra.Dispose()

    End Function

    ''' <summary>
    ''' Does nothing unless ProcessWebFile has left "Generating Report" in the status bar. Tag is
    ''' converted to a date, and if that throws, SinceDate keeps its default value. IsDate is true
    ''' for any DateTime value, so DisplayWebFileReport is called in both cases.
    ''' </summary>
    Private Sub tmrDlWorker_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDlWorker.Tick
        Dim SinceDate As DateTime
        If lblStatusBar.Text = "Generating Report" Then
            Me.Cursor = Cursors.WaitCursor
            Try
                SinceDate = CType(Me.Tag, DateTime)
            Catch ex As Exception

            End Try

            If IsDate(SinceDate) Then
                Me.DisplayWebFileReport(SinceDate)
            End If
            ' Clearing the text makes every later tick do nothing until another import sets it
            ' again.
            lblStatusBar.Text = ""
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Selecting the whole entry on focus lets typing replace the previous search value.
    ''' </summary>
    Private Sub txtLastName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastName.Enter

        Me.txtLastName.SelectAll()

    End Sub
    Private Sub txtAccountID_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccountID.Enter

        Me.txtAccountID.SelectAll()

    End Sub
    Private Sub txtContactID_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContactID.Enter

        Me.txtContactID.SelectAll()

    End Sub

    Private Sub txtFirstName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstName.Enter

        Me.txtFirstName.SelectAll()

    End Sub

    ''' <summary>
    ''' Each of these buttons creates a new instance of its form under this form's MDI parent, so
    ''' repeated clicks open more copies.
    ''' </summary>
    Private Sub btnTriggers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTriggers.Click
        Dim frmAdd As New BririLio.frmTriggerMaster
        frmAdd.MdiParent = Me.MdiParent
        frmAdd.Show()
    End Sub

    Private Sub btnQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery.Click
        Dim frmQuery As New BririLio.frmMemberQuery

        frmQuery.MdiParent = Me.MdiParent
        frmQuery.Show()
    End Sub

    Private Sub btnGradingMaint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGradingMaint.Click
        Dim frmAdd As New BririLio.frmGradingMaster
        frmAdd.MdiParent = Me.MdiParent
        frmAdd.Show()

    End Sub

    Private Sub btnSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSource.Click
        Dim frmAdd As New BririLio.frmSourceMaint
        frmAdd.MdiParent = Me.MdiParent
        frmAdd.Show()

    End Sub
    Private Sub btnCompetitions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompetitions.Click
        Dim frmAdd As New BririLio.frmCompetitionMaster
        frmAdd.MdiParent = Me.MdiParent
        frmAdd.Show()

    End Sub



End Class
