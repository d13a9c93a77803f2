Imports Gecko

''' <summary>Gecko's accounts and contacts, their addresses, details and notes, arrangements, bank accounts, payments and reversals.</summary>
Public Class GeckoAccountTests
    ''' <summary>
    ''' Answers for modal forms, taken in order by tmrAct_Tick. Answer fills the queue and checks
    ''' afterwards that it was emptied.
    ''' </summary>
    Private Shared ReadOnly Acts As New Queue(Of Action(Of Form))
    ''' <summary>
    ''' Forms that have already been answered, so a modal form still open on a later tick is not
    ''' answered twice. Nothing in this class removes entries from it.
    ''' </summary>
    Private Shared ReadOnly Seen As New List(Of Form)
    ''' <summary>
    ''' Created once on the first Answer call, polling every 30 ms, and left running for later
    ''' tests.
    ''' </summary>
    Private Shared WithEvents tmrAct As Timer
    Private Shared ReadOnly Yes As Action(Of Form) = Press("Yes")

    ''' <summary>
    ''' The ampersand that marks an access key is removed before comparing, so "&amp;Yes" matches
    ''' Yes. Only the form's direct child buttons are searched, and First throws when none matches.
    ''' </summary>
    Private Shared Function Press(ByVal Text As String) As Action(Of Form)
        Return Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = Text).PerformClick()
    End Function

    ''' <summary>
    ''' Finds the named control anywhere in the form's tree and returns it as Object, so callers
    ''' reach Text, SelectedValue or PerformClick through late binding. An unknown name throws on
    ''' index 0.
    ''' </summary>
    Private Shared Function C(ByVal f As Form, ByVal Name As String) As Object
        Return f.Controls.Find(Name, True)(0)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal Name As String)
        C(f, Name).PerformClick()
    End Sub

    ''' <summary>Selects the row whose Column reads Value, as a user's click does.</summary>
    Private Shared Function Row(ByVal g As DataGridView, ByVal Column As String, ByVal Value As Object) As DataGridViewRow
        ' Cell text is trimmed before comparing, so padded stored values still match. CStr turns
        ' Value into text, so an integer ID such as 5 matches a cell reading 5.
        Dim r = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(Column).Value).Trim = CStr(Value))
        ' DataGridView refuses a hidden cell as its current cell, so the first visible cell of the
        ' row is used.
        g.CurrentCell = r.Cells.Cast(Of DataGridViewCell).First(Function(x) x.Visible)
        Return r
    End Function

    ''' <summary>Runs Act while each modal form it opens, message boxes too, gets the next answer in turn.</summary>
    Private Shared Sub Answer(ByVal Act As Action, ParamArray Answers() As Action(Of Form))
        ' Reads the Dialogs timer by reflection so it can be paused during Act. Running, it would
        ' close the message boxes that this queue is meant to answer.
        Dim d As Timer = GetType(Dialogs).GetField("_tmr", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        ' Answers left over from an earlier call are dropped, so each call starts its own
        ' sequence.
        Acts.Clear()
        For Each a In Answers : Acts.Enqueue(a) : Next
        If tmrAct Is Nothing Then tmrAct = New Timer With {.Interval = 30} : tmrAct.Start()
        d.Stop()
        Act()
        d.Start()
        ' An empty queue shows that each expected modal form appeared and was answered.
        Assert.Empty(Acts)
    End Sub

    Private Shared Sub tmrAct_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAct.Tick
        ' Nothing is done without queued answers. Otherwise one visible, modal, not yet seen form
        ' gets the next answer per tick, through BeginInvoke, so the tick returns first. Clicks
        ' inside the answer can then open further modal forms, which later ticks answer in turn.
        If Acts.Count = 0 Then Exit Sub
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Visible AndAlso f.Modal AndAlso Not Seen.Contains(f) Then Seen.Add(f) : f.BeginInvoke(Acts.Dequeue(), f) : Exit Sub
        Next
    End Sub

    ''' <summary>
    ''' Clears Dialogs.Shown through Dialogs.Start and makes user 1 current, so saves record 1 as
    ''' the creator that one test checks.
    ''' </summary>
    Private Shared Sub Begin()
        Dialogs.Start()
        GGtblUserContact.SetCurrentUser(1, "admin")
    End Sub

    ''' <summary>An account made from the main menu with its first contact; its form stays open.</summary>
    Private Shared Function NewAccount(ByVal First As String, ByVal Last As String) As frmAccountMaster
        ' Begin runs here, so tests that start with NewAccount do not call it themselves.
        Begin()
        ' The menu is disposed when the click returns. The account form it opened stays open, and
        ' the newest one is taken.
        Using m As New frmMainMenuUser
            m.Show()
            Click(m, "btnNew")
        End Using
        Dim f = Application.OpenForms.OfType(Of frmAccountMaster).Last
        ' The new account gets its first contact at once, and the tests expect the account name to
        ' end with that contact's names.
        AddContact(f, First, Last)
        Return f
    End Function

    Private Shared Sub AddContact(ByVal f As Form, ByVal First As String, ByVal Last As String)
        C(f, "txtContactFirstname").Text = First
        C(f, "txtContactLastname").Text = Last
        Click(f, "btnContactSave")
    End Sub

    ''' <summary>A savings account for Acc, saved (encoded) by its class as frmBankAccount saves it.</summary>
    Private Shared Function Bank(ByVal Acc As Integer) As Integer
        ' ErrorsAll is passed as the assertion message, so a failed save reports why. BacID is
        ' read only after the save succeeds.
        Dim b As New GGtblBankAccount With {.TypeID = 0, .BusinessID = 1, .AccountID = Acc, .AccountName = "Kim", .Number1 = "032001", .Number2 = "11112222", .Status = 1, .CreateID = 1}
        Assert.True(b.Save, b.ErrorsAll)
        Return b.BacID
    End Function

    ''' <summary>A manual arrangement of $40 on a new savings account, saved by its class as frmArrangementDetails saves it.</summary>
    Private Shared Function Arrangement(ByVal Acc As Integer, ByVal Due As Date, Optional ByVal Frequency As Integer = 2) As Integer
        ' With the default frequency 2, a payment moves the next date 7 days on in the payment
        ' tests. Frequency 4 moves it one month in the due-list test. The email address includes
        ' Acc, so each test can find its own message in the SMTP log.
        Dim r As New GGtblArrangementMaster With {.BusinessID = 1, .AccountID = Acc, .TypeID = 0, .FrequencyID = Frequency, .BankAccountID = Bank(Acc), .PaymentDateFirst = Due,
            .PaymentDateNext = Due, .PaymentAmount = 40, .Status = True, .CreateID = 1, .EmailTo = "Kim", .EmailAddress = "kim" & Acc & "@gecko.example", .Notifications = True}
        Assert.True(r.Save(True), r.ErrorsAll)
        Return r.RngID
    End Function

    Private Shared Function Cells(ByVal g As DataGridView, ByVal Index As Integer, ParamArray Columns() As String) As String
        ' Joins the named cells of one row with spaces, so one Equal checks several columns. A
        ' street cell and a suburb cell, for example, compare as "street suburb".
        Return String.Join(" ", Columns.Select(Function(n) g.Rows(Index).Cells(n).Value))
    End Function

    <Fact>
    Public Sub AccountIsCreatedWithItsContactsAndOneContactIsDeleted()
        Using f = NewAccount("Ann", "Quill")
            ' The Text is converted to Integer on assignment, and the ID is then used to reload
            ' the account from storage.
            Dim acc As Integer = C(f, "txtAccountID").Text
            Assert.EndsWith("Ann Quill", New GGtblAccountMaster(acc).AccountName)
            Assert.Equal(1, New GGtblAccountMaster(acc).AccountStatusID)
            ' Relationship 1 is set before the second contact is saved. After the delete, the
            ' inactive record must still carry it.
            C(f, "cboContactRelationship").SelectedValue = 1
            AddContact(f, "Ben", "Quill")
            Dim g As DataGridView = C(f, "grdContacts")
            Dim ben As Integer = Row(g, "ContactName", "Ben Quill").Cells("conID").Value
            ' The confirmation is answered Yes. The contact is only marked inactive, so it can
            ' still be loaded by its ID afterwards.
            Answer(Sub() Click(f, "btnContactDelete"), Yes)
            Assert.Equal(1, g.Rows.Count)
            Assert.False(New GGtblContactMaster(ben).Status)
            Assert.Equal(1, New GGtblContactMaster(ben).RelationshipID)
            ' Another user's edit keeps the creator, and a new contact after it starts with no relationship.
            Dim ann As Integer = g.Rows(0).Cells("conID").Value
            ' CurrentCell is cleared first, so picking the remaining contact is a change of
            ' current cell even if that row was already current.
            g.CurrentCell = Nothing
            Row(g, "conID", ann)
            ' User 2 is given rights to business 1, so the save made as that user is allowed.
            Assert.True(New GeckoGeneral().ExecCommand("INSERT INTO tblUserBusinessPermissions (ubpUserID, ubpBusinessID) VALUES (2, 1)"))
            GGtblUserContact.SetCurrentUser(2, "clerk")
            C(f, "cboContactRelationship").SelectedValue = 1
            AddContact(f, "Anne", "Quill")
            GGtblUserContact.SetCurrentUser(1, "admin")
            Dim con As New GGtblContactMaster(ann)
            ' The contact saved by user 2 must keep creator 1 and relationship 1, with only the
            ' first name changed.
            Assert.Equal("Anne 1 1", String.Join(" ", con.FirstName, con.CreateID, con.RelationshipID))
            Click(f, "btnContactNew")
            AddContact(f, "Cal", "Quill")
            Assert.Equal(0, New GGtblContactMaster(CInt(Row(g, "ContactName", "Cal Quill").Cells("conID").Value)).RelationshipID)
        End Using
    End Sub

    <Fact>
    Public Sub MainMenuFindsAccountsByNameAndStatusUntilTheFiltersAreCleared()
        ' Two accounts share the last-name prefix used in the search. The first form is disposed
        ' at once, since only its stored record is needed.
        NewAccount("Cy", "Zeddo").Dispose()
        Dim acc As Integer
        Using f = NewAccount("Di", "Zeddi")
            acc = C(f, "txtAccountID").Text
            ' Only the second account is saved with status 4, so filtering by it leaves one row.
            C(f, "cboAccountStatus").SelectedValue = 4
            Click(f, "btnAccountSave")
        End Using
        Using m As New frmMainMenuUser
            m.Show()
            Dim g As DataGridView = C(m, "grdMembers")
            C(m, "txtLastName").Text = "Zedd"
            Click(m, "btnSearch")
            Assert.Equal(2, g.Rows.Count)
            C(m, "cboAccountStatus").SelectedValue = 4
            Click(m, "btnSearch")
            Assert.Equal(acc, CInt(g.Rows.Cast(Of DataGridViewRow).Single.Cells("accAccountID").Value))
            ' btnClear also resets the status filter, so the same name search returns both
            ' accounts again.
            Click(m, "btnClear")
            C(m, "txtLastName").Text = "Zedd"
            Click(m, "btnSearch")
            Assert.Equal(2, g.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub AddressTakesThePostcodeOfItsSuburbAndIsDeleted()
        Using f = NewAccount("Eve", "Ash")
            Dim pc As String = ""
            ' The address form is modal, so all of its filling runs inside the answer. pc is
            ' captured there because the form is closed by the time Answer returns.
            Answer(Sub() Click(f, "btnAddressAdd"), Sub(a)
                Click(a, "btnSuburbLoad")
                ' FindStringExact needs the list that btnSuburbLoad fills. Picking the suburb
                ' fills the postcode and state that are read next.
                C(a, "cboSuburb").SelectedIndex = C(a, "cboSuburb").FindStringExact("Melbourne")
                pc = C(a, "txtPostcode").Text & " " & C(a, "cboState").Text
                C(a, "txtStreet1").Text = "5 Low Rd"
                Click(a, "btnSave")
            End Sub)
            Assert.Equal("3000 VIC", pc)
            Dim g As DataGridView = C(f, "grdAddresses")
            Assert.Equal("5 Low Rd Melbourne", Cells(g, 0, "Street", "adrSuburb"))
            Answer(Sub() Click(f, "btnAddressDel"), Yes)
            Assert.Equal(0, g.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ContactDetailIsAddedEditedOnItsOwnContactAndDeleted()
        Using f = NewAccount("Fay", "Birch")
            ' The detail is added while the account's only contact is current.
            Answer(Sub() Click(f, "btnDetailsAdd"), Sub(d)
                C(d, "cboType").SelectedValue = 2
                C(d, "txtValue").Text = "0400 111 222"
                Click(d, "btnSave")
            End Sub)
            ' A second contact is added and selected before the edit. The check afterwards expects
            ' the detail to stay on the first contact.
            AddContact(f, "Gus", "Birch")
            Assert.Equal(2, C(f, "grdContacts").Rows.Count)
            Row(C(f, "grdContacts"), "ContactName", "Gus Birch")
            Dim g As DataGridView = C(f, "grdDetails")
            ' The double-click handler is private, so it is invoked by reflection with Nothing as
            ' its event argument.
            Answer(Sub() f.GetType.GetMethod("grdDetails_CellMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {g, Nothing}), Sub(d)
                C(d, "txtValue").Text = "0400 111 333"
                Click(d, "btnSave")
            End Sub)
            Assert.Equal("Fay Mobile Phone 0400 111 333", Cells(g, 0, "ContactName", "ContactDetailType", "ContactDetail"))
            Answer(Sub() Click(f, "btnDetailsDel"), Yes)
            Assert.Equal(0, g.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub NoteIsWrittenOnThePrimaryContactFlaggedEditedAndDeleted()
        Using f = NewAccount("Hal", "Cole")
            ' Tab 2 is selected before the notes buttons are used.
            C(f, "TabControl1").SelectedIndex = 2
            Answer(Sub() Click(f, "btnNotesAdd"), Sub(n)
                C(n, "txtValue").Text = "Call after 5pm"
                C(n, "chkFlag").Checked = True
                Click(n, "btnSave")
            End Sub)
            Dim g As DataGridView = C(f, "grdNotes")
            Assert.Equal("X Hal Call after 5pm", Cells(g, 0, "Flag", "ContactName", "NoteText"))
            ' A flagged note also marks the account, which HasFlag reads from storage.
            Assert.True(New GGtblAccountMaster(CInt(C(f, "txtAccountID").Text)).HasFlag)
            ' The edit changes only the text; the flag column must still read X afterwards.
            Answer(Sub() Click(f, "btnNotesEdit"), Sub(n)
                C(n, "txtValue").Text = "Call after 6pm"
                Click(n, "btnSave")
            End Sub)
            Assert.Equal("X Hal Call after 6pm", Cells(g, 0, "Flag", "ContactName", "NoteText"))
            Answer(Sub() Click(f, "btnNotesDelete"), Yes)
            Assert.Equal(0, g.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ArrangementIsAddedFromTheAccountSetsItsStatusKeepsItsTypeAndIsCancelled()
        Using f = NewAccount("Jo", "Dale")
            Dim acc As Integer = C(f, "txtAccountID").Text
            ' The bank account is saved before the arrangement form opens, so its bank list can
            ' offer it.
            Dim bac = Bank(acc)
            C(f, "TabControl1").SelectedIndex = 1
            ' Two answers are queued in order. The first is for the arrangement form; the second
            ' is for the date dialog that btnChangePaymentDateFirst opens inside it, answered
            ' while the first answer is still running.
            Answer(Sub() Click(f, "btnArngAdd"), Sub(a)
                C(a, "nudPaymentAmount").Value = 25
                C(a, "cboArngType").SelectedValue = 0
                C(a, "cboArngFrequency").SelectedValue = 3
                C(a, "cboBankAccount").SelectedValue = bac
                Click(a, "btnChangePaymentDateFirst")
                Click(a, "btnSave")
            End Sub, Sub(d)
                C(d, "SelectedDate").SetDate(Today.AddDays(3))
                Click(d, "btnOK")
            End Sub)
            Dim g As DataGridView = C(f, "grdArrangements")
            Dim r As New GGtblArrangementMaster(1, g.Rows(0).Cells("rngID").Value)
            Assert.Equal("0 3 25", String.Join(" ", r.TypeID, r.FrequencyID, r.PaymentAmount))
            Assert.Equal(Today.AddDays(3), r.PaymentDateNext)
            ' Adding the arrangement moves the account status from 1 to 2, both in storage and on
            ' the open form.
            Assert.Equal(2, New GGtblAccountMaster(acc).AccountStatusID)
            Assert.Equal(2, C(f, "cboAccountStatus").SelectedValue)
            Dim t As String = ""
            Answer(Sub() Click(f, "btnArngEdit"), Sub(a)
                t = C(a, "cboArngType").Text
                ' The edit form is closed without saving; only its type text is read.
                Click(a, "btnClose")
            End Sub)
            Assert.Equal("Manual", t)
            Answer(Sub() Click(f, "btnArngDelete"), Yes)
            ' Cancelling only marks the arrangement inactive: the row stays in the grid with
            ' rngStatus false.
            Assert.False(g.Rows(0).Cells("rngStatus").Value)
            Assert.False(New GGtblArrangementMaster(1, r.RngID).Status)
        End Using
    End Sub

    <Fact>
    Public Sub ArrangementUnderTheMinimumOrDailyUnconfirmedIsNotSaved()
        Begin()
        Bank(910060)
        ' Opened with no arrangement ID, as a new arrangement for account 910060.
        Using a As New frmArrangementDetails(1, 910060)
            a.Show()
            ' The first payment date label is filled directly in the format the form shows,
            ' without the date dialog.
            C(a, "lblPaymentDateFirst").Text = Format(Today, "dddd dd-MMM-yyyy")
            ' 4.99 is below the minimum, so the save stops with a message that Dialogs closes and
            ' records.
            C(a, "nudPaymentAmount").Value = 4.99D
            C(a, "cboArngFrequency").SelectedValue = 2
            Click(a, "btnSave")
            Assert.Contains("The Payment Value CANNOT Be Less Than $5", Dialogs.Shown.Last)
            C(a, "nudPaymentAmount").Value = 5
            C(a, "cboArngFrequency").SelectedValue = 1
            ' At the minimum amount with frequency 1, the save asks for confirmation. Answering No
            ' leaves the form open and nothing saved.
            Answer(Sub() Click(a, "btnSave"), Press("No"))
            Assert.True(a.Visible)
        End Using
        Dim n As Integer = -1
        ' AccountArrangementCount fills n by reference. Starting n at -1 makes a call that leaves
        ' it unset fail the check.
        Assert.True(New GeckoGeneral().AccountArrangementCount(1, 910060, n))
        Assert.Equal(0, n)
    End Sub

    <Fact>
    Public Sub CardIsStoredEncodedFromTheArrangementAndDeleted()
        Begin()
        ' No bank account exists yet for 910010, so the card is made through the arrangement
        ' form's add button.
        Using a As New frmArrangementDetails(1, 910010)
            a.Show()
            Answer(Sub() Click(a, "btnBankAccountAdd"), Sub(b)
                C(b, "cboAccountType").SelectedValue = 2
                C(b, "txtAccountName").Text = "K Lee"
                C(b, "txtNumber1").Text = "4111111111111111"
                C(b, "txtNumber2").Text = "0930"
                Click(b, "btnSave")
            End Sub)
            Assert.Equal("Visa - 0930", C(a, "cboBankAccount").Text)
            Dim id As Integer = C(a, "cboBankAccount").SelectedValue
            ' The stored number must not contain the plain digits, which shows it was encoded
            ' before saving.
            Assert.DoesNotContain("4111", CStr(New GeckoGeneral().GetDataRow("SELECT bacNumber1 FROM tblBankAccountMaster WHERE bacID = " & id)(0)))
            Dim shown As String = "", idx As Integer
            ' The bank form opens again, this time showing the saved card's number in full.
            ' btnCancelArng raises a confirmation answered by the queued Yes, which leaves no type
            ' selected. The form is then cancelled, and the arrangement's bank list ends up empty.
            Answer(Sub() Click(a, "btnBankAccountAdd"), Sub(b)
                shown = C(b, "txtNumber1").Text
                Click(b, "btnCancelArng")
                idx = C(b, "cboAccountType").SelectedIndex
                Click(b, "btnCancel")
            End Sub, Yes)
            Assert.Equal("4111111111111111", shown)
            Assert.Equal(-1, idx)
            Assert.Equal(0, C(a, "cboBankAccount").Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub PaymentMovesTheNextDateAFailedOneSetsARebillAndPayingTheRebillClearsIt()
        Begin()
        ' An arrangement with no next date shows its first date as the next one.
        Dim u As New GGtblArrangementMaster(1, Arrangement(910021, Today)) With {.PaymentDateNext = Nothing}
        ' PaymentDateNext is cleared on a saved arrangement, leaving the form only the first date
        ' to show as the next one.
        Assert.True(u.Save(True), u.ErrorsAll)
        Using a As New frmArrangementDetails(1, 910021, u.RngID)
            a.Show()
            Assert.Equal(Format(Today, "Short Date"), C(a, "lblPaymentDateNext").Text)
        End Using
        Dim id = Arrangement(910020, Today)
        Using a As New frmArrangementDetails(1, 910020, id)
            a.Show()
            ' The payment form opens with its defaults and is saved as it is, taking one payment.
            Answer(Sub() Click(a, "btnManualPayment"), Sub(p) Click(p, "btnSave"))
            ' With frequency 2, the payment moves the next date from today to 7 days on.
            Assert.Equal(Format(Today.AddDays(7), "dddd dd-MMM-yyyy"), C(a, "lblPaymentDateNext").Text)
            ' A second payment is marked failed with an added cost. The grid then lists its
            ' reversal and a dishonour charge, and a rebill date is set.
            Answer(Sub() Click(a, "btnManualPayment"), Sub(p)
                C(p, "chkFailedPayment").Checked = True
                C(p, "cboFailureReason").Text = "Declined"
                C(p, "chkFailureAddCost").Checked = True
                Click(p, "btnSave")
            End Sub)
            Dim g As DataGridView = C(a, "grdTransactions")
            Assert.Equal("Payment Payment Reversed Payment Dishonour Charge", String.Join(" ", g.Rows.Cast(Of DataGridViewRow).Select(Function(x) x.Cells("TransactionType").Value)))
            Assert.Equal(Format(Today.AddDays(7), "dddd dd-MMM-yyyy") & " 51", C(a, "lblPaymentDateRebill").Text & " " & CDbl(C(a, "lblSummaryBalance").Text))
            ' Paying again clears the rebill date to Not Set, while the next date stays where the
            ' first payment left it.
            Answer(Sub() Click(a, "btnManualPayment"), Sub(p) Click(p, "btnSave"))
            Assert.Equal("Not Set " & Format(Today.AddDays(7), "dddd dd-MMM-yyyy"), C(a, "lblPaymentDateRebill").Text & " " & C(a, "lblPaymentDateNext").Text)
        End Using
    End Sub

    <Fact>
    Public Sub PaymentIsReversedWithAReasonAndTheCustomerIsEmailed()
        Begin()
        Dim id = Arrangement(910030, Today)
        Using a As New frmArrangementDetails(1, 910030, id)
            a.Show()
            Answer(Sub() Click(a, "btnManualPayment"), Sub(p) Click(p, "btnSave"))
            Dim trn As Integer = C(a, "grdTransactions").Rows(0).Cells("trnID").Value
            ' Four answers in order: Yes to the first confirmation, reason 3 in the reverse form,
            ' then Yes to the last question the reversal asks.
            Answer(Sub() Click(a, "btnReversePayment"), Yes, Sub(r)
                C(r, "cboReasonCode").SelectedValue = 3
                Click(r, "btnOK")
            End Sub, Yes)
            Assert.Equal(3, New GGtblTransactionMaster(trn).ReversedReasonID)
            Assert.Equal(Format(Today.AddDays(7), "dddd dd-MMM-yyyy"), C(a, "lblPaymentDateRebill").Text)
        End Using
        Dim s As String = ""
        ' The mail may reach SMTP_LOG after the form returns. Polling for up to about five seconds
        ' waits for the message whose address carries this account number.
        For i = 1 To 50
            s = IO.File.ReadAllText(Environment.GetEnvironmentVariable("SMTP_LOG"))
            If s.Contains("kim910030") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Contains("Dear Kim,<p>Your payment of <strong>$40.00</strong>", s)
    End Sub

    <Fact>
    Public Sub CardExpiryEmailGoesToTheArrangementsAddress()
        Begin()
        ' Opens the bank account of a fresh arrangement, so the expiry email goes to that
        ' arrangement's address, which carries the account number.
        Using b As New frmBankAccount(1, 910070, New GGtblArrangementMaster(1, Arrangement(910070, Today)).BankAccountID)
            b.Show()
            Click(b, "btnSendExpiryEmail")
        End Using
        ' SpinUntil rereads the log until it mentions the account number or 5000 ms pass.
        Assert.True(Threading.SpinWait.SpinUntil(Function() IO.File.ReadAllText(Environment.GetEnvironmentVariable("SMTP_LOG")).Contains("kim910070"), 5000))
    End Sub

    <Fact>
    Public Sub ReversalDatedInTheFutureIsRefused()
        Begin()
        Dim id = Arrangement(910031, Today)
        ' frmPayment is opened directly with amount 40 and saved, giving one transaction to
        ' reverse.
        Using p As New frmPayment(1, 910031, id, 40)
            p.Show()
            Click(p, "btnSave")
        End Using
        Dim trn As Integer = New GeckoGeneral().GetDataRow("SELECT trnID FROM tblTransactionMaster WHERE trnArrangementID = " & id)(0)
        Using r As New frmTransactionReverse(trn)
            r.Show()
            ' A reverse date of tomorrow has to be refused: the form returns Cancel, and no reason
            ' is stored on the transaction.
            C(r, "dtpReverseDate").Value = Now.AddDays(1)
            Click(r, "btnOK")
            Assert.Equal(DialogResult.Cancel, r.FormReturnValue)
        End Using
        Assert.Contains("Reverse Date CANNOT be after Today!", Dialogs.Shown.Last)
        Assert.Equal(0, New GGtblTransactionMaster(trn).ReversedReasonID)
    End Sub

    <Fact>
    Public Sub PaymentsDueListsAnArrangementAndTakesItsPayment()
        Begin()
        ' The first date is three days past with frequency 4, so the arrangement is listed as due.
        ' After the payment, its next date is one month after that first date.
        Dim id = Arrangement(910040, Today.AddDays(-3), 4)
        Using f As New frmPaymentsDue
            f.Show()
            ' All arrangement types are listed, so the manual arrangement appears in the grid.
            C(f, "radTypesAll").Checked = True
            Dim g As DataGridView = C(f, "grdPayments")
            Dim r = Row(g, "rngID", id)
            ' The payment button column has to be wider than 40 to be usable.
            Assert.True(g.Columns("btnTakePayment").Width > 40)
            ' A click on the row header opens nothing.
            f.GetType.GetMethod("grdPayments_CellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {g, New DataGridViewCellEventArgs(-1, r.Index)})
            ' OnCellClick is protected, so it is invoked by reflection to raise CellClick on the
            ' button column as a click there would. The payment form that opens is saved as it is.
            Answer(Sub() GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(g.Columns("btnTakePayment").Index, r.Index)}), Sub(p) Click(p, "btnSave"))
            Assert.DoesNotContain(g.Rows.Cast(Of DataGridViewRow), Function(x) CInt(x.Cells("rngID").Value) = id)
        End Using
        Assert.Equal(Today.AddDays(-3).AddMonths(1), New GGtblArrangementMaster(1, id).PaymentDateNext)
    End Sub

    <Fact>
    Public Sub ArrangementIsPickedForACaller()
        Begin()
        Dim id = Arrangement(910050, Today.AddDays(1))
        ' Saved again where the decimal mark is a comma, it keeps its amount with cents and stays open.
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        ' Finally restores the culture, so later tests keep the original decimal mark even if the
        ' save fails.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Dim a As New GGtblArrangementMaster(1, id) With {.PaymentAmount = 40.5}
            Assert.True(a.Save(True), a.ErrorsAll)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        ' The amount is read back as Decimal, so 40.5 is compared exactly.
        Dim d = New GeckoGeneral().GetDataRow("SELECT rngPaymentAmount, rngInactiveTS FROM tblArrangementMaster WHERE rngID = " & id)
        Assert.Equal(40.5D, CDec(d(0)))
        Assert.True(IsDBNull(d(1)))
        ' A second arrangement on the same account gives the picker a choice, so the row the
        ' answer picks decides the result.
        Arrangement(910050, Today.AddDays(2))
        Using s As New frmArrangementSelect(1, 910050)
            Dim res As DialogResult
            ' ShowDialog runs inside Answer, making the select form itself the modal form the
            ' timer answers. OK must make it return Yes and set ArrangementID.
            Answer(Sub() res = s.ShowDialog(), Sub(f)
                Row(C(f, "grdArrangements"), "rngID", id)
                Click(f, "btnOK")
            End Sub)
            Assert.Equal(DialogResult.Yes, res)
            Assert.Equal(id, s.ArrangementID)
        End Using
    End Sub
End Class
