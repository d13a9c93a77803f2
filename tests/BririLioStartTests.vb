Imports System.Reflection
Imports BririLio
Imports BririLio.modElrotra

Public Class BririLioStartTests

    <Fact>
    Public Sub RegistrationMakesTheBusinessUserAndGeckoLink()
        Start.Begin()
        ' Start.Begin is expected to leave the registered user as pusrCurrent and set both
        ' business IDs and a session ID above zero.
        Assert.Equal(Start.UserName, pusrCurrent.UserName)
        Assert.True(pintElrotraBusinessID > 0)
        Assert.True(pintGeckoBusinessID > 0)
        Assert.True(pintSessionID > 0)
    End Sub

    <Fact>
    Public Sub RegistrationRefusesATakenUserNameAndAShortPassword()
        Start.Begin()
        ' Re-registering Start.UserName must fail, leave pusrCurrent Nothing and show a message
        ' saying the name is taken.
        Start.Register(Start.UserName, Start.Password, "Second Dojo")
        Assert.Null(pusrCurrent)
        Assert.Contains(Dialogs.Shown, Function(t) t.Contains("already been taken"))
        ' "short" has five characters, so this password must be refused with a message naming the
        ' six-character minimum.
        Start.Register("another", "short", "Second Dojo")
        Assert.Contains(Dialogs.Shown, Function(t) t.Contains("six (6)"))
        ' The failed registrations cleared pusrCurrent, so a current user is put back by name for
        ' the shared state later steps read.
        pusrCurrent = New SoldadexUserContact(Start.UserName)
    End Sub

    ''' <summary>frmMain as it stands behind the licence check: its menus loaded, its start not run.</summary>
    Friend Shared Function Main() As frmMain
        ' GetUninitializedObject makes the form without running frmMain's constructor, so the
        ' start that ends at the licence check never runs.
        Dim f = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmMain)), frmMain)
        ' Form's parameterless constructor is then run on that instance by hand so the base form
        ' is set up before InitializeComponent adds controls.
        GetType(Form).GetConstructor(Type.EmptyTypes).Invoke(f, Nothing)
        Run(f, "InitializeComponent")
        Run(f, "LoadMainMenu")
        f.Show()
        Return f
    End Function

    Friend Shared Function Run(ByVal o As Object, ByVal Method As String, ParamArray Args() As Object) As Object
        ' Only non-public instance methods are found; for a public or misspelt name GetMethod
        ' returns Nothing and the call throws. No arguments are passed as Nothing so parameterless
        ' methods can be invoked.
        Return o.GetType.GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, If(Args.Length = 0, Nothing, Args))
    End Function

    Private Shared Function Menu(ByVal f As Form, ByVal Name As String) As ToolStripItem
        ' Reads the private backing field "_" & Name that VB generates for a WithEvents member, so
        ' Name is the designer's item name without the underscore.
        Return CType(f.GetType.GetField("_" & Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), ToolStripItem)
    End Function

    ''' <summary>The next input box or dialog with this caption or type gets Text in its text box, then OK.</summary>
    Friend Shared Sub Answer(ByVal Name As String, ByVal Text As String)
        Modal.On(Name, Sub(d)
                           ' First throws if the dialog has no TextBox or no button whose text is
                           ' exactly "OK".
                           d.Controls.OfType(Of TextBox).First.Text = Text
                           d.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                       End Sub)
    End Sub

    ''' <summary>Runs frmMain's start for pusrCurrent up to its licence message (a throw there stops it before End): the business ID it left, and the message.</summary>
    Private Shared Function StartToLicenceCheck(Optional ByVal Business As String = "") As String
        ' Overwrites Elrotra.xml in the application folder with a config whose Registered value is
        ' 1 before the start runs.
        IO.File.WriteAllText(pstrApplicationFolder & "Elrotra.xml", "<BririLio><config><Registered>1</Registered></config></BririLio>")
        ' Kept so the business ID can be restored in Finally; the start can change it, for example
        ' to -1.
        Dim intBusiness = pintElrotraBusinessID
        ' The private static timer on Dialogs is stopped during the start and restarted in
        ' Finally, so only the local timer acts on open forms while frmMain is being constructed.
        Dim d = CType(GetType(Dialogs).GetField("_tmr", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Timer)
        Dim t As New Timer With {.Interval = 10}
        AddHandler t.Tick, Sub()
                               ' Polls every 10 ms; the list is copied first because closing a
                               ' form inside the loop would change OpenForms.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                   If TypeOf f Is frmBusinessSelect Then
                                       Dim lst = CType(Start.Control(f, "lstBusinesses"), ListBox)
                                       ' FindStringExact returns -1 when no item matches exactly,
                                       ' as with the default blank Business, which clears the
                                       ' selection before OK is clicked.
                                       lst.SelectedIndex = lst.FindStringExact(Business)
                                       Start.Click(f, "btnOK")
                                   ElseIf f.Text = "Error(s) Logging On to Database" Then
                                       t.Stop()
                                       f.Close()
                                       ' The message is read from the form's private msgbox_text
                                       ' field. The throw leaves the Tick handler and unwinds
                                       ' through the message loop into the frmMain constructor,
                                       ' ending the start there.
                                       Throw New OperationCanceledException(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                   End If
                               Next
                           End Sub
        d.Stop()
        t.Start()
        Try
            Dim strMessage = Assert.Throws(Of OperationCanceledException)(Function() New frmMain()).Message
            ' Gives, for example, "0: Unfortunately…" when the start left the business ID at 0
            ' when its message appeared.
            Return pintElrotraBusinessID & ": " & strMessage
        Finally
            d.Start()
            pintElrotraBusinessID = intBusiness
        End Try
    End Function

    <Fact>
    Public Sub LoginTakesOnlyAKnownUserWithTheirPassword()
        Start.Begin()
        ' Each attempt uses a fresh login form that is disposed on return, so no text or
        ' DialogResult carries over.
        Dim LogIn = Function(User As String, Pass As String)
                        Using f As New frmLogin
                            f.Show()
                            Start.Control(f, "txtUserName").Text = User
                            Start.Control(f, "txtPassword").Text = Pass
                            Start.Click(f, "btnOK")
                            Return f.DialogResult
                        End Using
                    End Function
        Dim usr = pusrCurrent
        ' Cleared so the test can prove the two failed logins set no user.
        pusrCurrent = Nothing
        Assert.NotEqual(DialogResult.OK, LogIn(Start.UserName, "wrong1"))
        Assert.NotEqual(DialogResult.OK, LogIn("nobody", Start.Password))
        Assert.Null(pusrCurrent)
        ' Counts every shown message containing "incorrect": one for the wrong password and one
        ' for the unknown user.
        Assert.Equal(2, Dialogs.Shown.Where(Function(t) t.Contains("incorrect")).Count)
        Assert.Equal(DialogResult.OK, LogIn(Start.UserName, Start.Password))
        Assert.Equal(usr.UserID, pusrCurrent.UserID)
    End Sub

    <Fact>
    Public Sub TheStartEndsAtTheLicenceCheck()
        Start.Begin()
        ' The 0 prefix is the business ID the start left at its database message, not the positive
        ' ID Begin set.
        Assert.StartsWith("0: Unfortunately we cannot locate your database", StartToLicenceCheck())
    End Sub

    <Fact>
    Public Sub AnExpiredLicenceOrNoBusinessEndsTheStartToo()
        Start.Begin()
        Dim usr = pusrCurrent
        ' Registering makes the new user current; the permission inserted next uses that user and
        ' the current business ID.
        Start.Register("licensee", Start.Password, "Licence Dojo")
        Dim g As New ElrotraGeneral
        ' A past expiry makes the new business's licence expired.
        g.ExecCommand("UPDATE tblBusinessMaster SET busExpiry = '2001-01-01' WHERE busFullName = 'Licence Dojo'")
        g.ExecCommand("INSERT INTO tblUserBusinessPermissions (ubpUserID, ubpBusinessID) VALUES (" & pusrCurrent.UserID & ", " & pintElrotraBusinessID & ")")
        ' With the permission in place, selecting "Licence" still ends at the same message with
        ' business ID 0.
        Assert.StartsWith("0: Unfortunately", StartToLicenceCheck("Licence"))
        g.ExecCommand("DELETE FROM tblUserBusinessPermissions WHERE ubpUserID = " & pusrCurrent.UserID)
        ' After the permission is deleted, the start leaves business ID -1 before its message.
        Assert.StartsWith("-1: Unfortunately", StartToLicenceCheck())
        pusrCurrent = usr
    End Sub

    <Fact>
    Public Sub DueRemindersOpenTheirAccounts()
        Start.Begin()
        Dim g As New ElrotraGeneral
        g.ExecCommand("INSERT INTO tblAccountMaster (accBusinessID, accAccountID, accAccountName, accStatus) VALUES (" & pintElrotraBusinessID & ", 880401, 'Reminder Family', 1)")
        g.ExecCommand("INSERT INTO tblContactMaster (conBusinessID, conAccountID, conRelationshipID, conFirstName, conLastName, conStatus) VALUES (" & pintElrotraBusinessID & ", 880401, 0, 'Rita', 'Reminder', 1)")
        ' The note's reminder date lies in the past, so it is due when the timer ticks.
        g.ExecCommand("INSERT INTO tblContactNote (cnnContactID, cnnTypeID, cnnText, cnnStatus, cnnFlag, cnnReminder) SELECT conID, 1, 'Call back', 1, 0, '2020-01-01' FROM tblContactMaster WHERE conAccountID = 880401")
        Using f = Main()
            ' The tick handler is invoked directly with a Nothing sender instead of waiting for
            ' the timer.
            Run(f, "timElrotra_Tick", Nothing, EventArgs.Empty)
            Assert.Contains(Dialogs.Shown, Function(t) t.StartsWith("Reminders!"))
            Assert.Contains(f.MdiChildren, Function(c) Start.Control(c, "txtAccountID").Text = "880401")
        End Using
    End Sub

    <Fact>
    Public Sub HelpMenusOpenTheHelpPages()
        Start.Begin()
        Using f = Main()
            ' Main already loaded the menu once; the count check below shows a second load does
            ' not duplicate the video entries.
            Run(f, "LoadMainMenu")
            Dim videos = CType(Menu(f, "OnlineVideosToolStripMenuItem"), ToolStripMenuItem).DropDownItems
            Assert.Equal(3, videos.Count)
            videos(0).PerformClick()
            Menu(f, "ViewLatestReleaseNotesToolStripMenuItem").PerformClick()
            Menu(f, "LaunchHelpToolStripMenuItem").PerformClick()
        End Using
        ' Collected after f is disposed, so the help pages outlive the main form; their order must
        ' match the three clicks.
        Dim pages = Application.OpenForms.OfType(Of frmHelp).ToList
        Assert.Equal({"http://127.0.0.1/help/videos/adding-a-member.html", "http://127.0.0.1/help/release-notes.html", "http://127.0.0.1/help/"}, pages.Select(Function(h) Start.Control(h, "txtAddress").Text))
        pages.ForEach(Sub(h) h.Close())
    End Sub

    <Fact>
    Public Sub SwitchViewGoesToCheckInAndBackOnlyWithThePassword()
        Start.Begin()
        Using f = Main()
            Dim switch = Menu(f, "SwitchToToolStripMenuItem")
            ' The confirmation answer is scripted before the click that raises it.
            Modal.Yes("Are You Sure You Wish To Change?")
            switch.PerformClick()
            Assert.Equal(DisplayMode.Member, penmDisplayMode)
            Assert.IsType(Of frmClassRegistrationMember)(f.ActiveMdiChild)
            Answer("frmPassword", "wrong1")
            switch.PerformClick()
            Assert.Contains(Dialogs.Shown, Function(t) t.Contains("Password Incorrect"))
            ' A wrong password must leave the check-in view in place.
            Assert.Equal(DisplayMode.Member, penmDisplayMode)
            Answer("frmPassword", Start.Password)
            switch.PerformClick()
            Modal.Done()
            Assert.Equal(DisplayMode.Admin, penmDisplayMode)
            Assert.IsType(Of frmMainMenu)(f.ActiveMdiChild)
            ' Returning to admin must re-enable both main and Gecko menus.
            Assert.True(Menu(f, "MainMenuToolStripMenuItem").Enabled AndAlso Menu(f, "GeckoMenuToolStripMenuItem").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteMemberRemovesTheAccountAfterThreeConfirmations()
        Start.Begin()
        Dim g As New ElrotraGeneral
        g.ExecCommand("INSERT INTO tblAccountMaster (accBusinessID, accAccountID, accAccountName, accStatus) VALUES (" & pintElrotraBusinessID & ", 880801, 'Gone Family', 1)")
        g.ExecCommand("INSERT INTO tblContactMaster (conBusinessID, conAccountID, conRelationshipID, conFirstName, conLastName, conStatus) VALUES (" & pintElrotraBusinessID & ", 880801, 0, 'Gary', 'Gone', 1)")
        g.ExecCommand("INSERT INTO tblContactDetail (cdtContactID, cdtTypeID, cdtValue, cdtStatus) SELECT conID, 3, 'gary@gone.example', 1 FROM tblContactMaster WHERE conAccountID = 880801")
        ' One contact row plus one detail row gives 2 before deletion and 0 once the account is
        ' gone.
        Dim Count = Function() CInt(g.GetDataRow("SELECT COUNT(*) FROM tblContactMaster WHERE conAccountID = 880801")(0)) + CInt(g.GetDataRow("SELECT COUNT(*) FROM tblContactDetail WHERE cdtValue = 'gary@gone.example'")(0))
        Using f = Main()
            Dim delete = Menu(f, "PermanentlyDeleteAMemberToolStripMenuItem")
            delete.PerformClick()
            Modal.Yes("Are You Sure?")
            Answer("Account Number", "880801")
            ' Only two of the three confirmations are scripted, so this attempt must leave both
            ' rows.
            delete.PerformClick()
            Modal.Done()
            Assert.Equal(2, Count())
            Modal.Yes("Are You Sure?")
            Answer("Account Number", "880801")
            Modal.Yes("FINAL WARNING")
            ' With the final warning also answered Yes, the delete goes through.
            delete.PerformClick()
            Modal.Done()
        End Using
        Assert.Contains(Dialogs.Shown, Function(t) t.Contains("Account has now been removed"))
        Assert.Equal(0, Count())
        ' GetDataRow is expected to return Nothing when the account row no longer exists.
        Assert.Null(g.GetDataRow("SELECT * FROM tblAccountMaster WHERE accAccountID = 880801"))
    End Sub

End Class
