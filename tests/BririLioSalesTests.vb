Imports BririLio
Imports BririLio.modElrotra

''' <summary>Answers, in order, the modal forms and Yes/No boxes a form opens while a test waits on it.</summary>
Public Class Modal
    ''' <summary>
    ''' Entries are handled strictly from the front. Each one holds the name to match, the action
    ''' and the time after which it is dropped.
    ''' </summary>
    Private Shared ReadOnly Acts As New List(Of Tuple(Of String, Action(Of Form), Date))
    ''' <summary>
    ''' This timer ticks through the Windows message loop, so it also fires while a form's code is
    ''' blocked in a modal dialog. That is how the queued actions reach those dialogs.
    ''' </summary>
    Private Shared WithEvents tmr As Timer

    Private Shared Sub Pause(ByVal Off As Boolean)
        ' Reflection reaches Dialogs' private timer. Disabling it stops Dialogs from closing boxes
        ' while answers are queued; if the field is Nothing, nothing changes.
        Dim t = GetType(Dialogs).GetField("_tmr", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        If t IsNot Nothing Then CType(t, Timer).Enabled = Not Off
    End Sub

    ''' <summary>The next shown form whose type name or caption is Name gets Act (given up after 20 s).</summary>
    Public Shared Sub [On](ByVal Name As String, ByVal Act As Action(Of Form))
        Acts.Add(Tuple.Create(Name, Act, Now.AddSeconds(20)))
        ' The timer is made once, ticks every 30 ms and keeps running for the rest of the run.
        ' When nothing is queued its ticks do nothing.
        If tmr Is Nothing Then tmr = New Timer With {.Interval = 30} : tmr.Start()
        Pause(True)
    End Sub

    Public Shared Sub Yes(ByVal Caption As String)
        ' "&" is removed before comparing, so a button captioned "&Yes" with a mnemonic still
        ' matches.
        [On](Caption, Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick())
    End Sub

    Private Shared Sub Take()
        ' Once the queue is empty, Dialogs' timer is turned back on so it handles boxes again.
        Acts.RemoveAt(0)
        If Acts.Count = 0 Then Pause(False)
    End Sub

    ''' <summary>While Dialogs is paused, message boxes nobody waits for are closed and kept as Dialogs does.</summary>
    Private Shared Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        If Acts.Count = 0 Then Exit Sub
        ' The list is copied first because closing a form, or an action opening one, changes
        ' OpenForms while it is being walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible).ToList()
            If f.GetType.Name = Acts(0).Item1 OrElse f.Text = Acts(0).Item1 Then
                Dim a = Acts(0).Item2
                ' The entry is removed before the action runs. The action may click a button that
                ' opens a further modal form, and the ticks inside that form's loop must see the
                ' next entry rather than this one again.
                Take()
                a(f)
                Exit Sub
            ElseIf f.GetType.Name = "MessageBoxForm" Then
                ' A message box that is not the one awaited is closed. Its caption and private
                ' text field are added to Dialogs.Shown as "caption: text", which is why tests can
                ' use StartsWith on a caption.
                Dialogs.Shown.Add(f.Text & ": " & CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                f.Close()
            End If
        Next
        ' An entry that is never matched is dropped at its deadline, so the ones after it can
        ' still run. Done then fails only if something is still waiting.
        If Now > Acts(0).Item3 Then Take()
    End Sub

    Public Shared Sub Done()
        Assert.Empty(Acts)
    End Sub

    ''' <summary>After a test: nothing left waiting, message boxes closed by Dialogs again.</summary>
    Public Shared Sub Reset()
        Acts.Clear()
        Pause(False)
    End Sub
End Class

