' Collects a subject and HTML body from the user and emails them, one message per address, to the
' contacts whose IDs were passed to the constructor. The sender name and address and the SMTP
' settings come from the business's "EmailSettings" lookup list, read by position, and the sender
' fields are written back there on each send. Clicking Send first logs one correspondence record.
' It then walks each contact's email addresses, skips any address already mailed in this run, and
' logs a per-contact event with the outcome, linked to that record. Sends are synchronous, and
' DoEvents keeps the form painting between them.
Imports System.Net.Mail
Imports acp = System.ComponentModel

Public Class frmEmail
    'private variables
    Private mintSendToContactIDs() As Integer

    Public Sub New(ByVal SendToContactIDs() As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Initialise()

        'populate private variables
        mintSendToContactIDs = SendToContactIDs

        'setup intro text
        Dim lngNumberOfContacts As Integer = 0
        ' Length on a Nothing array throws, so the catch maps a missing array to -1. Both -1 and
        ' an empty array (0) take the else branch; for example, three IDs give "3 contact(s)".
        Try
            lngNumberOfContacts = mintSendToContactIDs.Length
        Catch ex As Exception
            lngNumberOfContacts = -1
        End Try
        If lngNumberOfContacts > 0 Then
            'Ok - message display normal...
            lblWelcome.Text = "Please use the objects below to send an email to " & lngNumberOfContacts.ToString & " contact(s)"
        Else
            lblWelcome.Text = "No contacts have been defined, cannot send email!"
            ' This keeps btnSend_Click from reading Length on a Nothing array when it sets the
            ' progress bar maximum.
            btnSend.Enabled = False
        End If
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Replaces the array that btnSend_Click walks, but does not refresh the welcome text or the
    ''' Send button state set in the constructor.
    ''' </summary>
    Public Property SendToContactIDs() As Integer()
        Get
            Return mintSendToContactIDs
        End Get
        Set(ByVal value As Integer())
            mintSendToContactIDs = value
        End Set
    End Property 'SendToContactIDs
#End Region

    ''' <summary>
    ''' Prefills the sender fields from positions 4 and 5 of the EmailSettings list, the same
    ''' positions btnSend_Click writes them back to.
    ''' </summary>
    Private Sub Initialise()
        Dim cGen As New ElrotraGeneral

        ' A missing list, or one with fewer than six items, throws at the first failing read and
        ' is ignored, so the text boxes can end up only partly filled.
        Try
            Dim strED() As String = cGen.GeneralLookupItemGet(pintElrotraBusinessID, "EmailSettings", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByIndex)
            txtFromAddress.Text = strED(4)
            txtFromName.Text = strED(5)
        Catch ex As Exception

        End Try

        ' Disposed outside the Try so it runs whether or not the lookup failed.
        cGen.Dispose()
    End Sub

    ''' <summary>
    ''' Sends one HTML message synchronously to a fixed recipient through a fixed server, with no
    ''' credentials; it has an event-handler signature but no Handles clause in this class.
    ''' </summary>
    Private Sub SendBasic(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.WaitCursor
        Dim objMessage As System.Net.Mail.MailMessage = New System.Net.Mail.MailMessage()
        objMessage.From = New MailAddress("info@sender.example", "Sample Sender")
        objMessage.To.Add("support@recipient.example")
        objMessage.Subject = txtSubject.Text
        objMessage.Body = txtBody.Text
        objMessage.IsBodyHtml = True

        'Create our Mail server. Here we simply define the servers name.
        'We can optionally define a username/password if the server requires
        'it, though we do not do it in this example.

        Dim client As New SmtpClient("mail.tpg.com.au")
        client.Send(objMessage)
        objMessage.Dispose()
        client = Nothing
        Me.Cursor = Cursors.Default
    End Sub

    Public Sub SendAsync()

    End Sub

    ''' <summary>
    ''' Shaped as a SmtpClient send-completed callback; it assumes the MailMessage was passed as the
    ''' user state token, since the cast and the Subject read depend on it.
    ''' </summary>
    Public Sub SmtpClient_OnCompleted(ByVal sender As Object, ByVal e As acp.AsyncCompletedEventArgs)
        'Extract the MailMessage and the subject to use in messages.
        Dim msg As MailMessage = CType(e.UserState, MailMessage)
        Dim subject As String = msg.Subject

        If (e.Cancelled) Then
            Console.WriteLine("Send canceled for mail with subject [{0}].", subject)

        End If

        ' Errors go to both the console and a message box; the success box is shown whenever Error
        ' is Nothing.
        If (e.Error IsNot Nothing) Then
            Console.WriteLine("Error {1} occurred when sending mail [{0}] ", subject, e.Error.ToString)
            MsgBox("Error {1} occurred when sending mail [{0}] " & e.Error.ToString)
        Else
            MsgBox("Message [{0}] sent.")
        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        'Saves the current object
        'Variables:
        Dim cGeneral As New ElrotraGeneral
        Dim lngLoop As Integer
        Dim blnAbortSend As Boolean
        Dim strEmailArray() As String
        Dim lngEmailSentArrayCounter As Integer
        Dim blnEmailSendStatus As Boolean
        Dim corCurrent As SoldadexCorrespondence

        Dim strSMTPServer As String = ""
        Dim blnSMTPRequiresAuthentication As Boolean = False
        Dim strSMTPUsername As String = ""
        Dim strSMTPPassword As String = ""

        'get smtp settings
        Try
            Dim strED() As String
            ' Positions 0 to 3 hold the server, an authentication flag compared case-insensitively
            ' with "true", the username and the password. Any failure here, such as a short list,
            ' counts as no server configured.
            strED = cGeneral.GeneralLookupItemGet(pintElrotraBusinessID, "EmailSettings", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByIndex)
            strSMTPServer = strED(0)
            If strED(1).ToLower = "true" Then
                blnSMTPRequiresAuthentication = True
                strSMTPUsername = strED(2)
                strSMTPPassword = strED(3)
            End If
        Catch ex As Exception
            strSMTPServer = ""
        End Try
        If strSMTPServer.Length <= 0 Then
            MessageBox.Show("Your Outgoing Emails Settings (SMTP) have not been defined.", "Cannot Send Email", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        'check for from name/address and save for next time
        cGeneral.GeneralLookupItemSet(pintElrotraBusinessID, "EmailSettings", 4, txtFromAddress.Text)
        ' Both sender fields are stored before anything is sent, so they persist even if the
        ' correspondence save or every send fails afterwards.
        cGeneral.GeneralLookupItemSet(pintElrotraBusinessID, "EmailSettings", 5, txtFromName.Text)

        'Initialise variables...
        lngEmailSentArrayCounter = 0
        'log email into corrspondence address here
        corCurrent = New SoldadexCorrespondence
        ' One correspondence record covers the whole batch; its CrsID links every per-address
        ' event saved below.
        With corCurrent
            .TypeID = ElrotraGeneral.CorrespondenceType.Email
            .DateOfCorrespondence = Now
            .Subject = txtSubject.Text
            .Details = txtBody.Text
            .CreateID = pusrCurrent.UserID
            .CreateTS = Now
        End With


        ' On a failed save nothing is sent, and the cursor has not yet been changed.
        If Not corCurrent.Save Then
            MessageBox.Show(corCurrent.ErrorsAll, "Error(s) During Template Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        lngLoop = 0
        ' Specify which SMTP Server to use
        Dim SmtpMail As New SmtpClient(strSMTPServer, My.Settings.SmtpPort)
        ' Credentials are always assigned; when authentication is off, both strings are empty.
        SmtpMail.Credentials = New System.Net.NetworkCredential(strSMTPUsername, strSMTPPassword)

        'send for each contact...
        ProgressBar1.Value = 0
        ' One step per contact ID, advanced at the bottom of the outer loop whether or not the
        ' contact had addresses; an abort leaves before that step.
        ProgressBar1.Maximum = mintSendToContactIDs.Length
        For Each lngContactID As Integer In mintSendToContactIDs
            Dim ctcCurrent As New SoldadexContactMaster(lngContactID)
            ' The CheckState is converted to Boolean: Unchecked gives False, while Checked and
            ' Indeterminate give True.
            Dim detAddresses() As SoldadexContactDetail = ctcCurrent.EmailAddressGet(SoldadexContactMaster.enumCtmCodes.Email, CBool(chkAllContacts.CheckState))
            ' Reset for each contact, so the check after the address loop reflects only this
            ' contact's choices.
            blnAbortSend = False
            If Not IsNothing(detAddresses) Then


                For Each detCurrent As SoldadexContactDetail In detAddresses

                    'check current email array for a match...
                    If IsNothing(strEmailArray) Then ReDim strEmailArray(lngEmailSentArrayCounter)
                    ' The first use creates a one-slot array whose slot 0 stays empty, and each
                    ' handled address is appended at the next index. For example, after two
                    ' distinct addresses the array is {Nothing, a, b} and the counter is 2. A
                    ' repeated address, even under another contact, is skipped with no event
                    ' logged.
                    If Not cGeneral.ArrayHasValue(strEmailArray, detCurrent.Value) Then

                        blnEmailSendStatus = False
                        'not match, okay to proceed
                        Dim MailMsg As MailMessage = New MailMessage()
                        Try
                            'send email...
                            blnEmailSendStatus = False
                            MailMsg.From = New System.Net.Mail.MailAddress(txtFromAddress.Text, txtFromName.Text)
                            MailMsg.To.Add(detCurrent.Value)
                            MailMsg.Subject = txtSubject.Text
                            MailMsg.Body = txtBody.Text
                            MailMsg.IsBodyHtml = True
                            ' Synchronous send; the UI is blocked until the server replies or
                            ' throws.
                            SmtpMail.Send(MailMsg)

                            blnEmailSendStatus = True
                        Catch ex As Exception
                            'three choices: Abort, Retry, Ignore
                            Dim strMsg As String = "Unable to send email due to error (see details below). " & Environment.NewLine
                            strMsg &= "To Contact = " & ctcCurrent.Name & " and Email Address = " & detCurrent.Value & " " & Environment.NewLine
                            strMsg &= "Do you wish to: " & Environment.NewLine & Environment.NewLine
                            strMsg &= "   Abort - Exit this function and send no further emails, " & Environment.NewLine
                            strMsg &= "   Retry - Try to send this email again, or  " & Environment.NewLine
                            strMsg &= "   Ignore - Skip this email account and attempt the next. " & Environment.NewLine & Environment.NewLine
                            strMsg &= "Error Details: " & ex.Message & Environment.NewLine
                            ' Button2 makes Retry the default choice.
                            Dim dlgResult As DialogResult = MessageBox.Show(strMsg, "Unable To Send", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2)
                            Select Case dlgResult
                                Case Windows.Forms.DialogResult.Abort
                                    blnAbortSend = True
                                    ' Exit For leaves only the address loop, which skips the event
                                    ' and the duplicate-list entry for this address; the
                                    ' blnAbortSend check then leaves the contact loop.
                                    Exit For
                                Case Windows.Forms.DialogResult.Retry
                                    ' Only a single retry is made; if it also fails, the error is
                                    ' shown and the status stays False, as with Ignore.
                                    Try
                                        SmtpMail.Send(MailMsg)
                                        blnEmailSendStatus = True
                                    Catch exRetry As Exception
                                        MessageBox.Show(exRetry.Message, "Unable To Send", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    End Try
                                Case Windows.Forms.DialogResult.Ignore
                                    'Do nothing when ignore
                            End Select
                        End Try

                        'add corr email event...
                        Dim eveCurrent As New SoldadexContactCorrespondence
                        ' Logged for every attempted address, whether sent, failed or ignored,
                        ' with Status holding the outcome.
                        With eveCurrent
                            .ContactID = lngContactID
                            .CorrespondenceID = corCurrent.CrsID
                            .ActionedBy = pusrCurrent.UserID
                            .ActionedDate = Now
                            .Status = blnEmailSendStatus
                            .CreateID = pusrCurrent.UserID
                            .CreateTS = Now
                        End With 'eveCurrent
                        eveCurrent.Save()


                        MailMsg.Dispose()
                        ' The address is recorded even when sending failed, so it is not tried
                        ' again for a later contact in this run.
                        lngEmailSentArrayCounter += 1
                        ReDim Preserve strEmailArray(lngEmailSentArrayCounter)
                        strEmailArray(lngEmailSentArrayCounter) = detCurrent.Value


                    End If
                    ' Lets the form repaint and the progress bar update between synchronous sends.
                    Application.DoEvents()
                Next detCurrent
                If blnAbortSend Then Exit For
            End If
            ProgressBar1.Value += 1
        Next lngContactID

        SmtpMail = Nothing

        Me.Cursor = Cursors.Default
        ' The form closes after the loop in every case, including an abort.
        Me.Close()
    End Sub
End Class
