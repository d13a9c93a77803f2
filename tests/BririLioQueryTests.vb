Imports BririLio
Imports BririLio.modElrotra

Public Class BririLioQueryTests
    ''' <summary>
    ''' Shared by every test in the class, so all names made in one run carry the same suffix. At
    ''' 14:03:07.250 it is "Q140307250". Imported() later finds web enquiries by their last name
    ''' being exactly this value.
    ''' </summary>
    Private Shared ReadOnly Tag As String = "Q" & Now.ToString("HHmmssfff")

    ''' <summary>A new account status, so a query by it lists only this test's members.</summary>
    Private Shared Function NewStatus(ByVal Name As String) As Integer
        Dim s As New SoldadexAccountStatus With {.BusinessID = pintElrotraBusinessID, .Description = Name & Tag, .Status = True, .CreateID = pusrCurrent.UserID, .CreateTS = Now}
        ' ErrorsAll becomes the failure message, so a failed save shows why it failed.
        Assert.True(s.Save, s.ErrorsAll)
        ' AcsID is read after Save, so the caller gets the id of the stored status.
        Return s.AcsID
    End Function

    ''' <summary>An account of that status with one primary contact, an e-mail, a mobile and an address; returns the contact.</summary>
    Private Shared Function Member(ByVal Status As Integer, ByVal First As String, Optional ByVal Email As String = "") As Integer
        Dim a As New SoldadexAccountMaster With {.BusinessID = pintElrotraBusinessID, .AccountName = First & " " & Tag, .AccountStatusID = Status, .CreateID = pusrCurrent.UserID, .CreateTS = Now}
        Assert.True(a.Save, a.ErrorsAll)
        Dim c As New SoldadexContactMaster With {.BusinessID = pintElrotraBusinessID, .AccountID = a.AccountID, .FirstName = First, .LastName = Tag, .CreateID = pusrCurrent.UserID, .CreateTS = Now}
        Assert.True(c.Save)
        ' Two details are made: type 3 holds the e-mail and type 0 a mobile built from the first
        ' name's length. "Hal" and "Ivy" both give "0400 3", which the extract test expects.
        For Each d In {New SoldadexContactDetail With {.TypeID = 3, .Value = Email}, New SoldadexContactDetail With {.TypeID = 0, .Value = "0400 " & First.Length}}
            d.ContactID = c.ConID : d.Status = True : d.CreateID = pusrCurrent.UserID : d.CreateTS = Now
            ' A detail with an empty value is never saved, so a member made without Email has no
            ' e-mail detail at all.
            If d.Value <> "" Then Assert.True(d.Save)
        Next
        Dim r As New SoldadexAddressMaster With {.Street1 = "1 " & First & " St", .Suburb = "Town", .State = "NSW", .Postcode = "2000", .CreateID = pusrCurrent.UserID, .CreateTS = Now}
        ' AndAlso means AddToContact runs only after the address row saved.
        Assert.True(r.Save AndAlso r.AddToContact(c.ConID))
        Return c.ConID
    End Function

    ''' <summary>frmMemberQuery as the members menu opens it, listing the members of Status.</summary>
    Private Shared Function Query(ByVal Status As Integer) As frmMemberQuery
        Dim f As New frmMemberQuery
        f.Show()
        ' Only the entry whose acsID equals Status stays ticked and every other one is unticked,
        ' so members of earlier tests' statuses stay out of the list.
        Dim l = CType(Start.Control(f, "lstAccountStatus"), CheckedListBox)
        For i As Integer = 0 To l.Items.Count - 1
            l.SetItemChecked(i, l.Items(i)("acsID") = Status)
        Next
        Start.Click(f, "btnQueryAccountStatus")
        ' Set only after the status query has filled the grid.
        CType(Start.Control(f, "chkToggle"), CheckBox).Checked = True
        Return f
    End Function

    Private Shared Function Bar(ByVal f As Form) As String
        ' The first panel holds the form's result text, such as "3 Accounts Found".
        Return CType(Start.Control(f, "StatusStrip1"), StatusStrip).Items(0).Text
    End Function

    Private Shared Function Names(ByVal f As Form) As String()
        ' Names are sorted so assertions do not depend on the grid's row order.
        Return CType(Start.Control(f, "grdResults"), DataGridView).Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("conFirstName").Value)).OrderBy(Function(n) n).ToArray
    End Function

    ''' <summary>Queries by enrolment in classes of Type in the form's range, or with Absent by no enrolment.</summary>
    Private Shared Sub Enrolled(ByVal f As Form, ByVal Type As Integer, ByVal Absent As Boolean)
        Dim l = CType(Start.Control(f, "lstClassTypes"), CheckedListBox)
        For i As Integer = 0 To l.Items.Count - 1
            l.SetItemChecked(i, l.Items(i)("ctpID") = Type)
        Next
        ' With Absent true the same class types select members with no enrolment in them.
        CType(Start.Control(f, "chkEnrollmentNo"), CheckBox).Checked = Absent
        Start.Click(f, "btnQueryByEnrollment")
    End Sub

    <Fact>
    Public Sub QueryListsTheMembersOfTheTickedStatusAndSale()
        Start.Begin()
        Dim s = NewStatus("Query"), item = BririLioSalesTests.NewItem("Item " & Tag, 10)
        Member(s, "Ada") : Member(s, "Ben")
        ' Cy has a status of his own, so only the sale query can bring him into the list.
        Dim c As New SoldadexContactMaster(Member(NewStatus("Other"), "Cy")), u = pusrCurrent.UserID
        Dim h As New SoldadexSalesHeader With {.BusinessID = pintElrotraBusinessID, .AccountID = c.AccountID, .SaleDate = Now, .Status = True, .Active = True, .CreateID = u, .CreateTS = Now}
        ' The sale line is saved only if the header saved and gave h.slhID.
        Assert.True(h.Save AndAlso New SoldadexSalesLines With {.SalesHeaderID = h.slhID, .LineNumber = 1, .ItemID = item, .StartDate = Now, .Status = True, .CreateID = u, .CreateTS = Now}.Save)
        Assert.True(New SoldadexSalesContact With {.SalesHeaderID = h.slhID, .ContactID = c.ConID, .Status = True, .CreateID = u, .CreateTS = Now}.Save)
        ' Dee is enrolled in a class of a new type three days ago, inside the default range of a month.
        Dim t As New SoldadexClassType With {.BusinessID = pintElrotraBusinessID, .Name = "Kata" & Tag, .Status = True, .CreateID = u, .CreateTS = Now}
        ' The class ran from 18:00 to 19:00 three days before today.
        Dim k As New SoldadexClassMaster With {.StartTime = Today.AddDays(-3).AddHours(18), .EndTime = Today.AddDays(-3).AddHours(19), .Status = True, .CreateID = u, .CreateTS = Now}
        Assert.True(t.Save)
        ' The new type's id is taken as the largest ctpID right after t.Save, so this relies on
        ' that save having made the highest id.
        k.TypeID = CInt(New ElrotraGeneral().GetDataRow("SELECT MAX(ctpID) FROM tblClassType")(0))
        ' Dee gets a third status, so only the enrolment query can list her.
        Assert.True(k.Save AndAlso New SoldadexEnrollment With {.ContactID = Member(NewStatus("Class"), "Dee"), .ClassID = k.ClsID, .Status = True, .CreateID = u, .CreateTS = Now}.Save)
        Using f = Query(s)
            Assert.Equal({"Ada", "Ben"}, Names(f))
            Dim l = CType(Start.Control(f, "lstSales"), CheckedListBox)
            ' Ticks the sale item whose ItemData is the new item's id in text form.
            l.SetItemChecked(l.Items.Cast(Of ListItem).ToList.FindIndex(Function(i) i.ItemData = item.ToString), True)
            Start.Click(f, "btnQueryBySale")
            ' Ada and Ben remain after the sale query, so each query adds to the list rather than
            ' replacing it.
            Assert.Equal({"Ada", "Ben", "Cy"}, Names(f))
            Assert.Equal("3 Accounts Found", Bar(f))
            Enrolled(f, k.TypeID, False)
            ' The enrolment query adds Dee to the three already listed.
            Assert.Equal({"Ada", "Ben", "Cy", "Dee"}, Names(f))
        End Using
        ' Not enrolled: every other member, but not Dee.
        Using f As New frmMemberQuery
            f.Show()
            Enrolled(f, k.TypeID, True)
            Assert.Contains("Ada", Names(f))
            Assert.DoesNotContain("Dee", Names(f))
        End Using
    End Sub

    ''' <summary>Sends Subject from frmEmail to the ticked members, as btnEmail opens it.</summary>
    Private Shared Function Mail(ByVal f As Form, ByVal Subject As String) As String
        ' The handler is registered before the click because frmEmail is modal and would block the
        ' click until it closes.
        Modal.On("frmEmail", Sub(d)
                                 Start.Control(d, "txtSubject").Text = Subject
                                 Start.Control(d, "txtBody").Text = "<p>See you Saturday</p>"
                                 Start.Click(d, "btnSend")
                             End Sub)
        Start.Click(f, "btnEmail")
        Modal.Done()
        ' The whole log at the path in SMTP_LOG is returned, so callers match text that carries
        ' Tag to pick out this test's mail.
        Return IO.File.ReadAllText(Environment.GetEnvironmentVariable("SMTP_LOG"))
    End Function

    Private Shared Function Logged(ByVal Contact As Integer) As Integer
        ' Counts only correspondence rows with ccrStatus = 1 for that contact.
        Return New ElrotraGeneral().GetDataTable("SELECT * FROM tblContactCorrespondence WHERE ccrStatus = 1 AND ccrContactID = " & Contact).Rows.Count
    End Function

    <Fact>
    Public Sub EmailGoesToTheListedMembersAndIsLogged()
        Start.Begin()
        Dim s = NewStatus("Mail")
        Dim c = Member(s, "Dan", "dan" & Tag & "@example.com") : Member(s, "Eve", "eve" & Tag & "@example.com")
        Using f = Query(s)
            Dim log = Mail(f, "Grading " & Tag)
            Assert.Contains("To: dan" & Tag & "@example.com", log)
            ' Carriage returns are removed so the From, To and Subject lines must appear in a row,
            ' joined by line feeds only.
            Assert.Contains("From: ""Dojo Office"" <office@localhost>" & vbLf & "To: eve" & Tag & "@example.com" & vbLf & "Subject: Grading " & Tag, log.Replace(vbCr, ""))
        End Using
        Assert.Equal(1, Logged(c))
    End Sub

    <Fact>
    Public Sub AnAddressThatFailsAgainOnRetryIsReportedAndLoggedAsNotSent()
        Start.Begin()
        Dim s = NewStatus("Retry")
        ' The address is not in the form name@domain, so sending to it fails.
        Dim c = Member(s, "Hal", "hal at example")
        Using f = Query(s)
            Modal.On("frmEmail", Sub(d)
                                     Start.Control(d, "txtSubject").Text = "Retry " & Tag
                                     ' Sent after this tick, so the next one can answer the failure.
                                     d.BeginInvoke(Sub() Start.Click(d, "btnSend"))
                                 End Sub)
            ' The "&" is removed because it marks a keyboard mnemonic in the button's text, which
            ' would otherwise read "&Retry".
            Modal.On("Unable To Send", Sub(d) d.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Retry").PerformClick())
            Start.Click(f, "btnEmail")
            Modal.Done()
        End Using
        Assert.StartsWith("Unable To Send", Dialogs.Shown.Last)
        ' The failed send leaves no active correspondence row for Hal.
        Assert.Equal(0, Logged(c))
    End Sub

    <Fact>
    Public Sub ChangeStatusMovesTheTickedAccounts()
        Start.Begin()
        Dim s = NewStatus("From"), t = NewStatus("To")
        Member(s, "Fay") : Member(s, "Gus")
        Using f = Query(s)
            Modal.On("frmAccountStatusSelect", Sub(d)
                                                   Dim g = CType(Start.Control(d, "grdAccountStatuses"), DataGridView)
                                                   ' The current cell is moved to column 1 of the row
                                                   ' whose acsID is the target status before Accept is
                                                   ' clicked.
                                                   g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("acsID").Value = t).Cells(1)
                                                   Start.Click(d, "btnAccept")
                                               End Sub)
            Start.Click(f, "btnChangeStatus")
            Modal.Done()
        End Using
        ' Both accounts now appear under the target status.
        Using f = Query(t)
            Assert.Equal({"Fay", "Gus"}, Names(f))
        End Using
    End Sub

    <Fact>
    Public Sub ExtractWritesTheTickedMembersToAFile()
        Start.Begin()
        Dim s = NewStatus("Extract"), file = IO.Path.GetTempPath & Tag & ".txt"
        Member(s, "Hal", "hal@example.com") : Member(s, "Ivy")
        Using f = Query(s)
            ' SaveFileDialog1 is not public, so reflection reads it and presets the file name; the
            ' dialog then only needs to be accepted.
            CType(f.GetType.GetProperty("SaveFileDialog1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), SaveFileDialog).FileName = file
            Modal.On("Save As", Sub(d) d.AcceptButton.PerformClick())
            Start.Click(f, "btnExtract")
            Modal.Done()
            Assert.Equal("2 Rows Extracted", Bar(f))
        End Using
        ' Each line starts with a pipe. Ivy's e-mail column is empty because Member saved no
        ' e-mail detail for her.
        Assert.Equal({"|First Name|Surname|Email Address|Mobile Ph|Street|State|Postcode",
                      "|Hal|" & Tag & "|hal@example.com|0400 3|1 Hal St|NSW|2000",
                      "|Ivy|" & Tag & "||0400 3|1 Ivy St|NSW|2000"}, IO.File.ReadAllLines(file))
    End Sub

    ''' <summary>Serves Lines as the enquiry file (from the folder run.sh's web server serves) and clicks Download.</summary>
    Private Shared Function Download(ByVal ParamArray Lines() As String) As String
        ' The file is written to the same folder as the SMTP log.
        IO.File.WriteAllLines(IO.Path.GetDirectoryName(Environment.GetEnvironmentVariable("SMTP_LOG")) & "/Web_Enrol.txt", Lines)
        Using f As New frmMemberMenu
            f.Show()
            Dim b = Start.Control(f, "btnDownload")
            ' The button is made visible and its tab page selected before the click. Its Parent is
            ' the tab page, and that page's Parent is the TabControl.
            b.Visible = True
            CType(b.Parent.Parent, TabControl).SelectedTab = b.Parent
            Start.Click(f, "btnDownload")
            Return Bar(f)
        End Using
    End Function

    Private Shared Function Enquiry(ByVal First As String, ByVal Fields As String) As String
        ' Builds one pipe-separated line of key=value fields. The date is a minute after now in
        ' yyyyMMdd HH:mm:ss form, followed by first_name, last_name (Tag) and Fields.
        Return "yyyymmdd=" & Now.AddMinutes(1).ToString("yyyyMMdd HH:mm:ss") & "|first_name=" & First & "|last_name=" & Tag & "|" & Fields
    End Function

    Private Shared Function Imported(ByVal First As String) As DataRow
        ' Joins account and status so the row also carries acsDescription.
        Dim t = New ElrotraGeneral().GetDataTable("SELECT * FROM tblContactMaster JOIN tblAccountMaster ON accAccountID = conAccountID AND accBusinessID = conBusinessID " &
            "JOIN tblAccountStatus ON acsID = accAccountStatusID WHERE conLastName = '" & Tag & "' AND conFirstName = '" & First & "' AND conBusinessID = " & pintElrotraBusinessID)
        ' Nothing is returned unless exactly one contact matches, so a duplicate import also fails
        ' the assertions.
        Return If(t.Rows.Count = 1, t.Rows(0), Nothing)
    End Function

    <Fact>
    Public Sub DownloadImportsTheWebEnquiries()
        Start.Begin()
        ' Jo's asthma field has no contact-detail type, and the next lines find it in his first
        ' contact note.
        Assert.Equal("Generating Report", Download(Enquiry("Jo", "email=jo@example.com|address1=2 Web Rd|suburb=Town|asthma=Yes|"), Enquiry("Kim", "mobile_phone=0411|")))
        Dim r = Imported("Jo")
        ' An imported account gets the status described as "Enquiry".
        Assert.Equal("Enquiry", r("acsDescription"))
        Assert.Equal("jo@example.com", New SoldadexContactMaster(r("conID")).EmailAddressGet(3, False)(0).Value)
        Assert.Contains("asthma", New SoldadexContactMaster(r("conID")).ContactNotes(0).Text)
        Dim k As New SoldadexContactMaster(Imported("Kim")("conID"))
        ' Reads Kim's mobile through the contact's indexer by detail code.
        Assert.Equal("0411", k(SoldadexContactMaster.enumCtmCodes.MobilePhone, False)(0).Value)
    End Sub

    <Fact>
    Public Sub AnEnquiryWithoutItsDateIsSkipped()
        Start.Begin()
        ' The second line has no yyyymmdd field.
        Download(Enquiry("Lou", "email=|"), "first_name=Max|last_name=" & Tag & "|")
        ' Lou is imported, but the empty email field gives him no e-mail detail.
        Assert.Null(New SoldadexContactMaster(Imported("Lou")("conID")).EmailAddressGet(3, False))
        Assert.Null(Imported("Max"))
        ' A line whose month is no number is skipped too, and the next line, with an empty field, is read.
        Assert.Equal("Generating Report", Download("yyyymmdd=" & Now.AddMinutes(1).ToString("yyyy") & "xx01 10:00:00|first_name=Bad|last_name=" & Tag & "|", Enquiry("Nat", "|mobile_phone=0412|")))
        Assert.Null(Imported("Bad"))
        Assert.NotNull(Imported("Nat"))
    End Sub

    <Fact>
    Public Sub AQueryWithNoMatchListsNothingAndMailsNoOne()
        Start.Begin()
        Using f = Query(NewStatus("Empty"))
            Assert.Empty(Names(f))
            Start.Click(f, "btnEmail")
            ' Dialogs.Shown holds the text of each message shown, and an empty list produces one
            ' mentioning "no Account Contacts".
            Assert.Contains(Dialogs.Shown, Function(t) t.Contains("no Account Contacts"))
        End Using
    End Sub

    <Fact>
    Public Sub EmailSkipsAContactWithoutAnAddress()
        Start.Begin()
        Dim s = NewStatus("NoMail")
        ' Ned has no e-mail detail and Ona has one.
        Dim c = Member(s, "Ned"), o = Member(s, "Ona", "ona" & Tag & "@example.com")
        Using f = Query(s)
            ' Exactly one message carries this subject, so only Ona was mailed.
            Assert.Single(Text.RegularExpressions.Regex.Matches(Mail(f, "Nobody " & Tag), "Subject: Nobody " & Tag))
        End Using
        Assert.Equal(0, Logged(c))
        Assert.Equal(1, Logged(o))
    End Sub
End Class
