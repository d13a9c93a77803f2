' Hosts the MDI main window and runs all of startup in its constructor. The sequence is a
' registration check against the settings file, then either the registration dialog or a repeated
' login dialog, then choosing and validating the business, a session login, the Gecko ID check and
' a version check, and finally the main menu child form. Any step that cannot recover ends the
' application with End instead of returning. The globals set here (pusrCurrent,
' pintElrotraBusinessID, penmDisplayMode) are read later by the timers, the menu handlers and
' LoadMainMenu. Two timers poll for overdue Gecko payments and due note reminders, and the display
' mode switches the menus between full admin use and a locked-down member check-in view.
Imports System.Xml
Imports System.IO

Public Class frmMain

    Public Sub New()
        MyBase.new()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The application folder is created before anything else runs so it exists for the rest of
        ' startup; CreateDirectory also builds any missing parent folders.
        If Not Directory.Exists(pstrApplicationFolder) Then
            Directory.CreateDirectory(pstrApplicationFolder)
        End If

        WriteLog("Initialising Elrotra", True)

        'Set default display mode
        penmDisplayMode = DisplayMode.Admin

        'Set the Version on the statusbar
        lblVersion.Text = Application.ProductVersion

        'Initialse the connection string
        Dim objGeneral As New ElrotraGeneral

        'Determine if we know who they are
        Dim strSettingsFile As String = objGeneral.SettingsFilePath
        ' Starts as True and only becomes False when the settings file reads back Registered =
        ' "1", so a missing file, an unreadable file, a missing Config table or an empty table all
        ' lead to the registration path.
        Dim blnStartDialog As Boolean = True

        ' Any failure while reading the settings is swallowed on purpose, because it means the
        ' same thing as "not registered" and leaves blnStartDialog True.
        Try
            Dim objDS As DataSet = New DataSet()
            objDS.ReadXml(strSettingsFile)

            Dim objRow As DataRow() = objDS.Tables("Config").Select()

            If objRow(0).Item("Registered") = "1" Then
                blnStartDialog = False
            End If
        Catch ex As Exception

        End Try

        ' An unregistered settings file is deleted so the skeleton below is always written fresh,
        ' rather than reusing whatever partial content the old file held.
        Try
            If blnStartDialog Then
                File.Delete(strSettingsFile)
            End If
        Catch ex As Exception

        End Try


        'Do we need to register?
        If blnStartDialog Then
            Dim frm As frmsw010Hello

            ' The skeleton makes sure BririLio/config/Registered exists with a text child, which
            ' is set to 1 after registration succeeds.
            If Not File.Exists(strSettingsFile) Then
                ' Overwrites rather than appends (the False argument), producing the minimal
                ' document that the registration update below expects to find.
                Dim strWriter As New StreamWriter(strSettingsFile, False)
                strWriter.WriteLine("<BririLio>")
                strWriter.WriteLine("<config>")
                strWriter.WriteLine("<Registered>0</Registered>")
                strWriter.WriteLine("</config>")
                strWriter.WriteLine("</BririLio>")
                strWriter.Flush()
                strWriter.Close()
            End If

            frm = New frmsw010Hello

            frm.Icon = Me.Icon
            frm.ShowDialog()

            ' The registration dialog is taken to have succeeded only if it left pusrCurrent set;
            ' otherwise the process stops here and the settings file keeps Registered = 0, so the
            ' next start shows the dialog again.
            If IsNothing(pusrCurrent) Then
                'They didn't follow through with the registration
                End
            Else
                'Now we need to update the File
                ' Store data in xml file

                Try
                    Dim objXMLDoc As New XmlDocument
                    ' Clearing the resolver stops XmlDocument from fetching external DTDs or
                    ' entities while it loads the settings file.
                    objXMLDoc.XmlResolver = Nothing
                    objXMLDoc.Load(strSettingsFile)

                    Dim objNode As XmlNode = objXMLDoc.SelectSingleNode("BririLio/config/Registered")

                    If IsNothing(objNode) Then
                        objNode = objXMLDoc.CreateNode(XmlNodeType.Text, "BririLio/config/Registered", "http://www.w3.org/1999/xhtml")
                    Else
                        ' The first child of Registered is the text node written by the skeleton
                        ' ("0"), so changing its Value flips the stored flag to "1" without
                        ' rebuilding the element.
                        objNode.ChildNodes(0).Value = "1"
                    End If

                    objXMLDoc.Save(strSettingsFile)
                Catch ex As Exception
                    ' A save failure is only reported; the user stays logged in for this run, but
                    ' the next start will treat them as unregistered again.
                    MessageBox.Show(ex.Message, "Error(s) Saving to XML File", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Else
            'We will try and log on normally
            Dim frm As New frmLogin

            ' The same dialog instance is shown repeatedly until a login sets pusrCurrent; only
            ' Cancel ends the application, and any other result simply shows the dialog again.
            frm.Icon = Me.Icon

            Do While IsNothing(pusrCurrent)
                Select Case frm.ShowDialog
                    Case Windows.Forms.DialogResult.Cancel
                        WriteLog("LoginToDB Failed", True)
                        End
                End Select
            Loop
        End If

        'What business are we working with
        'Moved post v1.0.1.14150 to the recordID of the user, as we now have access to many businesses
        pintElrotraBusinessID = -1 'Default for all businesses

        'Attempt to get the businessID
        Dim objUser As New ElrotraStoredProcedures
        Dim objDT As DataTable

        ' objDT is filled through the call; a failed call ends the application after showing the
        ' accumulated errors.
        If Not objUser.UserBusinessGetAccess(objDT, pusrCurrent.UserID) Then
            MessageBox.Show(objUser.ErrorsAll,
                  "Error(s) Logging On to Database",
                  MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End
        Else
            'Check how many rows
            Select Case objDT.Rows.Count
                ' No business rows keeps the -1 default, which the check further down turns into
                ' the "cannot locate credentials" exit.
                Case 0
                    pintElrotraBusinessID = -1

                Case 1
                    Dim objDR As DataRow = objDT.Rows(0)
                    ' A single row whose busID is 0 is treated like several rows, so the user
                    ' still picks a business from the selection form; whatever
                    ' pintElrotraBusinessID holds after that dialog is what the validation below
                    ' uses.
                    If objDR.Item("busID") = 0 Then
                        Dim frm As New frmBusinessSelect(objDT)
                        frm.ShowDialog()
                    Else
                        'We have our business
                        pintElrotraBusinessID = objDR.Item("busID")
                    End If

                Case Else
                    Dim frm As New frmBusinessSelect(objDT)
                    frm.ShowDialog()
            End Select
        End If


        ' Only a positive ID is looked up. Each failed check below sets the ID to 0, so a missing
        ' row, a non-date expiry or a past expiry all end the application at the next block.
        If pintElrotraBusinessID > 0 Then
            Dim objDR As DataRow

            Dim strSQL As String = "SELECT * From tblBusinessMaster Where busID = " & pintElrotraBusinessID.ToString
            objDR = objGeneral.GetDataRow(strSQL)

            If IsNothing(objDR) Then
                pintElrotraBusinessID = 0
            Else
                lblBusinessName.Text = objDR.Item("busShortName")
                pintCountryID = objDR.Item("busCountryID")

                ' For example, an expiry one day in the past sets the ID to 0 and blocks the
                ' login, while a future expiry shows it on the status bar as a short date.
                Dim strExpiry As String = objDR.Item("busExpiry")

                If IsDate(strExpiry) Then
                    'Check if it is expired
                    If strExpiry < Now() Then
                        pintElrotraBusinessID = 0
                    Else
                        lblExpiry.Text = "Licenced Until: " & Format(strExpiry, "Short Date")
                    End If

                Else
                    pintElrotraBusinessID = 0
                End If
            End If
        End If

        objUser = Nothing

        'Last change - Are you kicked out
        If pintElrotraBusinessID <= 0 Then
            ' This is the single exit point for every business failure above: -1 from no access or
            ' no selection, and 0 from a missing row or a bad or expired licence.
            MessageBox.Show("Unfortunately we cannot locate your database credentitals." & Environment.NewLine & "Please contact the Pritaza Helpdesk",
                              "Error(s) Logging On to Database",
                              MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End
        End If

        'New UserSession frmSWO16
        Dim objUserSession As New SoldadexSession
        objUserSession.Login(pusrCurrent.UserID, pintSessionID)

        'Make sure we have a Gecko ID
        Dim strGeckoMsg As String = ""
        ' Both a failed lookup and a non-positive Gecko ID only warn the user; startup continues
        ' either way, and the log line below is written in every case.
        If Not SetGeckoBusinessID("") Then
            MessageBox.Show(strGeckoMsg,
                            "Error(s) Getting Gecko ID",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf pintGeckoBusinessID <= 0 Then
            MessageBox.Show("Your System has not been configured for the Pritaza Gecko Payment System. Please contact your system administrator.",
                            "Error(s) Getting Gecko ID",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If

        WriteLog("Gecko Connection Ok", False)


        lblDatabase.Text = "PritazaElrotra"
        lblUserName.Text = pusrCurrent.UserName

        'What is the current version?
        Dim PVersion() As String = objGeneral.GeneralLookupItemGet(0, "Version", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)

        Try
            ' Compares the running product version with the first stored Version lookup value and
            ' turns the label red when they differ. An empty or missing lookup result raises an
            ' exception, which is logged instead of stopping startup.
            If lblVersion.Text <> PVersion(0) Then
                lblVersion.BackColor = Color.Red
            End If
        Catch ex As Exception
            WriteLog("Unable to get version", False)
        End Try

        'Get the Menu Details
        LoadMainMenu()

        'Load the Main Menu
        Dim objfrm As New frmMainMenu
        ' The main menu opens as an MDI child, so closing all children (as the mode switch does)
        ' also closes it.
        objfrm.Icon = Me.Icon
        objfrm.MdiParent = Me
        objfrm.Show()

        WriteLog("frmMain Loaded Ok", False)

        objGeneral = Nothing
        objUser = Nothing

    End Sub

    Private Sub frmMain_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        ' Disposal of the main window runs the application finalise routine, so closing the form
        ' ends the session the same way the Exit menu does.
        FinaliseApplication()
    End Sub

    Private Sub timGecko_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timGecko.Tick
        Dim objGecko As New Gecko.clsGeckoStoredProcedures
        Dim objDT As DataTable
        ' Only rows from a successful lookup are checked. A valid rebill date overrides the next
        ' payment date, so a row with a past next date but a future rebill date does not prompt.
        If objGecko.ArrangementsByDueDate(objDT) Then
            For Each objDR As DataRow In objDT.Rows
                Dim datPaymentDate As Date = objDR.Item("rngPaymentDateNext")
                If IsDate(objDR.Item("rngPaymentDateRebill")) Then
                    datPaymentDate = objDR.Item("rngPaymentDateRebill")
                End If

                ' Only rows that are overdue and have export file type 2 trigger the prompt. The
                ' Exit Sub after the first match means each tick shows at most one prompt and
                ' opens at most one payments form, however many rows qualify.
                If datPaymentDate < Now() And objDR.Item("batExportFileTypeID") = 2 Then
                    'Fire the prompt
                    Dim response As DialogResult = MessageBox.Show("The are payments in Gecko that are due, that need to be taken manually." & Environment.NewLine & Environment.NewLine & _
                                                                   "Do you wish to take these now? If not you will be reminded again in 60 minutes",
                                                                   "Gecko Payments",
                                                                   MessageBoxButtons.YesNo,
                                                                   MessageBoxIcon.Information,
                                                                   MessageBoxDefaultButton.Button1, _
                                                                   MessageBoxOptions.ServiceNotification)
                    If response = Windows.Forms.DialogResult.Yes Then
                        Dim frm As New Gecko.frmPaymentsDue
                        frm.MdiParent = Me
                        frm.Show()
                    End If
                    Exit Sub
                End If
            Next
        End If

        objGecko = Nothing
    End Sub

    Private Sub timElrotra_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timElrotra.Tick
        'SQL to order the Reminders
        Dim strSQL As String = "SELECT cnnID , cnnContactID , conAccountID , cnnReminder " & _
            "FROM tblContactNote " & _
            "JOIN tblContactMaster On cnnContactID = conID " & _
            "WHERE cnnStatus = 1 " & _
            "AND cnnReminder < SYSDATETIME() " & _
            "AND conBusinessID = " & pintElrotraBusinessID.ToString & "; "

        Dim objGeneral As New ElrotraGeneral
        Dim objDT As DataTable = objGeneral.GetDataTable(strSQL)

        If objDT.Rows.Count > 0 Then
            Dim strMsg As String

            If objDT.Rows.Count = 1 Then
                ' The count is the number of rows, meaning due notes. For example, two due notes
                ' on the same contact give "2 accounts" and open that account's window twice.
                strMsg = "You have " & objDT.Rows.Count.ToString & " account with Reminders in the Notes. We will now open this account for you to check it. "
            Else
                strMsg = "You have " & objDT.Rows.Count.ToString & " accounts with Reminders in the Notes. We will now open these accounts for you to check them. "
            End If

            MessageBox.Show(strMsg, _
                            "Reminders!", MessageBoxButtons.OK, MessageBoxIcon.Information)

            'We want to cycle through and open each account
            For Each objDR As DataRow In objDT.Rows
                ' Each row opens its own new account window as an MDI child, using the account ID
                ' from the joined contact.
                Dim objfrm As New frmAccountMaster(objDR.Item("conAccountID"))
                objfrm.MdiParent = Me
                objfrm.Show()
            Next
        End If

        objDT = Nothing
        objGeneral = Nothing
    End Sub

    Private Sub LaunchHelpToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LaunchHelpToolStripMenuItem.Click
        Dim frm As New frmHelp
        frm.Icon = Me.Icon
        frm.Show()
    End Sub

    Private Sub GeckoMenuToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GeckoMenuToolStripMenuItem.Click
        ' Each menu handler below creates a new form instance, so repeated clicks open additional
        ' windows instead of bringing an existing one forward.
        Dim frm As New frmGeckoDistributions
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Exit runs the same finalise routine as disposal; the handler itself does not close the
        ' main form.
        FinaliseApplication()
    End Sub

    Private Sub MemberSearchToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MemberSearchToolStripMenuItem.Click
        Dim frm As New frmMemberMenu
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub MemberQueryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MemberQueryToolStripMenuItem.Click
        Dim frm As New frmMemberQuery
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub ClassMaintenanceToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClassMaintenanceToolStripMenuItem.Click
        Dim frm As New frmClassMenu
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub ClassRegistrationScreenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClassRegistrationScreenToolStripMenuItem.Click
        Dim frm As New frmClassRegistrationAdmin
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub MultipleClassBookingScreenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultipleClassBookingScreenToolStripMenuItem.Click
        Dim frm As New frmClassBookings
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub DefineSalesItemsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DefineSalesItemsToolStripMenuItem.Click
        Dim frm As New frmItemMaster
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub PaymentBatchMaintenanceToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PaymentBatchMaintenanceToolStripMenuItem.Click
        Dim frm As New frmPaymentBatch
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub PaymentBatchReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PaymentBatchReportToolStripMenuItem.Click
        Dim frm As New frmRpt0003_PaymentBatch
        frm.MdiParent = Me
        frm.Show()
    End Sub

    Private Sub OnlineVideosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OnlineVideosToolStripMenuItem.Click

    End Sub

    Private Sub MainMenuToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MainMenuToolStripMenuItem.Click
        'Load the Main Menu
        Dim objfrm As New frmMainMenu
        objfrm.Icon = Me.Icon
        objfrm.MdiParent = Me
        objfrm.StartPosition = FormStartPosition.CenterScreen
        objfrm.Show()
    End Sub

    'OnlineHelp
    Private Sub LoadMainMenu()
        Dim objGeneral As New ElrotraGeneral
        Dim objDT As DataTable
        Dim strSQL As String

        Select Case penmDisplayMode
            Case DisplayMode.Admin
                'Que the Help Titles into the Menus
                strSQL = "SELECT * FROM tblHelpMaster where hlpTypeId = 2 And hlpStatus = 1 ORDER by hlpName;"
                ' The dropdown is cleared before refilling so repeated calls do not add the help
                ' video entries twice.
                OnlineVideosToolStripMenuItem.DropDownItems.Clear()
                If objGeneral.GetDataTable(strSQL, objDT) Then
                    'We want to drop in the Online Videos
                    For Each objDR As DataRow In objDT.Rows

                        ' Declaring the URL inside the loop gives each menu item's lambda its own
                        ' variable, so every item opens its own video rather than the last row's
                        ' link.
                        Dim strVideoURL As String
                        strVideoURL = objDR.Item("hlpLink")

                        OnlineVideosToolStripMenuItem.DropDownItems.Add(objDR.Item("hlpName"), _
                                                                           Nothing, _
                                                                           Sub() ShowHelpVideo(strVideoURL))


                    Next
                Else
                    MessageBox.Show(objGeneral.ErrorsAll,
                                   "Error(s) Loading Help",
                                   MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                'Allow All
                Dim objItem As ToolStripItem
                ' Admin mode re-enables every top-level menu, and File's Main Menu and Gecko, that
                ' Member mode turned off.
                For Each objItem In MainMenuStrip.Items
                    objItem.Enabled = True
                Next
                MainMenuToolStripMenuItem.Enabled = True
                GeckoMenuToolStripMenuItem.Enabled = True

            Case DisplayMode.Member
                'Turn off All bar the Switch View
                Dim objItem As ToolStripItem
                ' Every top-level item except File and Switch To is disabled, which leaves the
                ' member view with nothing more than the way back to admin mode plus the File
                ' menu.
                For Each objItem In MainMenuStrip.Items
                    If objItem.Name <> "FileToolStripMenuItem" And _
                        objItem.Name <> "SwitchToToolStripMenuItem" Then
                        objItem.Enabled = False
                    End If
                Next

                ' File stays enabled in member mode, so these two items under it have to be
                ' switched off one by one.
                MainMenuToolStripMenuItem.Enabled = False
                GeckoMenuToolStripMenuItem.Enabled = False

        End Select

        ' The helper is disposed in both modes once the help query (admin only) is done.
        objGeneral.Dispose()
        objGeneral = Nothing

    End Sub

    Private Sub ShowHelpVideo(VideoURL As String)
        Dim objfrm As New frmHelp(True, VideoURL)
        objfrm.Icon = Me.Icon
        objfrm.Show()
    End Sub

    Private Sub PermanentlyDeleteAMemberToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PermanentlyDeleteAMemberToolStripMenuItem.Click
        Dim strAcNoTxt As String

        ' Button2 (No) is the default, so pressing Enter through the warning does not start a
        ' deletion.
        If MessageBox.Show("By selecting Yes to the next few questions, you will completely remove this member from your system. This means they will no longer appear in reports, or old statistics. " & _
                           Environment.NewLine & Environment.NewLine & _
                           "We recommend that instead of Deleting a member, you create a status (set to Closed) and move all your old members into this Status." & _
                           Environment.NewLine & Environment.NewLine & _
                           "Do you wish to proceed?",
                           "Are You Sure?",
                           MessageBoxButtons.YesNo,
                           MessageBoxIcon.Warning,
                           MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

            'They have agreed to continue - one more mistake caveat
            strAcNoTxt = InputBox("Please enter the Account Number for the Account you wish to Delete:", "Account Number")

            'Is it Numeric
            If strAcNoTxt.Trim.Length = 0 Then
                ' InputBox returns an empty string on Cancel, so cancelling lands here and exits
                ' quietly with a beep, the same as blank or non-numeric input.
                Beep()
                Exit Sub
            ElseIf Not IsNumeric(strAcNoTxt) Then
                Beep()
                Exit Sub
            End If

            'Now get the account
            Dim objAccount As New SoldadexAccountMaster(pintElrotraBusinessID, CInt(strAcNoTxt))

            ' The account is looked up by business and account number; an AccountID of 0 or less
            ' means no matching account, and nothing is deleted.
            If IsNothing(objAccount) Then
                Beep()
                Exit Sub
            ElseIf objAccount.AccountID <= 0 Then
                Beep()
                Exit Sub
            End If

            'Now they are sure?
            Dim response As DialogResult = MessageBox.Show("Are you sure you wish to PERMANENTLY REMOVE the records of: " & Environment.NewLine & Environment.NewLine & objAccount.AccountName, _
                                                           "FINAL WARNING", _
                                                           MessageBoxButtons.YesNo, _
                                                           MessageBoxIcon.Question, _
                                                           MessageBoxDefaultButton.Button2)

            If response = Windows.Forms.DialogResult.Yes Then
                Dim objGeneral As New ElrotraGeneral
                Dim strSQL As String
                ' The stored procedure receives the business ID, the resolved internal account ID
                ' (not the typed account number) and the current user ID.
                strSQL = "EXEC AccountDelete " & pintElrotraBusinessID.ToString & "," & objAccount.AccountID.ToString & "," & pusrCurrent.UserID.ToString & ";"

                If objGeneral.ExecCommand(strSQL) Then
                    MessageBox.Show("Account has now been removed",
                                    "Success",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show(objGeneral.ErrorsAll,
                                    "Error(s) Deleting Account",
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

                objGeneral.Dispose()
                objGeneral = Nothing

            Else
                Exit Sub
            End If

        End If

    End Sub

    Private Sub SwitchToToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SwitchToToolStripMenuItem.Click
        Select Case penmDisplayMode
            Case DisplayMode.Admin
                ' Leaving admin mode needs explicit confirmation because every open MDI child is
                ' closed without saving.
                If MessageBox.Show("You are about to switch the view to Unattended Member Check-In and in doing so all open windows will close, and any unsaved changes will be lost.", "Are You Sure You Wish To Change?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    penmDisplayMode = DisplayMode.Member

                    'Close any open windows
                    For Each objFrm As Form In Me.MdiChildren
                        objFrm.Close()
                    Next

                    'Show the member Window
                    Dim frm As New frmClassRegistrationMember
                    frm.MdiParent = Me
                    frm.StartPosition = FormStartPosition.CenterScreen
                    frm.Show()

                End If

            Case DisplayMode.Member
                Dim objfrm As New frmPassword
                If objfrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Returning to admin mode requires the logged-in user's own password; a
                    ' cancelled dialog or a wrong password leaves the mode unchanged.
                    If objfrm.txtPassword.Text = pusrCurrent.Password Then
                        penmDisplayMode = DisplayMode.Admin

                        'Close any open windows
                        For Each objChild As Form In Me.MdiChildren
                            objChild.Close()
                        Next

                        'Then load the Main Menu
                        'Load the Main Menu
                        Dim frm As New frmMainMenu
                        frm.Icon = Me.Icon
                        frm.MdiParent = Me
                        frm.Show()

                    Else
                        MessageBox.Show("Password Incorrect", "Cannot Change Mode", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If

        End Select

        ' Runs after every branch, including a declined switch, so the menus are always re-synced
        ' to whatever penmDisplayMode ends up being.
        LoadMainMenu()

    End Sub

    Private Sub ViewLatestReleaseNotesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewLatestReleaseNotesToolStripMenuItem.Click
        Dim objGeneral As New ElrotraGeneral

        'View t6he latest release notes
        Dim strReleaseNotes() As String = objGeneral.GeneralLookupItemGet(0, "ReleaseNotes", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)

        Try
            ' Release notes are shown only when the lookup returns exactly one value. A Nothing
            ' result throws on Length, and the empty Catch swallows that, so the menu item
            ' silently does nothing.
            If strReleaseNotes.Length = 1 Then
                Dim frm As New frmHelp(True, strReleaseNotes(0))
                frm.Icon = Me.Icon
                frm.Show()

            End If


        Catch ex As Exception

        End Try

    End Sub

End Class
