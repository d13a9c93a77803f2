Imports BririLio
Imports BririLio.modElrotra
Imports System.Reflection

''' <summary>
''' Each test pulls the fixture from Data, drives a report or summary form, and reads the rows it
''' produced through Viewer or the form's result grid, comparing them with numbers worked out from
''' the fixture.
''' </summary>
Public Class BririLioReportTests
    ''' <summary>
    ''' A time of day down to the millisecond, appended to every name the fixture creates, so rows
    ''' from this run can be picked out from rows left by other runs in the same database.
    ''' </summary>
    Private Shared ReadOnly Tag As String = Now.ToString("HHmmssfff")
    ''' <summary>
    ''' Stays Nothing until Data finishes its first full build, then holds the ids by key for every
    ''' later test in the run.
    ''' </summary>
    Private Shared Made As Dictionary(Of String, Integer)

    ''' <summary>
    ''' Fails the test when ExecCommand returns False, and uses the SQL text as the failure message
    ''' so the statement that failed is shown.
    ''' </summary>
    Private Shared Sub X(ByVal Sql As String)
        Assert.True(New ElrotraGeneral().ExecCommand(Sql), Sql)
    End Sub

    ''' <summary>
    ''' After the insert, the new row's id is read as the highest value of Key in the whole table.
    ''' This holds only while keys grow with each insert and no other insert lands between the two
    ''' statements.
    ''' </summary>
    Private Shared Function Add(ByVal Sql As String, ByVal Table As String, ByVal Key As String) As Integer
        X(Sql)
        Return New ElrotraGeneral().GetDataRow("SELECT MAX(" & Key & ") FROM " & Table)(0)
    End Function

    ''' <summary>
    ''' Gives a quoted SQL date literal Days from now, keeping the current time of day; for example,
    ''' Q(-7) is the moment one week ago written as 'yyyy-MM-dd HH:mm:ss'.
    ''' </summary>
    Private Shared Function Q(ByVal Days As Integer) As String
        Return "'" & Now.AddDays(Days).ToString("yyyy-MM-dd HH:mm:ss") & "'"
    End Function

    ''' <summary>
    ''' CType throws if the named control is not a T, so a wrong type argument fails the test at the
    ''' lookup rather than later.
    ''' </summary>
    Private Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal Name As String) As T
        Return CType(Start.Control(f, Name), T)
    End Function

    ''' <summary>Once per run: two accounts (the second referred by Ann), classes, a grading, a competition, a note, two sales, two batches, two Gecko distributions.</summary>
    Private Shared Function Data() As Dictionary(Of String, Integer)
        ' Begin runs on every call, before the cache is checked, so each test gets it even when
        ' the rows already exist.
        Start.Begin()
        ' Every test in the run shares the same rows, so a test that changes them changes what
        ' later tests read.
        If Made IsNot Nothing Then Return Made
        Dim D As New Dictionary(Of String, Integer)
        Dim B = pintElrotraBusinessID.ToString
        ' A top-level source with parent 0; the next insert adds "Gen" as its child, which the
        ' account-source test expects to see under it.
        D("src") = Add("INSERT INTO tblSource (srcParentID, srcBusinessID, srcDescription, srcStatus, srcActive) VALUES (0," & B & ",'Src" & Tag & "',1,1)", "tblSource", "srcID")
        D("gen") = Add("INSERT INTO tblSource (srcParentID, srcBusinessID, srcDescription, srcStatus, srcActive) VALUES (" & D("src") & "," & B & ",'Gen" & Tag & "',1,1)", "tblSource", "srcID")
        ' Builds two accounts, "acc" and "ref", each with two contacts, stored under keys such as
        ' acc0 and ref1.
        For Each n In {"acc", "ref"}
            Dim a As New SoldadexAccountMaster With {.BusinessID = pintElrotraBusinessID, .AccountName = n & Tag, .CreateID = pusrCurrent.UserID, .CreateTS = Now}
            Assert.True(a.Save)
            D(n) = a.AccountID
            For i As Integer = 0 To 1
                ' First names join Ann or Bob to the account key, for example "Annacc" and
                ' "Bobref". The last name is Tag, which is why some tests expect "Annacc "
                ' followed by Tag.
                Dim c As New SoldadexContactMaster With {.BusinessID = pintElrotraBusinessID, .AccountID = a.AccountID, .RelationshipID = i, .FirstName = {"Ann", "Bob"}(i) & n, .LastName = Tag, .Status = True, .CreateID = pusrCurrent.UserID, .CreateTS = Now}
                Assert.True(c.Save)
                D(n & i) = c.ConID
            Next
        Next
        ' Only the "acc" account gets the source and sub-source, which is what the account-source
        ' counts look for.
        X("UPDATE tblAccountMaster SET accSourceTypeID = " & D("src") & ", accSourceGeneralID = " & D("gen") & " WHERE accBusinessID = " & B & " AND accAccountID = " & D("acc"))
        ' The "ref" account names Annacc as its referrer, which gives Annacc the Referrals count
        ' of 1 in the contact summary.
        X("UPDATE tblAccountMaster SET accReferralContactID = " & D("acc0") & " WHERE accBusinessID = " & B & " AND accAccountID = " & D("ref"))
        D("type") = Add("INSERT INTO tblClassType (ctpBusinessID, ctpName, ctpStatus) VALUES (" & B & ",'Type" & Tag & "',1)", "tblClassType", "ctpID")
        ' Adds classes 14 and 7 days back and one a day ahead. D("cls") is overwritten on each
        ' pass and ends holding the future class.
        For Each day In {-14, -7, 1}
            D("cls") = Add("INSERT INTO tblClassMaster (clsTypeID, clsStart, clsEnd, clsCancelled, clsStatus) VALUES (" & D("type") & "," & Q(day) & "," & Q(day) & ",0,1)", "tblClassMaster", "clsID")
            ' Ann is enrolled in all three classes and Bob only in the two past ones, making five
            ' enrolment rows of this class type.
            For Each con In If(day < 0, {D("acc0"), D("acc1")}, {D("acc0")})
                X("INSERT INTO tblEnrollment (enlContactID, enlClassID, enlStatus, enlAttendanceID) VALUES (" & con & "," & D("cls") & ",1,1)")
            Next
        Next
        ' The grading is dated 10 days back, the competition 5 days back and the note 2 days back,
        ' all inside the first contact-summary run and before its second date.
        Dim grd = Add("INSERT INTO tblGradeMaster (grdBusinessID, grdStyleID, grdName, grdSort, grdStatus) VALUES (" & B & ",1,'Belt" & Tag & "',1,1)", "tblGradeMaster", "grdID")
        X("INSERT INTO tblContactGradings (cgrContactID, cgrGradeID, cgrDate, cgrStatus) VALUES (" & D("acc0") & "," & grd & "," & Q(-10) & ",1)")
        Dim cmp = Add("INSERT INTO tblCompetitionMaster (cmpBusinessID, cmpName, cmpDescription, cmpDateStart, cmpStatus) VALUES (" & B & ",'Cup" & Tag & "',''," & Q(-5) & ",1)", "tblCompetitionMaster", "cmpID")
        X("INSERT INTO tblCompetitors (cptCompetitionID, cptContactID, cptDivisionID, cptResultID, cptStatus) VALUES (" & cmp & "," & D("acc0") & ",1,1,1)")
        X("INSERT INTO tblContactNote (cnnContactID, cnnTypeID, cnnText, cnnStatus, cnnCreateTS) VALUES (" & D("acc0") & ",1,'Note" & Tag & "',1," & Q(-2) & ")")
        Dim itm As New SoldadexItemMaster With {.BusinessID = pintElrotraBusinessID, .Name = "Item" & Tag, .ValidMonths = 1, .PriceBase = 100, .PriceTax = 10, .Status = True, .CreateID = pusrCurrent.UserID, .CreateTS = Now}
        Assert.True(itm.Save)
        ' The "empty" batch gets no payments, so the batch report has nothing to list for it.
        D("batch") = Add("INSERT INTO tblPaymentBatch (pmbBusinessID, pmbName, pmbOpen, pmbDateOpen, pmbStatus) VALUES (" & B & ",'Batch" & Tag & "',1," & Q(-20) & ",1)", "tblPaymentBatch", "pmbID")
        D("empty") = Add("INSERT INTO tblPaymentBatch (pmbBusinessID, pmbName, pmbOpen, pmbDateOpen, pmbStatus) VALUES (" & B & ",'Empty" & Tag & "',1," & Q(-20) & ",1)", "tblPaymentBatch", "pmbID")
        ' Both sales, dated 3 days back, get the same two lines, so each one totals 165.
        For Each s In {"sale", "unpaid"}
            D(s) = Add("INSERT INTO tblSalesHeader (slhBusinessID, slhAccountID, slhSaleDate, slhDescription, slhNotes, slhStatus, slhActive) VALUES (" & B & "," & D("acc") & "," & Q(-3) & ",'" & s & Tag & "','',1,1)", "tblSalesHeader", "slhID")
            For Each p In {100, 50}
                X("INSERT INTO tblSalesLines (sllSalesHeaderID, sllLineNumber, sllItemID, sllStartDate, sllPriceBase, sllPriceTax, sllStatus) VALUES (" & D(s) & "," & If(p = 100, 1, 2) & "," & itm.ItemID & "," & Q(-3) & "," & p & "," & p \ 10 & ",1)")
            Next
        Next
        ' Both payments go to "sale" and to the "batch" batch. The date is Q(1 - amt \ 10), so the
        ' 30 is dated 2 days back and the 10 today. This leaves "sale" at 165 - 40 = 125, "unpaid"
        ' at 165, and the account at 290.
        For Each amt In {30, 10}
            X("INSERT INTO tblPaymentMaster (pmtSalesHeaderID, pmtMethodID, pmtDate, pmtAmount, pmtBatchID, pmtStatus) VALUES (" & D("sale") & ",1," & Q(1 - amt \ 10) & "," & amt & "," & D("batch") & ",1)")
        Next
        Dim G As New Gecko.GeckoGeneral, GB = pintGeckoBusinessID.ToString
        For Each dist In {"dist", "nodist"}
            ' Back is 0 for "dist", which falls due today and covers transactions from 30 days
            ' back to yesterday. For "nodist" it is 100, which shifts that window to between 130
            ' and 101 days back.
            Dim Back = If(dist = "dist", 0, 100)
            Assert.True(G.ExecCommand("INSERT INTO tblDistributionMaster (dstBusinessID, dstDateDue, dstTransFrom, dstTransTo, dstAmountGross, dstAmountComm, dstAmountDist, dstCompleted, dstStatus) VALUES (" & GB & "," & Q(-Back) & "," & Q(-Back - 30) & "," & Q(-Back - 1) & ",300,30,270,1,1)"))
            ' The id is the highest dstID in the whole table, whatever its business.
            D(dist) = G.GetDataRow("SELECT MAX(dstID) FROM tblDistributionMaster")(0)
        Next
        ' The transactions are dated Q(-amt \ 10), that is 10 and 20 days back. Both fall inside
        ' the "dist" window and neither falls inside the "nodist" one.
        For Each amt In {100, 200}
            Assert.True(G.ExecCommand("INSERT INTO tblTransactionMaster (trnBusinessID, trnTypeID, trnAccountName, trnPaymentDate, trnPaymentAmount, trnStatus) VALUES (" & GB & ",1,'acc" & Tag & "'," & Q(-amt \ 10) & "," & amt & ",1)"))
        Next
        ' The cache is set only once every insert has succeeded. A build that failed part way is
        ' therefore run again by the next test.
        Made = D
        Return D
    End Function

    Private Shared Title As String

    ''' <summary>The tables the last report viewer (or the last MDI child of Parent) shows, its own then each subreport's as "name: table"; Title gets its title; the viewer is closed.</summary>
    Private Shared Function Viewer(Optional ByVal Parent As Form = Nothing) As Dictionary(Of String, DataTable)
        ' Takes the last report viewer among the open forms, or among Parent's MDI children. Last
        ' throws when no viewer is open, which fails the test.
        Dim v = If(Parent Is Nothing, Application.OpenForms.Cast(Of Form)(), Parent.MdiChildren).OfType(Of frmReportViewer)().Last()
        Title = v.Text
        ' The viewer control holds a TabControl with one page per table. Each page's first control
        ' is a DataGridView bound to that table.
        Dim tabs = Start.Control(v, "CrystalReportViewer1").Controls.OfType(Of TabControl)().First()
        ' ToDictionary throws if two pages share a caption.
        Viewer = tabs.TabPages.Cast(Of TabPage).ToDictionary(Function(p) p.Text, Function(p) CType(CType(p.Controls(0), DataGridView).DataSource, DataTable))
        ' Closing the viewer means a later call cannot pick up this one instead of the next
        ' report.
        v.Close()
    End Function

    ''' <summary>
    ''' Returns one trimmed string per row, in row order. A DBNull value comes back as "".
    ''' </summary>
    Private Shared Function Col(ByVal t As DataTable, ByVal Name As String) As String()
        Return t.Rows.Cast(Of DataRow).Select(Function(r) r(Name).ToString().Trim()).ToArray()
    End Function

    ''' <summary>
    ''' Values are compared as strings, so an Integer id matches a numeric column. Items that are
    ''' already ticked stay ticked.
    ''' </summary>
    Private Shared Sub Check(ByVal List As CheckedListBox, ByVal Column As String, ByVal Value As Object)
        For i As Integer = 0 To List.Items.Count - 1
            If CStr(CType(List.Items(i), DataRowView)(Column)) = CStr(Value) Then List.SetItemChecked(i, True)
        Next
    End Sub

    <Fact>
    Public Sub PaymentBatchReportListsItsPaymentsAndAnEmptyBatchNone()
        Dim d = Data()
        Using f As New frmRpt0003_PaymentBatch
            f.Show()
            Dim l = Ctl(Of CheckedListBox)(f, "lstBatches")
            ' Ticks the batch that has two payments; the report must list them as $30.00 then
            ' $10.00.
            Check(l, "pmbID", d("batch"))
            Start.Click(f, "btnRun")
            Assert.Equal({"$30.00", "$10.00"}, Col(Viewer()("Payment"), "PmtAmount"))
            Assert.Equal("Test Dojo", Title)
            ' Unticks the first ticked batch, leaving only the empty batch ticked for the second
            ' run.
            l.SetItemChecked(l.CheckedIndices(0), False)
            Check(l, "pmbID", d("empty"))
            Start.Click(f, "btnRun")
            ' The message box is not answered. Its caption and text are recorded in Dialogs.Shown,
            ' which this assertion searches.
            Assert.Contains(Dialogs.Shown, Function(s) s.Contains("No records were found"))
        End Using
    End Sub

    <Fact>
    Public Sub SignInSheetPrintsTheSavedSetsKids()
        Dim d = Data()
        Using f As New frmRpt0007_SignIn
            f.Show()
            Ctl(Of TextBox)(f, "txtDescription").Text = "Set" & Tag
            Check(Ctl(Of CheckedListBox)(f, "lstParm007ClassTypes"), "ctpID", d("type"))
            Start.Click(f, "btnSave")
            ' Saving the parameter set clears the description box.
            Assert.Equal("", Ctl(Of TextBox)(f, "txtDescription").Text)
            Dim g = Ctl(Of ListBox)(f, "lstParamGroups"), c = Ctl(Of CheckedListBox)(f, "lstParm007ClassTypes")
            For i As Integer = 0 To c.Items.Count - 1
                c.SetItemChecked(i, False)
            Next
            ' The index is cleared first so that choosing the saved set is always a change. That
            ' change is what ticks the saved class types again in the list that was just unticked.
            g.SelectedIndex = -1
            g.SelectedIndex = g.FindStringExact("Set" & Tag)
            Assert.Equal(d("type"), CInt(CType(c.CheckedItems(0), DataRowView)("ctpID")))
            Start.Click(f, "Button1")
            ' Annacc and Bobacc are the two contacts enrolled in this class type's classes.
            Assert.Equal({"Annacc", "Bobacc"}, Col(Viewer()("KidName"), "FirstName"))
            Assert.Equal("Set" & Tag, Title)
        End Using
    End Sub

    ''' <summary>frmMain as My.Forms holds it in a running program; its constructor runs the whole start, so it is made without it.</summary>
    Private Shared Function MainForm() As Form
        ' Reflection reaches the My.Forms object and, in the next line, the field behind its
        ' frmMain property.
        Dim t = GetType(frmMain), fs = t.Assembly.GetType("BririLio.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim fld = fs.GetType.GetField("m_frmMain", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        If fld.GetValue(fs) Is Nothing Then
            ' The object is created without running any constructor. Form's own constructor is
            ' then run on it and InitializeComponent builds the controls, so frmMain's constructor
            ' never runs.
            Dim m = Runtime.Serialization.FormatterServices.GetUninitializedObject(t)
            GetType(Form).GetConstructor(Type.EmptyTypes).Invoke(m, Nothing)
            t.GetMethod("InitializeComponent", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(m, Nothing)
            ' Once stored, later uses of frmMain through My.Forms get this instance, and the
            ' report viewer can open as its MDI child.
            fld.SetValue(fs, m)
        End If
        Return fld.GetValue(fs)
    End Function

    <Fact>
    Public Sub ContactSummaryShowsTheContactsActivityAndPlaceholdersForAnEmptyPeriod()
        Dim d = Data()
        Dim m = MainForm()
        ' The first run passes DateTime.MinValue. The second passes two days ahead, later than
        ' every fixture row, and the assertions there expect placeholders instead of data.
        Using f As New frmRpt014_ContactSummary(d("acc"), d("acc0"), DateTime.MinValue)
            f.Show()
            Start.Click(f, "btnRun")
        End Using
        ' The viewer is looked for among the main form's MDI children. Subreport tables are keyed
        ' as "subreport: table".
        Dim r = Viewer(m)
        Assert.Equal({"Annacc"}, Col(r("ContactSummaryHeader"), "FirstName"))
        Assert.Equal({"1"}, Col(r("ContactSummaryHeader"), "Referrals"))
        Assert.Equal({"2"}, Col(r("014sr_ClassEnrollments: ClassEnrollments"), "Classes"))
        Assert.Contains("Belt" & Tag, Col(r("014sr_Gradings: ContactGrading"), "GradedTo"))
        Assert.Equal({"Cup" & Tag}, Col(r("014sr_Comps: Competition"), "CompName"))
        Assert.Equal({"Note" & Tag}, Col(r("014sr_Notes: Note"), "NoteText"))
        Using f As New frmRpt014_ContactSummary(d("acc"), d("acc0"), Today.AddDays(2))
            f.Show()
            Start.Click(f, "btnRun")
        End Using
        r = Viewer(m)
        ' With no activity after the date, the enrolment and chart subreports each give one "N/A"
        ' row and the notes subreport gives one empty row.
        Assert.Equal({"N/A"}, Col(r("014sr_ClassEnrollments: ClassEnrollments"), "ClassType"))
        Assert.Equal({"N/A"}, Col(r("014sr_EnrollmentChart: Week"), "WeekStart"))
        Assert.Equal({""}, Col(r("014sr_Notes: Note"), "NoteText"))
    End Sub

    <Fact>
    Public Sub InvoiceShowsTheSaleItsLinesAndPaymentsOrAPlaceholderPayment()
        Dim d = Data()
        Call New clsRpt011_Invoice(d("acc"), d("sale")).PrintInvoice()
        Dim r = Viewer()
        Assert.Equal({"acc" & Tag}, Col(r("InvoiceHeader"), "AccountName"))
        ' 165 for the two lines less the 30 and 10 paid.
        Assert.Equal({"125"}, Col(r("InvoiceHeader"), "Balance"))
        ' Each sale price is base plus tax: 100 + 10 and 50 + 5.
        Assert.Equal({"$110.00", "$55.00"}, Col(r("crp011_SaleLines: SalesLine"), "SalePrice"))
        Assert.Equal({"$30.00", "$10.00"}, Col(r("crp011_Payments: Payment"), "pmtAmount"))
        Call New clsRpt011_Invoice(d("acc"), d("unpaid")).PrintInvoice()
        ' A sale with no payments still gives the payments subreport one row, with pmtID 0.
        Assert.Equal({"0"}, Col(Viewer()("crp011_Payments: Payment"), "pmtID"))
        ' An account name with &, < and > is printed as it was typed.
        Dim a As New SoldadexAccountMaster With {.BusinessID = pintElrotraBusinessID, .AccountName = "Lee&Co <Dojo> " & Tag, .CreateID = pusrCurrent.UserID, .CreateTS = Now}
        Assert.True(a.Save)
        Call New clsRpt011_Invoice(a.AccountID, d("unpaid")).PrintInvoice()
        Assert.Equal({"Lee&Co <Dojo> " & Tag}, Col(Viewer()("InvoiceHeader"), "AccountName"))
    End Sub

    <Fact>
    Public Sub QueryListPrintsTheListedContacts()
        Dim d = Data()
        ' The query id is read back as the highest QryID.
        Dim qry = Add("INSERT INTO tblQueryMaster (qryCreateID, qryCreateTS) VALUES (" & pusrCurrent.UserID & ", GETDATE())", "tblQueryMaster", "QryID")
        ' One statement adds two detail rows, Annacc from one account and Bobref from the other,
        ' so the report must join across both accounts.
        X("INSERT INTO tblQueryDetail (qrdQueryID, qrdOtherID) VALUES (" & qry & "," & d("acc0") & "), (" & qry & "," & d("ref1") & ")")
        Assert.True(New clsReports().ShowReport(clsReports.ReportName.QueryResults, "EXEC QueryResultsGet " & qry & "; ", "List" & Tag))
        Assert.Equal({"Annacc", "Bobref"}, Col(Viewer()("QueryResult"), "conFirstName"))
        Assert.Equal("List" & Tag, Title)
    End Sub

    <Fact>
    Public Sub ClassBookingsPrintsTheClassEnrolments()
        Dim d = Data()
        Using f As New frmClassBookings
            f.Show()
            ' Choosing the class type fills grdClasses. Row 0 is clicked, and the single expected
            ' name matches the class a day ahead, the only one Bob is not in.
            Ctl(Of ListBox)(f, "lstClassTypes").SelectedValue = d("type")
            Dim g = Ctl(Of DataGridView)(f, "grdClasses")
            g.CurrentCell = g.Rows(0).Cells(1)
            Start.Click(f, "btnReport")
        End Using
        Assert.Equal({"Annacc " & Tag}, Col(Viewer()("enrollment"), "ContactName"))
    End Sub

    <Fact>
    Public Sub GeckoDistributionPrintListsItsTransactionsOrOneBlankRow()
        Dim d = Data()
        Using f As New frmGeckoDistributions
            f.Show()
            ' Lets queued window messages run so the grid is filled before it is searched.
            Application.DoEvents()
            Dim g = Ctl(Of DataGridView)(f, "grdDistributionMaster")
            For Each dist In {"dist", "nodist"}
                ' First throws if the distribution made by Data is not listed.
                g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("DistID").Value) = d(dist)).Cells("BusShortName")
                Start.Click(f, "btnRpt0014")
                ' "dist" lists the 200 then the 100 with four decimal places. "nodist" still
                ' prints, as one row with an empty amount.
                Assert.Equal(If(dist = "dist", {"200.0000", "100.0000"}, {""}), Col(Viewer()("GeckoTransactions"), "GrossAmount"))
                Assert.Equal("Gecko Distribution Report", Title)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AttendanceAndEnrolmentSummariesCountTheClasses()
        Dim d = Data()
        Using f As New frmMemberClassAttendances
            f.Show()
            ' Unticking "all classes" makes the ticked class types act as the filter.
            Ctl(Of CheckBox)(f, "chkAllClasses").Checked = False
            Check(Ctl(Of CheckedListBox)(f, "lstClassTypes"), "ctpID", d("type"))
            Start.Click(f, "btnQuery")
            Assert.Equal({"2", "2"}, Col(Ctl(Of DataGridView)(f, "grdResults").DataSource, "Classes"))
        End Using
        Using f As New frmClassEnrollmentSummary
            f.Show()
            Start.Click(f, "btnQuery")
            ' The fixture holds three classes and five enrolments of this type. The summary row
            ' for it is expected to report 2 and 4.
            Dim r = CType(Ctl(Of DataGridView)(f, "grdResults").DataSource, DataTable).Select("ClassType = 'Type" & Tag & "'")(0)
            Assert.Equal({2, 4}, {CInt(r("Classes")), CInt(r("Enrollments"))})
        End Using
    End Sub

    <Fact>
    Public Sub SalesAndBalancesListTheSalesAndNoneForAnEmptyPeriod()
        Dim d = Data()
        Using f As New frmRpt0004_SalesAndPayments
            f.Show()
            ' The from-date filter is turned on. The first run leaves the picker as it opened; the
            ' second moves it to tomorrow, after the sales dated 3 days back, and expects no rows.
            Ctl(Of CheckBox)(f, "chkFrDate").Checked = True
            Start.Click(f, "btnExec")
            Dim t = CType(Ctl(Of DataGridView)(f, "grdSales").DataSource, DataTable)
            ' Expected balances are 165 - 40 = 125 for "sale" and 165 for "unpaid".
            Assert.Equal({125D, 165D}, {CDec(t.Select("slhID = " & d("sale"))(0)("Balance")), CDec(t.Select("slhID = " & d("unpaid"))(0)("Balance"))})
            Ctl(Of DateTimePicker)(f, "dtpFrDate").Value = Today.AddDays(1)
            Start.Click(f, "btnExec")
            Assert.Equal(0, Ctl(Of DataGridView)(f, "grdSales").Rows.Count)
        End Using
        Using f As New frmRpt0012_OutstandingBalances
            f.Show()
            Start.Click(f, "btnExec")
            Dim t = CType(Ctl(Of DataGridView)(f, "grdAccounts").DataSource, DataTable)
            ' 125 + 165 for the account's two sales. The "ref" account has no sales and so gets no
            ' row.
            Assert.Equal(290D, CDec(t.Select("accAccountID = " & d("acc"))(0)("Balance")))
            Assert.Empty(t.Select("accAccountID = " & d("ref")))
        End Using
    End Sub

    <Fact>
    Public Sub AccountSourceCountsBySourceDescriptionAndReferrer()
        Dim d = Data()
        Using f As New frmRpt0013_AccountSource
            f.Show()
            Start.Click(f, "btnChartSimple")
            Dim g1 = Ctl(Of DataGridView)(f, "grdSource1"), g2 = Ctl(Of DataGridView)(f, "grdSource2")
            ' Selecting the fixture's source row refills grdSource2 with its sub-sources.
            Dim src = g1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("SourceDesc").Value) = "Src" & Tag)
            g1.CurrentCell = src.Cells("SourceDesc")
            Assert.Equal({"Gen" & Tag}, Col(g2.DataSource, "SourceDesc"))
            ' The "Referral" row lists referring contacts, including Annacc through the "ref"
            ' account.
            g1.CurrentCell = g1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("SourceDesc").Value) = "Referral").Cells("SourceDesc")
            Assert.Contains("Annacc " & Tag, Col(g2.DataSource, "ContactName"))
            ' Month by month: this month's key holds the account of the test's source.
            Dim m = CType(Ctl(Of DataGridView)(f, "grdColSource1").DataSource, DataTable)
            Assert.Single(m.Select("LeadDesc = 'Src" & Tag & "' AND MonthName = '" & Format(Now, "yyyy-MMM") & "' AND Leads = 1"))
            ' From the last day of last month, that month is counted; with To before From, no month is.
            Dim last = DateSerial(Today.Year, Today.Month, 0)
            Dim old = Add("INSERT INTO tblSource (srcParentID, srcBusinessID, srcDescription, srcStatus, srcActive) VALUES (0," & pintElrotraBusinessID & ",'Old" & Tag & "',1,1)", "tblSource", "srcID")
            ' An account created on that last day, under a new source, is what the from-date run
            ' must count in that month.
            Assert.True(New SoldadexAccountMaster With {.BusinessID = pintElrotraBusinessID, .AccountName = "Old" & Tag, .SourceTypeID = old, .CreateID = pusrCurrent.UserID, .CreateTS = last}.Save)
            Ctl(Of DateTimePicker)(f, "dtpFrom").Value = last
            Start.Click(f, "btnChartSimple")
            m = CType(Ctl(Of DataGridView)(f, "grdColSource1").DataSource, DataTable)
            Assert.Single(m.Select("LeadDesc = 'Old" & Tag & "' AND MonthName = '" & Format(last, "yyyy-MMM") & "' AND Leads = 1"))
            ' A To date one day before From leaves the month table with no rows.
            Ctl(Of DateTimePicker)(f, "dtpTo").Value = last.AddDays(-1)
            Start.Click(f, "btnChartSimple")
            Assert.Empty(CType(Ctl(Of DataGridView)(f, "grdColSource1").DataSource, DataTable).Rows)
        End Using
    End Sub

    <Fact>
    Public Sub ReportsMenuOpensEachReportByItsID()
        ' Only Begin is needed here, because the menu reads its report list itself and none of the
        ' fixture rows are used.
        Start.Begin()
        Using f As New frmReportsMenu
            f.Show()
            ' Only reports that open a form are offered.
            Assert.Equal({2, 3, 7, 103, 104, 112, 113}, CType(Ctl(Of ListBox)(f, "lstReportTypes").DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CInt(r("rptID"))).OrderBy(Function(i) i))
            For Each kv In {(7, GetType(frmRpt0007_SignIn)), (2, GetType(frmMemberClassAttendances)), (3, GetType(frmClassEnrollmentSummary)), (103, GetType(frmRpt0003_PaymentBatch)),
                            (104, GetType(frmRpt0004_SalesAndPayments)), (112, GetType(frmRpt0012_OutstandingBalances)), (113, GetType(frmRpt0013_AccountSource))}
                ' Selecting by rptID and pressing Report should open the form paired with that id.
                ' First throws if no open form has that type, which fails the test.
                Ctl(Of ListBox)(f, "lstReportTypes").SelectedValue = kv.Item1
                Start.Click(f, "btnReport")
                Application.OpenForms.Cast(Of Form).First(Function(o) o.GetType Is kv.Item2).Close()
            Next
        End Using
    End Sub
End Class
