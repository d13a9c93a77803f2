''' <summary>
''' Carries out setup in SQL for reports, and receives the dataset back and sends to the viewer
''' </summary>
Public Class clsReports

    '############################################################################################################
    Enum ReportName As Integer
        ''' <summary>
        ''' ShowReport only handles QueryResults. KidsSignIn is shown through clsRpt007_KidsSignIn,
        ''' so passing it here shows nothing.
        ''' </summary>
        KidsSignIn = 7
        QueryResults = 8
    End Enum

    Public ReadOnly Property ErrorsAll() As String
        Get
            ErrorsAll = "not coded yet"
        End Get
    End Property

    ''' <summary>
    ''' Any NameOfReport other than QueryResults skips the Select, so nothing is displayed and the
    ''' Boolean result stays False.
    ''' </summary>
    Public Function ShowReport(ByVal NameOfReport As ReportName, ByVal ReportSourceSQL As String, ByVal ReportTitle As String) As Boolean

        Select Case NameOfReport
            Case ReportName.QueryResults
                ShowReport = ShowReport008(ReportSourceSQL, ReportTitle)
        End Select

    End Function

    '############################################################################################################

    Public Function ShowReport008(ByVal SourceSQL As String, ByVal ReportTitle As String) As Boolean
        '
        ShowReport008 = True

        Dim reportSource As New crp008_QueryResults
        Dim rptDataset As New DataSet
        Dim strFile As String
        Dim e As Exception

        ' The file name is appended straight onto pstrApplicationFolder, so that folder string
        ' must already end with a path separator.
        strFile = pstrApplicationFolder & "QueryResult.xml"

        ' QueryResult.xml is overwritten on every call, and ReadXml reads it back straight after.
        Call CreateXMLFile(strFile, SourceSQL, "QueryResult")

        rptDataset = New DataSet
        ' ReadXml infers one table named QueryResult, with a column for each field element written
        ' by CreateXMLFile.
        rptDataset.ReadXml(strFile)

        reportSource.SetDataSource(rptDataset)
        reportSource.SummaryInfo.ReportTitle = ReportTitle

        Try

        Catch ex As Exception
            e = ex
        Finally

        End Try

        Call DisplayReport(reportSource, CrystalDecisions.Shared.PaperOrientation.Portrait, Nothing)


    End Function


    '##################################################################################################################################################
    '##################################################################################################################################################
    '##################################################################################################################################################

    Private Function CreateXMLFile(ByVal ToFileName As String, ByVal StoredProcedureCommand As String, ByVal RecordsetName As String) As Boolean
        ' makes an XML file from values returned by the stored procedure it is called from

        Dim intRecordCount As Integer = 0
        Dim cnn As New SqlClient.SqlConnection
        Dim objBusiness As New ElrotraGeneral
        cnn = objBusiness.ConnectToDatabase
        Dim CmdComm As SqlClient.SqlCommand = Nothing
        Dim rdr As SqlClient.SqlDataReader = Nothing
        Dim HasLines As Boolean
        Dim strmWriter As IO.StreamWriter = Nothing

        Try
        ' open the file for writing
        strmWriter = New IO.StreamWriter(ToFileName, False)

        ' Write a main header - <...s> for each group of records
        strmWriter.WriteLine("<" & RecordsetName & "s>")

        ' Run the SQL command that retrieves the information for use
        CmdComm = New SqlClient.SqlCommand(StoredProcedureCommand, cnn)
        CmdComm.CommandType = CommandType.Text
        CmdComm.CommandTimeout = 0   'time in seconds unti SQL server gives up trying to return values
        rdr = CmdComm.ExecuteReader
        HasLines = rdr.HasRows

        ' VB Or evaluates both sides, so rdr.Read runs on every pass. While intRecordCount is 0
        ' the loop still enters once, so an empty result writes a single record of blank fields
        ' and the report keeps its columns.
        Do While rdr.Read Or Not intRecordCount > 0

            ' write the start record to the file
            strmWriter.WriteLine("  <" & RecordsetName & ">")
            ' cycle through the fields and write each to the file
            Dim C As Integer

            For C = 0 To rdr.FieldCount - 1
                Dim strFieldName As String
                Dim strValue As String

                ' Get the column name
                strFieldName = rdr.GetName(C)
                ' if there are spaces, xml cant handle it e.g <payee name> won't work in an XML file. Needs to loook like this <payee_name>
                strFieldName = strFieldName.Replace(" ", "_")
                ' an unnamed column still needs an element name
                If strFieldName = "" Then strFieldName = "Column" & (C + 1)
                ' other characters that are not allowed in an XML name are encoded, and ReadXml decodes them again
                strFieldName = Xml.XmlConvert.EncodeLocalName(strFieldName)

                ' initialise 
                strValue = ""

                ' if the recordset returned some values then process each column, otherwise leave the value blank
                If HasLines Then

                    ' The value is converted to a string here, so the replacements and the type
                    ' check below work on that text.
                    If Not IsDBNull(rdr.Item(C)) Then strValue = rdr.Item(C)
                    ' XML can't handle special symbols so they need to be replaced with some words
                    strValue = strValue.Replace("&", " and ")
                    ' The replacements change the shown text. "A&B" becomes "A and B" and "x<y"
                    ' becomes "x  {LT} y".
                    strValue = strValue.Replace(">", " {GT} ")
                    strValue = strValue.Replace("<", " {LT} ")

                    ' The check uses the runtime type of the value. A DBNull value is
                    ' System.DBNull, so it matches neither case and stays blank.
                    Dim ColumnType As String = rdr(C).GetType().ToString()

                    Select Case ColumnType
                        Case "System.Decimal"
                            ' do nothing as the value will display as it comes
                            ' although currency is stored as decimals so rounding may be required. Format functions should be used
                        Case "System.DateTime"
                            ' DateTime values are parsed back from their string form and rewritten
                            ' as yyyy-MM-dd, whatever the machine's short date format is.
                            If IsDate(strValue) Then strValue = Format(CDate(strValue), "yyyy-MM-dd")
                    End Select
                End If

                ' Spaces in column names are replaced and any other character not allowed in an
                ' element name is encoded.
                strmWriter.WriteLine("    <" & strFieldName & ">" & strValue & "</" & strFieldName & ">")
            Next

            ' write loop end record to the file
            strmWriter.WriteLine("  </" & RecordsetName & ">")

            intRecordCount = intRecordCount + 1

            'give the user something to look at
            Application.DoEvents()

        Loop

        ' write end recordset to the file
        strmWriter.WriteLine("</" & RecordsetName & "s>")

        Finally
        ' The reader is closed before the command and connection are disposed.
        If rdr IsNot Nothing Then rdr.Close()
        If CmdComm IsNot Nothing Then CmdComm.Dispose()

        cnn.Dispose()
        objBusiness.Dispose()

        If strmWriter IsNot Nothing Then strmWriter.Close()
        End Try

    End Function


    Private Sub DisplayReport(ByVal rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal orientation As CrystalDecisions.Shared.PaperOrientation, ByVal Optional MdiParentForm As Form = Nothing)

        Dim frmReportViewer As New frmReportViewer
        With frmReportViewer
            rpt.PrintOptions.PaperOrientation = orientation
            .CrystalReportViewer1.ReportSource = rpt
            .CrystalReportViewer1.RefreshReport()
            .Text = rpt.SummaryInfo.ReportTitle
            .WindowState = FormWindowState.Maximized

            ' With an MDI parent the viewer is restored and sized to half the parent. 801 / 2 is
            ' 400.5, which converts to 400 by rounding to even.
            If Not IsNothing(MdiParentForm) Then
                .MdiParent = MdiParentForm
                .WindowState = FormWindowState.Normal
                .Height = MdiParentForm.Height / 2
                .Width = MdiParentForm.Width / 2
            End If

            ' Show is modeless, so ShowReport returns while the viewer is still open.
            .Show()
        End With

    End Sub

    Private Sub ClearCache(ByVal InFolder As String)
        'dont think we need to delete the whole temp directory for ElroTra, clearing reports happens in reportViewer
    End Sub

    '#########################
    '#########################
    '#########################

End Class
