Imports BririLio
Imports BririLio.modElrotra

Public Class BririLioMemberTests
    ''' <summary>
    ''' One stamp taken when the class is first used and shared by all its tests. Each test pairs it
    ''' with its own prefix, such as "Find" or "Ref", so no two tests may share a prefix.
    ''' </summary>
    Private Shared ReadOnly Tag As String = Now.ToString("HHmmssfff")
    ''' <summary>
    ''' Holds the MDI container from the last Open call. Each Open disposes the previous one
    ''' together with its child forms.
    ''' </summary>
    Private Shared Mdi As Form

    ''' <summary>Main menu → Members, then the member menu's button Btn, as a user clicks; returns the newest T.</summary>
    Private Shared Function Open(Of T As Form)(Optional ByVal Btn As String = Nothing) As T
        Start.Begin()
        ' Disposing the old container first leaves only forms opened by this call. Last is used
        ' because the menu can open more than one form of type T.
        If Mdi IsNot Nothing Then Mdi.Dispose()
        Mdi = New Form With {.IsMdiContainer = True}
        Mdi.Show()
        Dim m As New frmMainMenu With {.MdiParent = Mdi}
        m.Show()
        Start.Click(m, "btnMembers")
        ' The member menu is found among the container's children, and Click brings the button's
        ' tab page forward before pressing it.
        If Btn IsNot Nothing Then Click(Mdi.MdiChildren.OfType(Of frmMemberMenu).Last, Btn)
        Return Mdi.MdiChildren.OfType(Of T).Last
    End Function

    ''' <summary>
    ''' Finds a control by name and casts it; a wrong T throws InvalidCastException.
    ''' </summary>
    Private Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal Name As String) As T
        Return CType(Start.Control(f, Name), T)
    End Function

    ''' <summary>A grid's rows as the user reads them: visible cells joined by "|".</summary>
    Private Shared Function Rows(ByVal f As Form, ByVal Grid As String) As List(Of String)
        ' FormattedValue is the text the grid displays, such as "$0.00" for a zero amount. Hidden
        ' columns are left out. A contact row, for example, reads as name|relationship.
        Return Ctl(Of DataGridView)(f, Grid).Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Where(Function(c) c.Visible).Select(Function(c) CStr(c.FormattedValue)))).ToList
    End Function

    ''' <summary>Brings forward the tab page a control sits on, as a user must before using it.</summary>
    Private Shared Function Shown(Of T As Control)(ByVal f As Form, ByVal Name As String) As T
        Dim c = Ctl(Of T)(f, Name)
        ' Only a control whose direct parent is a tab page is handled; one nested in a panel on a
        ' tab stays hidden.
        If TypeOf c.Parent Is TabPage Then CType(c.Parent.Parent, TabControl).SelectedTab = c.Parent
        Return c
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal Btn As String)
        ' PerformClick raises Click only when the button can be selected, meaning visible and
        ' enabled. That is why the button's tab is brought forward first.
        Shown(Of Button)(f, Btn).PerformClick()
    End Sub

    ''' <summary>Makes current the first grid row with a cell starting with Text.</summary>
    Private Shared Sub Pick(ByVal f As Form, ByVal Grid As String, ByVal Text As String)
        Dim g = Shown(Of DataGridView)(f, Grid)
        ' All cells, hidden ones included, are searched for the prefix, but the current cell is
        ' set to the row's first visible cell because a hidden cell cannot be made current. An
        ' empty Text matches the first row.
        g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells.Cast(Of DataGridViewCell).Any(Function(c) CStr(c.FormattedValue).StartsWith(Text))).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
    End Sub

    Private Shared Sub Choose(ByVal f As Form, ByVal List As String, ByVal Text As String)
        Dim l = Shown(Of ListControl)(f, List)
        ' FindStringExact exists on ListBox and ComboBox but not on ListControl, so it is called
        ' late-bound. A miss returns -1, which clears the selection instead of failing.
        l.SelectedIndex = CObj(l).FindStringExact(Text)
    End Sub

    ''' <summary>Runs the form's handler of an event a test cannot raise through the control (grid double-click, cell click).</summary>
    Private Shared Sub Handler(ByVal f As Form, ByVal Name As String, Optional ByVal e As EventArgs = Nothing)
        ' The sender is always Nothing, so this only suits handlers that do not use it. The event
        ' arguments default to Nothing as well.
        f.GetType.GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, e})
    End Sub

    ''' <summary>Types Text into the next input box captioned Caption and presses OK.</summary>
    Private Shared Sub Answer(ByVal Caption As String, ByVal Text As String)
        Modal.On(Caption, Sub(d)
                              ' The text box is searched through all nested controls. The OK
                              ' button is matched with any & accelerator removed, so "&OK" also
                              ' matches.
                              Dim cs = All(d)
                              cs.OfType(Of TextBox).First.Text = Text
                              cs.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                          End Sub)
    End Sub

    Private Shared Function All(ByVal c As Control) As List(Of Control)
        Dim l = c.Controls.Cast(Of Control).ToList
        ' Direct children come first, then each child's descendants, so the first TextBox found is
        ' a top-level one whenever there is any.
        Return l.Concat(l.SelectMany(Function(x) All(x))).ToList
    End Function

    Private Shared Function Scalar(ByVal SQL As String) As Object
        ' Returns the first column of the first row. Callers build the SQL by concatenating Tag,
        ' which holds digits only.
        Return New ElrotraGeneral().GetDataRow(SQL)(0)
    End Function

    Private Shared Function AccountID(ByVal f As Form) As Integer
        ' Parses the account number shown on the screen. An empty box throws, so the account must
        ' already be saved.
        Return CInt(Start.Control(f, "txtAccountID").Text)
    End Function

    ''' <summary>Fills the contact fields of the account screen and saves them.</summary>
    Private Shared Sub SaveContact(ByVal f As Form, ByVal First As String, ByVal Last As String, ByVal Relationship As String, Optional ByVal DOB As String = "")
        Start.Control(f, "txtContactFirstname").Text = First
        Start.Control(f, "txtContactLastname").Text = Last
        Start.Control(f, "txtContactDOB").Text = DOB
        Start.Control(f, "cboContactRelationship").Text = Relationship
        ' Every contact is saved as female, and no test checks gender.
        Ctl(Of RadioButton)(f, "radContactFemale").Checked = True
        Start.Click(f, "btnContactSave")
    End Sub

    ''' <summary>A new account with a primary contact Ann and a child Bob, made on the account screen.</summary>
    Private Shared Function NewAccount(ByVal Last As String) As frmAccountMaster
        Dim f = Open(Of frmAccountMaster)("btnNew")
        ' The primary contact gets a date of birth and the child none; the contacts grid shows
        ' name and relationship.
        SaveContact(f, "Ann", Last, "Primary Contact", "2/3/1980")
        SaveContact(f, "Bob", Last, "Child")
        Return f
    End Function

    ''' <summary>Finds the account by its number on the member menu; the single hit opens it.</summary>
    Private Shared Function Find(ByVal Acc As Integer) As frmAccountMaster
        Dim m = Open(Of frmMemberMenu)()
        ' With primary-only ticked, the search gives one row for the account, which the menu opens
        ' directly. Single fails if no account screen or several open.
        Start.Control(m, "txtAccountID").Text = Acc.ToString
        Ctl(Of CheckBox)(m, "chkPrimaryOnly").Checked = True
        Start.Click(m, "btnSearch")
        Return Mdi.MdiChildren.OfType(Of frmAccountMaster).Single
    End Function

    <Fact>
    Public Sub AccountWithContactsIsFoundAndOpened()
        Dim f = NewAccount("Find" & Tag)
        Dim acc = AccountID(f)
        ' The account name shows a leading space before the primary contact's full name, and the
        ' assertion expects exactly that.
        Assert.Equal(" Ann Find" & Tag, Start.Control(f, "txtAccountName").Text)
        Assert.Equal({"Ann Find" & Tag & "|Primary Contact", "Bob Find" & Tag & "|Child"}, Rows(f, "grdContacts").OrderBy(Function(s) s))
        ' The account is set to Suspended so the search below can show whether a status filter is
        ' still applied.
        Start.Control(f, "cboAccountStatus").Text = "Suspended"
        Start.Click(f, "btnAccountSave")
        ' Clear leaves no status filter.
        Dim m = Open(Of frmMemberMenu)()
        ' Enquiry is chosen and then cleared. The Suspended account is found only if Clear truly
        ' removed the status filter.
        Start.Control(m, "cboAccountStatus").Text = "Enquiry"
        Start.Click(m, "btnClear")
        Start.Control(m, "txtLastName").Text = "Find" & Tag
        Start.Click(m, "btnSearch")
        ' Both contacts match by last name. With two hits the menu opens no account screen.
        Assert.Equal(2, Rows(m, "grdMembers").Count)
        Assert.Empty(Mdi.MdiChildren.OfType(Of frmAccountMaster))
        Ctl(Of CheckBox)(m, "chkPrimaryOnly").Checked = True
        Start.Click(m, "btnSearch")
        ' With primary-only ticked, the single row shows account number, first name, last name,
        ' status, relationship and a $0.00 amount, and the account screen opens.
        Assert.Equal(acc & "|Ann|Find" & Tag & "|Suspended|Primary Contact|$0.00", Rows(m, "grdMembers").Single)
        Assert.Equal(acc, AccountID(Mdi.MdiChildren.OfType(Of frmAccountMaster).Single))
    End Sub

    <Fact>
    Public Sub AccountReferrerSourceAndStatusAreSaved()
        NewAccount("Ref" & Tag)
        Dim s = Open(Of frmSourceMaint)("btnSource")
        ' Each entry holds the input box caption, the level number used in button and grid names,
        ' and the value. Picking each new row makes it the parent for the next level's add.
        For Each v In {"New Type|1|Web", "New Description|2|Search", "New Code|3|Google"}
            Answer(v.Split("|"c)(0), v.Split("|"c)(2) & Tag)
            Start.Click(s, "btn" & v.Split("|"c)(1) & "New")
            Pick(s, "grdSource" & v.Split("|"c)(1), v.Split("|"c)(2))
        Next
        Dim f = Open(Of frmAccountMaster)("btnNew")
        SaveContact(f, "Cat", "Src" & Tag, "Primary Contact")
        ' The referrer dialog is modal, so its handling is armed before the button that opens it.
        ' The search runs on the earlier account's last name, and the first hit is selected.
        Modal.On("frmContactSelect", Sub(d)
                                          Start.Control(d, "txtLastName").Text = "Ref" & Tag
                                          Start.Click(d, "btnSearch")
                                          Start.Click(d, "btnSelect")
                                      End Sub)
        Start.Click(f, "btnAccountReferrerID")
        Modal.Done()
        For Each v In {"Type|Web", "General|Search", "Specific|Google"}
            Start.Control(f, "cboSource" & v.Split("|"c)(0)).Text = v.Split("|"c)(1) & Tag
        Next
        Start.Control(f, "cboAccountStatus").Text = "Enquiry"
        Start.Click(f, "btnAccountSave")
        ' A second screen opened on the account number reloads from the database, showing that the
        ' save took effect.
        Dim f2 As New frmAccountMaster(AccountID(f))
        f2.Show()
        Assert.Equal("Enquiry", Start.Control(f2, "cboAccountStatus").Text)
        Assert.Equal("Ann Ref" & Tag, Start.Control(f2, "txtAccountReferralContact").Text)
        For Each v In {"Type|Web", "General|Search", "Specific|Google"}
            Assert.Equal(v.Split("|"c)(1) & Tag, Start.Control(f2, "cboSource" & v.Split("|"c)(0)).Text)
        Next
    End Sub

    <Fact>
    Public Sub AnAccountSavedBeforeItsContactsKeepsItsNumber()
        Dim f = Open(Of frmAccountMaster)("btnNew")
        ' The account is saved with a name before any contact exists.
        Start.Control(f, "txtAccountName").Text = "The Hall" & Tag
        Start.Click(f, "btnAccountSave")
        Dim acc = AccountID(f)
        SaveContact(f, "Cy", "Hall" & Tag, "Primary Contact")
        Assert.Equal(acc, AccountID(f))
        ' Counting the name in the table checks that saving the contact did not create a second
        ' account.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM tblAccountMaster WHERE accAccountName = 'The Hall" & Tag & "'")))
        ' The account-since field is expected to read today's short date.
        Assert.Equal(Today.ToShortDateString, Start.Control(New frmAccountMaster(acc), "txtAccountSince").Text)
    End Sub

    <Fact>
    Public Sub ContactIsEditedAndDeletedSoftly()
        Dim f = NewAccount("Edit" & Tag)
        ' After each save the row is picked again so that the contact fields reload from the grid.
        Pick(f, "grdContacts", "Bob")
        Start.Control(f, "cboContactTitle").Text = "Master"
        Start.Click(f, "btnContactSave")
        Pick(f, "grdContacts", "Bob")
        Assert.Equal("Bob", Start.Control(f, "txtContactFirstname").Text)
        Assert.Equal("Master", Start.Control(f, "cboContactTitle").Text)
        Assert.Equal("Child", Start.Control(f, "cboContactRelationship").Text)
        Start.Control(f, "txtContactFirstname").Text = "Rob"
        Start.Click(f, "btnContactSave")
        Assert.Equal({"Ann Edit" & Tag & "|Primary Contact", "Rob Edit" & Tag & "|Child"}, Rows(f, "grdContacts").OrderBy(Function(s) s))
        Pick(f, "grdContacts", "Rob")
        ' The confirmation answer is armed before the delete click because the message box is
        ' modal.
        Modal.Yes("Confirm DELETE")
        Start.Click(f, "btnContactDelete")
        Modal.Done()
        Assert.Equal({"Ann Edit" & Tag & "|Primary Contact"}, Rows(f, "grdContacts"))
        ' The deleted contact leaves the grid but stays in the table with conStatus 0.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM tblContactMaster WHERE conStatus = 0 AND conFirstName = 'Rob' AND conLastName = 'Edit" & Tag & "'")))
    End Sub

    <Fact>
    Public Sub AddressesAreAddedEditedAndDeleted()
        Dim f = NewAccount("Adr" & Tag)
        Dim pcd = ""
        For Each s In {"1 Main St", "2 High St"}
            Modal.On("frmAddressMaster", Sub(d)
                                              Start.Control(d, "txtStreet1").Text = s
                                              Start.Control(d, "cboSuburb").Text = "Syd"
                                              Start.Click(d, "btnSuburbLoad")
                                              Ctl(Of ComboBox)(d, "cboSuburb").SelectedIndex = Ctl(Of ComboBox)(d, "cboSuburb").FindStringExact("Sydney")
                                              ' Setting SelectedIndex in code does not raise
                                              ' SelectionChangeCommitted, so its handler is run
                                              ' directly to fill postcode and state for the chosen
                                              ' suburb.
                                              Handler(d, "cboSuburb_SelectionChangeCommitted")
                                              ' pcd keeps the postcode and state from the last
                                              ' pass; both addresses use the same suburb.
                                              pcd = Start.Control(d, "txtPostcode").Text & " " & Start.Control(d, "txtState").Text
                                              Start.Click(d, "btnSave")
                                          End Sub)
            Start.Click(f, "btnAddressAdd")
            Modal.Done()
        Next
        Assert.Equal("2000 NSW", pcd)
        Assert.Equal({"1 Main St|Sydney", "2 High St|Sydney"}, Rows(f, "grdAddresses").OrderBy(Function(s) s))
        Pick(f, "grdAddresses", "1 Main")
        Modal.On("frmAddressMaster", Sub(d)
                                          Start.Control(d, "txtStreet1").Text = "3 Low St"
                                          Start.Click(d, "btnSave")
                                      End Sub)
        ' The edit dialog opens from the grid's double-click handler, called directly while the 1
        ' Main St row is current.
        Handler(f, "grdAddresses_CellMouseDoubleClick")
        Modal.Done()
        Assert.Equal({"2 High St|Sydney", "3 Low St|Sydney"}, Rows(f, "grdAddresses").OrderBy(Function(s) s))
        Pick(f, "grdAddresses", "3 Low")
        Modal.Yes("Confirm Delete")
        Start.Click(f, "btnAddressDel")
        Modal.Done()
        Assert.Equal({"2 High St|Sydney"}, Rows(f, "grdAddresses"))
    End Sub

    <Fact>
    Public Sub ARefusedAddressKeepsItsDialogOpen()
        Dim f = NewAccount("Adn" & Tag)
        ' Only the street is filled. The dialog is expected to refuse with a "Cannot Save"
        ' message, and no address row results.
        Refused("frmAddressMaster", "Cannot Save", Sub(d) Start.Control(d, "txtStreet1").Text = "1 Main St")
        Start.Click(f, "btnAddressAdd")
        Modal.Done()
        Assert.Empty(Rows(f, "grdAddresses"))
    End Sub

    ''' <summary>The next Dialog gets Fill and Save (posted, so the timer runs on), Save's message Caption is closed, and Cancel must then find the dialog still open.</summary>
    Private Shared Sub Refused(ByVal Dialog As String, ByVal Caption As String, ByVal Fill As Action(Of Form))
        Modal.On(Dialog, Sub(d)
                             Fill(d)
                             ' Save shows a modal message, so a direct click would block inside
                             ' this handler. Posting the click lets the handler return first.
                             d.BeginInvoke(New Action(Sub() Start.Click(d, "btnSave")))
                         End Sub)
        Modal.On(Caption, Sub(m) m.Close())
        Modal.On(Dialog, Sub(d) Start.Click(d, "btnCancel"))
    End Sub

    <Fact>
    Public Sub ContactDetailsAreAddedEditedAndDeleted()
        Dim f = NewAccount("Cdt" & Tag)
        For Each v In {"Email|ann@example.com", "Mobile Phone|0400 000 000"}
            Modal.On("frmContactDetail", Sub(d)
                                              Start.Control(d, "cboType").Text = v.Split("|"c)(0)
                                              Start.Control(d, "txtValue").Text = v.Split("|"c)(1)
                                              Start.Click(d, "btnSave")
                                          End Sub)
            Start.Click(f, "btnDetailsAdd")
            Modal.Done()
        Next
        Assert.Equal({"Ann Cdt" & Tag & "|Email|ann@example.com", "Ann Cdt" & Tag & "|Mobile Phone|0400 000 000"}, Rows(f, "grdDetails").OrderBy(Function(s) s))
        ' Both detail rows start with the contact's name, so Pick takes the first.
        Pick(f, "grdDetails", "Ann")
        Modal.On("frmContactDetail", Sub(d)
                                          Start.Control(d, "txtValue").Text = "changed"
                                          Start.Click(d, "btnSave")
                                      End Sub)
        Handler(f, "grdDetails_CellMouseDoubleClick")
        Modal.Done()
        ' Exactly one row must end in the new value; the other row is unchanged.
        Assert.Equal(1, Rows(f, "grdDetails").Where(Function(r) r.EndsWith("|changed")).Count)
        Pick(f, "grdDetails", "Ann")
        Modal.Yes("Confirm Delete")
        Start.Click(f, "btnDetailsDel")
        Modal.Done()
        Assert.Equal(1, Rows(f, "grdDetails").Count)
    End Sub

    <Fact>
    Public Sub NotesWithFlagAndReminder()
        Dim f = NewAccount("Note" & Tag)
        ' Notes are added for the contact that is current in the grid.
        Pick(f, "grdContacts", "Ann")
        For Each v In {"General|Paid cash", "Medical|Asthma"}
            Modal.On("frmContactNote", Sub(d)
                                            Start.Control(d, "cboType").Text = v.Split("|"c)(0)
                                            Start.Control(d, "txtValue").Text = v.Split("|"c)(1)
                                            ' Only the Medical note is flagged.
                                            Ctl(Of CheckBox)(d, "chkFlag").Checked = v.StartsWith("Medical")
                                            Start.Click(d, "btnSave")
                                        End Sub)
            Click(f, "btnNotesAdd")
            Modal.Done()
        Next
        Assert.Equal(2, Rows(f, "grdNotes").Count)
        Pick(f, "grdNotes", "Paid cash")
        Dim txt = ""
        Modal.On("frmContactNote", Sub(d)
                                        ' The edit dialog must open showing the saved text, which
                                        ' is captured here.
                                        txt = Start.Control(d, "txtValue").Text
                                        Ctl(Of DateTimePicker)(d, "dtpReminder").Checked = True
                                        ' Date literals read month first, so this is 2 January
                                        ' 2031, and the note's row must then show that year.
                                        Ctl(Of DateTimePicker)(d, "dtpReminder").Value = #1/2/2031#
                                        Start.Click(d, "btnSave")
                                    End Sub)
        Start.Click(f, "btnNotesEdit")
        Modal.Done()
        Assert.Equal("Paid cash", txt)
        Assert.Contains(Rows(f, "grdNotes"), Function(r) r.Contains("Paid cash") AndAlso r.Contains("2031"))
        Dim f2 As New frmAccountMaster(AccountID(f))
        f2.Show()
        ' A fresh screen on the account shows the flag button because the medical note is flagged.
        Assert.True(Start.Control(f2, "btnFlag").Visible)
        ' Deletion continues on the first screen, f.
        Pick(f, "grdNotes", "Asthma")
        Modal.Yes("Confirm Delete")
        Start.Click(f, "btnNotesDelete")
        Modal.Done()
        Assert.Equal(1, Rows(f, "grdNotes").Count)
    End Sub

    <Fact>
    Public Sub EnrolmentsAreListedAndCharted()
        Dim f = NewAccount("Enl" & Tag)
        Pick(f, "grdContacts", "Ann")
        ' The class type is saved directly and its ID is read back as the table's highest, so no
        ' other type may be saved in between.
        Call New SoldadexClassType With {.BusinessID = pintElrotraBusinessID, .Name = "Kata" & Tag, .Status = True, .CreateID = 1, .CreateTS = Now}.Save()
        Dim typ = CInt(Scalar("SELECT MAX(ctpID) FROM tblClassType"))
        Dim ann = CInt(Scalar("SELECT conID FROM tblContactMaster WHERE conFirstName = 'Ann' AND conLastName = 'Enl" & Tag & "'"))
        ' One class 15 days ago and one yesterday, each from 18:00 to 19:00. Both are enrolled
        ' with no sale or attendance set.
        For Each d In {Today.AddDays(-15), Today.AddDays(-1)}
            Dim c As New SoldadexClassMaster With {.TypeID = typ, .StartTime = d.AddHours(18), .EndTime = d.AddHours(19), .Status = True, .CreateID = 1, .CreateTS = Now}
            Assert.True(c.Save)
            Assert.True(New SoldadexEnrollment With {.ContactID = ann, .ClassID = c.ClsID, .Status = True, .CreateID = 1, .CreateTS = Now}.Save)
        Next
        ' Picking a row also brings the enrollments tab forward, as Pick uses Shown.
        Pick(f, "grdEnrollments", "Ann")
        Assert.Equal(2, Rows(f, "grdEnrollments").Where(Function(r) r.StartsWith("Ann Enl" & Tag & "|Kata" & Tag)).Count)
        Click(f, "btnEnrollChart")
        Dim c2 = Mdi.MdiChildren.OfType(Of frmChtEnrollmentsForContactByTime).Single
        ' The chart's data table must hold one row for each of the two enrollments.
        Assert.Equal(2, CType(Ctl(Of DataVisualization.Charting.Chart)(c2, "chtEnrollments").DataSource, DataTable).Rows.Count)
    End Sub

    <Fact>
    Public Sub GradingsAreRecordedAndRemoved()
        Dim gm = Open(Of frmGradingMaster)("btnGradingMaint")
        ' Two grades are added to the Standard style so that the grading dialog can offer them
        ' later.
        Choose(gm, "lstStyles", "Standard")
        For Each g In {"Yellow", "Green"}
            Start.Control(gm, "txtGradeDesc").Text = g & Tag
            Start.Click(gm, "btnGradeSave")
        Next
        ' The instructor is saved directly, and the graded-by box names it as title, a space, then
        ' the name.
        Call New SoldadexInstructor With {.BusinessID = pintElrotraBusinessID, .Title = "Mr", .Name = "Miyagi" & Tag, .Status = True, .CreateID = 1, .CreateTS = Now}.Save()
        Dim f = NewAccount("Grd" & Tag)
        Choose(f, "lstGradingContacts", "Ann Grd" & Tag)
        For Each g In {"Yellow", "Green"}
            Modal.On("frmGradingAdd", Sub(d)
                                           Start.Control(d, "cboStyle").Text = "Standard"
                                           Start.Control(d, "cboGrading").Text = g & Tag
                                           Start.Control(d, "cboGradedBy").Text = "Mr Miyagi" & Tag
                                           ' Green is dated today and Yellow ten days ago, so the
                                           ' row picked below by today's date is Green's.
                                           Ctl(Of DateTimePicker)(d, "dtpGradedAt").Value = If(g = "Green", Today, Today.AddDays(-10))
                                           Start.Click(d, "btnSave")
                                       End Sub)
            Click(f, "btnGradingsAdd")
            Modal.Done()
        Next
        Assert.Equal({"Standard|Green" & Tag, "Standard|Yellow" & Tag}, Grades(f))
        ' The grid shows dates as day-month-year, so 2 January 2031 would read 02-01-2031.
        Pick(f, "grdGradingAndClasses", Today.ToString("dd-MM-yyyy"))
        Modal.Yes("Confirm Delete")
        Click(f, "btnGradingsDelete")
        Modal.Done()
        Assert.Equal({"Standard|Yellow" & Tag}, Grades(f))
    End Sub

    ''' <summary>Style and grade of each grading listed; the list ends with a row of the classes since the last one.</summary>
    Private Shared Function Grades(ByVal f As Form) As IEnumerable(Of String)
        ' The first column is skipped and the next two are kept. A grading row
        ' "date|Standard|Green…|…" gives "Standard|Green…". The closing classes row, with both
        ' fields empty, becomes "|" and is dropped.
        Return Rows(f, "grdGradingAndClasses").Select(Function(r) String.Join("|", r.Split("|"c).Skip(1).Take(2))).Where(Function(r) r <> "|").OrderBy(Function(x) x)
    End Function

    <Fact>
    Public Sub AGradingNeedsAGrade()
        Dim f = NewAccount("Grn" & Tag)
        Choose(f, "lstGradingContacts", "Ann Grn" & Tag)
        ' With only the style set, the dialog refuses with "Invalid Data".
        Refused("frmGradingAdd", "Invalid Data", Sub(d) Start.Control(d, "cboStyle").Text = "Standard")
        Click(f, "btnGradingsAdd")
        Modal.Done()
    End Sub

    ''' <summary>A competition made on the competition screen, with the account's Ann entered and her division and result chosen in the grid.</summary>
    Private Shared Function Compete(ByVal Name As String, ByVal Last As String, ByVal Division As String, ByVal Result As String) As frmCompetitionMaster
        Dim c = Open(Of frmCompetitionMaster)("btnCompetitions")
        Start.Control(c, "txtName").Text = Name
        Start.Control(c, "txtDesc").Text = "Regional"
        ' The competition starts three days ago, and the history rows show this date.
        Ctl(Of DateTimePicker)(c, "dtpStartDate").Value = Today.AddDays(-3)
        Start.Click(c, "btnSave")
        Pick(c, "grdComps", Name)
        Modal.On("frmContactSelect", Sub(d)
                                          Start.Control(d, "txtFirstName").Text = "Ann"
                                          Start.Control(d, "txtLastName").Text = Last
                                          Start.Click(d, "btnSearch")
                                          Start.Click(d, "btnSelect")
                                      End Sub)
        Start.Click(c, "btnEnroll")
        Modal.Done()
        Dim g = Ctl(Of DataGridView)(c, "grdCompetitors")
        For Each v In {"Division|" & Division, "Result|" & Result}
            ' The cell is made current before its Value is written, as a user would select it. Row
            ' 0 is the only competitor.
            g.CurrentCell = g.Rows(0).Cells(v.Split("|"c)(0))
            g.CurrentCell.Value = v.Split("|"c)(1)
        Next
        Return c
    End Function

    <Fact>
    Public Sub CompetitionHistoryOfAContact()
        Dim acc = AccountID(NewAccount("Cmp" & Tag))
        Compete("Open" & Tag, "Cmp" & Tag, "Forms", "Gold")
        Dim f = Find(acc)
        Choose(f, "lstCompetitionContacts", "Ann Cmp" & Tag)
        ' The row holds competition name, start date as dd-MM-yyyy, division and result.
        Assert.Equal({"Open" & Tag & "|" & Today.AddDays(-3).ToString("dd-MM-yyyy") & "|Forms|Gold"}, Rows(f, "grdCompetitions"))
        Choose(f, "lstCompetitionContacts", "Bob Cmp" & Tag)
        ' The child was never entered, so the child has no history.
        Assert.Empty(Rows(f, "grdCompetitions"))
    End Sub

    <Fact>
    Public Sub CompetitionsAndCompetitors()
        NewAccount("Cpt" & Tag)
        Dim c = Compete("Cup" & Tag, "Cpt" & Tag, "Sparring", "Silver")
        ' The competitions are listed again before this one is picked.
        Start.Click(c, "btnListComps")
        Pick(c, "grdComps", "Cup" & Tag)
        Assert.Equal({"Ann Cpt" & Tag & "|Sparring|Silver|Delete"}, Rows(c, "grdCompetitors"))
        ' With one competitor entered, the cup's row must end in "|1".
        Assert.Contains(Rows(c, "grdComps"), Function(r) r.StartsWith("Cup" & Tag & "|") AndAlso r.EndsWith("|1"))
        Modal.Yes("Confirm Delete")
        ' Column 4 of row 0 is passed to the cell-click handler as the clicked cell. The
        ' confirmation is armed beforehand.
        Handler(c, "grdCompetitors_CellClick", New DataGridViewCellEventArgs(4, 0))
        Modal.Done()
        Assert.Empty(Rows(c, "grdCompetitors"))
        Start.Click(c, "btnAddNew")
        ' A new competition saved with no name is refused with a message.
        Start.Click(c, "btnSave")
        Assert.Contains(Dialogs.Shown, Function(t) t.Contains("You must define the name"))
        Pick(c, "grdComps", "Cup" & Tag)
        Modal.Yes("Confirm Delete")
        Start.Click(c, "btnDelete")
        Modal.Done()
        Assert.DoesNotContain(Rows(c, "grdComps"), Function(r) r.StartsWith("Cup" & Tag))
    End Sub

    <Fact>
    Public Sub GeckoArrangementsAreListedOpenedAndCancelled()
        Dim f = NewAccount("Arg" & Tag)
        Dim acc = AccountID(f)
        For Each a In {40.0, 60.0}
            ' Both arrangements start today with the next payment a week later. A failed save
            ' fails the test and shows the errors.
            Dim r As New Gecko.GGtblArrangementMaster With {.BusinessID = pintGeckoBusinessID, .AccountID = acc, .TypeID = 1, .FrequencyID = 3, .PaymentDateFirst = Today, .PaymentDateNext = Today.AddDays(7), .PaymentAmount = a, .Status = True, .CreateID = 1, .CreateTS = Now}
            If Not r.Save(True) Then Assert.Fail(r.ErrorsAll)
        Next
        ' An empty prefix matches any row, so this brings the arrangements tab forward and makes
        ' the first row current.
        Pick(f, "grdArrangements", "")
        Assert.Equal(2, Rows(f, "grdArrangements").Count)
        Dim amt As Decimal
        Modal.On("frmArrangementDetails", Sub(d)
                                               amt = Ctl(Of NumericUpDown)(d, "nudPaymentAmount").Value
                                               Start.Click(d, "btnClose")
                                           End Sub)
        Start.Click(f, "btnArngEdit")
        Modal.Done()
        ' The details dialog for the first row shows 60, so the 60 arrangement is listed first.
        Assert.Equal(60D, amt)
        Modal.Yes("Confirm Cancellation")
        Start.Click(f, "btnArngDelete")
        Modal.Done()
        ' A cancelled arrangement stays listed, with its row now ending in "No".
        Assert.Equal(1, Rows(f, "grdArrangements").Where(Function(r) r.EndsWith("|No")).Count)
    End Sub

    <Fact>
    Public Sub SalesAreListedDeactivatedAndDeleted()
        Dim f = NewAccount("Sal" & Tag)
        ' Only Term 1's sale is tied to this arrangement; Term 2 passes 0.
        Dim rng As New Gecko.GGtblArrangementMaster With {.BusinessID = pintGeckoBusinessID, .AccountID = AccountID(f), .TypeID = 1, .FrequencyID = 3, .PaymentDateFirst = Today, .PaymentDateNext = Today, .PaymentAmount = 110, .Status = True, .CreateID = 1, .CreateTS = Now}
        If Not rng.Save(True) Then Assert.Fail(rng.ErrorsAll)
        For Each d In {"Term 1", "Term 2"}
            Dim h As New SoldadexSalesHeader With {.BusinessID = pintElrotraBusinessID, .AccountID = AccountID(f), .SaleDate = Today, .Description = d, .Active = True, .Status = True, .GeckoArrangementID = If(d = "Term 1", rng.RngID, 0), .CreateID = 1, .CreateTS = Now}
            Assert.True(h.Save)
            ' Each sale has one line of 100 plus 10 tax, so each shows $110.00 and the total
            ' balance is $220.00.
            Assert.True(New SoldadexSalesLines With {.SalesHeaderID = h.slhID, .LineNumber = 1, .ItemID = 0, .StartDate = Today, .PriceBase = 100, .PriceTax = 10, .Status = True, .CreateID = 1, .CreateTS = Now}.Save)
        Next
        Shown(Of DataGridView)(f, "grdSales")
        ' The first column is cut off each row before comparing.
        Assert.Equal({"Term 1|$110.00|$0.00|$110.00|0|Yes", "Term 2|$110.00|$0.00|$110.00|0|Yes"}, Rows(f, "grdSales").Select(Function(r) r.Substring(r.IndexOf("|") + 1)).OrderBy(Function(x) x))
        Assert.Equal("$220.00", Start.Control(f, "lblSummTotalBalance").Text)
        Pick(f, "grdSales", "Term 1")
        Modal.Yes("Cancel Arrangement Too?")
        Click(f, "btnSaleInactivate")
        Modal.Done()
        ' Answering Yes cancels the linked arrangement too, so reloading it shows Status False.
        Assert.False(New Gecko.GGtblArrangementMaster(pintGeckoBusinessID, rng.RngID).Status)
        Assert.Contains(Rows(f, "grdSales"), Function(r) r.Contains("Term 1") AndAlso r.EndsWith("|No"))
        Pick(f, "grdSales", "Term 2")
        Modal.Yes("Confirm Delete")
        Click(f, "btnSalesDel")
        Modal.Done()
        Assert.Equal(1, Rows(f, "grdSales").Count)
        ' With no current cell, the delete button must refuse with a message.
        Ctl(Of DataGridView)(f, "grdSales").CurrentCell = Nothing
        Click(f, "btnSalesDel")
        Assert.Contains(Dialogs.Shown, Function(x) x.Contains("Please select a Sales Record"))
    End Sub

    <Fact>
    Public Sub TriggersAreDefined()
        Dim m = Open(Of frmMemberMenu)()
        ' The button's handler is run directly with no sender.
        Handler(m, "btnTriggers_Click")
        Dim f = Mdi.MdiChildren.OfType(Of frmTriggerMaster).Single
        For Each v In {"Lapse|Account Status Change|Suspended", "Renew|Add Automatic Payment|"}
            Start.Click(f, "btnTriggerNew")
            Start.Control(f, "txtTriggerName").Text = v.Split("|"c)(0) & Tag
            Start.Control(f, "cboTriggerEffect").Text = v.Split("|"c)(1)
            ' The second trigger has an empty result.
            Start.Control(f, "cboTriggerResult").Text = v.Split("|"c)(2)
            ' This screen saves triggers with a button named btnContactSave.
            Start.Click(f, "btnContactSave")
        Next
        Assert.Contains("Lapse" & Tag & "|Account Status Change|Suspended", Rows(f, "grdTriggers"))
        Assert.Contains("Renew" & Tag & "|Add Automatic Payment|", Rows(f, "grdTriggers"))
        ' A trigger picked in the list shows its values, and Save changes it in place.
        Dim g = Ctl(Of DataGridView)(f, "grdTriggers"), n = g.Rows.Count
        g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("trgName").Value) = "Lapse" & Tag).Cells("trgName")
        Assert.Equal("Account Status Change", Start.Control(f, "cboTriggerEffect").Text)
        Start.Control(f, "txtTriggerName").Text = "Lapsed" & Tag
        Start.Click(f, "btnContactSave")
        ' Saving a picked trigger renames it in place, so the row count does not change.
        Assert.Equal(n, g.Rows.Count)
        Assert.Contains("Lapsed" & Tag & "|Account Status Change|Suspended", Rows(f, "grdTriggers"))
    End Sub

    <Fact>
    Public Sub GradingStylesAndGradeLadders()
        Dim f = Open(Of frmGradingMaster)("btnGradingMaint")
        ' The new style's name comes through an input box answered in advance. The rename goes
        ' through the list's double-click handler.
        Answer("Add A New Style", "Judo" & Tag)
        Start.Click(f, "btnStyleNew")
        Choose(f, "lstStyles", "Judo" & Tag)
        Answer("Rename Style", "Ju-Jitsu" & Tag)
        Handler(f, "lstStyles_DoubleClick")
        Choose(f, "lstStyles", "Ju-Jitsu" & Tag)
        ' Each grade is saved with a class count, and the grid lists them in the order added.
        For Each g In {"White|0", "Blue|20", "Black|50"}
            Start.Click(f, "btnGradeNew")
            Start.Control(f, "txtGradeDesc").Text = g.Split("|"c)(0)
            Start.Control(f, "txtGradeClasses").Text = g.Split("|"c)(1)
            Start.Click(f, "btnGradeSave")
        Next
        Assert.Equal({"White|0", "Blue|20", "Black|50"}, Rows(f, "grdGradings"))
        Pick(f, "grdGradings", "Blue")
        Start.Control(f, "txtGradeClasses").Text = "25"
        Start.Click(f, "btnGradeSave")
        Pick(f, "grdGradings", "Blue")
        ' Moving the picked Blue down puts it below Black, so the grid follows sort order rather
        ' than name or count.
        Start.Click(f, "btnSortDown")
        Assert.Equal({"White|0", "Black|50", "Blue|25"}, Rows(f, "grdGradings"))
        Pick(f, "grdGradings", "White")
        Modal.Yes("Confirm Delete")
        Start.Click(f, "btnGradeDel")
        Modal.Done()
        Assert.Equal({"Black|50", "Blue|25"}, Rows(f, "grdGradings"))
        ' Deleting the style removes it from the list, so looking it up gives -1.
        Modal.Yes("Confirm Deletion")
        Start.Click(f, "btnStyleDelete")
        Modal.Done()
        Assert.Equal(-1, CObj(Start.Control(f, "lstStyles")).FindStringExact("Ju-Jitsu" & Tag))
    End Sub

    <Fact>
    Public Sub ThreeLevelSourceList()
        Dim f = Open(Of frmSourceMaint)("btnSource")
        ' Radio and Paper are types. Ad and Story are added while Paper is current, and Page 3
        ' while Story is.
        For Each v In {"New Type|1|Radio", "New Type|1|Paper", "New Description|2|Ad", "New Description|2|Story", "New Code|3|Page 3"}
            Answer(v.Split("|"c)(0), v.Split("|"c)(2) & Tag)
            Start.Click(f, "btn" & v.Split("|"c)(1) & "New")
            Pick(f, "grdSource" & v.Split("|"c)(1), v.Split("|"c)(2) & Tag)
        Next
        ' The description grid shows only the current type's entries, each active.
        Assert.Equal({"Ad" & Tag & "|True", "Story" & Tag & "|True"}, Rows(f, "grdSource2"))
        Assert.Equal({"Page 3" & Tag & "|True"}, Rows(f, "grdSource3"))
        Pick(f, "grdSource2", "Story" & Tag)
        ' Toggle flips Story's active flag to False.
        Start.Click(f, "btn2Toggle")
        Pick(f, "grdSource2", "Ad" & Tag)
        Answer("Rename", "Feature" & Tag)
        ' The rename runs through the grid's double-click handler with its answer armed
        ' beforehand.
        Handler(f, "grdSource2_CellDoubleClick")
        Assert.Equal({"Feature" & Tag & "|True", "Story" & Tag & "|False"}, Rows(f, "grdSource2"))
        Pick(f, "grdSource1", "Radio" & Tag)
        Modal.Yes("Are You Sure?")
        ' Deleting Radio removes only that type; Paper stays listed.
        Start.Click(f, "btn1Delete")
        Modal.Done()
        Assert.DoesNotContain(Rows(f, "grdSource1"), Function(r) r.StartsWith("Radio" & Tag))
        Assert.Contains("Paper" & Tag & "|True", Rows(f, "grdSource1"))
    End Sub

End Class
