''' <summary>
''' Builds a payment-by-batch report from the batches the user checks in a list. The constructor
''' fills that checked list. btnRun_Click calls Rpt003CreateXML, which runs the
''' PaymentsByPaymentBatch procedure for the checked batches, writes each returned row to an XML
''' file in the temp folder and returns the row count. Only when that count is above zero does it
''' read the file into a DataSet, bind it to the crp003_PaymentBatch report, set the business name
''' as title and display it in landscape.
''' </summary>
Public Class frmRpt0003_PaymentBatch

#Region "Form Initialization and Closing"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim oGeneral As New ElrotraGeneral

        ' Loads batches of every status in descending order. On failure the collected errors are
        ' shown, but the form still opens.
        If oGeneral.LoadDropDown_PaymentBatches(lstBatches, pintElrotraBusinessID, ElrotraGeneral.PaymentBatchStatus.All, True, SortOrder.Descending) = False Then
            MessageBox.Show(oGeneral.ErrorsAll, "Error(s) Loading Batches", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        oGeneral.Dispose()
        oGeneral = Nothing

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

#End Region

#Region "Code To Run The Report"

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click

        ' Stops the run here so no query is made and no empty file is written when nothing is
        ' checked.
        If lstBatches.CheckedItems.Count < 1 Then
            MessageBox.Show("Please select at least one Payment Batch", "Please Select A Batch", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim strXMLfileName As String
        Dim oGeneral As ElrotraGeneral
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim ds As DataSet

        ' Uses a fixed name in the temp folder, so each run overwrites the previous run's file.
        strXMLfileName = IO.Path.GetTempPath() & "ccrpt003.xml"
        Me.Cursor = Cursors.WaitCursor
        Me.lblStatusBar.Text = "Running Report ... Please Wait"
        btnRun.Enabled = False
        Try
        ' A return of zero means the query returned no rows. The file then holds only an empty
        ' DataSet element, and the user sees the no-records message instead of a report.
        If Rpt003CreateXML(strXMLfileName) > 0 Then

            oGeneral = New ElrotraGeneral
            rpt = New crp003_PaymentBatch
            ds = New DataSet
            ds.ReadXml(strXMLfileName)
            rpt.SetDataSource(ds)

            Dim objStoredProcs As New ElrotraStoredProcedures
            ' An error from the name lookup is only shown, not fatal. The report runs with
            ' whatever title this variable holds afterwards.
            Dim lReportTitle As String = "Elrotra"
            If objStoredProcs.BusinessGetName(pintElrotraBusinessID, lReportTitle, True) = False Then
                MessageBox.Show(objStoredProcs.ErrorsAll, "Error(s) Getting Business Name", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            objStoredProcs = Nothing
            rpt.SummaryInfo.ReportTitle = lReportTitle

            rpt.SummaryInfo.ReportComments = "Payments By Batch, Method"

            oGeneral.DisplayReport(rpt, CrystalDecisions.Shared.PaperOrientation.Landscape, Nothing)
            oGeneral.Dispose()
            oGeneral = Nothing
        Else
            MessageBox.Show("No records were found with these parameters.", "No Records Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Finally
        ' These lines run even if building or showing the report throws, so the button and cursor
        ' are never left disabled or busy.
        lblStatusBar.Text = ""
        Me.Cursor = Cursors.Default
        btnRun.Enabled = True
        End Try

    End Sub

#Region "Function to Create the XML file"
    Private Function Rpt003CreateXML(ByVal XMLFile As String) As Integer

        Dim oGeneral As ElrotraGeneral
        Dim cmd As SqlClient.SqlCommand
        Dim rdr As SqlClient.SqlDataReader
        Dim strSQL As String
        Dim objFile As IO.StreamWriter
        Dim intCount As Integer
        Dim intCurrField As Integer
        Dim strItem As String
        Dim strBatches As String = ""
        Dim rowv As DataRowView
        Dim idx As Integer

        intCount = 0

        If lstBatches.CheckedItems.Count <= 0 Then
            Return 0
        End If

        ' Joins the pmbID of each checked row with commas. For example, checked IDs 5 and 9 give
        ' "5,9,", and the next line trims the trailing comma to "5,9".
        For idx = 0 To lstBatches.CheckedItems.Count - 1
            rowv = lstBatches.CheckedItems.Item(idx)
            If IsNothing(rowv) = False Then
                strBatches &= (rowv("pmbID") & ",")
            End If
        Next idx
        strBatches = strBatches.Substring(0, strBatches.Length() - 1)

        objFile = New IO.StreamWriter(XMLFile, False)
        Try

        objFile.WriteLine("<DataSet>")

        oGeneral = New ElrotraGeneral
        strSQL = "EXEC PaymentsByPaymentBatch @BusinessID, @Batches; "
        cmd = New SqlClient.SqlCommand(strSQL, oGeneral.ConnectToDatabase())
        cmd.CommandType = CommandType.Text
        cmd.Parameters.AddWithValue("@BusinessID", pintElrotraBusinessID)
        ' The whole comma list goes to the procedure as a single string parameter.
        cmd.Parameters.AddWithValue("@Batches", strBatches)
        rdr = cmd.ExecuteReader()
        Do While rdr.Read
            objFile.WriteLine("  <Payment>")
            ' Each column becomes an element named after the column inside a Payment element. This
            ' lets ReadXml infer a Payment table with the same column names.
            For intCurrField = 0 To rdr.FieldCount - 1
                strItem = ""
                ' PmtAmount is written as currency text: 1234.5 becomes "$1,234.50", and null
                ' becomes "$0.00". Null values in other columns become empty elements.
                If rdr.GetName(intCurrField) = "PmtAmount" Then
                    If IsDBNull(rdr(intCurrField)) Then
                        strItem = "$0.00"
                    Else
                        strItem = Format(rdr(intCurrField), "$#,##0.00")
                    End If
                Else
                    If IsDBNull(rdr(intCurrField)) Then
                        strItem = ""
                    Else
                        strItem = rdr(intCurrField)
                    End If
                End If
                ' Ampersands and angle brackets are escaped so the file can be read back by ReadXml.
                strItem = strItem.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")
                objFile.WriteLine("    <" & rdr.GetName(intCurrField) & ">" & strItem & "</" & rdr.GetName(intCurrField) & ">")
            Next
            objFile.WriteLine("  </Payment>")
            intCount += 1
            ' Lets the form repaint and handle messages while a long result is read.
            Application.DoEvents()
        Loop
        rdr.Close()
        cmd.Dispose()

        objFile.WriteLine("</DataSet>")
        objFile.Close()

        Finally
            ' Closes the reader, connection, writer and helper even when the query or a write
            ' throws.
            If rdr IsNot Nothing Then rdr.Close()
            If cmd IsNot Nothing Then
                If cmd.Connection IsNot Nothing Then cmd.Connection.Close()
                cmd.Dispose()
            End If
            objFile.Close()
            If oGeneral IsNot Nothing Then oGeneral.Dispose()
        End Try

        Return intCount

    End Function
#End Region

#End Region

End Class
