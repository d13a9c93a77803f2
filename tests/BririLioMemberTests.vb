Imports BririLio
Imports BririLio.modElrotra

Public Class BririLioMemberTests
    Private Shared ReadOnly Tag As String = Now.ToString("HHmmssfff")
    Private Shared Mdi As Form

    ''' <summary>Main menu → Members, then the member menu's button Btn, as a user clicks; returns the newest T.</summary>
    Private Shared Function Open(Of T As Form)(Optional ByVal Btn As String = Nothing) As T
        Start.Begin()
        If Mdi Is Nothing Then Mdi = New Form With {.IsMdiContainer = True} : Mdi.Show()
        For Each c In Mdi.MdiChildren : c.Dispose() : Next
        Dim m As New frmMainMenu With {.MdiParent = Mdi}
        m.Show()
        Start.Click(m, "btnMembers")
        If Btn IsNot Nothing Then Start.Click(Mdi.MdiChildren.OfType(Of frmMemberMenu).Last, Btn)
        Return Mdi.MdiChildren.OfType(Of T).Last
    End Function

    Private Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal Name As String) As T
        Return CType(Start.Control(f, Name), T)
    End Function

    Private Shared Function Rows(ByVal f As Form, ByVal Grid As String) As List(Of String)
        Return Ctl(Of DataGridView)(f, Grid).Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Where(Function(c) c.Visible).Select(Function(c) CStr(c.FormattedValue)))).ToList
    End Function

    ''' <summary>Fills the contact fields of the account screen and saves them.</summary>
    Private Shared Sub SaveContact(ByVal f As Form, ByVal First As String, ByVal Last As String, ByVal Relationship As String, Optional ByVal DOB As String = "")
        Ctl(Of TextBox)(f, "txtContactFirstname").Text = First
        Ctl(Of TextBox)(f, "txtContactLastname").Text = Last
        Ctl(Of TextBox)(f, "txtContactDOB").Text = DOB
        Ctl(Of ComboBox)(f, "cboContactRelationship").Text = Relationship
        Ctl(Of RadioButton)(f, "radContactFemale").Checked = True
        Start.Click(f, "btnContactSave")
    End Sub

    ''' <summary>A new account with a primary contact Ann and a child Bob, made on the account screen.</summary>
    Private Shared Function NewAccount(ByVal Last As String) As frmAccountMaster
        Dim f = Open(Of frmAccountMaster)("btnNew")
        SaveContact(f, "Ann", Last, "Primary Contact", "2/3/1980")
        SaveContact(f, "Bob", Last, "Child")
        Return f
    End Function

    <Fact>
    Public Sub AccountWithContactsIsFoundAndOpened()
        Dim f = NewAccount("Find" & Tag)
        Dim acc = CInt(Start.Control(f, "txtAccountID").Text)
        Assert.Equal(" Ann Find" & Tag, Start.Control(f, "txtAccountName").Text)
        Assert.Equal({"Ann Find" & Tag & "|Primary Contact", "Bob Find" & Tag & "|Child"}, Rows(f, "grdContacts").OrderBy(Function(s) s))
        Dim m = Open(Of frmMemberMenu)()
        Start.Control(m, "txtLastName").Text = "Find" & Tag
        Start.Click(m, "btnSearch")
        Assert.Equal(2, Rows(m, "grdMembers").Count)
        Assert.Empty(Mdi.MdiChildren.OfType(Of frmAccountMaster))
        Ctl(Of CheckBox)(m, "chkPrimaryOnly").Checked = True
        Start.Click(m, "btnSearch")
        Assert.Equal(acc & "|Ann|Find" & Tag & "|Active|Primary Contact|0", Rows(m, "grdMembers").Single)
        Assert.Equal(acc.ToString, Start.Control(Mdi.MdiChildren.OfType(Of frmAccountMaster).Single, "txtAccountID").Text)
    End Sub

    <Fact>
    Public Sub ContactIsEditedAndDeletedSoftly()
        Dim f = NewAccount("Edit" & Tag)
        Dim g = Ctl(Of DataGridView)(f, "grdContacts")
        Dim bob = g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value.ToString.StartsWith("Bob")).Index
        g.CurrentCell = g.Rows(bob).Cells(1)
        Assert.Equal("Bob", Start.Control(f, "txtContactFirstname").Text)
        Assert.Equal("Child", Start.Control(f, "cboContactRelationship").Text)
        Start.Control(f, "txtContactFirstname").Text = "Rob"
        Start.Click(f, "btnContactSave")
        Assert.Contains("Rob Edit" & Tag & "|Child", Rows(f, "grdContacts"))
        Assert.Equal(2, Rows(f, "grdContacts").Count)
        g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value.ToString.StartsWith("Rob")).Cells(1)
        Modal.Yes("Confirm DELETE")
        Start.Click(f, "btnContactDelete")
        Modal.Done()
        Assert.Equal({"Ann Edit" & Tag & "|Primary Contact"}, Rows(f, "grdContacts"))
        Assert.Equal(1, New ElrotraGeneral().GetDataTable("SELECT * FROM tblContactMaster WHERE conStatus = 0 AND conFirstName = 'Rob' AND conLastName = 'Edit" & Tag & "'").Rows.Count)
    End Sub

    <Fact>
    Public Sub AddressesAreAddedEditedAndDeleted()
        Dim f = NewAccount("Adr" & Tag)
        For Each s In {"1 Main St", "2 High St"}
            Modal.On("frmAddressMaster", Sub(d)
                                              Start.Control(d, "txtStreet1").Text = s
                                              Start.Control(d, "cboSuburb").Text = "Sydney"
                                              Start.Click(d, "btnSave")
                                          End Sub)
            Start.Click(f, "btnAddressAdd")
            Modal.Done()
        Next
        Assert.Equal({"1 Main St|Sydney", "2 High St|Sydney"}, Rows(f, "grdAddresses").OrderBy(Function(s) s))
        Dim g = Ctl(Of DataGridView)(f, "grdAddresses")
        g.CurrentCell = g.Rows(0).Cells(1)
        Modal.On("frmAddressMaster", Sub(d)
                                          Start.Control(d, "txtStreet1").Text = "3 Low St"
                                          Start.Click(d, "btnSave")
                                      End Sub)
        DoubleClick(f, "grdAddresses")
        Modal.Done()
        Assert.Equal(1, Rows(f, "grdAddresses").Where(Function(r) r.StartsWith("3 Low St")).Count)
        g.CurrentCell = g.Rows(0).Cells(1)
        Modal.Yes("Confirm Delete")
        Start.Click(f, "btnAddressDel")
        Modal.Done()
        Assert.Equal(1, Rows(f, "grdAddresses").Count)
    End Sub

    <Fact>
    Public Sub AnAddressNeedsAStreetAndSuburb()
        Start.Begin()
        Using d As New frmAddressMaster
            d.Show()
            Start.Control(d, "cboSuburb").Text = "Sydney"
            Start.Click(d, "btnSave")
            Assert.Null(d.Address)
        End Using
        Assert.Contains(Dialogs.Shown, Function(t) t.Contains("street address and the suburb"))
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
        Dim g = Ctl(Of DataGridView)(f, "grdDetails")
        g.CurrentCell = g.Rows(0).Cells(1)
        Modal.On("frmContactDetail", Sub(d)
                                          Start.Control(d, "txtValue").Text = "changed"
                                          Start.Click(d, "btnSave")
                                      End Sub)
        DoubleClick(f, "grdDetails")
        Modal.Done()
        Assert.Equal(1, Rows(f, "grdDetails").Where(Function(r) r.EndsWith("|changed")).Count)
        g.CurrentCell = g.Rows(0).Cells(1)
        Modal.Yes("Confirm Delete")
        Start.Click(f, "btnDetailsDel")
        Modal.Done()
        Assert.Equal(1, Rows(f, "grdDetails").Count)
    End Sub

    <Fact>
    Public Sub NotesWithFlagAndReminder()
        Dim f = NewAccount("Note" & Tag)
        Dim t = Ctl(Of TabControl)(f, "TabControl1")
        t.SelectedTab = t.TabPages("tabNotes")
        For Each v In {"General|Paid cash", "Medical|Asthma"}
            Modal.On("frmContactNote", Sub(d)
                                            Start.Control(d, "cboType").Text = v.Split("|"c)(0)
                                            Start.Control(d, "txtValue").Text = v.Split("|"c)(1)
                                            Ctl(Of CheckBox)(d, "chkFlag").Checked = v.StartsWith("Medical")
                                            Start.Click(d, "btnSave")
                                        End Sub)
            Start.Click(f, "btnNotesAdd")
            Modal.Done()
        Next
        Assert.Equal(2, Rows(f, "grdNotes").Count)
        Dim g = Ctl(Of DataGridView)(f, "grdNotes")
        g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("NoteText").Value = "Paid cash").Cells(1)
        Modal.On("frmContactNote", Sub(d)
                                        Assert.Equal("Paid cash", Start.Control(d, "txtValue").Text)
                                        Ctl(Of DateTimePicker)(d, "dtpReminder").Checked = True
                                        Ctl(Of DateTimePicker)(d, "dtpReminder").Value = #1/2/2031#
                                        Start.Click(d, "btnSave")
                                    End Sub)
        Start.Click(f, "btnNotesEdit")
        Modal.Done()
        Assert.Contains(Rows(f, "grdNotes"), Function(r) r.Contains("Paid cash") AndAlso r.Contains("2031"))
        Dim f2 As New frmAccountMaster(CInt(Start.Control(f, "txtAccountID").Text))
        Assert.True(Start.Control(f2, "btnFlag").Visible)
        g.CurrentCell = g.Rows(0).Cells(1)
        Modal.Yes("Confirm Delete")
        Start.Click(f, "btnNotesDelete")
        Modal.Done()
        Assert.Equal(1, Rows(f, "grdNotes").Count)
    End Sub

    <Fact>
    Public Sub AccountReferrerSourceAndStatusAreSaved()
        Dim r = NewAccount("Ref" & Tag)
        Dim s = Open(Of frmSourceMaint)("btnSource")
        Answer("New Type", "Web" & Tag)
        Start.Click(s, "btn1New")
        Dim f = Open(Of frmAccountMaster)("btnNew")
        SaveContact(f, "Cat", "Src" & Tag, "Primary Contact")
        Modal.On("frmContactSelect", Sub(d)
                                          Start.Control(d, "txtLastName").Text = "Ref" & Tag
                                          Start.Click(d, "btnSearch")
                                          Start.Click(d, "btnSelect")
                                      End Sub)
        Start.Click(f, "btnAccountReferrerID")
        Modal.Done()
        Start.Control(f, "cboSourceType").Text = "Web" & Tag
        Start.Control(f, "cboAccountStatus").Text = "Enquiry"
        Start.Click(f, "btnAccountSave")
        Dim f2 As New frmAccountMaster(CInt(Start.Control(f, "txtAccountID").Text))
        Assert.Equal("Enquiry", Start.Control(f2, "cboAccountStatus").Text)
        Assert.Equal("Web" & Tag, Start.Control(f2, "cboSourceType").Text)
        Assert.Equal("Ann Ref" & Tag, Start.Control(f2, "txtAccountReferralContact").Text)
        Ctl(Of ComboBox)(f2, "cboAccountStatus").SelectedIndex = -1
        Start.Click(f2, "btnAccountSave")
        Assert.Contains(Dialogs.Shown, Function(t) t.Contains("without specifying an Account Status"))
    End Sub

    Private Shared Sub DoubleClick(ByVal f As Form, ByVal Grid As String)
        f.GetType.GetMethod(Grid & "_CellMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, Nothing})
    End Sub

    Private Shared Sub Answer(ByVal Caption As String, ByVal Text As String)
        Modal.On(Caption, Sub(d)
                              Dim cs = All(d)
                              Console.WriteLine(d.GetType.FullName & ": " & String.Join(", ", cs.Select(Function(c) c.GetType.Name & "=" & c.Text)))
                              cs.OfType(Of TextBox).First.Text = Text
                              cs.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                          End Sub)
    End Sub

    Private Shared Function All(ByVal c As Control) As List(Of Control)
        Dim l = c.Controls.Cast(Of Control).ToList
        Return l.Concat(l.SelectMany(Function(x) All(x))).ToList
    End Function

End Class
