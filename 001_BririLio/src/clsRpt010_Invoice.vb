' Builds and shows an invoice report for one sale. The header, the sale lines and the payments are
' each written as a small XML file in a temp folder under the application folder. Each file is
' read back into a DataSet and bound to the main report or to one of its two named subreports, and
' the report then opens in a viewer form. The header is built from business lookup values and from
' sales header and account objects, while the lines and payments come from SQL readers. The lines
' and payments files are only made after the header file is written, and all files and the folder
' are removed once the report is shown.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Public Class clsRpt010_Invoice

    ''' <summary>
    ''' Account and sales header IDs are set once by the constructor and then used by every query
    ''' and object lookup in this class.
    ''' </summary>
    Private intAccountID As Integer
    Private intSalesHeaderID As Integer

    Public Sub New(ByVal AccountID As Integer, ByVal SalesHeaderID As Integer)
        MyBase.New()

        intAccountID = AccountID
        intSalesHeaderID = SalesHeaderID

    End Sub

    Public Sub PrintInvoice()
        '
        '   writing report
        '
        Dim objGen As New ElrotraGeneral
        Dim strTemp As String
        Dim strInvoiceHeaderFile As String
        Dim rptDataset As DataSet
        Dim e As Exception
        Dim strInvoiceLinesFile As String
        Dim strInvoicePayments As String

        ' All three XML files go in this folder, which is created on first use and removed again
        ' at the end of PrintInvoice.
        strTemp = pstrApplicationFolder & "temp\"
        If Not Directory.Exists(strTemp) Then Directory.CreateDirectory(strTemp)

        strInvoiceHeaderFile = strTemp & "InvoiceHeader.xml"

        ' Only a written header (result 1) goes on to build the report; -1 shows the no-records
        ' message instead, and the lines and payments files are then never created.
        If Rpt005CreateXML_Main(strInvoiceHeaderFile) > 0 Then
            '
            ' ok we have a SalesHeader so let us go ahead and create this report.
            '
            Dim reportSource As ReportDocument = New crp010_Invoice
            '
            rptDataset = New DataSet
            ' ReadXml infers the table and column names from the elements, so the element names
            ' written by the Rpt005CreateXML functions must match the fields the report definition
            ' expects.
            rptDataset.ReadXml(strInvoiceHeaderFile)

            reportSource.SetDataSource(rptDataset)

            strInvoiceLinesFile = strTemp & "InvoiceSalesLines.xml"

            Call Rpt005CreateXML_Lines(strInvoiceLinesFile)

            rptDataset = New DataSet
            rptDataset.ReadXml(strInvoiceLinesFile)

            ' The name must match a subreport inside the crp010_Invoice definition; each subreport
            ' gets its own DataSet read from its own file.
            reportSource.Subreports("crp005_SaleReceipt_Lines").SetDataSource(rptDataset)
            '
            '
            strInvoicePayments = strTemp & "InvoicePayments.xml"

            Call Rpt005CreateXML_Payments(strInvoicePayments)

            rptDataset = New DataSet
            rptDataset.ReadXml(strInvoicePayments)

            reportSource.Subreports("crp005_SaleReceipt_Payments").SetDataSource(rptDataset)

            Call DisplayReport(reportSource, CrystalDecisions.Shared.PaperOrientation.Portrait)
            '
            '
        Else
            MessageBox.Show("No records were found with these parameters.", "No Records Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
            '
        End If
        '
        Try
            ' When the header was not written, the lines and payments paths are still Nothing;
            ' File.Exists returns False for Nothing, so those entries are skipped.
            For Each strFile As String In New String() {strInvoiceHeaderFile, strInvoiceLinesFile, strInvoicePayments}
                If File.Exists(strFile) Then File.Delete(strFile)
            Next
            ' Directory.Delete without the recursive flag throws if anything else is still in the
            ' folder; that exception is caught below and ignored.
            Directory.Delete(strTemp)
            '
        Catch ex As Exception
            e = ex
            ' ok lets not worry about it. 
        Finally

        End Try
        '
        objGen.Dispose()
        objGen = Nothing
    End Sub
    '
    '
    '
    '
    Private Function Rpt005CreateXML_Main(ByVal XMLFile As String) As Integer
        ' returns 1 when the header was written, -1 when the sale was not found
        '

        Dim intResult As Integer = 0

        ' False means overwrite, so a file left from an earlier invoice is replaced rather than
        ' appended to.
        Dim strmWriter As New StreamWriter(XMLFile, False)
        ' Write a main header - <...s> for each group of records
        strmWriter.WriteLine("<InvoiceHeader>")
        Dim objSLH As New SoldadexSalesHeader(pintElrotraBusinessID, intSalesHeaderID)

        If IsNothing(objSLH) Then

            intResult = -1

        Else
            '
            '   Header parts.
            '
            Dim objBusinessGen As New ElrotraGeneral
            ' The lookup results are read by position, so with index sort the first seven entries
            ' are taken as name, logo, address, phone, URL, email and ABN; fewer than seven
            ' entries would make the later index reads fail.
            Dim strBusinessDefs() As String = objBusinessGen.GeneralLookupItemGet(pintElrotraBusinessID, "BusinessDefs", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByIndex)

            strmWriter.Write("  <BusinessName>")
            If Not IsNothing(strBusinessDefs(0)) Then
                strmWriter.Write(XmlEscape(strBusinessDefs(0)))
            Else
                ' A missing business name still gives the report a visible placeholder, while the
                ' other business fields are left empty.
                strmWriter.Write("My Business Name")
            End If
            strmWriter.WriteLine("  </BusinessName>")

            strmWriter.Write("  <BusinessLogo>")
            If Not IsNothing(strBusinessDefs(1)) Then
                strmWriter.Write(XmlEscape(strBusinessDefs(1)))
            Else
                strmWriter.Write("")
            End If
            strmWriter.WriteLine("  </BusinessLogo>")

            strmWriter.Write("  <BusinessAdr>")
            If Not IsNothing(strBusinessDefs(2)) Then
                strmWriter.Write(XmlEscape(strBusinessDefs(2)))
            Else
                strmWriter.Write("")
            End If
            strmWriter.WriteLine("  </BusinessAdr>")

            strmWriter.Write("  <BusinessPhone>")
            If Not IsNothing(strBusinessDefs(3)) Then
                strmWriter.Write(XmlEscape(strBusinessDefs(3)))
            Else
                strmWriter.Write("")
            End If
            strmWriter.WriteLine("  </BusinessPhone>")

            strmWriter.Write("  <BusinessURL>")
            If Not IsNothing(strBusinessDefs(4)) Then
                strmWriter.Write(XmlEscape(strBusinessDefs(4)))
            Else
                strmWriter.Write("")
            End If
            strmWriter.WriteLine("  </BusinessURL>")

            strmWriter.Write("  <BusinessEmail>")
            If Not IsNothing(strBusinessDefs(5)) Then
                strmWriter.Write(XmlEscape(strBusinessDefs(5)))
            Else
                strmWriter.Write("")
            End If
            strmWriter.WriteLine("  </BusinessEmail>")

            strmWriter.Write("  <BusinessABN>")
            If Not IsNothing(strBusinessDefs(6)) Then
                strmWriter.Write(XmlEscape(strBusinessDefs(6)))
            Else
                strmWriter.Write("")
            End If
            strmWriter.WriteLine("  </BusinessABN>")

            objBusinessGen.Dispose()
            objBusinessGen = Nothing
            '
            '
            strmWriter.Write("   <SlhID>")
            ' Numeric values need no escaping, unlike the text fields, which go through XmlEscape.
            strmWriter.Write(intSalesHeaderID.ToString)
            strmWriter.WriteLine("</SlhID>")

            strmWriter.Write("   <AccountID>")
            strmWriter.Write(objSLH.AccountID.ToString)
            strmWriter.WriteLine("</AccountID>")

            ' The account name comes from the account ID passed to the constructor, while the
            ' AccountID element above comes from the loaded sales header.
            Dim objAccount As New SoldadexAccountMaster(pintElrotraBusinessID, intAccountID)

            strmWriter.Write("   <AccountName>")
            strmWriter.Write(XmlEscape(objAccount.AccountName))
            strmWriter.WriteLine("</AccountName>")

            strmWriter.Write("   <SaleDate>")
            ' The named format "Short Date" follows the current culture, so the same date can
            ' appear as 31/01 or 01/31 depending on the machine.
            strmWriter.Write(Format(objSLH.SaleDate, "Short Date"))
            strmWriter.WriteLine("</SaleDate>")

            strmWriter.Write("   <Description>")
            strmWriter.Write(XmlEscape(objSLH.Description))
            strmWriter.WriteLine("</Description>")

            strmWriter.Write("   <Notes>")
            strmWriter.Write(XmlEscape(objSLH.Notes))
            strmWriter.WriteLine("</Notes>")

            strmWriter.Write("   <Balance>")
            strmWriter.Write(objSLH.SaleBalance.ToString)
            strmWriter.WriteLine("</Balance>")
            '
            intResult = 1
            '

            ' write end recordset to the file
            strmWriter.WriteLine("</InvoiceHeader>")

            ' Close flushes the writer and releases the file, which must happen before ReadXml in
            ' PrintInvoice opens it.
            strmWriter.Close()
        End If

        Return intResult

    End Function
    '
    '
    Private Function Rpt005CreateXML_Lines(ByVal XMLFile As String) As Integer
        ' makes an XML file from the sale lines of the invoice, returns the number of lines written

        Dim intRecordCount As Integer = 0
        Dim strmWriter As New StreamWriter(XMLFile, False)
        ' Write a main header - <...s> for each group of records
        strmWriter.WriteLine("<SalesLines>")

        Dim objBusiness As New ElrotraGeneral
        Dim cnn As SqlClient.SqlConnection
        cnn = objBusiness.ConnectToDatabase

        Dim L1 As String
        Dim CmdComm As SqlClient.SqlCommand
        Dim rdr As SqlClient.SqlDataReader


        ' SalePrice adds base and tax with IsNull, so a null part counts as zero: base 10.00 with
        ' a null tax gives 10.00. Only active lines (status 1) are selected, in line-number order.
        L1 = "Select sllLineNumber, sllStartDate, sllPriceBase, sllPriceTax , IsNull(sllPriceBase,0) + IsNull(sllPriceTax,0) As SalePrice , itmName " _
           & "From tblSalesLines Inner Join tblItemMaster On sllItemID = itmID " _
           & "Where sllSalesHeaderID = " + intSalesHeaderID.ToString + " And sllStatus = 1  Order By sllLineNumber; "

        ' Run the SQL command that retrieves the information for use

        CmdComm = New SqlClient.SqlCommand(L1, cnn)
        CmdComm.CommandType = CommandType.Text
        rdr = CmdComm.ExecuteReader

        ' A sale with no active lines still gives a valid file holding an empty SalesLines
        ' element.
        Do While rdr.Read

            ' write the start record to the file
            strmWriter.WriteLine("  <SalesLine>")
            ' cycle through the fields and write each to the file
            Dim C As Integer

            For C = 0 To rdr.FieldCount - 1
                '
                Dim strValue As String
                '
                ' initialise 
                strValue = ""
                '
                ' if the recordset returned blank columns, format them but leave the value blank. Need to think of a better method because this is not generic
                If (rdr.GetName(C) = "sllPriceBase") Or (rdr.GetName(C) = "sllPriceTax") Or (rdr.GetName(C) = "SalePrice") Then

                    If IsDBNull(rdr.Item(C)) Then
                        strValue = "$0.00"
                    Else
                        ' The currency pattern gives, for example, 1234.5 as "$1,234.50"; a null
                        ' price is shown as "$0.00" rather than left blank.
                        strValue = Format(rdr.Item(C), "$#,##0.00")
                    End If
                    '
                ElseIf IsDBNull(rdr.Item(C)) Then

                    strValue = ""
                Else
                    ' The field value is converted to text implicitly, so dates and numbers in
                    ' other columns keep their default string form.
                    strValue = rdr.Item(C)
                End If
                '
                ' XML can't handle special symbols so they need to be replaced
                strValue = strValue.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")
                '
                strmWriter.WriteLine("    <" & rdr.GetName(C) & ">" & strValue & "</" & rdr.GetName(C) & ">")

            Next

            ' write loop end record to the file
            strmWriter.WriteLine("  </SalesLine>")

            intRecordCount = intRecordCount + 1

            'give the user something to look at
            Application.DoEvents()

        Loop

        ' The reader is closed before the connection is disposed, and the closing tag is written
        ' only after the loop, so the file is complete before Close.
        rdr.Close()
        CmdComm.Dispose()

        ' write end recordset to the file
        strmWriter.WriteLine("</SalesLines>")

        strmWriter.Close()
        cnn.Dispose()
        objBusiness.Dispose()

        Return intRecordCount
    End Function
    '
    '
    Private Function Rpt005CreateLines(ByRef dt As DataTable) As Integer

        Dim intLineCount As Integer = 0

        Dim L1 As String
        Dim objGen As New ElrotraGeneral
        '
        L1 = "Select sllLineNumber, sllStartDate, sllPriceBase, sllPriceTax , IsNull(sllPriceBase,0) + IsNull(sllPriceTax,0) As SalePrice , itmName " _
           & "From tblSalesLines Inner Join tblItemMaster On sllItemID = itmID " _
           & "Where sllSalesHeaderID = " + intSalesHeaderID.ToString + " And sllStatus = 1  Order By sllLineNumber; "
        '
        dt = objGen.GetDataTable(L1)
        '
        objGen.Dispose()

        Return intLineCount
    End Function
    '
    '
    Private Function Rpt005Payments(ByRef dt As DataTable) As Integer

        Dim intLineCount As Integer = 0

        Dim L1 As String
        Dim objGen As New ElrotraGeneral
        '
        L1 = "Select Sum(pmtAmount) As PaymentTotal From tblPaymentMaster(NoLock) " _
           & "Left Join tblGeneralLookup On gluCode = 'PaymentMethod' And gluIndex = pmtMethodID " _
           & "Where pmtSalesHeaderID = " + intSalesHeaderID.ToString + " And pmtStatus = 1 "

        '
        dt = objGen.GetDataTable(L1)
        '
        objGen.Dispose()

        Return intLineCount
    End Function
    '
    '
    Private Function Rpt005CreateXML_Payments(ByVal XMLFile As String) As Integer
        ' makes an XML file from the payments of the invoice, returns the number of payments written

        Dim intRecordCount As Integer = 0
        Dim strmWriter As New StreamWriter(XMLFile, False)
        ' Write a main header - <...s> for each group of records
        strmWriter.WriteLine("<Payments>")

        Dim objBusiness As New ElrotraGeneral
        Dim cnn As SqlClient.SqlConnection
        cnn = objBusiness.ConnectToDatabase

        Dim L1 As String
        Dim CmdComm As SqlClient.SqlCommand
        Dim rdr As SqlClient.SqlDataReader
        '
        L1 = "Select pmtID, pmtDate, gluValue, pmtAmount From tblPaymentMaster(NoLock) " & _
             "Left Join tblGeneralLookup On gluCode = 'PaymentMethod' And gluIndex = pmtMethodID " & _
             "Where pmtSalesHeaderID = " + intSalesHeaderID.ToString + " And pmtStatus = 1 Order By pmtDate Asc "

        ' Run the SQL command that retrieves the information for use
        CmdComm = New SqlClient.SqlCommand(L1, cnn)
        CmdComm.CommandType = CommandType.Text
        rdr = CmdComm.ExecuteReader

        Do While rdr.Read

            ' write the start record to the file
            strmWriter.WriteLine("  <Payment>")
            ' cycle through the fields and write each to the file
            Dim C As Integer

            For C = 0 To rdr.FieldCount - 1
                '
                Dim strValue As String
                '
                ' initialise 
                strValue = ""
                '
                ' if the recordset returned blank columns, format them but leave the value blank. Need to think of a better method because this is not generic
                If (rdr.GetName(C) = "pmtAmount") Then

                    If IsDBNull(rdr.Item(C)) Then
                        strValue = "$0.00"
                    Else
                        strValue = Format(rdr.Item(C), "$#,##0.00")
                    End If
                    '
                ElseIf rdr.GetName(C) = "pmtDate" Then
                    ' Payment dates use the culture's short date, the same as SaleDate in the
                    ' header.
                    strValue = Format(rdr.Item(C), "Short Date")
                ElseIf IsDBNull(rdr.Item(C)) Then

                    strValue = ""
                Else
                    strValue = rdr.Item(C)
                End If
                '
                ' XML can't handle special symbols so they need to be replaced
                strValue = strValue.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")
                '
                strmWriter.WriteLine("    <" & rdr.GetName(C) & ">" & strValue & "</" & rdr.GetName(C) & ">")

            Next

            ' write loop end record to the file
            strmWriter.WriteLine("  </Payment>")

            intRecordCount = intRecordCount + 1

            'give the user something to look at
            Application.DoEvents()

        Loop

        rdr.Close()
        CmdComm.Dispose()

        ' write end recordset to the file
        strmWriter.WriteLine("</Payments>")

        strmWriter.Close()
        cnn.Dispose()
        objBusiness.Dispose()

        Return intRecordCount
    End Function

    ''' <summary>
    ''' Turns Nothing into an empty string, so a missing text field still gives an empty element
    ''' instead of an error; escaping follows the same order as the reader loops.
    ''' </summary>
    Private Function XmlEscape(ByVal Value As String) As String
        If Value Is Nothing Then Return ""
        Return Value.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")
    End Function

    ''' <summary>
    ''' Binds the report to a new viewer form and shows it without waiting. The window title comes
    ''' from the report's own summary title, because this class never sets one.
    ''' </summary>
    Private Sub DisplayReport(ByVal rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal orientation As CrystalDecisions.Shared.PaperOrientation, ByVal Optional MdiParentForm As Form = Nothing)

        Dim frmReportViewer As New frmReportViewer
        With frmReportViewer
            rpt.PrintOptions.PaperOrientation = orientation
            .CrystalReportViewer1.ReportSource = rpt
            MsgBox("53")
            .CrystalReportViewer1.RefreshReport()
            MsgBox("54")
            .Text = rpt.SummaryInfo.ReportTitle
            .WindowState = FormWindowState.Maximized

            ' With a parent form the viewer becomes an MDI child at half the parent's size (an
            ' 1000 by 800 parent gives 500 by 400); PrintInvoice passes no parent, so the viewer
            ' opens maximized.
            If Not IsNothing(MdiParentForm) Then
                MsgBox("57")
                .MdiParent = MdiParentForm
                .WindowState = FormWindowState.Normal
                .Height = MdiParentForm.Height / 2
                .Width = MdiParentForm.Width / 2
            End If
            MsgBox("59")
            .Show()
        End With

    End Sub

End Class