''' <summary>
''' xUnit disposes each test's instance after the test, so Dispose clears anything Modal still has
''' queued before the next test starts.
''' </summary>
Public Class BririLioSalesTests
    Implements IDisposable
    ''' <summary>
    ''' Appended to every name made here so this run's items, accounts and packages can be found
    ''' among older rows.
    ''' </summary>
    Private Shared ReadOnly Tag As String = Now.ToString("HHmmssfff")

    Public Sub Dispose() Implements IDisposable.Dispose
        Modal.Reset()
    End Sub

    Private Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal Name As String) As T
        Return CType(Start.Control(f, Name), T)
    End Function

    ''' <summary>An account with two contacts, the first primary, as the account screen leaves it.</summary>
    Friend Shared Function NewAccount(ByVal Name As String) As Integer
        ' The account's status is the first column of the business's DefaultAccountStatus lookup.
        ' A failed save fails the test with the entity's error text.
        Dim a As New SoldadexAccountMaster With {.BusinessID = pintElrotraBusinessID, .AccountName = Name, .AccountStatusID = CInt(New ElrotraGeneral().GeneralLookupItemGet(pintElrotraBusinessID, "DefaultAccountStatus")(0)), .CreateID = pusrCurrent.UserID, .CreateTS = Now}
        If Not a.Save Then Assert.Fail(a.ErrorsAll)
        For i As Integer = 0 To 1
            Dim c As New SoldadexContactMaster With {.BusinessID = pintElrotraBusinessID, .AccountID = a.AccountID, .RelationshipID = i, .FirstName = {"Ann", "Bob"}(i), .LastName = Name, .CreateID = pusrCurrent.UserID, .CreateTS = Now}
            If Not c.Save Then Assert.Fail(c.ErrorsAll)
        Next
        Return a.AccountID
    End Function

    ''' <summary>
    ''' Tax is a tenth of Price, so a price of 100 sells for 110. Auto and Gecko set the
    ''' auto-generate flag and the Gecko arrangement type.
    ''' </summary>
    Friend Shared Function NewItem(ByVal Name As String, ByVal Price As Double, Optional ByVal Auto As Boolean = False, Optional ByVal Gecko As Integer = 0) As Integer
        Dim i As New SoldadexItemMaster With {.BusinessID = pintElrotraBusinessID, .Name = Name, .TypeID = 0, .ValidMonths = 1, .PriceBase = Price, .PriceTax = Price / 10, .AutoGenerates = Auto, .GeckoArngTypeID = Gecko, .Status = True, .CreateID = pusrCurrent.UserID, .CreateTS = Now}
        If Not i.Save Then Assert.Fail(i.ErrorsAll)
        Return i.ItemID
    End Function

    ''' <summary>Adds items by name through frmSalesLineAdd, as btnItemsAdd opens it.</summary>
    Friend Shared Sub AddItems(ByVal f As Form, ByVal ParamArray Names() As String)
        ' The answer has to be queued before the click, because the click does not return until
        ' frmSalesLineAdd closes. Done then checks that it was used.
        Pick(Names)
        Start.Click(f, "btnItemsAdd")
        Modal.Done()
    End Sub

    Private Shared Sub Pick(ByVal Names() As String)
        Modal.On("frmSalesLineAdd", Sub(d)
                                         Dim p = Ctl(Of ListBox)(d, "lstPackage"), l = Ctl(Of ListBox)(d, "lstItems")
                                         ' Package 0 is selected before the items are chosen.
                                         p.SelectedIndex = 0
                                         For x As Integer = 0 To l.Items.Count - 1
                                             ' Every listed item is set: those named are selected
                                             ' and all others are deselected.
                                             l.SetSelected(x, Names.Contains(l.Items(x).ToString))
                                         Next
                                         Start.Click(d, "btnAddItems")
                                     End Sub)
    End Sub

    Private Shared Function SaleID(ByVal f As Form) As Integer
        ' CInt of the form's Tag. The sale screen is expected to keep its sale header id there.
        Return CInt(f.Tag)
    End Function

    ''' <summary>Types Text into an input box with the given caption and presses OK.</summary>
    Private Shared Sub Input(ByVal Caption As String, ByVal Text As String)
        Modal.On(Caption, Sub(d)
                              Dim all = New List(Of Control)
                              ' The input box's text box and OK button can sit inside nested
                              ' containers, so the whole control tree is walked rather than only
                              ' the top-level controls.
                              Dim walk As Action(Of Control) = Sub(c)
                                                                   all.Add(c)
                                                                   For Each k As Control In c.Controls : walk(k) : Next
                                                               End Sub
                              walk(d)
                              all.OfType(Of TextBox).First.Text = Text
                              all.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                          End Sub)
    End Sub

    Private Shared Sub Pick(ByVal l As ListBox, ByVal Name As String)
        ' FindIndex gives -1 when no item matches, which clears the selection instead of throwing.
        l.SelectedIndex = l.Items.Cast(Of Object).ToList.FindIndex(Function(i) i.ToString = Name)
    End Sub

    <Fact>
    Public Sub ItemsAndAPackageOfThemSold()
        Start.Begin()
        ' Opened as frmMainMenu opens it, inside the MDI window.
        Dim m As New Form With {.IsMdiContainer = True}
        m.Show()
        Dim f As New frmItemMaster With {.MdiParent = m}
        f.Show()
        ' Kata runs for 1 month and totals 110. Sparring runs for 10 classes and totals 55.
        For Each it In {New With {.Name = "Kata " & Tag, .Months = 1, .Classes = 0, .Total = 110D}, New With {.Name = "Sparring " & Tag, .Months = 0, .Classes = 10, .Total = 55D}}
            Start.Click(f, "btnNew")
            Ctl(Of ComboBox)(f, "cboType").SelectedValue = 0
            Ctl(Of TextBox)(f, "txtName").Text = it.Name
            ' The first save comes before any expiry is chosen and is expected to be refused with
            ' a message.
            Start.Click(f, "btnSave")
            Assert.Contains(Dialogs.Shown, Function(t) t.Contains("not defined an expiry"))
            Ctl(Of RadioButton)(f, If(it.Months > 0, "radValidTime", "radValidClasses")).Checked = True
            Ctl(Of NumericUpDown)(f, "nudMonths").Value = it.Months
            Ctl(Of NumericUpDown)(f, "nudClasses").Value = it.Classes
            Ctl(Of NumericUpDown)(f, "nudTotal").Value = it.Total
            Ctl(Of CheckBox)(f, "chkGecko").Checked = it.Months > 0 ' paid by a Gecko arrangement
            Start.Click(f, "btnSave")
        Next
        Dim rows = Ctl(Of DataGridView)(f, "grdItems").Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells("itmName").Value) Like "[KS]*" & Tag)
        ' Each total is split into base and tax: 110 into 100 + 10, and 55 into 50 + 5.
        Assert.Equal({"Kata " & Tag & " $100.00 $10.00", "Sparring " & Tag & " $50.00 $5.00"}, rows.Select(Function(r) r.Cells("itmName").Value & " " & r.Cells("itmPriceBase").FormattedValue & " " & r.Cells("itmPriceTax").FormattedValue))
        Start.Click(f, "btnPackages")
        Dim p = Application.OpenForms.OfType(Of frmPackageItems).First
        ' The input box opens from btnNew, so its answer is queued first.
        Input("New Package", "Pack " & Tag)
        Start.Click(p, "btnNew")
        Pick(Ctl(Of ListBox)(p, "lstPackages"), "Pack " & Tag)
        For Each n In {"Kata " & Tag, "Sparring " & Tag}
            ' One item-select answer is queued per item, each picking that pass's name, just
            ' before the click that opens the dialog.
            Modal.On("frmItemSelect", Sub(d)
                                           Pick(Ctl(Of ListBox)(d, "lstItemDescriptions"), n)
                                           Start.Click(d, "btnOK")
                                       End Sub)
            Start.Click(p, "btnItemAdd")
        Next
        Dim g = Ctl(Of DataGridView)(p, "grdPackageItems")
        ' Row 0 is repriced to 99. The 154 expected next is 99 plus Sparring's 55, so row 0 is the
        ' Kata line at 110.
        g.CurrentCell = g.Rows(0).Cells(1)
        Modal.On("frmPriceCalculator", Sub(d)
                                            Ctl(Of NumericUpDown)(d, "nudNewTotal").Value = 99
                                            Start.Click(d, "btnSave")
                                        End Sub)
        Start.Click(p, "btnPriceChange")
        Modal.Done()
        Assert.Equal("$154.00", Ctl(Of TextBox)(p, "txtTotal").Text)
        Input("Re-Name Package", "Pack2 " & Tag)
        Start.Click(p, "btnPackageRename")
        Assert.Contains("Pack2 " & Tag, Ctl(Of ListBox)(p, "lstPackages").Items.Cast(Of Object).Select(Function(i) i.ToString))
        ' The package sold: its items at the package's prices, under its name.
        Dim s As New frmAccountSaleDetails(NewAccount("Pkg" & Tag))
        s.Show()
        ' Choosing the package alone, with no items selected, adds all of its items at the
        ' package's prices.
        Modal.On("frmSalesLineAdd", Sub(d)
                                         Pick(Ctl(Of ListBox)(d, "lstPackage"), "Pack2 " & Tag)
                                         Start.Click(d, "btnAddItems")
                                     End Sub)
        Start.Click(s, "btnItemsAdd")
        Modal.Done()
        Assert.Equal("Pack2 " & Tag, Ctl(Of TextBox)(s, "txtSaleDesc").Text)
        Assert.Equal("$154.00", Ctl(Of TextBox)(s, "txtTotal").Text)
        ' Kata needs a Gecko arrangement. No answer is queued for that box, so it is closed and
        ' recorded rather than answered.
        Assert.Contains(Dialogs.Shown, Function(t) t.StartsWith("Arrangement Required"))
        Pick(Ctl(Of ListBox)(p, "lstPackages"), "Pack2 " & Tag)
        ' The Yes is queued before Delete, which asks for confirmation in a modal box.
        Modal.Yes("Confirm Delete")
        Start.Click(p, "btnPackageDelete")
        Modal.Done()
        Assert.DoesNotContain("Pack2 " & Tag, Ctl(Of ListBox)(p, "lstPackages").Items.Cast(Of Object).Select(Function(i) i.ToString))
        ' Closing the MDI parent closes the item and package screens that were opened as its
        ' children.
        m.Close()
    End Sub

    Private Shared Sub DoubleClick(ByVal g As DataGridView, ByVal Row As Integer)
        ' The current cell is set first so that the double-click handler works on this row.
        g.CurrentCell = g.Rows(Row).Cells(2)
        ' The protected OnCellMouseDoubleClick is called through reflection on column 2 of Row
        ' with a left-button double click. This raises the grid's handler as a real double click
        ' would.
        GetType(DataGridView).GetMethod("OnCellMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellMouseEventArgs(2, Row, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))})
    End Sub

    ''' <summary>A sale of one item, paid in full through the payment screen.</summary>
    Private Shared Function PaidSale(ByVal Item As String, ByVal Account As Integer) As frmAccountSaleDetails
        ' A price of 100 makes a sale of 110. The payment screen is saved with the amount it
        ' offers, which is the balance, so the sale ends at zero.
        NewItem(Item, 100)
        Dim s As New frmAccountSaleDetails(Account)
        s.Show()
        AddItems(s, Item)
        Modal.On("frmPaymentMaster", Sub(d) Start.Click(d, "btnSave"))
        Start.Click(s, "btnPaymentNew")
        Modal.Done()
        Return s
    End Function

    <Fact>
    Public Sub BatchesAndTheDefaultOne()
        Start.Begin()
        Dim f As New frmPaymentBatch
        f.Show()
        Ctl(Of TextBox)(f, "txtName").Text = "Batch " & Tag
        Start.Click(f, "btnSave")
        Dim g = Ctl(Of DataGridView)(f, "grdBatches")
        Dim r = g.Rows.Cast(Of DataGridViewRow).First(Function(x) x.Cells("pmbName").Value = "Batch " & Tag)
        g.CurrentCell = r.Cells(1)
        ' Setting the default reloads the grid, so the row is found again before it is checked.
        Start.Click(f, "btnSetDefault")
        r = g.Rows.Cast(Of DataGridViewRow).First(Function(x) x.Cells("pmbName").Value = "Batch " & Tag)
        Assert.Equal("<--", r.Cells("DefaultBatch").Value)
        ' The new payment screen should start with the default batch selected in cboBatch.
        Using d As New frmPaymentMaster(1, 0)
            Assert.Equal("Batch " & Tag, Ctl(Of ComboBox)(d, "cboBatch").Text)
        End Using
        ' A new batch typed after a Delete that was not confirmed is added beside the selected one.
        g.CurrentCell = r.Cells(1)
        Start.Click(f, "btnNew")
        Ctl(Of TextBox)(f, "txtName").Text = "Added " & Tag
        ' No Yes is queued for the delete confirmation, so the box is closed without being
        ' confirmed.
        Start.Click(f, "btnDelete")
        Start.Click(f, "btnSave")
        Dim names = g.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells("pmbName").Value)).ToList
        Assert.Contains("Batch " & Tag, names)
        Assert.Contains("Added " & Tag, names)
        r = g.Rows.Cast(Of DataGridViewRow).First(Function(x) x.Cells("pmbName").Value = "Batch " & Tag)
        ' Closed, it is no longer offered for new payments.
        g.CurrentCell = r.Cells(1)
        ' Closing the batch is saved on the same row, after which it must not be offered for new
        ' payments.
        Ctl(Of CheckBox)(f, "chkClose").Checked = True
        Start.Click(f, "btnSave")
        Using d As New frmPaymentMaster(1, 0)
            Dim c = Ctl(Of ComboBox)(d, "cboBatch")
            Assert.DoesNotContain("Batch " & Tag, c.Items.Cast(Of Object).Select(Function(x) c.GetItemText(x)))
        End Using
    End Sub

    <Fact>
    Public Sub ImportPaysCurrentSalesAndAnUnknownAccountIsMatchedByHand()
        Start.Begin()
        Dim acc = NewAccount("Imp" & Tag)
        Dim sh = SaleID(PaidSale("Imp " & Tag, acc))
        Dim file = IO.Path.Combine(IO.Path.GetTempPath, "billing" & Tag & ".txt")
        ' A tab-separated file with a header and two rows. The first row names the new account and
        ' pays 110; the second names account 99999, which is not in use, and pays 55. Both are
        ' dated today as dd/MM/yyyy.
        IO.File.WriteAllLines(file, {"No" & vbTab & "x" & vbTab & "Ref", String.Join(vbTab, {"1", "", "R1", "", acc, "Imp", "Ann", "110.00", Format(Today, "dd/MM/yyyy"), "", "Monthly"}),
                                     String.Join(vbTab, {"2", "", "R2", "", "99999", "Nobody", "No", "55.00", Format(Today, "dd/MM/yyyy"), "", "Monthly"})})
        Dim f As New frmPaymentImport
        f.Show()
        Ctl(Of TextBox)(f, "txtInputFile").Text = file
        Start.Click(f, "btnProcess")
        Dim g = Ctl(Of DataGridView)(f, "grdPayments")
        ' The first row is matched to the paid sale and the second is left with an empty sale id.
        Assert.Equal({sh.ToString, ""}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("slhID").Value.ToString))
        Modal.On("frmContactSelect", Sub(d)
                                          Ctl(Of TextBox)(d, "txtLastName").Text = "Imp" & Tag
                                          Start.Click(d, "btnSearch")
                                          Dim c = Ctl(Of DataGridView)(d, "grdContacts")
                                          c.CurrentCell = c.Rows(0).Cells(1)
                                          Start.Click(d, "btnSelect")
                                      End Sub)
        ' Double-clicking row 1 opens contact selection. The contact found by the test's last name
        ' supplies the account for that row.
        DoubleClick(g, 1)
        Modal.Done()
        Assert.Equal(acc, CInt(g.Rows(1).Cells("accAccountID").Value))
        Start.Click(f, "btnSave")
        ' The first save, with no payment method chosen, is refused with a message.
        Assert.Contains(Dialogs.Shown, Function(t) t.Contains("No Payment Method"))
        Ctl(Of ComboBox)(f, "cboMethod").Text = "Direct Deposit"
        ' With the batch cleared, saving asks the "No Selection" question, which is answered Yes.
        Ctl(Of ComboBox)(f, "cboBatch").SelectedIndex = -1
        Modal.Yes("No Selection")
        Start.Click(f, "btnSave")
        Modal.Done()
        Assert.Contains(Dialogs.Shown, Function(t) t.Contains("2 payment(s)"))
        ' Saving again posts nothing twice.
        Modal.Yes("No Selection")
        Start.Click(f, "btnSave")
        Modal.Done()
        Assert.Contains("0 payment(s)", Dialogs.Shown.Last)
        ' The sale of 110 was paid 110 in PaidSale, then 110 and 55 more by the import once the
        ' second row was matched: 110 - 275 = -165.
        Assert.Equal(-165, New SoldadexSalesHeader(pintElrotraBusinessID, sh).SaleBalance)
    End Sub

    ''' <summary>A savings account of the account's in Gecko, for its arrangements.</summary>
    Private Shared Function BankAccount(ByVal Acc As Integer, ByVal Name As String, ByVal Number As String) As Gecko.GGtblBankAccount
        ' The function's own name holds the new bank account, so the saved entity is what the
        ' caller gets back.
        BankAccount = New Gecko.GGtblBankAccount With {.BusinessID = pintGeckoBusinessID, .AccountID = Acc, .TypeID = 0, .AccountName = Name, .Number1 = "062000", .Number2 = Number, .Status = 1}
        Assert.True(BankAccount.Save)
    End Function

    <Fact>
    Public Sub SalesLinkToANewOrAnExistingArrangementAndUnlink()
        Start.Begin()
        Dim acc = NewAccount("Arr" & Tag)
        BankAccount(acc, "Ann", "12345678")
        ' An item that needs an arrangement offers one as it is added.
        NewItem("Arr " & Tag, 100, False, 1)
        Dim s1 As New frmAccountSaleDetails(acc)
        s1.Show()
        ' Three answers are queued in the order the screens open: the item pick, the Yes to
        ' "Arrangement Required", then the arrangement form.
        Pick({"Arr " & Tag})
        Modal.Yes("Arrangement Required")
        Modal.On("frmArrangementDetails", Sub(d)
                                               ' The first bank account on offer is chosen, which
                                               ' here is the one just made for this account.
                                               Ctl(Of ComboBox)(d, "cboBankAccount").SelectedIndex = 0
                                               Start.Click(d, "btnSave")
                                           End Sub)
        Start.Click(s1, "btnItemsAdd")
        Modal.Done()
        Dim rng = New SoldadexSalesHeader(pintElrotraBusinessID, SaleID(s1)).GeckoArrangementID
        Assert.True(rng > 0)
        Assert.Equal(CStr(rng), Start.Control(s1, "lblArrangementActive").Tag) ' Sync needs it at once
        Dim a As New Gecko.GGtblArrangementMaster(pintGeckoBusinessID, rng)
        ' The arrangement amount is the item's 100 plus 10 tax.
        Assert.Equal(110, a.PaymentAmount)
        Assert.Equal(CInt(Gecko.GeckoGeneral.PaymentFrequency.Monthly), a.FrequencyID)
        Assert.Equal(CInt(Gecko.GeckoGeneral.ArrangementType.DD_Recurring), a.TypeID)
        Assert.Equal(a.PaymentDateFirst, a.PaymentDateNext) ' so it falls due
        Dim s2 As New frmAccountSaleDetails(acc)
        s2.Show()
        ' The second sale gets the same item. Its arrangement box is closed unanswered, so the
        ' link is made afterwards through btnArrangement.
        AddItems(s2, "Arr " & Tag)
        Modal.Yes("Use Existing?")
        Modal.On("frmArrangementSelect", Sub(d)
                                              Dim g = Ctl(Of DataGridView)(d, "grdArrangements")
                                              ' The first listed arrangement is expected to be the
                                              ' one the first sale created.
                                              g.CurrentCell = g.Rows(0).Cells(0)
                                              Start.Click(d, "btnOK")
                                          End Sub)
        Start.Click(s2, "btnArrangement")
        Modal.Done()
        Assert.Equal(rng, New SoldadexSalesHeader(pintElrotraBusinessID, SaleID(s2)).GeckoArrangementID)
        Modal.Yes("Un-Link?")
        ' The label's protected OnDoubleClick is called through reflection, which raises the
        ' handler that asks "Un-Link?".
        GetType(Label).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Start.Control(s2, "lblArrangementActive"), {EventArgs.Empty})
        Modal.Done()
        ' An unlinked sale holds -1 as its arrangement id and an empty label tag.
        Assert.Equal(-1, New SoldadexSalesHeader(pintElrotraBusinessID, SaleID(s2)).GeckoArrangementID)
        Assert.Equal("", Start.Control(s2, "lblArrangementActive").Tag)
    End Sub

    <Fact>
    Public Sub AGeckoPaymentTakenFromToolsReplacesTheSalePaymentsOnSync()
        Start.Begin()
        Dim acc = NewAccount("Dd" & Tag)
        Dim b = BankAccount(acc, "Ann Dd", "87654321")
        ' An arrangement falling due today for the full 110, saved with Save(True).
        Dim a As New Gecko.GGtblArrangementMaster With {.BusinessID = pintGeckoBusinessID, .AccountID = acc, .TypeID = 2, .FrequencyID = 4, .BankAccountID = b.BacID, .PaymentDateFirst = Today, .PaymentDateNext = Today, .PaymentAmount = 110, .Status = True, .CreateID = 1, .CreateTS = Now}
        Assert.True(a.Save(True))
        Dim sh As New SoldadexSalesHeader(pintElrotraBusinessID, SaleID(PaidSale("Dd " & Tag, acc)))
        ' The cash-paid sale is linked to the arrangement before any Gecko payment exists.
        sh.GeckoArrangementID = a.RngID
        Assert.True(sh.Save)
        ' Tools, Gecko payments due, bank accounts: the arrangement is due today; Take Payment records it.
        Dim t As New frmToolsMenu
        t.Show()
        Start.Click(t, "btnGeckoPayments")
        Dim due = Application.OpenForms.OfType(Of Gecko.frmPaymentsDue).First
        Ctl(Of RadioButton)(due, "radTypesBankAccounts").Checked = True
        Dim g = Ctl(Of DataGridView)(due, "grdPayments")
        Dim r = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells("rngID").Value) = a.RngID).Index
        g.CurrentCell = g.Rows(r).Cells("rngAccountID")
        Modal.On("frmPayment", Sub(d) Start.Click(d, "btnSave"))
        ' The protected OnCellClick is called on the Take Payment column of the arrangement's row,
        ' and the queued frmPayment answer saves the payment.
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(g.Columns("btnTakePayment").Index, r)})
        Modal.Done()
        due.Close()
        ' The sale, reopened, syncs: its cash payment gives way to the Gecko one.
        Dim s As New frmAccountSaleDetails(acc, sh.slhID)
        s.Show()
        Modal.Yes("Re-Sync Gecko Payments To Elrotra?")
        Start.Click(s, "btnGeckoSync")
        Modal.Done()
        Dim p = Ctl(Of DataGridView)(s, "grdPayments")
        ' After the sync, only the Gecko payment remains, so 110 paid against 110 sold leaves a
        ' balance of $0.00.
        Assert.Equal({"Gecko Direct Debit $110.00"}, p.Rows.Cast(Of DataGridViewRow).Select(Function(x) x.Cells("gluValue").Value & " " & x.Cells("pmtAmount").FormattedValue))
        Assert.Equal("$0.00", Start.Control(s, "lblBalance").Text)
    End Sub

    <Fact>
    Public Sub SaleWithItemsContactsDatesAndPrices()
        Start.Begin()
        NewItem("Karate " & Tag, 100) : NewItem("Judo " & Tag, 50)
        Dim acc = NewAccount("Sale" & Tag)
        Dim f As New frmAccountSaleDetails(acc)
        f.Show()
        AddItems(f, "Karate " & Tag, "Judo " & Tag)
        Dim g = Ctl(Of DataGridView)(f, "grdSales")
        Assert.Equal(2, g.Rows.Count)
        ' 110 for Karate plus 55 for Judo.
        Assert.Equal("$165.00", Ctl(Of TextBox)(f, "txtTotal").Text)
        Assert.Equal("Judo " & Tag, Ctl(Of TextBox)(f, "txtSaleDesc").Text)
        ' A new start date for the first line, then a new price for it.
        g.CurrentCell = g.Rows(0).Cells(3)
        Modal.On("frmDateSelect", Sub(d)
                                       CType(Start.Control(d, "mthSelect"), MonthCalendar).SetDate(#1/15/2030#)
                                       Start.Click(d, "btnAccept")
                                   End Sub)
        Start.Click(f, "btnAlterStartDate")
        Modal.Done()
        g.CurrentCell = g.Rows(0).Cells(3)
        Modal.On("frmPriceCalculator", Sub(d)
                                            Ctl(Of NumericUpDown)(d, "nudNewTotal").Value = 33
                                            Start.Click(d, "btnSave")
                                        End Sub)
        Start.Click(f, "btnAlterSalePrice")
        Modal.Done()
        Dim lines = New ElrotraGeneral().GetDataTable("SELECT sllStartDate, sllPriceBase + sllPriceTax AS T FROM tblSalesLines WHERE sllStatus = 1 AND sllSalesHeaderID = " & SaleID(f) & " ORDER BY sllLineNumber DESC")
        Assert.Equal(#1/15/2030#, CDate(lines.Rows(0)("sllStartDate")).Date)
        Assert.Equal(33D, CDec(lines.Rows(0)("T")))
        ' A new price for the other line leaves it without an inactive stamp.
        g.CurrentCell = g.Rows(1).Cells(3)
        Modal.On("frmPriceCalculator", Sub(d)
                                            Ctl(Of NumericUpDown)(d, "nudNewTotal").Value = 44
                                            Start.Click(d, "btnSave")
                                        End Sub)
        Start.Click(f, "btnAlterSalePrice")
        Modal.Done()
        ' Exactly one active line totalling 44 with no inactive stamp must exist, so the repriced
        ' second line was not marked inactive.
        Assert.Equal(1, CInt(New ElrotraGeneral().GetDataRow("SELECT COUNT(*) FROM tblSalesLines WHERE sllStatus = 1 AND sllInactiveTS IS NULL AND sllPriceBase + sllPriceTax = 44 AND sllSalesHeaderID = " & SaleID(f))(0)))
        ' One contact and one class type chosen; Close saves them.
        Ctl(Of CheckedListBox)(f, "lstContacts").SetItemChecked(1, False)
        Start.Click(f, "btnCancel")
        Dim sh As New SoldadexSalesHeader(pintElrotraBusinessID, SaleID(f))
        Assert.Equal(1, sh.ValidContacts.Length)
        Assert.Equal(New Integer() {0}, sh.ValidClassTypes)
        ' The header's default property, read with True, is expected to give 2.
        Assert.Equal(2, sh(True))
    End Sub

    <Fact>
    Public Sub GenerateAddsTheNextPeriodOfAutoItems()
        Start.Begin()
        NewItem("Monthly " & Tag, 80, True) : NewItem("Belt " & Tag, 20)
        Dim f As New frmAccountSaleDetails(NewAccount("Gen" & Tag))
        f.Show()
        AddItems(f, "Monthly " & Tag, "Belt " & Tag)
        Start.Click(f, "btnGenerate")
        Dim g = Ctl(Of DataGridView)(f, "grdSales")
        Assert.Equal(3, g.Rows.Count)
        Assert.Equal("Monthly " & Tag, g.Rows(0).Cells("itmName").Value)
        Assert.Equal(3, g.Rows(0).Cells("sllLineNumber").Value)
        Assert.Equal(Today.AddMonths(1), CDate(g.Rows(0).Cells("sllStartDate").Value).Date)
    End Sub

    <Fact>
    Public Sub PaymentsRecordedEditedAndDeleted()
        Start.Begin()
        NewItem("Pay " & Tag, 100)
        Dim f As New frmAccountSaleDetails(NewAccount("Pay" & Tag))
        f.Show()
        AddItems(f, "Pay " & Tag)
        ' The balance is offered; an empty amount is refused and the screen stays open.
        Dim offered = "", kept = False
        Modal.On("frmPaymentMaster", Sub(d)
                                          offered = Ctl(Of TextBox)(d, "txtAmount").Text
                                          Ctl(Of TextBox)(d, "txtAmount").Text = ""
                                          Start.Click(d, "btnSave")
                                          ' An empty amount is refused, so the dialog must still
                                          ' be visible after Save.
                                          kept = d.Visible
                                          Ctl(Of TextBox)(d, "txtAmount").Text = "60"
                                          Start.Click(d, "btnSave")
                                      End Sub)
        Start.Click(f, "btnPaymentNew")
        Modal.Done()
        ' The offered amount is the whole balance: 100 + 10.
        Assert.Equal("110.00", offered)
        Assert.True(kept)
        Assert.Contains(Dialogs.Shown, Function(t) t.Contains("amount paid as a number"))
        Assert.Equal("$60.00", Start.Control(f, "lblPaid").Text)
        ' 110 less the 60 paid.
        Assert.Equal("$50.00", Start.Control(f, "lblBalance").Text)
        Dim p = Ctl(Of DataGridView)(f, "grdPayments")
        Assert.Equal("Cash", p.Rows(0).Cells("gluValue").Value)
        p.CurrentCell = p.Rows(0).Cells(1)
        Modal.On("frmPaymentMaster", Sub(d)
                                          Assert.Equal("60.00", Ctl(Of TextBox)(d, "txtAmount").Text)
                                          ' Editing the payment to 110 settles the sale. Deleting
                                          ' it after that brings the balance back to $110.00.
                                          Ctl(Of TextBox)(d, "txtAmount").Text = "110"
                                          Start.Click(d, "btnSave")
                                      End Sub)
        Start.Click(f, "btnPayEdit")
        Modal.Done()
        Assert.Equal("$0.00", Start.Control(f, "lblBalance").Text)
        p.CurrentCell = p.Rows(0).Cells(1)
        Modal.Yes("Confirm Delete")
        Start.Click(f, "btnPayDelete")
        Modal.Done()
        Assert.Equal(0, p.Rows.Count)
        Assert.Equal("$110.00", Start.Control(f, "lblBalance").Text)
    End Sub

    <Fact>
    Public Sub BalanceCountsActivePaymentsAndLines()
        Start.Begin()
        NewItem("Bal " & Tag, 200)
        Dim f As New frmAccountSaleDetails(NewAccount("Bal" & Tag))
        f.Show()
        AddItems(f, "Bal " & Tag)
        Dim sh As New SoldadexSalesHeader(pintElrotraBusinessID, SaleID(f))
        For Each a In {100.0, 20.0}
            ' Two payments are saved straight through the entity and bypass the screen. With the
            ' line at 200 + 20, the balance becomes 220 - 120 = 100.
            Assert.True(New SoldadexPaymentMaster With {.SalesHeaderID = sh.slhID, .Amount = a, .MethodID = 1, .PaymentDate = Now, .Status = True, .CreateID = 1, .CreateTS = Now}.Save)
        Next
        Assert.Equal(100, sh.SaleBalance)
    End Sub

    <Fact>
    Public Sub ADeactivatedSaleIsKeptButNotActive()
        Start.Begin()
        NewItem("Off " & Tag, 10)
        Dim f As New frmAccountSaleDetails(NewAccount("Off" & Tag))
        f.Show()
        AddItems(f, "Off " & Tag)
        Assert.True(New SoldadexSalesHeader(pintElrotraBusinessID, SaleID(f)).Active)
        ' Unticking the box is enough to save the change: a header loaded again afterwards is
        ' inactive, while its Status stays True.
        Ctl(Of CheckBox)(f, "chkActive").Checked = False
        Dim sh As New SoldadexSalesHeader(pintElrotraBusinessID, SaleID(f))
        Assert.False(sh.Active)
        Assert.True(sh.Status)
    End Sub
End Class
