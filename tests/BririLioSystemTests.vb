Imports BririLio
Imports BririLio.modElrotra

Public Class BririLioSystemTests

    ''' <summary>Opens the form that frmMainMenu's button opens.</summary>
    Private Shared Function Open(Of T As Form)(ByVal Button As String) As T
        Using m As New frmMainMenu
            m.Show()
            Start.Click(m, Button)
        End Using
        Return Application.OpenForms.OfType(Of T).Last
    End Function

    ''' <summary>
    ''' Makes the first row whose Column text equals Value the current cell, which moves the grid's
    ''' selection as a click would. First throws when no row matches, so a missing value fails the
    ''' test here and not at a later assertion.
    ''' </summary>
    Private Shared Sub Pick(ByVal Grid As Control, ByVal Column As String, ByVal Value As String)
        Dim grd = CType(Grid, DataGridView)
        grd.CurrentCell = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(Column).Value) = Value).Cells(Column)
    End Sub

    ''' <summary>
    ''' Runs SQL through the program's own data class and returns column 0 of the row it gives back,
    ''' so each query is written with the checked column first.
    ''' </summary>
    Private Shared Function Value(ByVal SQL As String) As Object
        Return New ElrotraGeneral().GetDataRow(SQL)(0)
    End Function

    <Fact>
    Public Sub SystemPreferencesKeepBusinessDetailsEnrolmentRuleAndEmail()
        ' The loop makes two passes over the same form. The first pass writes the three values
        ' from the first set and picks radEnlForceFalse. The second pass reopens the form, checks
        ' that those values came back from storage, then writes back the texts the first pass
        ' found and picks radEnlForceTrue.
        Start.Begin()
        ' strOld is Nothing only on the first pass. After each pass it holds the texts the form
        ' showed before they were overwritten, and the second pass writes those back.
        Dim strOld() As String = Nothing
        For Each strSet In {"1 Dojo Lane|127.0.0.1|dojo", ""}
            Using f = Open(Of frmSystem)("btnSystemMaint")
                ' Selecting list value 3 loads the business definition that the second pass
                ' compares with element 2 of the BusinessDefs lookup.
                CType(Start.Control(f, "lstBusinessDefs"), ListBox).SelectedValue = 3
                ' The three controls are kept in one array, so index i pairs each control with the
                ' same position in strNew and strOld.
                Dim ctls = {"txtBusinessDef", "txtEmailSMTP", "txtEmailUsername"}.Select(Function(n) Start.Control(f, n)).ToArray
                If strOld IsNot Nothing Then
                    Assert.Equal({"1 Dojo Lane", "127.0.0.1", "dojo"}, ctls.Select(Function(c) c.Text))
                    Assert.True(CType(Start.Control(f, "radEnlForceFalse"), RadioButton).Checked)
                    ' Reads the BusinessDefs lookup from storage, sorted by index, and checks
                    ' element 2. This shows that the save reached the table and not only the form.
                    Assert.Equal("1 Dojo Lane", New ElrotraGeneral().GeneralLookupItemGet(pintElrotraBusinessID, "BusinessDefs", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByIndex)(2))
                End If
                ' On the first pass If returns the split set, because strOld is still Nothing. On
                ' the second pass it returns the originals captured on the first pass.
                Dim strNew = If(strOld, strSet.Split("|"c))
                strOld = ctls.Select(Function(c) c.Text).ToArray
                For i = 0 To 2
                    ctls(i).Text = strNew(i)
                Next
                ' The non-empty first set picks radEnlForceFalse and the empty second set picks
                ' radEnlForceTrue. The second pass saves last, which is why the final check
                ' expects EnrollOnlyWithSale to read True.
                CType(Start.Control(f, If(strSet = "", "radEnlForceTrue", "radEnlForceFalse")), RadioButton).Checked = True
                ' Business details and email settings have separate save buttons. Both are pressed
                ' on each pass so every changed field is stored before the form is disposed.
                Start.Click(f, "btnBusinessDefSave")
                Start.Click(f, "btnEmailSave")
            End Using
        Next
        ' Dialogs.Shown keeps the caption and text of each message box closed during the test, so
        ' the success message can still be checked after the forms are gone.
        Assert.Contains(Dialogs.Shown, Function(t) t.Contains("Save of Business Information Successful"))
        Assert.Equal("True", Value("SELECT gluValue FROM tblGeneralLookup WHERE gluCode = 'EnrollOnlyWithSale' AND gluBusinessID = " & pintElrotraBusinessID))
    End Sub

    <Fact>
    Public Sub AccountStatusesAndDropDownListsAreMaintained()
        Start.Begin()
        Dim g As New ElrotraGeneral
        Using f = Open(Of frmSystem)("btnSystemMaint")
            CType(Start.Control(f, "tbcSystem"), TabControl).SelectedIndex = 1
            Dim grd = Start.Control(f, "grdAccountStatuses")
            ' Remembers the description of the current default, the row whose IsDefault cell is
            ' not empty, so it can be made the default again later.
            Dim strDefault = CType(grd, DataGridView).Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("IsDefault").Value) <> "").Cells("acsDescription").Value
            ' The reply is queued before the click because the prompt it answers opens inside the
            ' click's handler.
            BririLioStartTests.Answer("Enter New", "Grading Squad")
            Start.Click(f, "btnAcsNew")
            Pick(grd, "acsDescription", "Grading Squad")
            BririLioStartTests.Answer("Enter New", "Grading Team")
            Start.Click(f, "btnAcsRename")
            ' The renamed status is closed and then made the default. The query below finds it
            ' only with acsAccountClosed = 1 and acsStatus = 1, and its ID must equal
            ' DefaultAccountStatus.
            Start.Click(f, "btnAcsCloseToggle")
            Start.Click(f, "btnSetDefault")
            Dim intID = CInt(Value("SELECT acsID FROM tblAccountStatus WHERE acsDescription = 'Grading Team' AND acsAccountClosed = 1 AND acsStatus = 1"))
            Assert.Equal(intID.ToString, Value("SELECT gluValue FROM tblGeneralLookup WHERE gluCode = 'DefaultAccountStatus' AND gluBusinessID = " & pintElrotraBusinessID))
            ' The original default is put back, so the status about to be deleted is no longer the
            ' default one.
            Pick(grd, "acsDescription", strDefault)
            Start.Click(f, "btnSetDefault")
            ' A status in use is only marked deleted: the account keeps it, the list drops it.
            g.ExecCommand("INSERT INTO tblAccountMaster (accBusinessID, accAccountID, accAccountName, accAccountStatusID, accStatus) VALUES (" & pintElrotraBusinessID & ", 885901, 'Status Family', " & intID & ", 1)")
            Pick(grd, "acsDescription", "Grading Team")
            ' The confirmation answer is registered before the click, since the click does not
            ' return until the modal confirmation is closed.
            Modal.Yes("Confirm Delete")
            Start.Click(f, "btnAcsDelete")
            Modal.Done()
            Assert.DoesNotContain(CType(grd, DataGridView).Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("acsDescription").Value) = "Grading Team")
            Assert.Equal(intID, CInt(Value("SELECT accAccountStatusID FROM tblAccountMaster WHERE accAccountID = 885901")))
            Assert.False(CBool(Value("SELECT acsStatus FROM tblAccountStatus WHERE acsID = " & intID)))

            ' Selecting the CompetitionResult category loads its values into grdGeneral, which the
            ' new, rename and delete buttons then act on.
            CType(Start.Control(f, "lstGeneral"), ListBox).SelectedItem = "CompetitionResult"
            Dim lst = Start.Control(f, "grdGeneral")
            BririLioStartTests.Answer("Enter New", "Merit")
            Start.Click(f, "btnGluNew")
            Pick(lst, "gluValue", "Merit")
            BririLioStartTests.Answer("Rename", "Highly Commended")
            Start.Click(f, "btnGluRename")
            ' GeneralLookupItemGet reads storage, so this check needs the rename to be saved and
            ' not only shown in the grid.
            Assert.Contains("Highly Commended", g.GeneralLookupItemGet(pintElrotraBusinessID, "CompetitionResult"))
            Modal.Yes("Confirm Delete")
            Start.Click(f, "btnGluDelete")
            Modal.Done()
            Assert.DoesNotContain("Highly Commended", g.GeneralLookupItemGet(pintElrotraBusinessID, "CompetitionResult"))
        End Using
    End Sub

    <Fact>
    Public Sub GradingsGoToTheOnlineListAndTheBeltFilesByFtp()
        Start.Begin()
        Dim g As New ElrotraGeneral
        ' An active contact on account 886001 gets a grading with status 1 in the next statement,
        ' so the sync has a grading to send.
        g.ExecCommand("INSERT INTO tblContactMaster (conBusinessID, conAccountID, conRelationshipID, conFirstName, conLastName, conStatus) VALUES (" & pintElrotraBusinessID & ", 886001, 0, 'Yuki', 'Yellowbelt', 1)")
        g.ExecCommand("INSERT INTO tblContactGradings (cgrContactID, cgrGradeID, cgrDate, cgrStatus) SELECT conID, 6, '2026-01-05', 1 FROM tblContactMaster WHERE conAccountID = 886001")
        Using f = Open(Of frmToolsMenu)("btnTools")
            ' The sync runs before the grade files are written. The dialog check that follows
            ' looks for the sync's "records inserted" message.
            Start.Click(f, "btnSyncGradings")
            Start.Click(f, "btnCreateGradeFiles")
        End Using
        Assert.Contains(Dialogs.Shown, Function(t) t.Contains("records inserted"))
        ' Connects to the online database on its own and counts rows for the seeded contact. This
        ' shows that the sync reached the remote table.
        Using cn As New SqlClient.SqlConnection("Data Source=127.0.0.1,14330;Database=martial_arts;User Id=u;Password=p")
            cn.Open()
            Assert.Equal(1, CInt(New SqlClient.SqlCommand("SELECT COUNT(*) FROM [developer].[tblVALVINORGradings] WHERE scjContactName = 'Yuki Yellowbelt' AND scjGradeDesc = 'Yellow Belt'", cn).ExecuteScalar))
        End Using
        ' Uploaded belt files are looked for in the folder that holds the SMTP_LOG file.
        Dim strFtp = IO.Path.GetDirectoryName(Environment.GetEnvironmentVariable("SMTP_LOG"))
        Assert.Contains(">Yuki Yellowbelt<", IO.File.ReadAllText(IO.Path.Combine(strFtp, "YellowBelt.xml")))
        ' BrownBelt.xml only has to exist; its contents are not checked.
        Assert.True(IO.File.Exists(IO.Path.Combine(strFtp, "BrownBelt.xml")))
        ' A belt file that cannot be written is reported, and the wait cursor ends.
        Dim strBlocked = IO.Path.Combine(pstrApplicationFolder, "Temp", "YellowBelt.xml")
        ' A directory named like the belt file makes writing that file fail. The file is deleted
        ' first because CreateDirectory cannot make a directory where a file of that name exists,
        ' and File.Delete does nothing when the file is absent.
        IO.File.Delete(strBlocked)
        IO.Directory.CreateDirectory(strBlocked)
        Try
            Using f = Open(Of frmToolsMenu)("btnTools")
                Start.Click(f, "btnCreateGradeFiles")
                ' The cursor is checked while the form is still open, after the click's handler
                ' has reported the error.
                Assert.Equal(Cursors.Default, f.Cursor)
            End Using
        Finally
            ' Finally removes the blocking directory even when an assertion fails, so later runs
            ' can write the file again.
            IO.Directory.Delete(strBlocked)
        End Try
        ' Shown.Last is the message box closed most recently, and it has to be the error report.
        Assert.StartsWith("Error(s)", Dialogs.Shown.Last)
    End Sub

    <Fact>
    Public Sub SetVersionStampsTheRunningBuild()
        Start.Begin()
        ' BririLio's build carries the seeded version, so its start shows it unmarked (Application.ProductVersion reads this attribute).
        Assert.Equal(Value("SELECT gluValue FROM tblGeneralLookup WHERE gluCode = 'Version' AND gluBusinessID = 0"), GetType(frmMain).Assembly.GetCustomAttributes(GetType(Reflection.AssemblyInformationalVersionAttribute), False).Cast(Of Reflection.AssemblyInformationalVersionAttribute).Single.InformationalVersion)
        Using f = Open(Of frmToolsMenu)("btnTools")
            ' btnUpdateVersion writes a new Version value for business 0. The checks that follow
            ' need it to differ from 1.0.0 and to appear in the success message.
            Start.Click(f, "btnUpdateVersion")
        End Using
        Dim strVersion = Value("SELECT gluValue FROM tblGeneralLookup WHERE gluCode = 'Version' AND gluBusinessID = 0")
        Assert.NotEqual("1.0.0", strVersion)
        Assert.Contains("Success: Version updated to: " & strVersion, Dialogs.Shown)
    End Sub

    ''' <summary>
    ''' Opens the automatic processing form through the tools menu. The menu is disposed on return,
    ''' and the newest frmAutoProcessing is returned for the caller to dispose.
    ''' </summary>
    Private Shared Function AutoProcessing() As frmAutoProcessing
        Using f = Open(Of frmToolsMenu)("btnTools")
            Start.Click(f, "btnRunAuto")
        End Using
        Return Application.OpenForms.OfType(Of frmAutoProcessing).Last
    End Function

    <Fact>
    Public Sub RunNowRunsTheChosenTaskAndLogsIt()
        Start.Begin()
        Dim g As New ElrotraGeneral
        ' Seeds an item with itmValidMonths 1, a sales header dated long ago, one line of 100 plus
        ' 10 tax, and a payment of 110 that covers it. The final check needs the task to leave
        ' this header with slhActive false.
        g.ExecCommand("INSERT INTO tblItemMaster (itmBusinessID, itmName, itmTypeID, itmValidMonths, itmPriceBase, itmPriceTax, itmStatus) VALUES (" & pintElrotraBusinessID & ", 'Expired Month 886101', 0, 1, 100, 10, 1)")
        g.ExecCommand("INSERT INTO tblSalesHeader (slhBusinessID, slhAccountID, slhSaleDate, slhDescription, slhStatus, slhActive) VALUES (" & pintElrotraBusinessID & ", 886101, '2020-01-01', 'Old month 886101', 1, 1)")
        Dim slh = Value("SELECT slhID FROM tblSalesHeader WHERE slhDescription = 'Old month 886101'")
        g.ExecCommand("INSERT INTO tblSalesLines (sllSalesHeaderID, sllLineNumber, sllItemID, sllStartDate, sllPriceBase, sllPriceTax, sllStatus) SELECT " & slh & ", 1, itmID, '2020-01-01', 100, 10, 1 FROM tblItemMaster WHERE itmName = 'Expired Month 886101'")
        g.ExecCommand("INSERT INTO tblPaymentMaster (pmtSalesHeaderID, pmtMethodID, pmtDate, pmtAmount, pmtStatus) VALUES (" & slh & ", 1, '2020-01-01', 110, 1)")
        ' Runs counts the log rows for autID 1. It is read before and after the run, so log rows
        ' left by earlier tests do not change the result.
        Dim Runs = Function() CInt(Value("SELECT COUNT(*) FROM tblAutoLog WHERE aulAutoID = 1"))
        Dim intRuns = Runs()
        Using f = AutoProcessing()
            ' The task is picked by its description, so the grid has to list Sales Maintenance for
            ' First to succeed.
            Pick(Start.Control(f, "grdTasks"), "autDescription", "Sales Maintenance")
            Start.Click(f, "btnRunNow")
            ' The log grid should show one row per logged run, so after one run it has exactly one
            ' row more than the count taken before.
            Assert.Equal(intRuns + 1, CType(Start.Control(f, "grdLog"), DataGridView).Rows.Count)
        End Using
        Assert.Equal(intRuns + 1, Runs())
        Assert.False(CBool(Value("SELECT slhActive FROM tblSalesHeader WHERE slhID = " & slh)))
    End Sub

    <Fact>
    Public Sub TheTimerRunsDueTasksAndSetsTheirNextRunTime()
        Start.Begin()
        Dim g As New ElrotraGeneral, gg As New Gecko.GeckoGeneral
        ' The card number is encoded by the Gecko class's own routine, so the stored value is in
        ' the form the program reads back.
        Dim strCard = New Gecko.GGtblBankAccount().BankAccountNumber_Encrypt("0120")
        gg.ExecCommand("INSERT INTO tblBankAccountMaster (bacTypeID, bacBusinessID, bacAccountID, bacAccountName, bacNumber2, bacStatus) VALUES (1, " & pintGeckoBusinessID & ", 886201, 'Tim Timer', '" & strCard & "', 1)")
        ' The arrangement's next payment is due tomorrow, with notifications on and an email
        ' address set. The timer run is then expected to mail an upcoming payment notice to it.
        gg.ExecCommand("INSERT INTO tblArrangementMaster (rngTypeID, rngBusinessID, rngAccountID, rngFrequencyID, rngBankAccountID, rngPaymentDateNext, rngPaymentAmount, rngStatus, rngEmailTo, rngEmailAddress, rngNotifications) SELECT 1, " & pintGeckoBusinessID & ", 886201, 1, bacID, '" & Format(Now.AddDays(1), "yyyy-MM-dd") & "', 40, 1, 'Tim', 'tim@timer.example', 1 FROM tblBankAccountMaster WHERE bacAccountID = 886201")
        Dim rng = gg.GetDataRow("SELECT rngID FROM tblArrangementMaster WHERE rngAccountID = 886201")(0)
        ' A transaction of 40 on the arrangement. The later SUM over the sales header linked by
        ' slhGeckoArrangementID expects exactly this amount as payments.
        gg.ExecCommand("INSERT INTO tblTransactionMaster (trnBusinessID, trnTypeID, trnAccountID, trnPaymentDate, trnPaymentAmount, trnArrangementID, trnStatus) VALUES (" & pintGeckoBusinessID & ", 1, 886201, '2026-01-02', 40, " & rng & ", 1)")
        g.ExecCommand("INSERT INTO tblAccountMaster (accBusinessID, accAccountID, accAccountName, accStatus) VALUES (" & pintElrotraBusinessID & ", 886201, 'Timer Family', 1)")
        g.ExecCommand("INSERT INTO tblContactMaster (conBusinessID, conAccountID, conRelationshipID, conFirstName, conLastName, conStatus) VALUES (" & pintElrotraBusinessID & ", 886201, 0, 'Tim', 'Timer', 1)")
        g.ExecCommand("INSERT INTO tblSalesHeader (slhBusinessID, slhAccountID, slhSaleDate, slhDescription, slhStatus, slhActive, slhGeckoArrangementID) VALUES (" & pintElrotraBusinessID & ", 886201, '2026-01-01', 'Timer plan', 1, 1, " & rng & ")")
        Dim slh = Value("SELECT slhID FROM tblSalesHeader WHERE slhDescription = 'Timer plan'")
        g.ExecCommand("INSERT INTO tblSalesLines (sllSalesHeaderID, sllLineNumber, sllItemID, sllStartDate, sllPriceBase, sllPriceTax, sllStatus) VALUES (" & slh & ", 1, 0, '2026-01-01', 400, 40, 1)")
        ' Task 1 is days overdue, the others two hours: each next run is a day on, and never in the past.
        Dim datDue = Now.AddHours(-2).Date.AddHours(Now.AddHours(-2).Hour)
        ' All tasks get datDue as their next run, then task 1 alone is pushed far back. datDue
        ' keeps only the whole hour: at 14:37 it is 12:00 the same day, and at 01:15 it is 23:00
        ' the day before.
        g.ExecCommand("UPDATE tblAutoProcessing SET autRunTimeNext = '" & Format(datDue, "yyyy-MM-dd HH:mm:ss") & "'")
        g.ExecCommand("UPDATE tblAutoProcessing SET autRunTimeNext = '2020-01-01' WHERE autID = 1")
        Using f = AutoProcessing()
            ' The timer checkbox is ticked before Timer1_Tick is invoked directly. The tick then
            ' runs as it would with the timer on, without waiting for the form's timer to fire.
            CType(Start.Control(f, "chkTimerOn"), CheckBox).Checked = True
            BririLioStartTests.Run(f, "Timer1_Tick", Nothing, EventArgs.Empty)
        End Using
        Dim dt = g.GetDataTable("SELECT autID, autRunTimeNext FROM tblAutoProcessing ORDER BY autID")
        ' Task 1 was years overdue, yet its next run has to be over 23 hours ahead, so a time in
        ' the past is not kept.
        Assert.True(CDate(dt.Rows(0)(1)) > Now.AddHours(23))
        ' Every other task must share one next run, exactly one day after datDue. Distinct gives a
        ' single value only if all of them match.
        Assert.Equal({datDue.AddDays(1)}, dt.Rows.Cast(Of DataRow).Skip(1).Select(Function(r) CDate(r(1))).Distinct)
        Assert.Equal(40, CInt(Value("SELECT SUM(pmtAmount) FROM tblPaymentMaster WHERE pmtSalesHeaderID = " & slh)))
        Dim strMail = ""
        ' The log is polled up to 50 times at 100 ms, about five seconds. Polling stops once two
        ' "To:" lines for the arrangement's address appear, since both messages may be written
        ' after the tick returns.
        For i = 1 To 50
            strMail = IO.File.ReadAllText(Environment.GetEnvironmentVariable("SMTP_LOG"))
            If Text.RegularExpressions.Regex.Matches(strMail, "To: tim@timer").Count >= 2 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Matches("To: tim@timer\.example\s+Subject: Upcoming Payment Notification", strMail)
        Assert.Matches("To: tim@timer\.example\s+Subject: .* - Credit Card Expiry", strMail)
        ' Exactly one contact note about the card expiry is expected for the seeded account.
        Assert.Equal(1, CInt(Value("SELECT COUNT(*) FROM tblContactNote JOIN tblContactMaster ON conID = cnnContactID WHERE conAccountID = 886201 AND cnnText LIKE '%Credit Card Expiry%'")))
    End Sub

End Class
