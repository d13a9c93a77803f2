''' <summary>
''' Builds and shows an invoice report for one sales header by writing three XML files into a temp
''' folder under the application folder, loading each file into a DataSet and binding it to the main
''' report or to one of its two subreports. PrintInvoice drives the flow. The header file is written
''' first, and only when CreateHeaderTable returns a positive value are the sales-line and payment
''' files written and the viewer form opened through DisplayReport. The account and sales header IDs
''' given to the constructor are the shared state that every query and lookup reads. Each XML writer
''' escapes text with CharacterCheckForXML and turns money and dates into formatted strings before
''' writing them.
''' </summary>
Public Class clsRpt011_Invoice

#Region "Declarations"

  ''' <summary>
  ''' Account whose name is printed on the invoice header; set once by the constructor.
  ''' </summary>
  Dim intAccountID As Integer
  ''' <summary>
  ''' Sales header that identifies the invoice; it loads the header object and filters the
  ''' sales-line and payment queries.
  ''' </summary>
  Dim intSalesHeaderID As Integer

#End Region

#Region "Constructors"

  ''' <summary>
  ''' The IDs are only stored here; no data is read until PrintInvoice runs.
  ''' </summary>
  Public Sub New(ByVal AccountID As Integer, ByVal SalesHeaderID As Integer)
    intAccountID = AccountID
    intSalesHeaderID = SalesHeaderID
  End Sub

#End Region

