' Builds and sends HTML emails for a failed payment and for an expiring credit card, then logs
' each sent message through the stored-procedure class. Each public sender loads a template by
' email type and fetches one recipient row. It swaps the angle-bracket placeholders for row
' values, sends over SMTP with host, port and credentials from settings, and returns True or
' False. Failures are not thrown to the caller; they go into a private error list that ErrorsAll
' joins for reading, and that list keeps growing across calls on the same instance.
Imports System.Net.Mail

Public Class clsEmail

#Region " Properties "

    Private mintBusinessID As Integer
    ''' <summary>
    ''' Collected error messages; stays Nothing until the first AddToErrors call and is not cleared
    ''' anywhere in this class.
    ''' </summary>
    Private mstrErrors() As String

#End Region

#Region " Return Errors All "
    ''' <summary>
    ''' Joins the stored messages, each followed by a newline, and returns an empty string when none
    ''' have been recorded.
    ''' </summary>
    ReadOnly Property ErrorsAll() As String
        Get
            Dim strReturn As String = ""
            If Not IsNothing(mstrErrors) Then
                Dim strError As String
                For Each strError In mstrErrors
                    strReturn += strError & Environment.NewLine
                Next
            End If
            Return strReturn
        End Get
    End Property
#End Region

#Region " Transaction reversed"

    Public Function SendEmail_TransactionReversed(ByVal TransactionID As Integer) As Boolean
        Dim blnReturn As Boolean = True

        Dim dt As DataTable
        Dim clsSP As New clsGeckoStoredProcedures
        Dim strTemplate As String = ""
        ' The template is loaded first, and if that fails the transaction lookup is skipped.
        If clsSP.CorrespondenceMasterGetText(strTemplate, GeckoGeneral.EmailType.FailedPayment) = False Then
            AddToErrors("CorrespondenceMasterGetText" & Environment.NewLine & clsSP.ErrorsAll)
            blnReturn = False
        ElseIf clsSP.TransactionDetailsForReversal(TransactionID, dt) = False Then
            AddToErrors("CorrespondenceMasterGetText" & Environment.NewLine & clsSP.ErrorsAll)
            blnReturn = False
        Else
            ' Only the first row is used; an empty result is reported as an error of its own
            ' below.
            If dt.Rows.Count > 0 Then
                Dim dtr As DataRow = dt.Rows(0)
                Dim client As New SmtpClient(My.Settings.SmtpHost, My.Settings.SmtpPort)
                client.Credentials = New System.Net.NetworkCredential(My.Settings.MailerSmtpUserName, My.Settings.MailerSmtpPassword)

                Dim strBody As String = strTemplate
                Dim Message = New MailMessage()

                Try
                    Message.From = New MailAddress("DoNotReply@paymail.example", "The Gecko Payment System") ' could easily get this from a table depending where its cleaner to store it (ie table or web.config)
                    Message.To.Add(dtr("rngEmailAddress"))
                    Message.CC.Add(dtr("busEmailNotifications"))

                    Message.Priority = MailPriority.High
                    Message.Subject = "Failed Payment Notification"

                    strBody = strBody.Replace("<rngEmailTo>", dtr("rngEmailTo"))
                    strBody = strBody.Replace("<busFullName>", dtr("busFullName"))

                    ' The amount is bolded and shown with a currency sign, thousands separator and
                    ' two decimals, so 1234.5 becomes $1,234.50.
                    Dim strAmount As String = "<strong>" & Format(CDbl(dtr("trnPaymentAmount")), "$#,##0.00") & "</strong>"
                    strBody = strBody.Replace("<trnPaymentAmount>", strAmount)

                    ' Dates show the full weekday name, a two-digit day, the abbreviated month
                    ' name and a four-digit year.
                    Dim strPaymentDate As String = "<strong>" & Format((dtr("trnPaymentDate")), "dddd dd-MMM-yyyy") & "</strong>"
                    strBody = strBody.Replace("<trnPaymentDate>", strPaymentDate)

                    Dim strPaymentRebill As String = "<strong>" & Format((dtr("rngPaymentDateRebill")), "dddd dd-MMM-yyyy") & "</strong>"
                    strBody = strBody.Replace("<rngPaymentDateRebill>", strPaymentRebill)

                    ' The template marks line breaks with <crlf>, and because the body is sent as
                    ' HTML they become paragraph tags.
                    strBody = strBody.Replace("<crlf>", "<p>")

                    Message.Body = strBody
                    Message.IsBodyHtml = True

                    client.Send(Message)

                    ' log result
                    If clsSP.CorrespondenceLogInsert(GeckoGeneral.EmailType.FailedPayment, CInt(dtr("rngID")), strBody, dtr("rngEmailAddress"), 1) = False Then
                        AddToErrors("CorrespondenceLogInsert" & Environment.NewLine & clsSP.ErrorsAll)
                    End If
                    blnReturn = True

                Catch ex As Exception
                    ' Failures from address parsing, placeholder replacement or sending all end up
                    ' here, and the log insert is then skipped.
                    blnReturn = False
                    AddToErrors(ex.Message)
                End Try
                ' Runs on both the success path and the caught-failure path.
                Message.Dispose()

            Else
                AddToErrors("No data returned from proc TransactionDetailsForReversal")
                blnReturn = False
            End If
        End If


        Return blnReturn

    End Function

    ''' <summary>
    ''' Follows the same send-and-log steps as the reversal email, but reads the recipient row with
    ''' an inline query instead of a stored procedure, and the body fills only the name
    ''' placeholders.
    ''' </summary>
    Public Function SendEmail_CreditCardExpiry(ByVal BankAccountID As Integer) As Boolean
        Dim blnReturn As Boolean = True

        Dim dt As New DataTable
        Dim clsSP As New clsGeckoStoredProcedures
        Dim strTemplate As String = ""
        Dim g As New GeckoGeneral, con As SqlClient.SqlConnection
        ' If the connection cannot be opened, dt stays empty, and the row-count check below
        ' reports it along with the GeckoGeneral errors.
        If g.ConnectToDatabase(con) Then
            ' When several arrangements share the account, the one with the highest rngStatus is
            ' chosen, and ties go to the highest rngID.
            Dim cmd As New SqlClient.SqlCommand("SELECT TOP 1 rngID, rngEmailTo, rngEmailAddress, busFullName, busEmailNotifications FROM tblArrangementMaster JOIN tblBusinessMaster ON busID = rngBusinessID WHERE rngBankAccountID = @BankAccountID ORDER BY rngStatus DESC, rngID DESC", con)
            cmd.Parameters.AddWithValue("@BankAccountID", BankAccountID)
            Call New SqlClient.SqlDataAdapter(cmd).Fill(dt)
            con.Close()
        End If
        If clsSP.CorrespondenceMasterGetText(strTemplate, GeckoGeneral.EmailType.CreditCardExpiry) = False Then
            AddToErrors("CorrespondenceMasterGetText" & Environment.NewLine & clsSP.ErrorsAll)
            blnReturn = False
        ElseIf dt.Rows.Count = 0 Then
            AddToErrors("No arrangement uses this bank account" & Environment.NewLine & g.ErrorsAll)
            blnReturn = False
        Else
            Dim dtr As DataRow = dt.Rows(0)
            Dim client As New SmtpClient(My.Settings.SmtpHost, My.Settings.SmtpPort)
            client.Credentials = New System.Net.NetworkCredential(My.Settings.MailerSmtpUserName, My.Settings.MailerSmtpPassword)

            Dim strBody As String = strTemplate
            Dim Message = New MailMessage()

            Try
                Message.From = New MailAddress("DoNotReply@paymail.example", "The Gecko Payment System") ' could easily get this from a table depending where its cleaner to store it (ie table or web.config)
                Message.To.Add(dtr("rngEmailAddress"))
                Message.CC.Add(dtr("busEmailNotifications"))

                Message.Priority = MailPriority.High
                Message.Subject = "Credit Card Expiry"

                strBody = strBody.Replace("<rngEmailTo>", dtr("rngEmailTo"))
                strBody = strBody.Replace("<busFullName>", dtr("busFullName"))

                strBody = strBody.Replace("<crlf>", "<p>")

                Message.Body = strBody
                Message.IsBodyHtml = True

                client.Send(Message)

                ' log result
                If clsSP.CorrespondenceLogInsert(GeckoGeneral.EmailType.CreditCardExpiry, CInt(dtr("rngID")), strBody, dtr("rngEmailAddress"), 1) = False Then
                    AddToErrors("CorrespondenceLogInsert" & Environment.NewLine & clsSP.ErrorsAll)
                End If
                blnReturn = True

            Catch ex As Exception
                blnReturn = False
                AddToErrors(ex.Message)
            End Try
            Message.Dispose()
        End If


        Return blnReturn

    End Function

#End Region

#Region " Private Methods "


    ''' <summary>
    ''' Appends one message to mstrErrors, growing the array by one slot on each call.
    ''' </summary>
    Private Sub AddToErrors(ByVal ErrorMessage As String)
        Dim intPosition As Integer = 0

        'get the position of the  next error
        Try
            ' UBound throws while the array is still Nothing, so the first message is stored at
            ' index 0.
            intPosition = UBound(mstrErrors)
        Catch ex As Exception
            intPosition = -1
        End Try
        ReDim Preserve mstrErrors(intPosition + 1)
        mstrErrors(intPosition + 1) = ErrorMessage

    End Sub

#End Region

End Class
