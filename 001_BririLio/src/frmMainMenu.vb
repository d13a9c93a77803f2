' The main menu form opens each area of the program as a child window inside the menu's own MDI
' container, and shows the Tools button only for some businesses. An import runs in three steps: a
' file is picked or typed into txtImport, btnImport builds a clsElrotraVer1 for that path and
' calls DoImport, and the WithEvents field routes its ImportedRecord events back here to show a
' running count. It also holds a report trigger and a function that writes one sales header as
' XML.
Imports System.IO

Public Class frmMainMenu
    Private WithEvents ImportV1 As clsElrotraVer1

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Select Case pintElrotraBusinessID
            Case 1
                btnTools.Visible = True
            Case 2
                btnTools.Visible = True
            Case Else
                btnTools.Visible = False
        End Select

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        'Finalise the Elrotra application
        Call FinaliseApplication()
    End Sub

    Private Sub btnMembers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMembers.Click
        Dim frm As New frmMemberMenu
        ' Setting the parent to the menu's own MdiParent, not Me, opens the new form as a sibling
        ' of the menu in the same container; the other buttons repeat this pattern.
        frm.MdiParent = Me.MdiParent
        frm.Show()
    End Sub

    Private Sub btnClassMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClassMenu.Click
        Dim frm As New frmClassMenu
        frm.MdiParent = Me.MdiParent
        frm.Show()
    End Sub

    Private Sub btnSalesItems_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalesItems.Click
        Dim frm As New frmItemMaster
        frm.MdiParent = Me.MdiParent
        frm.Show()
    End Sub

    Private Sub btnRegistration_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRegistration.Click
        Dim frm As New frmClassRegistrationAdmin
        frm.MdiParent = Me.MdiParent
        frm.Show()
    End Sub

    Private Sub btnImportFindFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImportFindFile.Click
        ' Only an OK result copies the path, so cancelling leaves any typed path in place.
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtImport.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
        Me.Cursor = Cursors.WaitCursor

        ' Assigning a new object to the WithEvents field re-attaches the ImportedRecord handler to
        ' it; DoImport runs on the UI thread between the two cursor changes.
        ImportV1 = New clsElrotraVer1(txtImport.Text)
        ImportV1.DoImport()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Counter comes from the import object, and the label keeps the last value received.
    ''' </summary>
    Private Sub ImportV1_ImportedRecord(ByVal Counter As Integer) Handles ImportV1.ImportedRecord
        lblImportCount.Text = Counter.ToString

    End Sub

    Private Sub btnSystemMaint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSystemMaint.Click
        Dim frm As New frmSystem
        frm.MdiParent = Me.MdiParent
        frm.Show()
    End Sub

    Private Sub btnReports_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReports.Click
        Dim frm As New frmReportsMenu
        frm.MdiParent = Me.MdiParent
        frm.Show()
    End Sub
    Private Sub btnTools_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTools.Click
        Dim frm As New frmToolsMenu
        frm.MdiParent = Me.MdiParent
        frm.Show()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' Runs the member summary with fixed arguments 1, 99 and a date string, and shows
        ' ErrorsAll only when DoReport returns False.
        Dim objReport As New clsRpt014_MemberSummary(1, 99, "2012-01-01")
        If objReport.DoReport() = False Then
            MessageBox.Show(objReport.ErrorsAll)
        End If
    End Sub

    ''' <summary>
    ''' Returns 1 once the SlH element is written and the file closed, or -1 when salesHeader is
    ''' Nothing.
    ''' </summary>
    Private Function Rpt005CreateXML_Main(ByVal XMLFile As String) As Integer
        'retrive an invoice by Id
        'Error possibilities: 
        '   invoice number not found
        'Open XML File for writing
        Dim intReturnCode As Integer = 0
        ' False means an existing file at XMLFile is overwritten, not appended to.
        Dim sw As New StreamWriter(XMLFile, False)
        sw.WriteLine("<DataSet>")
        Dim salesHeader As New SoldadexSalesHeader(pintElrotraBusinessID, 100)
        If IsNothing(salesHeader) Then
            intReturnCode = -1
        Else
            sw.WriteLine("  <SlH>")

            Dim acct As SoldadexAccountMaster
            Dim general As New ElrotraGeneral
            'business name
            Dim strX() As String
            ' Only the first element of the returned array is used; a Nothing result writes the
            ' default name instead.
            strX = general.GeneralLookupItemGet(pintElrotraBusinessID, "BusinessName", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)
            sw.Write("  <BusinessName>")
            If Not IsNothing(strX) Then
                sw.Write(general.CharacterCheckForXML(strX(0)))
            Else
                sw.Write("My Business Name")
            End If
            sw.WriteLine("  </BusinessName>")

            'business logo
            strX = general.GeneralLookupItemGet(pintElrotraBusinessID, "BusinessLogo", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)
            sw.Write("  <BusinessLogo>")
            If Not IsNothing(strX) Then
                ' When the logo lookup returns Nothing, the element is written empty.
                sw.Write(strX(0))
            Else
                sw.Write("")
            End If
            sw.WriteLine("  </BusinessLogo>")

            sw.Write("   <SlhID>")
            ' The SlhID is a literal value, not taken from salesHeader.
            sw.Write("22152")
            sw.WriteLine("</SlhID>")
            sw.Write("   <AccountID>")

            sw.Write(salesHeader.AccountID.ToString)
            sw.WriteLine("</AccountID>")
            ' AccountName comes from account 7007, not from the AccountID written just above.
            acct = New SoldadexAccountMaster(pintElrotraBusinessID, 7007)
            sw.Write("   <AccountName>")
            sw.Write(general.CharacterCheckForXML(acct.AccountName))
            sw.WriteLine("</AccountName>")
            sw.Write("   <SaleDate>")
            ' "Short Date" follows the current culture's short date pattern, so the text varies by
            ' machine settings.
            sw.Write(Format(salesHeader.SaleDate, "Short Date"))
            sw.WriteLine("</SaleDate>")
            sw.Write("   <Description>")
            ' Business name, account name, Description and Notes pass through CharacterCheckForXML;
            ' the other values are written into the XML as they are.
            sw.Write(general.CharacterCheckForXML(salesHeader.Description))
            sw.WriteLine("</Description>")
            sw.Write("   <Notes>")
            sw.Write(general.CharacterCheckForXML(salesHeader.Notes))
            sw.WriteLine("</Notes>")
            ' general is released after its last use; the Balance below doesn't need it.
            general.Dispose()
            general = Nothing

            sw.Write("   <Balance>")
            sw.Write("$777.00")
            sw.WriteLine("</Balance>")

            sw.WriteLine("  </SlH>")

            intReturnCode = 1

            sw.WriteLine("</DataSet>")
            ' Closing flushes the buffered text to the file.
            sw.Close()

        End If

        Return intReturnCode
    End Function

    Private Sub btnBookings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBookings.Click
        Dim frm As New frmClassBookings
        frm.MdiParent = Me.MdiParent
        frm.Show()
    End Sub

    Private Sub btnGecko_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGecko.Click
        Dim frm As New frmGeckoDistributions
        frm.MdiParent = Me.MdiParent
        frm.Show()
    End Sub
End Class
