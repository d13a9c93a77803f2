Imports BririLio
Imports BririLio.modElrotra

Public Class BririLioClassTests

    Private Shared Function Sql(ByVal Text As String, ParamArray Values() As Object) As Object
        Using cn = New ElrotraGeneral().ConnectToDatabase, cmd As New SqlClient.SqlCommand(Text, cn)
            For i = 0 To Values.Length - 1 : cmd.Parameters.AddWithValue("@p" & i, Values(i)) : Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Mod binds tighter than &amp;, so only the low eight digits of the tick count are appended.
    ''' With ticks ending in 123456789012, the suffix is 123456789012 Mod 100000000 = 56789012,
    ''' giving "Aikido56789012". Leading zeros drop, so the suffix can be shorter than eight digits.
    ''' </summary>
    Private Shared Function Unique(ByVal Name As String) As String
        Return Name & Now.Ticks Mod 100000000
    End Function

    ''' <summary>A member (account, contact with member code = first name) of the status given or the first open one, with a current paid-up sale if Paid.</summary>
    Private Shared Function Member(ByVal Name As String, ByVal Paid As Boolean, Optional ByVal StatusID As Integer = 0) As Integer
        Dim b = pintElrotraBusinessID
        ' With no status given, the lowest-numbered status of this business that is not marked
        ' closed is used.
        If StatusID = 0 Then StatusID = Sql("SELECT MIN(acsID) FROM tblAccountStatus WHERE acsBusinessID = @p0 AND acsAccountClosed = 0", b)
        ' The account number is one past the highest in the whole table, not per business. ISNULL
        ' makes the first account on an empty table 1.
        Dim acc As Integer = Sql("SELECT ISNULL(MAX(accAccountID), 0) + 1 FROM tblAccountMaster")
        Sql("INSERT INTO tblAccountMaster (accBusinessID, accAccountID, accAccountName, accAccountStatusID, accStatus) VALUES (@p0, @p1, @p2, @p3, 1)", b, acc, Name, StatusID)
        ' The name goes into both the first name and the member code (@p2 twice), so a test can
        ' type the same string at a member-code prompt. The trailing SELECT MAX returns the new
        ' contact's ID, so no other contact may be written in between.
        Dim con As Integer = Sql("INSERT INTO tblContactMaster (conBusinessID, conAccountID, conRelationshipID, conFirstName, conLastName, conStatus, conMemberCode) VALUES (@p0, @p1, 0, @p2, 'Tester', 1, @p2); SELECT MAX(conID) FROM tblContactMaster", b, acc, Name)
        ' The paid sale is built from the newest rows by MAX id. It is a one-month item, a header
        ' dated now, and a line for that item starting yesterday so that today falls inside its
        ' period. The contact is then linked to that header.
        If Paid Then Sql("INSERT INTO tblItemMaster (itmBusinessID, itmName, itmTypeID, itmValidMonths, itmPriceBase, itmPriceTax, itmStatus) VALUES (@p0, 'Month', 0, 1, 0, 0, 1); " &
            "INSERT INTO tblSalesHeader (slhBusinessID, slhAccountID, slhSaleDate, slhStatus, slhActive) VALUES (@p0, @p1, GETDATE(), 1, 1); " &
            "INSERT INTO tblSalesLines (sllSalesHeaderID, sllLineNumber, sllItemID, sllStartDate, sllPriceBase, sllPriceTax, sllStatus) SELECT MAX(slhID), 1, (SELECT MAX(itmID) FROM tblItemMaster), DATEADD(day, -1, GETDATE()), 0, 0, 1 FROM tblSalesHeader; " &
            "INSERT INTO tblSalesContact (slcSalesHeaderID, slcContactID, slcStatus) SELECT MAX(slhID), @p2, 1 FROM tblSalesHeader", b, acc, con)
        Return con
    End Function

    ''' <summary>A class type as frmClassMaintenance's new button saves it; with a timetable slot as frmClassTime saves it when Day is given.</summary>
    Private Shared Function NewType(ByVal Name As String, Optional ByVal Day As Integer = 0, Optional ByVal Start As String = "06:00") As Integer
        ' The unique name keeps repeated runs from colliding in the type list.
        Dim t As New SoldadexClassType With {.BusinessID = pintElrotraBusinessID, .Name = Unique(Name), .Status = True, .CreateID = pusrCurrent.UserID, .CreateTS = Now}
        Assert.True(t.Save)
        ' The slot lasts one hour from Start on today's date, so Start "00:01" gives 00:01 to
        ' 01:01. Callers pass Day in VB Weekday numbering, for example Weekday(Today).
        If Day > 0 Then Assert.True(New SoldadexClassTimes With {.TypeID = t.ctpID, .DayOfWeek = Day, .StartTime = Today.Add(TimeSpan.Parse(Start)), .EndTime = Today.Add(TimeSpan.Parse(Start)).AddHours(1)}.Save)
        Return t.ctpID
    End Function

    ''' <summary>
    ''' Saves one class occurrence of the given type starting at Starts and returns its new ID. A
    ''' failed save fails the test.
    ''' </summary>
    Private Shared Function NewClass(ByVal TypeID As Integer, ByVal Starts As Date) As Integer
        Dim c As New SoldadexClassMaster With {.TypeID = TypeID, .StartTime = Starts, .Notes = "", .Status = True, .CreateTS = Now}
        Assert.True(c.Save)
        Return c.ClsID
    End Function

    ''' <summary>Does to a dialog that a form opens with ShowDialog what a person would, once it shows.</summary>
    Private Shared Sub OnDialog(ByVal TypeName As String, ByVal Act As Action(Of Form))
        ' The action must be armed before the click that opens the dialog, because ShowDialog
        ' blocks the caller. The timer's ticks are then handled by the dialog's own message loop.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                ' TypeName is a Like pattern against the type name. "Form" without
                                ' wildcards matches only forms whose type is exactly Form, such as
                                ' an input box built at run time.
                                Dim d = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.GetType.Name Like TypeName)
                                ' Stopping the timer first makes the action run only once, even if
                                ' it takes longer than a tick or opens another dialog.
                                If d IsNot Nothing Then tm.Stop() : Act(d)
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>
    ''' Looks a control up on f by name; the cast fails if it is not a DataGridView.
    ''' </summary>
    Private Shared Function Grid(ByVal f As Form, ByVal Name As String) As DataGridView
        Return CType(Start.Control(f, Name), DataGridView)
    End Function

    <Fact>
    Public Sub ClassTypeAndTimetableSlotAreAddedThroughTheMaintenanceScreen()
        Start.Begin()
        ' Forms left by earlier tests are closed so that the Single lookup below finds exactly one
        ' maintenance screen. ToList copies the collection because closing a form removes it from
        ' OpenForms during the loop.
        For Each o In Application.OpenForms.Cast(Of Form).ToList : o.Close() : Next
        Dim m As New frmClassMenu
        m.Show()
        Start.Click(m, "btnClassMenu")
        Dim f = Application.OpenForms.OfType(Of frmClassMaintenance).Single
        Dim name = Unique("Aikido")
        ' The new-type button opens a plain input form. Its first text box gets the name and its
        ' accept button confirms it.
        OnDialog("Form", Sub(d)
                                d.Controls.OfType(Of TextBox).First.Text = name
                                d.AcceptButton.PerformClick()
                            End Sub)
        Start.Click(f, "btnClassTypeNew")
        Dim lst = CType(Start.Control(f, "lstClassTypes"), ListBox)
        Dim names = lst.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("ctpName"))).ToList
        ' After the insert, the type list must still be in case-insensitive order, checked against
        ' a sorted copy of itself.
        Assert.Equal(names.OrderBy(Function(n) n, StringComparer.OrdinalIgnoreCase), names)
        lst.SelectedIndex = lst.FindStringExact(name)
        OnDialog("frmClassTime", Sub(d)
                                     ' Day value 5 is Thursday in Weekday numbering (Sunday = 1),
                                     ' which the grid check below expects.
                                     CType(Start.Control(d, "cboDayOfWeek"), ComboBox).SelectedValue = 5
                                     Start.Click(d, "btnSave")
                                 End Sub)
        Start.Click(f, "btnClassTimeNew")
        ' The type is new, so its only slot is row 0.
        Assert.Equal("Thursday", Grid(f, "grdClassTimes").Rows(0).Cells("DayOfWeek").Value)
        f.Close() : m.Close()
    End Sub

    <Fact>
    Public Sub PermissionAddedForAStatusLetsItsMembersIntoThatClassTypeOnly()
        Start.Begin()
        Dim b = pintElrotraBusinessID, allowed = NewType("Judo"), other = NewType("Boxing")
        ' A fresh open status that only this test's member holds, so the permission added below
        ' touches no other test's members.
        Dim status As Integer = Sql("INSERT INTO tblAccountStatus (acsBusinessID, acsDescription, acsAccountClosed, acsStatus) VALUES (@p0, @p1, 0, 1); SELECT MAX(acsID) FROM tblAccountStatus", b, Unique("Trial"))
        Dim con = Member(Unique("Perm"), True, status)
        Using f As New frmClassAccountStatusPermissions
            f.Show()
            CType(Start.Control(f, "lstAccountStatuses"), ListBox).SelectedValue = status
            Dim denied = CType(Start.Control(f, "lstClassesDenied"), ListBox)
            ' The denied list holds ListItem entries whose ItemData carries the type ID. Single
            ' fails if the type is missing or listed twice.
            denied.SelectedItem = denied.Items.Cast(Of ListItem).Single(Function(i) CInt(i.ItemData) = allowed)
            Start.Click(f, "btnPermissionAdd")
            Assert.Equal(1, CType(Start.Control(f, "lstClassesAllowed"), ListBox).Items.Count)
        End Using
        Dim ok As Boolean, h, l, g As Integer, why As String = ""
        ' The return value reports that the check ran; the verdict is in ok. The sale header,
        ' line, a further number and the reason come back through h, l, g and why.
        Assert.True(New ElrotraStoredProcedures().EnrollmentCheckValidSale(b, NewClass(allowed, Now), con, ok, h, l, g, why) AndAlso ok)
        ' For a type not permitted for the status, the call still succeeds, but ok is False and
        ' the reason mentions the status.
        Assert.True(New ElrotraStoredProcedures().EnrollmentCheckValidSale(b, NewClass(other, Now), con, ok, h, l, g, why))
        Assert.False(ok)
        Assert.Contains("status", why)
    End Sub

    <Fact>
    Public Sub InstructorSavedIsOfferedForClasses()
        Start.Begin()
        Dim name = Unique("Sato")
        Using f As New frmInstructorMaint
            f.Show()
            Start.Control(f, "cboTitle").Text = "Sensei"
            Start.Control(f, "txtName").Text = name
            Start.Click(f, "btnSave")
            Assert.Contains(Grid(f, "grdInstructors").Rows.Cast(Of DataGridViewRow), Function(r) r.Cells("insName").Value = name)
        End Using
        Using s As New frmInstructorSelect
            ' The select screen lists instructors as title, a space, then the name, so the saved
            ' one must match "Sensei " plus the name exactly. The form is never shown for this
            ' check.
            Assert.NotEqual(-1, CType(Start.Control(s, "lstInstructors"), ListBox).FindStringExact("Sensei " & name))
        End Using
    End Sub

    <Fact>
    Public Sub ChartCountsAttendancesOfEachClass()
        Start.Begin()
        ' The class started yesterday at 10:00, so it has already taken place when charted.
        Dim t = NewType("Chart"), cls = NewClass(t, Today.AddDays(-1).AddHours(10))
        For Each con In {Member(Unique("ChA"), False), Member(Unique("ChB"), False)}
            ' Both members are unpaid. The enrollments are saved directly with attendance ID 3, so
            ' no sale check applies.
            Assert.True(New SoldadexEnrollment With {.ContactID = con, .ClassID = cls, .Status = True, .AttendanceID = 3, .CreateTS = Now}.Save)
        Next
        Using f As New frmChtClassEnrollment
            f.Show()
            CType(Start.Control(f, "lstClassNames"), ListBox).SelectedValue = t
            Start.Click(f, "btnChart")
            Dim ch As Object = Start.Control(f, "Chart1")
            ' The chart is reached late-bound through Object. Its data table must hold a single
            ' row for the one class, counting both attendances.
            Assert.Equal(2, CInt(CType(ch.DataSource, DataTable).Rows.Cast(Of DataRow).Single.Item("AttendanceCount")))
        End Using
    End Sub

    <Fact>
    Public Sub DeskRegisterMakesTodaysClassesAndRegistersAMemberOnce()
        Start.Begin()
        ' The slot falls on today's weekday, so the registration screen has a class for today. The
        ' member code equals the unique name, as Member sets it.
        Dim t = NewType("Desk", Weekday(Today)), code = Unique("Desk")
        Member(code, True)
        ' The main menu opens the registration screen as an MDI child, so a plain container form
        ' acts as the parent.
        Dim mdi As New Form With {.IsMdiContainer = True}
        mdi.Show()
        Dim menu As New frmMainMenu With {.MdiParent = mdi}
        menu.Show()
        Start.Click(menu, "btnRegistration")
        Dim f = mdi.MdiChildren.OfType(Of frmClassRegistrationAdmin).Single, cls = Grid(f, "grdClasses")
        ' Several classes may be listed for today, so this type's row is found by its type ID and
        ' made current.
        cls.CurrentCell = cls.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("clsTypeID").Value = t).Cells("ctpName")
        Start.Control(f, "txtMemberID").Text = code
        Start.Click(f, "btnMemberSearch")
        Start.Click(f, "btnRegister")
        ' The second click must not add a row. The enrollments grid keeps one row, and the status
        ' bar's first panel reports the duplicate.
        Start.Click(f, "btnRegister")
        Assert.Equal(1, Grid(f, "grdEnrollments").Rows.Count)
        Assert.Contains("already exists", CType(Start.Control(f, "StatusBar1"), StatusBar).Panels(0).Text)
        mdi.Close()
    End Sub

    <Fact>
    Public Sub BookingsGenerateTheWeekBookAMemberAndToggleTheBooking()
        Start.Begin()
        ' The slot falls on tomorrow's weekday and the date chosen in the dialog below is a week
        ' ahead; the test expects exactly one generated class.
        Dim t = NewType("Book", Weekday(Today.AddDays(1))), code = Unique("Book")
        Member(code, True)
        Using f As New frmClassBookings
            f.Show()
            CType(Start.Control(f, "lstClassTypes"), ListBox).SelectedValue = t
            OnDialog("frmDateSelect", Sub(d)
                                          CType(Start.Control(d, "mthSelect"), MonthCalendar).SetDate(Today.AddDays(7))
                                          Start.Click(d, "btnAccept")
                                      End Sub)
            Start.Click(f, "btnGenerate")
            Dim cls = Grid(f, "grdClasses"), enl = Grid(f, "grdEnrollments")
            Assert.Equal(1, cls.Rows.Count)
            cls.CurrentCell = cls.Rows(0).Cells("clsStart")
            ' The member code is typed in the first-name box; Member makes the first name the same
            ' string.
            Start.Control(f, "txtFirst").Text = code
            Start.Click(f, "btnMemberSearch")
            Start.Click(f, "btnRegister")
            Assert.Equal("Booked", enl.Rows.Cast(Of DataGridViewRow).Single.Cells("AttendanceStatus").Value)
            enl.CurrentCell = enl.Rows(0).Cells("AttendanceStatus")
            ' The double-click handler is private, so it is called by reflection with the grid as
            ' sender. The row must be made current first.
            f.GetType.GetMethod("grdEnrolments_DoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {enl, EventArgs.Empty})
            Assert.Equal("Cancelled", enl.Rows(0).Cells("AttendanceStatus").Value)
        End Using
    End Sub

    <Fact>
    Public Sub KioskChecksInAMemberCodeAndRefusesAnUnknownOne()
        Start.Begin()
        ' Starting at 00:01 puts today's slot before the current time on nearly any run, and the
        ' grid's current row must be this type's class.
        Dim t = NewType("Kiosk", Weekday(Today), "00:01"), code = Unique("Kiosk"), con = Member(code, True)
        Using f As New frmClassRegistrationMember
            f.Show()
            Dim cls As Integer = Grid(f, "grdClasses").CurrentRow.Cells("clsID").Value
            Assert.Equal(t, CInt(Grid(f, "grdClasses").CurrentRow.Cells("clsTypeID").Value))
            ' The code with an X prefix matches no member and is tried first. Only the real code
            ' may leave an enrollment, which the counts below check.
            For Each typed In {"X" & code, code}
                Start.Control(f, "txtMemberCode").Text = typed
                Start.Click(f, "btnCodeEnter")
            Next
            Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM tblEnrollment WHERE enlClassID = @p0 AND enlStatus = 1", cls)))
            Assert.Equal(con, CInt(Sql("SELECT enlContactID FROM tblEnrollment WHERE enlClassID = @p0", cls)))
            Assert.Empty(Dialogs.Shown)
            ' A class added later is listed after a full count down of the timer.
            Dim late = NewClass(t, Now)
            ' The tick handler is run 242 times (0 to 241 inclusive) directly rather than waiting
            ' on the timer. Afterwards the late class must be listed.
            For i = 0 To 241
                BririLioStartTests.Run(f, "Timer1_Tick", Nothing, EventArgs.Empty)
            Next
            Assert.Contains(Grid(f, "grdClasses").Rows.Cast(Of DataGridViewRow), Function(r) CInt(r.Cells("clsID").Value) = late)
        End Using
    End Sub

    <Fact>
    Public Sub EnrolmentNeedsAPaidSaleUnlessTheBusinessAllowsOtherwiseAndIsTakenOnce()
        Start.Begin()
        ' A class of a new type starting now, one member with no sale, and one with a paid-up sale
        ' made by Member.
        Dim b = pintElrotraBusinessID, cls = NewClass(NewType("Rule"), Now), unpaid = Member(Unique("RuleA"), False), paid = Member(Unique("RuleB"), True)
        Dim sp As New ElrotraStoredProcedures, ok As Boolean, h, l, g As Integer, why As String = ""
        Assert.True(sp.EnrollmentCheckValidSale(b, cls, unpaid, ok, h, l, g, why))
        Assert.False(ok)
        Assert.Contains("No current paid sale", why)
        Dim gen As New ElrotraGeneral
        ' Setting the business lookup EnrollOnlyWithSale to "False" lets the unpaid member
        ' through. The Finally restores "True" even if the assertion fails, so later tests see the
        ' rule on.
        Assert.True(gen.GeneralLookupItemSet(b, "EnrollOnlyWithSale", 0, "False"))
        Try
            Assert.True(sp.EnrollmentCheckValidSale(b, cls, unpaid, ok, h, l, g, why) AndAlso ok)
        Finally
            gen.GeneralLookupItemSet(b, "EnrollOnlyWithSale", 0, "True")
        End Try
        ' With a paid sale, the check fills h with the sale header ID and l with its line; the
        ' enrollment below stores both.
        Assert.True(sp.EnrollmentCheckValidSale(b, cls, paid, ok, h, l, g, why) AndAlso ok AndAlso h > 0)
        Assert.True(New SoldadexEnrollment With {.ContactID = paid, .ClassID = cls, .SalesHeaderID = h, .SalesLineID = l, .Status = True, .AttendanceID = 3, .CreateTS = Now}.Save)
        ' Once the enrollment exists, a second check for the same class and contact still succeeds
        ' as a call but refuses with "already exists".
        Assert.True(sp.EnrollmentCheckValidSale(b, cls, paid, ok, h, l, g, why))
        Assert.False(ok)
        Assert.Contains("already exists", why)
    End Sub

End Class