#Region "Methods"
  ''' <summary>
  ''' Each XML file is fully written and closed by its Create method before ReadXml loads it, and
  ''' the report document must exist before its subreports can be given data sources.
  ''' </summary>
  Public Sub PrintInvoice()
    Dim objGeneral As New ElrotraGeneral
    'Get the xml filenames that will store the data
    Dim tempPath As String = pstrApplicationFolder & "temp\"
    ' CreateDirectory would also succeed on an existing folder; the check just skips the call when
    ' the folder is already there.
    If Not System.IO.Directory.Exists(tempPath) Then
      System.IO.Directory.CreateDirectory(tempPath)
    End If

    Dim strInvoiceHeaderXML As String = tempPath & "InvoiceHeader.xml"
    ' A result of zero or less means no header data, so only the message is shown and no other
    ' file is written; the delete block after the If still runs in both cases.
    If CreateHeaderTable(strInvoiceHeaderXML) <= 0 Then
      MessageBox.Show("No records were found with these parameters.", "No Records Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
    Else
      'Create the report and set the data source of each table
      Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = New BririLio.crp011_Invoice
      Dim ds As New DataSet
      ds.ReadXml(strInvoiceHeaderXML)
      rpt.SetDataSource(ds)

      'Create the line items table
      Dim strSalesLinesXML As String = tempPath & "InvoiceSalesLines.xml"
      ' The returned line count is not checked; with no active lines the file holds only an empty
      ' SalesLines root.
      CreateSalesLines(strSalesLinesXML)
      'Load the xml file as a dataset
      ds = New DataSet
      ds.ReadXml(strSalesLinesXML)
      ' The name passed to Subreports.Item must match the name of a subreport embedded in
      ' crp011_Invoice.
      rpt.Subreports.Item("crp011_SaleLines").SetDataSource(ds)

      'Create the payments table
      Dim strPaymentsXML As String = tempPath & "InvoicePayments.xml"
      ' When there are no payments, CreatePayments writes a zero-amount placeholder row, so this
      ' dataset still has a Payment row to bind.
      CreatePayments(strPaymentsXML)
      'Load the xml file as a dataset
      ds = New DataSet
      ds.ReadXml(strPaymentsXML)
      rpt.Subreports.Item("crp011_Payments").SetDataSource(ds)

      ' No MDI parent is passed, so the viewer opens maximized as a top-level form with portrait
      ' paper orientation.
      DisplayReport(rpt, CrystalDecisions.Shared.PaperOrientation.Portrait)

      'Tidy up
      objGeneral.Dispose()
    End If

    'Delete the tempDirectory
    Try
      ' Directory.Delete without the recursive flag removes only an empty folder. Any failure,
      ' including the XML files still being present, is ignored by the empty Catch. The files have
      ' already been read into in-memory datasets at this point, so they are removed first.
      System.IO.File.Delete(tempPath & "InvoiceHeader.xml")
      System.IO.File.Delete(tempPath & "InvoiceSalesLines.xml")
      System.IO.File.Delete(tempPath & "InvoicePayments.xml")
      System.IO.Directory.Delete(tempPath)
    Catch ex As Exception
    End Try

    'Tidy up
    objGeneral = Nothing
  End Sub
  ''' <summary>
  ''' Writes the invoice header XML and returns 1 once every element is written, or -1 when the
  ''' header object is Nothing; the file is opened with append False, so any earlier file is
  ''' overwritten first.
  ''' </summary>
  Private Function CreateHeaderTable(ByVal XMLFile As String) As Integer
    Dim intResult As Integer = 0

    'Add the header record
    Dim outFile As New System.IO.StreamWriter(XMLFile, False)
    outFile.WriteLine("<InvoiceHeader>")

    'Read in the sales header
    Dim objHeader As New SoldadexSalesHeader(pintElrotraBusinessID, intSalesHeaderID)
    If IsNothing(objHeader) Then
      intResult = -1
    Else
      'Read in the businessdefs
      Dim objGeneral As New ElrotraGeneral
      ' The BusinessDefs lookup is returned sorted ascending by index, so each array position maps
      ' to one business field as listed below; indexes 0 to 6 are read, so the array needs at
      ' least seven entries.
      Dim strBusinessDefs() As String = objGeneral.GeneralLookupItemGet(pintElrotraBusinessID, "BusinessDefs", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByIndex)
      ' 0 businessName
      ' 1 businessLogo
      ' 2 businessaddress
      ' 3 businessPhone
      ' 4 Business URL
      ' 5 Business Email
      ' 6 ABN

      outFile.Write("  <BusinessName>")
      ' A Nothing name falls back to a fixed placeholder text, while the other business fields
      ' below fall back to an empty element.
      If Not IsNothing(strBusinessDefs(0)) Then
        outFile.Write(objGeneral.CharacterCheckForXML(strBusinessDefs(0)))
      Else
        outFile.Write("My Business Name")
      End If
      outFile.WriteLine("  </BusinessName>")

      outFile.Write("  <BusinessLogo>")
      If Not IsNothing(strBusinessDefs(1)) Then
        outFile.Write(objGeneral.CharacterCheckForXML(strBusinessDefs(1)))
      Else
        outFile.Write("")
      End If
      outFile.WriteLine("  </BusinessLogo>")

      outFile.Write("  <BusinessAdr>")
      If Not IsNothing(strBusinessDefs(2)) Then
        outFile.Write(objGeneral.CharacterCheckForXML(strBusinessDefs(2)))
      Else
        outFile.Write("")
      End If
      outFile.WriteLine("  </BusinessAdr>")

      outFile.Write("  <BusinessPhone>")
      If Not IsNothing(strBusinessDefs(3)) Then
        outFile.Write(objGeneral.CharacterCheckForXML(strBusinessDefs(3)))
      Else
        outFile.Write("")
      End If
      outFile.WriteLine("  </BusinessPhone>")

      outFile.Write("  <BusinessURL>")
      If Not IsNothing(strBusinessDefs(4)) Then
        outFile.Write(objGeneral.CharacterCheckForXML(strBusinessDefs(4)))
      Else
        outFile.Write("")
      End If
      outFile.WriteLine("  </BusinessURL>")

      outFile.Write("  <BusinessEmail>")
      If Not IsNothing(strBusinessDefs(5)) Then
        outFile.Write(objGeneral.CharacterCheckForXML(strBusinessDefs(5)))
      Else
        outFile.Write("")
      End If
      outFile.WriteLine("  </BusinessEmail>")

      outFile.Write("  <BusinessABN>")
      If Not IsNothing(strBusinessDefs(6)) Then
        outFile.Write(objGeneral.CharacterCheckForXML(strBusinessDefs(6)))
      Else
        outFile.Write("")
      End If
      outFile.WriteLine("  </BusinessABN>")

      outFile.Write("   <SlhID>")
      ' Numeric values such as the invoice ID and balance are written with ToString and are not
      ' passed through CharacterCheckForXML.
      outFile.Write(objHeader.InvoiceID.ToString)
      outFile.WriteLine("</SlhID>")

      outFile.Write("   <AccountID>")
      outFile.Write(objHeader.AccountID.ToString)
      outFile.WriteLine("</AccountID>")

      'Get Account name
      Dim objAccount As New SoldadexAccountMaster(pintElrotraBusinessID, intAccountID)
      outFile.Write("   <AccountName>")
      outFile.Write(objGeneral.CharacterCheckForXML(objAccount.AccountName))
      outFile.WriteLine("</AccountName>")

      outFile.Write("   <SaleDate>")
      ' "Short Date" is a named VB format, so the date text follows the current culture and has no
      ' time part.
      outFile.Write(Format(objHeader.SaleDate, "Short Date"))
      outFile.WriteLine("</SaleDate>")

      outFile.Write("   <Description>")
      outFile.Write(objGeneral.CharacterCheckForXML(objHeader.Description))
      outFile.WriteLine("</Description>")

      outFile.Write("   <Notes>")
      outFile.Write(objGeneral.CharacterCheckForXML(objHeader.Notes))
      outFile.WriteLine("</Notes>")

      outFile.Write("   <Balance>")
      outFile.Write(objHeader.SaleBalance.ToString)
      outFile.WriteLine("</Balance>")

      intResult = 1

      'Tidy up
      outFile.WriteLine("</InvoiceHeader>")
      ' Closing flushes the writer, so ReadXml in PrintInvoice sees the complete file.
      outFile.Close()
      objGeneral.Dispose()
      objGeneral = Nothing
    End If
    Return intResult
  End Function
  ''' <summary>
  ''' Writes one SalesLine element per active line of this invoice and returns how many lines were
  ''' written.
  ''' </summary>
  Private Function CreateSalesLines(ByVal XMLFile As String) As Integer
    Dim intCount As Integer = 0

    'Add the header record
    Dim outFile As New System.IO.StreamWriter(XMLFile, False)
    outFile.WriteLine("<SalesLines>")

    'Execute SQL and loop through the records
    Dim objGeneral As New ElrotraGeneral
    Dim cnnConnection As SqlClient.SqlConnection = objGeneral.ConnectToDatabase
    ' Only lines with sllStatus 1 are taken, in line-number order. SalePrice treats a null base or
    ' tax as zero, so a base of 100 with a null tax gives 100.
    Dim strSql As String = "" & _
                           "Select sllLineNumber, sllStartDate, sllPriceBase, sllPriceTax , IsNull(sllPriceBase,0) + IsNull(sllPriceTax,0) As SalePrice , itmName " & _
                           "From tblSalesLines Inner Join tblItemMaster On sllItemID = itmID " & _
                           "Where sllSalesHeaderID = " & intSalesHeaderID.ToString & " And sllStatus = 1  " & _
                           "Order By sllLineNumber; "
    Dim cmmCommand As New SqlClient.SqlCommand(strSql, cnnConnection)
    cmmCommand.CommandType = CommandType.Text

    'Create a reader
    Dim rdrData As SqlClient.SqlDataReader = cmmCommand.ExecuteReader

    Do While rdrData.Read

      outFile.WriteLine("  <SalesLine>")
      ' Element names come from the reader's column names, so renaming or aliasing a column in the
      ' query renames its XML element.
      For n As Integer = 0 To rdrData.FieldCount - 1
        Dim strValue As String = ""

        'Check to see if the value is either a price field
        If rdrData.GetName(n) = "sllPriceBase" Or rdrData.GetName(n) = "sllPriceTax" Or rdrData.GetName(n) = "SalePrice" Then
          If IsDBNull(rdrData.Item(n)) Then
            strValue = "$0.00"
          Else
            strValue = Format(rdrData.Item(n), "$#,##0.00")
          End If

        ElseIf IsDBNull(rdrData.Item(n)) Then
          strValue = ""
        Else
          ' All other values are turned into a String by implicit conversion, so sllStartDate uses
          ' the culture's default date and time format.
          strValue = rdrData.Item(n)
        End If

        'Escape &, < and > as crystal does not like them
        strValue = objGeneral.CharacterCheckForXML(strValue)

        'Write the field tag and value to xml file
        outFile.WriteLine("    <" & rdrData.GetName(n) & ">" & strValue & "</" & rdrData.GetName(n) & ">")

      Next n

      outFile.WriteLine("  </SalesLine>")
      intCount = intCount + 1
      ' DoEvents lets the form repaint between rows while the reader loop runs.
      System.Windows.Forms.Application.DoEvents()
    Loop

    rdrData.Close()
    cmmCommand.Dispose()

    'Cleanup
    outFile.WriteLine("</SalesLines>")
    outFile.Close()
    cnnConnection.Dispose()
    objGeneral.Dispose()
    Return intCount
  End Function
  ''' <summary>
  ''' Runs the same sales-line query as CreateSalesLines but hands the rows back through the ByRef
  ''' table instead of writing XML; the integer result stays 0.
  ''' </summary>
  Private Function Rpt005CreateLines(ByRef dt As DataTable) As Integer
    Dim intCount As Integer = 0

    'Execute SQL and loop through the records
    Dim objGeneral As New ElrotraGeneral

    Dim strSql As String = "" & _
                           "Select sllLineNumber, sllStartDate, sllPriceBase, sllPriceTax , IsNull(sllPriceBase,0) + IsNull(sllPriceTax,0) As SalePrice , itmName " & _
                           "From tblSalesLines Inner Join tblItemMaster On sllItemID = itmID " & _
                           "Where sllSalesHeaderID = " & intSalesHeaderID.ToString & " And sllStatus = 1  " & _
                           "Order By sllLineNumber; "
    dt = objGeneral.GetDataTable(strSql)

    'Cleanup
    objGeneral.Dispose()

    Return intCount
  End Function
  ''' <summary>
  ''' Fills the ByRef table with one PaymentTotal column that sums the active payment amounts for
  ''' this invoice; the integer result stays 0.
  ''' </summary>
  Private Function Rpt005Payments(ByRef dt As DataTable) As Integer
    Dim intCount As Integer = 0

    'Execute SQL and loop through the records
    Dim objGeneral As New ElrotraGeneral

    Dim strSql As String = "" & _
                           "Select Sum(pmtAmount) As PaymentTotal " & _
                           "From tblPaymentMaster(NoLock) Left Join tblGeneralLookup On gluCode = 'PaymentMethod' And gluIndex = pmtMethodID " & _
                           "Where pmtSalesHeaderID = " & intSalesHeaderID.ToString & " And pmtStatus = 1 "
    dt = objGeneral.GetDataTable(strSql)

    'Cleanup
    objGeneral.Dispose()

    Return intCount
  End Function
  ''' <summary>
  ''' Writes one Payment element per active payment, oldest first, with the method text taken from
  ''' the PaymentMethod lookup for the current business. It returns the number of real payments, so
  ''' 0 when only the placeholder is written.
  ''' </summary>
  Private Function CreatePayments(ByVal XMLFile As String) As Integer
    Dim intCount As Integer = 0

    'Add the header record
    Dim outFile As New System.IO.StreamWriter(XMLFile, False)
    outFile.WriteLine("<Payments>")

    'Execute SQL and loop through the records
    Dim objGeneral As New ElrotraGeneral
    Dim cnnConnection As SqlClient.SqlConnection = objGeneral.ConnectToDatabase
    Dim strSql As String = "" & _
                           "Select pmtID, pmtDate, gluValue, pmtAmount " & _
                           "From tblPaymentMaster Left Join tblGeneralLookup On gluCode = 'PaymentMethod' And gluIndex = pmtMethodID And gluBusinessID = " & pintElrotraBusinessID.ToString & _
                           " Where pmtSalesHeaderID = " & intSalesHeaderID.ToString & " And pmtStatus = 1 " & _
                           "Order By pmtDate Asc; "
    Dim cmmCommand As New SqlClient.SqlCommand(strSql, cnnConnection)
    cmmCommand.CommandType = CommandType.Text

    'Create a reader
    Dim rdrData As SqlClient.SqlDataReader = cmmCommand.ExecuteReader

    ' HasRows only decides between real rows and the placeholder; the reader has not been advanced
    ' yet, so the first Read still returns the first row.
    If rdrData.HasRows Then
      Do While rdrData.Read

        outFile.WriteLine("  <Payment>")
        For n As Integer = 0 To rdrData.FieldCount - 1
          Dim strValue As String = ""

          'Checks for currency and date formatting
          If rdrData.GetName(n) = "pmtAmount" Then
            If IsDBNull(rdrData.Item(n)) Then
              strValue = "$0.00"
            Else
              strValue = Format(rdrData.Item(n), "$#,##0.00")
            End If

          ElseIf rdrData.GetName(n) = "pmtDate" Then
            ' Dates use the culture's short date format, with the time dropped.
            strValue = Format(rdrData.Item(n), "Short Date")

          ElseIf IsDBNull(rdrData.Item(n)) Then
            strValue = ""

          Else
            strValue = rdrData.Item(n)
          End If

          'Escape &, < and > as crystal does not like them
          strValue = objGeneral.CharacterCheckForXML(strValue)

          'Write the field tag and value to xml file
          outFile.WriteLine("    <" & rdrData.GetName(n) & ">" & strValue & "</" & rdrData.GetName(n) & ">")

        Next n

        outFile.WriteLine("  </Payment>")
        intCount = intCount + 1
        System.Windows.Forms.Application.DoEvents()
      Loop
    Else
      'Insert dummy payment when no payments have been recorded so the report can still be run
      outFile.WriteLine("  <Payment>")
      ' The placeholder has the same four elements as a real payment, so the subreport gets the
      ' same columns with a zero amount and an empty date and method.
      outFile.WriteLine("    <pmtID>0</pmtID>")
      outFile.WriteLine("    <pmtDate></pmtDate>")
      outFile.WriteLine("    <gluValue></gluValue>")
      outFile.WriteLine("    <pmtAmount>0</pmtAmount>")
      outFile.WriteLine("  </Payment>")
    End If

    'Cleanup
    rdrData.Close()
    cmmCommand.Dispose()
    outFile.WriteLine("</Payments>")
    outFile.Close()
    cnnConnection.Dispose()
    objGeneral.Dispose()
    Return intCount
  End Function

  ''' <summary>
  ''' Creates a new viewer form for each call; the report becomes its source, and the report's
  ''' summary title becomes the window caption.
  ''' </summary>
  Private Sub DisplayReport(ByVal rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal orientation As CrystalDecisions.Shared.PaperOrientation, Optional ByVal MdiParentForm As Form = Nothing)
    Dim frm As New frmReportViewer
    With frm
      'Set some defaults
      rpt.PrintOptions.PaperOrientation = orientation
      .CrystalReportViewer1.ReportSource = rpt
      .Text = rpt.SummaryInfo.ReportTitle
      .WindowState = FormWindowState.Maximized

      'Check for an mdi parent
      If Not IsNothing(MdiParentForm) Then
        .MdiParent = MdiParentForm
        .WindowState = FormWindowState.Normal
        ' With an MDI parent the window opens at half the parent's height and width, so an 800 by
        ' 600 parent gives 400 by 300.
        .Height = MdiParentForm.Height / 2
        .Width = MdiParentForm.Width / 2
      End If

      'Finally Show the form
      .Show()
    End With

  End Sub
#End Region

End Class
