Imports Gecko

''' <summary>Gecko's arrangement list and e-mails, direct-debit loads and bank files, distributions, the correspondence log and the encoding tool.</summary>
Public Class GeckoLoadTests
    ''' <summary>
    ''' Each run gets its own temp folder, named with the current tick count, so bank files from
    ''' earlier runs cannot satisfy the file asserts. Begin points the export location here.
    ''' </summary>
    Private Shared ReadOnly Folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "geckoload" & Now.Ticks)).FullName
    ''' <summary>
    ''' Holds the answers queued by Answer; tmrAnswer_Tick uses them in order, one for each dialog
    ''' that appears.
    ''' </summary>
    Private Shared ReadOnly Answers As New Queue(Of Action(Of Form))
    ''' <summary>
    ''' Created on the first Answer and never stopped. As a WinForms timer it ticks only while a
    ''' message loop runs, such as the modal loop of a message box opened by a click.
    ''' </summary>
    Private Shared WithEvents tmrAnswer As Timer
    ''' <summary>
    ''' Ampersands are stripped so that a caption with a mnemonic, such as "&amp;Yes", still
    ''' matches.
    ''' </summary>
    Private Shared ReadOnly Yes As Action(Of Form) = Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick()

    ''' <summary>
    ''' Searches child controls recursively. The (0) index throws if no control has that name, so a
    ''' misspelt name fails the test at the lookup.
    ''' </summary>
    Private Shared Function C(Of T As Control)(ByVal f As Form, ByVal Name As String) As T
        Return CType(f.Controls.Find(Name, True)(0), T)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal Name As String)
        C(Of Button)(f, Name).PerformClick()
    End Sub

    ''' <summary>
    ''' Tests that touch data call this first, so the current user and the export folder are set
    ''' before any form opens.
    ''' </summary>
    Private Shared Sub Begin()
        Dialogs.Start()
        GGtblUserContact.SetCurrentUser(1, "admin")
        ' Sets the export-file location to Folder, which the load tests compare with
        ' lblOutputFolder and read bank files from.
        Assert.True(New GeckoGeneral().GeneralLookupItemSet("ExportFileLocation", 0, Folder))
    End Sub

    ''' <summary>Runs Click while the given answers go, in turn, to the message boxes and reversal form it opens.</summary>
    Private Shared Sub Answer(ByVal Click As Action, ParamArray Acts() As Action(Of Form))
        ' Dialogs' private static _tmr is fetched by reflection so it can be switched off while
        ' the click runs and switched back on afterwards.
        Dim d = CType(GetType(Dialogs).GetField("_tmr", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), Timer)
        For Each a In Acts : Answers.Enqueue(a) : Next
        ' Starts the shared answer timer on first use. Later calls reuse it, since it keeps
        ' running.
        If tmrAnswer Is Nothing Then tmrAnswer = New Timer With {.Interval = 30} : tmrAnswer.Start()
        d.Enabled = False
        ' The click blocks while its dialogs are modal, and their message loop is what lets
        ' tmrAnswer tick and answer them.
        Click()
        d.Enabled = True
        ' Fails if the click opened fewer dialogs than there were queued answers. Left-over
        ' answers would otherwise reach the next call's dialogs.
        Assert.Empty(Answers)
    End Sub

    Private Shared Sub tmrAnswer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAnswer.Tick
        ' Ticks with an empty queue do nothing, so the always-running timer leaves forms alone
        ' outside Answer.
        If Answers.Count = 0 Then Exit Sub
        ' Copied with ToList because an answer can close a form and change OpenForms during the
        ' loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' Gives one answer per tick, to the first visible message box or reversal form. The
            ' next queued answer waits for a later tick.
            If f.Visible AndAlso (f.GetType.Name = "MessageBoxForm" OrElse TypeOf f Is frmTransactionReverse) Then Answers.Dequeue()(f) : Exit Sub
        Next
    End Sub

    ''' <summary>The SMTP server's printout once it holds Text.</summary>
    Private Shared Function Mail(ByVal Text As String) As String
        Dim s As String = ""
        For i As Integer = 1 To 50
            ' Polls the file named by SMTP_LOG every 100 ms, up to 50 reads (about five seconds),
            ' because the mail may land after the call returns. If Text never appears, the last
            ' contents are returned and the caller's assert reports them. Mail("") returns after
            ' one read, since every string contains the empty one.
            s = IO.File.ReadAllText(Environment.GetEnvironmentVariable("SMTP_LOG"))
            If s.Contains(Text) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return s
    End Function

    ''' <summary>A bank account or card saved (encoded) by its class, and a weekly direct debit on it next due on Due.</summary>
    Private Shared Function Arrangement(ByVal Bus As Integer, ByVal Acc As Integer, ByVal TypeID As Integer, ByVal N1 As String, ByVal N2 As String, ByVal Amount As Double, ByVal Due As Date, ByVal Email As String) As Integer
        ' In these tests, TypeID 0 carries a branch and account number and is written to the DERPS
        ' file. TypeIDs 1 and 2 carry a card number and expiry and go to PAYWAY.
        Dim b As New GGtblBankAccount With {.TypeID = TypeID, .BusinessID = Bus, .AccountID = Acc, .AccountName = "Holder " & Acc, .Number1 = N1, .Number2 = N2, .Status = 1, .CreateID = 1}
        Assert.True(b.Save(), b.ErrorsAll)
        ' The first and next payment dates are both Due, so the arrangement falls into loads and
        ' notices from that day.
        Dim r As New GGtblArrangementMaster With {.BusinessID = Bus, .AccountID = Acc, .TypeID = 1, .FrequencyID = 2, .BankAccountID = b.BacID, .PaymentDateFirst = Due, .PaymentDateNext = Due,
            .PaymentAmount = Amount, .Status = True, .CreateID = 1, .EmailTo = "Holder " & Acc, .EmailAddress = Email, .Notifications = True}
        Assert.True(r.Save(True), r.ErrorsAll)
        Return r.RngID
    End Function

    ''' <summary>
    ''' Compares cell text, so an Integer id and a string match alike, and First throws if no row
    ''' matches. Setting CurrentCell moves the selection, so the form reacts as it would to a user
    ''' picking that row.
    ''' </summary>
    Private Shared Function Row(ByVal g As DataGridView, ByVal Column As String, ByVal Value As Object) As DataGridViewRow
        Dim r = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(Column).Value) = CStr(Value))
        g.CurrentCell = r.Cells(Column)
        Return r
    End Function

    <Fact>
    Public Sub ArrangementListSendsUpcomingNoticesOnceAndClosesFinishedArrangements()
        Begin()
        Dim r1 = Arrangement(1, 900301, 0, "032001", "12345678", 75, Today.AddDays(2), "notice@gecko.example")
        Dim r2 = Arrangement(1, 900302, 0, "032001", "12345678", 20, Today.AddDays(30), "done@gecko.example")
        ' Setting r2's last payment date to today makes it finished; the maintenance click later
        ' closes it.
        Dim a As New GGtblArrangementMaster(1, r2) With {.PaymentDateLast = Today}
        Assert.True(a.Save(True))
        Using f As New frmArrangementList
            f.Show()
            ' Selecting r1 fills the summary labels, so its 75 payment shows as the regular
            ' amount.
            Row(C(Of DataGridView)(f, "grdArrangementMaster"), "rngID", r1)
            Assert.Equal(75D, CDec(C(Of Label)(f, "lblSummaryRegularPaymentAmt").Text))
            Click(f, "btnSendEmails")
            Assert.Contains("Dear Holder 900301,<p>This is a reminder that a payment of <strong>$75", Mail("To: notice@gecko.example"))
            Assert.Matches("^Success!: \d+ Email\(s\) Were Sent$", Dialogs.Shown.Last)
            ' A second send must not mail the same arrangement again; the count below checks that
            ' the address appears once in the whole log.
            Click(f, "btnSendEmails")
            Assert.Single(Text.RegularExpressions.Regex.Matches(Mail(""), "To: notice@gecko.example"))
            ' Maintenance is expected to close r2 and send its completion mail, which is checked
            ' after the form is disposed.
            Click(f, "btnArrangementMaintenance")
        End Using
        Assert.False(New GGtblArrangementMaster(1, r2).Status)
        Assert.Contains("The payment arrangement for account 900302 has been completed.", Mail("account 900302"))
        Assert.Contains("Subject: Arrangement Completed Notification", Mail("account 900302"))
    End Sub

    <Fact>
    Public Sub LoadsAreCreatedForBankAccountsAndCardsAndWrittenToTheirBankFiles()
        Begin()
        Dim r1 = Arrangement(1, 900101, 0, "032001", "12345678", 50, Today, "load1@gecko.example")
        ' This is a card arrangement (TypeID 2), so the same creation also yields a PAYWAY load.
        Arrangement(1, 900102, 2, "4242424242424242", "1230", 30, Today, "load2@gecko.example")
        Using f As New frmLoadMaster
            f.Show()
            Assert.Equal(Folder, C(Of Label)(f, "lblOutputFolder").Text)
            C(Of CheckBox)(f, "chkTypeBankAccounts").Checked = True
            C(Of CheckBox)(f, "chkTypeCreditCards").Checked = True
            Click(f, "btnLoadCreate")
            Dim g = C(Of DataGridView)(f, "grdLoadMaster")
            ' The grid lists the DERPS load in row 1 and the PAYWAY load in row 0. So d is the
            ' DERPS id and d + 1 is the PAYWAY id.
            Dim d As Integer = g.Rows(1).Cells("ldmLoadID").Value
            Assert.Equal("DERPS Created PAYWAY Created", String.Join(" ", g.Rows(1).Cells("FileType").Value, g.Rows(1).Cells("LoadStage").Value, g.Rows(0).Cells("FileType").Value, g.Rows(0).Cells("LoadStage").Value))
            ' Descriptions and file names pad the load id to five digits; for example, load 42
            ' gives GECKO00042.
            Assert.Equal("GECKO" & d.ToString("00000"), g.Rows(1).Cells("ldmDescription").Value)
            Row(g, "ldmLoadID", d)
            Click(f, "btnCreateFile")
            Assert.Contains("File Created: The file ", Dialogs.Shown.Last)
            ' The branch 032001 appears as 032-001, and the 50.00 payment appears in cents as
            ' 0000005000.
            Assert.Contains("1032-001 12345678 130000005000Holder 900101", IO.File.ReadAllText(IO.Path.Combine(Folder, "GECKO" & d.ToString("00000") & ".txt")))
            Row(g, "ldmLoadID", d + 1)
            Click(f, "btnCreateFile")
            ' The card line holds the number, the expiry and 30.00 as 000003000 cents.
            Assert.Contains("4242424242424242 1230 000003000 R", IO.File.ReadAllText(IO.Path.Combine(Folder, "GECKO" & (d + 1).ToString("00000") & ".txt")))
        End Using
    End Sub

    <Fact>
    Public Sub PaymentsInALoadAreCancelledOrReversedAndTheLoadIsMarkedSentThenProcessed()
        Begin()
        Dim r1 = Arrangement(1, 900111, 0, "032001", "12345678", 10, Today, "keep@gecko.example")
        Dim r2 = Arrangement(1, 900112, 0, "032001", "12345678", 20, Today, "cancel@gecko.example")
        Dim r3 = Arrangement(1, 900113, 0, "032001", "12345678", 30, Today, "reverse@gecko.example")
        Using f As New frmLoadMaster
            f.Show()
            C(Of CheckBox)(f, "chkTypeBankAccounts").Checked = True
            Click(f, "btnLoadCreate")
            Dim g = C(Of DataGridView)(f, "grdLoadMaster"), p = C(Of DataGridView)(f, "grdLoadPayments")
            Row(p, "trnArrangementID", r2)
            ' Ticking the status box asks for confirmation. Answering Yes cancels r2's
            ' transaction, which then reads status 0.
            Answer(Sub() C(Of CheckBox)(f, "chkPaymentStatus").Checked = True, Yes)
            Assert.Equal(0, New GGtblTransactionMaster(CInt(Row(p, "trnArrangementID", r2).Cells("trnID").Value)).Status)
            Row(p, "trnArrangementID", r1)
            ' Moving to r1 reloads the box from that still-active payment and raises no warning.
            Assert.False(C(Of CheckBox)(f, "chkPaymentStatus").Checked)
            Assert.DoesNotContain(Dialogs.Shown, Function(m) m.Contains("NOT be Processed"))
            Row(p, "trnArrangementID", r3)
            ' The reversal form comes first and is confirmed with OK, then a message box is
            ' answered Yes. The reversal mails the payer and sets a rebill date.
            Answer(Sub() Click(f, "btnReversePayment"), Sub(t) Click(t, "btnOK"), Yes)
            Assert.Contains("Your payment of <strong>$30.00</strong>", Mail("To: reverse@gecko.example"))
            ' For this weekly arrangement the rebill date is today plus 7 days.
            Assert.Equal(Today.AddDays(7), New GGtblArrangementMaster(1, r3).PaymentDateRebill.Date)
        End Using
        ' A fresh form reloads the loads from the database, so it sees the cancel and the reversal
        ' made above.
        Using f As New frmLoadMaster
            f.Show()
            Dim g = C(Of DataGridView)(f, "grdLoadMaster")
            ' Row 0 is taken to be the load created above.
            Dim d As Integer = g.Rows(0).Cells("ldmLoadID").Value
            Click(f, "btnCreateFile")
            Assert.StartsWith("File Created", Dialogs.Shown.Last)
            ' Only the untouched r1 is written; the cancelled r2 and the reversed r3 are left out.
            Dim l = IO.File.ReadAllText(IO.Path.Combine(Folder, "GECKO" & d.ToString("00000") & ".txt"))
            Assert.Contains("Holder 900111", l)
            Assert.DoesNotContain("Holder 900112", l)
            Assert.DoesNotContain("Holder 900113", l)
            ' Sending moves the stage to "Sent To WBC", and marking the load processed then moves
            ' it to Completed.
            Answer(Sub() Click(f, "btnSendFile"), Yes)
            Assert.Equal("Sent To WBC", Row(g, "ldmLoadID", d).Cells("LoadStage").Value)
            Answer(Sub() Click(f, "btnDERPSProcessed"), Yes)
            Assert.Equal("Completed", Row(g, "ldmLoadID", d).Cells("LoadStage").Value)
            ' Sending a completed load again must leave its stage unchanged.
            Answer(Sub() Click(f, "btnSendFile"), Yes)
            Assert.Equal("Completed", Row(g, "ldmLoadID", d).Cells("LoadStage").Value)
        End Using
    End Sub

    <Fact>
    Public Sub BankFilesHoldAHeaderADetailPerPaymentAndATrailerWithCountAndTotals()
        Begin()
        ' bus, d and p receive ids from the stored-procedure calls, n receives the written file's
        ' path and t receives the load's payment rows.
        Dim sp As New clsGeckoStoredProcedures, bus, d, p As Integer, n As String = "", t As DataTable = Nothing
        Assert.True(sp.BusinessCreate("Rules Business", "RULES", "rules@gecko.example", bus))
        Arrangement(bus, 900201, 0, "032001", "12345678", 50, Today, "r1@gecko.example")
        ' This 120.50 payment is written as 0000012050 cents.
        Arrangement(bus, 900202, 0, "062000", "987654321", 120.5, Today, "r2@gecko.example")
        Arrangement(bus, 900203, 1, "5555555555554444", "0130", 45.25, Today, "r3@gecko.example")
        ' The cut-off is one second before tomorrow, which covers all of today's payments. The
        ' fifth argument 1 yields the DERPS load d and 2 yields the PAYWAY load p, as the files
        ' below show.
        Assert.True(sp.LoadCreate(bus, Today.AddDays(1).AddSeconds(-1), "RULES", 1, 1, d))
        Assert.True(sp.LoadCreate(bus, Today.AddDays(1).AddSeconds(-1), "RULES", 1, 2, p))
        ' In each call here, the third argument equals the load's payment count: 2, 0 and 1.
        Assert.True(New clsWestpac().CreateExportFileDerps(d, n, 2))
        Assert.True(sp.LoadPaymentsAndBankDetails(d, t))
        ' This reference pads the transaction id to five digits; the PAYWAY line below pads it to
        ' six.
        Dim Ref = Function(i As Integer) "RULES      LP" & CInt(t.Rows(i)("trnID")).ToString("00000") & "000-000000000000PRITAZA GECKO   00000000"
        ' The file holds a header, one detail line per bank payment and a trailer. The trailer
        ' totals 50 + 120.50 = 170.50, that is 17050 cents, with a count of 000002; the 45.25 card
        ' payment belongs to the PAYWAY file only.
        Assert.Equal({"0" & Space(17) & "01WBC" & Space(7) & "PRITAZA GECKO".PadRight(26) & "000000PAYMENTS    " & Today.ToString("ddMMyy") & Space(40),
            "1032-001 12345678 130000005000" & "Holder 900201".PadRight(32) & Ref(0),
            "1062-000987654321 130000012050" & "Holder 900202".PadRight(32) & Ref(1),
            "7999-999" & Space(12) & "000001705000000000000000017050" & Space(24) & "000002" & Space(40)}, IO.File.ReadAllLines(n))
        ' The PAYWAY file holds a header, one detail line with 45.25 as 000004525 cents and a
        ' trailer counting 000001.
        Assert.True(New clsWestpac().CreateExportFilePayway(p, n, 1))
        Assert.True(sp.LoadPaymentsAndBankDetails(p, t))
        Assert.Equal({"H " & Today.ToString("yyyyMMdd") & "TEST " & "PRITAZA GECKO".PadRight(22) & "Y" & Space(27),
            "5555555555554444 0130 000004525 R " & Space(15) & "RULES       LP" & CInt(t.Rows(0)("trnID")).ToString("000000") & Space(5),
            "T 000001" & Space(47)}, IO.File.ReadAllLines(n))
    End Sub

    <Fact>
    Public Sub ALoadWithNoPaymentsWritesOnlyTheHeaderAndAZeroTrailer()
        Begin()
        Dim sp As New clsGeckoStoredProcedures, bus, d As Integer, n As String = ""
        Assert.True(sp.BusinessCreate("Empty Business", "EMPTY", "empty@gecko.example", bus))
        ' This business has no arrangements, so its load holds no payments.
        Assert.True(sp.LoadCreate(bus, Today, "EMPTY", 1, 1, d))
        Assert.True(New clsWestpac().CreateExportFileDerps(d, n, 0))
        Assert.Equal(IO.Path.Combine(Folder, "GECKO" & d.ToString("00000") & ".txt"), n.Replace("\", "/"))
        Dim l = IO.File.ReadAllLines(n)
        Assert.Equal(2, l.Length)
        ' With no detail lines, the trailer totals are 30 zeros and the count is 000000.
        Assert.Equal("7999-999" & Space(12) & New String("0"c, 30) & Space(24) & "000000" & Space(40), l(1))
    End Sub

    <Fact>
    Public Sub DistributionsShowNextAndPreviousListTheirTransactionsAndAreMarkedDistributed()
        Begin()
        Dim sp As New clsGeckoStoredProcedures, bus, other, d As Integer
        Assert.True(sp.BusinessCreate("Dist Business", "DIST", "dist@gecko.example", bus))
        Assert.True(sp.BusinessCreate("Dist Two", "DIS2", "dist2@gecko.example", other))
        Arrangement(bus, 900501, 0, "032001", "12345678", 50, Today, "dist@gecko.example")
        Assert.True(sp.LoadCreate(bus, Today.AddDays(1).AddSeconds(-1), "DIST", 1, 1, d))
        ' Inserts two distributions. The completed one supplies the previous date and its 100.00
        ' gross amount. The open one has a transaction window wide enough to include the new
        ' load's payment.
        Assert.True(New GeckoGeneral().ExecCommand("INSERT INTO tblDistributionMaster (dstBusinessID, dstStageID, dstDateDue, dstTransFrom, dstTransTo, dstAmountGross, dstAmountComm, dstAmountDist, dstCompleted, dstDateCompleted, dstStatus) VALUES " &
            $"({bus}, 2, '2026-01-01 00:00:00', '2025-12-01 00:00:00', '2025-12-31 00:00:00', 100, 10, 90, 1, '2026-01-02 10:00:00', 1), ({bus}, 1, '2099-01-01 00:00:00', '2000-01-01 00:00:00', '2098-12-31 00:00:00', 80, 8, 72, 0, NULL, 1)"))
        Using f As New frmDistributions(bus)
            f.Show()
            ' The previous date is the completed row's dstDateCompleted, shown with its time.
            Assert.Equal("15-Jan-2027 02-Jan-2026 10:00:00 $100.00", String.Join(" ", C(Of Label)(f, "lblNextDistDate").Text, C(Of Label)(f, "lblPrevDistDate").Text, C(Of Label)(f, "lblPrevDistAmt").Text))
            Dim g = C(Of DataGridView)(f, "grdDistributionMaster")
            ' The open distribution is the row marked "No".
            Dim id = Row(g, "DistStatus", "No").Cells("DistID").Value
            Dim r = Row(C(Of DataGridView)(f, "grdDistributionTrans"), "AccountName", "Holder 900501")
            ' The 50.00 payment splits into 5 commission and 45 for the client, a tenth as
            ' commission, the same ratio as the inserted rows.
            Assert.Equal("50 5 45", String.Join(" ", CDbl(r.Cells("GrossAmount").Value), CDbl(r.Cells("CommissionAmount").Value), CDbl(r.Cells("ClientAmount").Value)))
            ' Marking it distributed flips the selected open row to "Yes".
            Click(f, "btnMarkDistributed")
            Assert.Equal("Yes", Row(g, "DistID", id).Cells("DistStatus").Value)
            ' A business with no distribution yet shows no previous one.
            C(Of ComboBox)(f, "cboBusiness").SelectedValue = other
            ' Both labels are empty, so joining them with a space gives " ".
            Assert.Equal(" ", C(Of Label)(f, "lblPrevDistDate").Text & " " & C(Of Label)(f, "lblPrevDistAmt").Text)
        End Using
    End Sub

    <Fact>
    Public Sub CorrespondenceLogListsTheMailsSentWithTheirBodies()
        Begin()
        Arrangement(1, 900401, 0, "032001", "12345678", 40, Today.AddDays(1), "log@gecko.example")
        ' Sends the upcoming-payment notices directly, without going through the arrangement list
        ' form.
        Assert.True(New GeckoGeneral().PaymentNotificationsSend(False))
        Using f As New frmCorrespondenceLog
            f.Show()
            ' The log row for this address carries the notice type and the full HTML body.
            Dim r = Row(C(Of DataGridView)(f, "grdLog"), "colEmailAddress", "log@gecko.example")
            Assert.Equal("Upcoming Payment", r.Cells("CorType").Value)
            Assert.Contains("Dear Holder 900401,<p>", CStr(r.Cells("colText").Value))
        End Using
    End Sub

    <Fact>
    Public Sub CardExpiryCheckMailsAndLogsOnlyCardsThatHaveExpired()
        Begin()
        ' The expiry "0120" is past. The next card's expiry is two years ahead in MMyy form.
        Arrangement(1, 900601, 1, "5555555555554444", "0120", 10, Today.AddDays(20), "expired@gecko.example")
        Arrangement(1, 900602, 2, "4242424242424242", Today.AddYears(2).ToString("MMyy"), 10, Today.AddDays(20), "valid@gecko.example")
        ' This address has no @, so no mail can reach it.
        Arrangement(1, 900603, 2, "4242424242424242", "0120", 10, Today.AddDays(20), "typo.gecko.example")
        Dim ids() As String = Nothing, t As DataTable = Nothing
        ' ids receives one "business-account" entry for each card holder mailed.
        Assert.True(New GeckoGeneral().CreditCardExpiryCheck(ids))
        Assert.Contains("1-900601", ids)
        Assert.DoesNotContain("1-900602", ids)
        Assert.DoesNotContain("1-900603", ids) ' no mail went to the mistyped address
        Assert.Contains("Dear Holder 900601,<p>The credit card", Mail("To: expired@gecko.example"))
        ' Mail("") reads the log once, so this checks that nothing had been written to the valid
        ' card's holder by then.
        Assert.DoesNotContain("valid@gecko.example", Mail(""))
        Assert.True(New clsGeckoStoredProcedures().CorrespondenceLogGet(t))
        ' The expired card's mail must also appear in the correspondence log.
        Assert.Contains(t.Rows.Cast(Of DataRow), Function(r) r("colEmailAddress") = "expired@gecko.example" AndAlso r("corID") = 5)
    End Sub

    <Fact>
    Public Sub EncryptionToolEncodesAndDecodesANumberAndChecksACardNumber()
        Using f As New frmEncryption
            f.Show()
            C(Of TextBox)(f, "txtEncryptFrom").Text = "032001"
            Click(f, "btnEncrypt")
            Dim s = C(Of TextBox)(f, "txtEncryptTo").Text
            ' The encoded text must contain no digits, so it cannot be the number itself.
            Assert.DoesNotMatch("\d", s)
            C(Of TextBox)(f, "txtDecryptFrom").Text = s
            Click(f, "btnDecrypt")
            Assert.Equal("032001", C(Of TextBox)(f, "txtDecryptTo").Text)
            ' Each entry is a 16-digit number followed by the expected label. The two numbers
            ' differ only in the last digit, and only the first passes the check.
            For Each n In {"4242424242424242 = YES", "4242424242424241 = NO"}
                C(Of TextBox)(f, "txtCCC").Text = n.Substring(0, 16)
                Click(f, "btnCCC")
                Assert.Equal(n, C(Of Label)(f, "lblCCC").Text)
            Next
        End Using
    End Sub
End Class
