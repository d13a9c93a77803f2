Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO

''' <summary>
''' Builds the kids sign-in XML from the KidsSignInSheet procedure and shows it in
''' crp007_KidsSignIn.
''' </summary>
Public Class clsRpt007_KidsSignIn

    Private strClassTypes As String

    ''' <summary>
    ''' ClassTypes may be Nothing. It is sent to SQL as an empty string.
    ''' </summary>
    Public Sub New(ByVal ClassTypes As String)
        strClassTypes = ClassTypes
    End Sub

    Public ReadOnly Property ErrorsAll() As String
        Get
            ErrorsAll = "not coded yet"
        End Get
    End Property


    Public Function ShowReport(ByVal ReportTitle As String) As Boolean
        '
        ShowReport = True

        Dim reportSource As New crp007_KidsSignIn
        Dim rptDataset As New DataSet
        Dim strTempFileFolder As String
        Dim strFile As String
        Dim strSQL As String
        Dim e As Exception

        reportSource.SummaryInfo.ReportTitle = ReportTitle

        ' The files go in a Temp subfolder, which is created on first use.
        strTempFileFolder = pstrApplicationFolder & "Temp\"

        If Not Directory.Exists(strTempFileFolder) Then Directory.CreateDirectory(strTempFileFolder)

        ' SignIn.xml is overwritten on every run.
        strFile = strTempFileFolder & "SignIn.xml"

        ' Only the integer business ID is placed into the SQL text. The class types go through the
        ' @ClassTypes parameter.
        strSQL = "EXEC KidsSignInSheet " + pintElrotraBusinessID.ToString + " , @ClassTypes"
        ' If(strClassTypes, "") makes sure the parameter always carries a string value, never
        ' Nothing.
        Call CreateXMLFile(strFile, strSQL, "KidName", New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@ClassTypes", If(strClassTypes, ""))})

        rptDataset = New DataSet
        rptDataset.ReadXml(strFile)

        reportSource.SetDataSource(rptDataset)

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

    Private Function CreateXMLFile(ByVal ToFileName As String, ByVal StoredProcedureCommand As String, ByVal RecordsetName As String, Optional ByVal Parameters As SqlClient.SqlParameter() = Nothing) As Boolean
        ' makes an XML file from values returned by the stored procedure it is called from

        Dim intRecordCount As Integer = 0
        Dim cnn As New SqlClient.SqlConnection
        Dim objBusiness As New ElrotraGeneral
        cnn = objBusiness.ConnectToDatabase
        Dim CmdComm As SqlClient.SqlCommand = Nothing
        Dim rdr As SqlClient.SqlDataReader = Nothing
        Dim HasLines As Boolean

        ' open the file for writing
        Dim strmWriter As New IO.StreamWriter(ToFileName, False)
        Try

        ' Write a main header - <...s> for each group of records
        strmWriter.WriteLine("<" & RecordsetName & "s>")

        ' Run the SQL command that retrieves the information for use
        CmdComm = New SqlClient.SqlCommand(StoredProcedureCommand, cnn)
        CmdComm.CommandType = CommandType.Text
        ' Parameters must be attached before ExecuteReader. Without any, the command runs as plain
        ' text.
        If Parameters IsNot Nothing Then CmdComm.Parameters.AddRange(Parameters)
        CmdComm.CommandTimeout = 0   'time in seconds unti SQL server gives up trying to return values
        rdr = CmdComm.ExecuteReader
        HasLines = rdr.HasRows

        ' VB Or evaluates both sides, so rdr.Read runs on every pass. While intRecordCount is 0
        ' the loop still enters once, so no rows gives one KidName record of blank fields.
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

                ' initialise 
                strValue = ""

                ' if the recordset returned some values then process each column, otherwise leave the value blank
                If HasLines Then

                    ' The value is converted to a string here. DBNull leaves it as "".
                    If Not IsDBNull(rdr.Item(C)) Then strValue = rdr.Item(C)
                    ' XML can't handle special symbols so they need to be replaced with some words
                    strValue = strValue.Replace("&", " and ")
                    ' The replacements change the shown text. "A&B" becomes "A and B".
                    strValue = strValue.Replace(">", " {GT} ")
                    strValue = strValue.Replace("<", " {LT} ")

                    Dim ColumnType As String = rdr(C).GetType().ToString()

                    Select Case ColumnType
                        Case "System.Decimal"
                            ' do nothing as the value will display as it comes
                            ' although currency is stored as decimals so rounding may be required. Format functions should be used
                        Case "System.DateTime"
                            ' DateTime values are rewritten as yyyy-MM-dd regardless of the
                            ' machine's date format.
                            If IsDate(strValue) Then strValue = Format(CDate(strValue), "yyyy-MM-dd")
                    End Select
                End If

                ' Column names only have spaces turned into underscores. "Kid Name" becomes
                ' <Kid_Name>.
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
            If rdr IsNot Nothing Then rdr.Close()
            If CmdComm IsNot Nothing Then CmdComm.Dispose()

            cnn.Dispose()
            objBusiness.Dispose()

            strmWriter.Close()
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

            If Not IsNothing(MdiParentForm) Then
                .MdiParent = MdiParentForm
                .WindowState = FormWindowState.Normal
                ' With an MDI parent the viewer is half the parent's size. 801 / 2 rounds to 400.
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

End Class
