' Provides an admin tools menu: buttons open other forms, copy contact gradings into an online SQL
' Server table, build one XML file per belt from that table and upload each by FTP, and write the
' application version into a lookup table. Gradings flow from the ContactsAndGrades procedure,
' through the ValidGradeID filter, into the online table, and from there into the XML files.
' Because the XML files read the online table, syncing should run before the grade files are
' built. The code relies on the globals pusrCurrent, pintElrotraBusinessID and
' pstrApplicationFolder, and on connection and FTP values in My.Settings.
Imports System.IO
Imports System.Net
Imports System.Data
Imports System.Data.SqlClient

Public Class frmToolsMenu

    Public Sub New()
        InitializeComponent()

        ' Only users with ID 1 or 2 see the automatic-run button; every other user has it hidden.
        If pusrCurrent.UserID = 1 Or pusrCurrent.UserID = 2 Then
            btnRunAuto.Visible = True
        Else
            btnRunAuto.Visible = False
        End If

    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnTools_Click(sender As System.Object, e As System.EventArgs) Handles btnTools.Click
        Dim frm As New frmPaymentImport
        frm.MdiParent = Me.MdiParent
        frm.Show()
    End Sub


    Private Sub btnGeckoPayments_Click(sender As Object, e As EventArgs) Handles btnGeckoPayments.Click
        Dim frm As New Gecko.frmPaymentsDue
        frm.MdiParent = Me.MdiParent
        frm.Show()


    End Sub

    Private Sub btnSyncGradings_Click(sender As Object, e As EventArgs) Handles btnSyncGradings.Click
        Cursor = Cursors.WaitCursor
        Dim str As String = ""
        Dim InsertedRecords As Integer = 0
        Try
            Dim cnn As SqlConnection = ConnectToOnlineDB()
            ' ConnectToOnlineDB returns the connection even when opening failed, after it has
            ' shown its own message, so this check skips the whole sync without another message.
            If cnn.State = ConnectionState.Open Then
                ' truncate table
                str = "TRUNCATE TABLE [developer].[tblVALVINORGradings]"
                ' The table is emptied before any inserts, so if an exception stops the loop, it
                ' holds only the rows inserted up to that point.
                Dim cmdTruncate As New SqlCommand(str, cnn)
                Dim IntResults = cmdTruncate.ExecuteNonQuery


                Dim objElrotra As New ElrotraGeneral
                ' The business ID is appended to the EXEC text as the procedure's single argument.
                Dim dt As DataTable = objElrotra.GetDataTable("EXEC	[dbo].[ContactsAndGrades] " & pintElrotraBusinessID.ToString)
                For Each dr As DataRow In dt.Rows
                    ' Rows missing either the grade name or the grade ID are skipped without
                    ' notice.
                    If Not IsDBNull(dr.Item("grdName")) And Not IsDBNull(dr.Item("grdID")) Then
                        If ValidGradeID(CInt(dr.Item("grdID"))) Then
                            ' A null name part becomes empty, so a null first name with last name
                            ' "Smith" gives " Smith", which is trimmed to "Smith" when it is bound
                            ' below.
                            Dim ContactName As String = IIf(IsDBNull(dr.Item("conFirstName")), "", dr.Item("conFirstName")) & " " & IIf(IsDBNull(dr.Item("conLastName")), "", dr.Item("conLastName"))
                            str = "INSERT INTO [developer].[tblVALVINORGradings] " & Environment.NewLine & _
                            "(scjContactGradeID    ,   scjContactName     ,   scjGradeDesc    ,   scjGradeDate ) " & _
                            Environment.NewLine & "VALUES (@ContactGradeID , @ContactName , @GradeDesc , @GradeDate) "
                            Dim cmdNewRecord As New SqlCommand(str, cnn)
                            cmdNewRecord.Parameters.AddWithValue("@ContactGradeID", dr.Item("ContactGradeID"))
                            cmdNewRecord.Parameters.AddWithValue("@ContactName", ContactName.Trim)
                            cmdNewRecord.Parameters.AddWithValue("@GradeDesc", CStr(dr.Item("grdName")))
                            ' CDate throws on a null cgrDate, which sends control to the Catch and
                            ' ends the loop.
                            cmdNewRecord.Parameters.AddWithValue("@GradeDate", objElrotra.ConvertDateToSQLServerFormat(CDate(dr.Item("cgrDate")), True, False))
                            ' insert 
                            IntResults = cmdNewRecord.ExecuteNonQuery
                            ' Only rows the server reports as affected are counted in the total
                            ' shown at the end.
                            If IntResults > 0 Then InsertedRecords += 1

                        End If
                    End If
                    ' DoEvents lets the form repaint during a long loop while it runs on the UI
                    ' thread.
                    Application.DoEvents()
                Next

                MsgBox("finished - " & InsertedRecords.ToString & " records inserted")

            End If
        Catch ex As Exception
            ' str holds the last SQL text set, either the truncate or the insert, which helps
            ' identify the step that failed.
            MsgBox(ex.Message & Environment.NewLine & str)
        End Try
        ' The Catch does not rethrow, so the cursor is reset on both success and failure.
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the connection string from settings with a fixed database name and a 10-second
    ''' timeout. An open failure is shown to the user and swallowed, so callers must check State.
    ''' </summary>
    Private Function ConnectToOnlineDB() As SqlConnection
        Dim strConnection As String = ""
        Dim cnn As New SqlConnection
        Dim DataSource As String = My.Settings.OnlineDatabaseServer
        Dim Database As String = "martial_arts"
        Dim UserID As String = My.Settings.OnlineDatabaseUserName
        Dim Password As String = My.Settings.OnlineDatabasePassword
        strConnection = "Data Source = " & DataSource & _
        ";User Id=" & UserID & _
        ";Password=" & Password & _
        ";Database = " & Database
        strConnection += ";Connection Timeout=10"
        cnn.ConnectionString = strConnection
        Try
            cnn.Open()
        Catch ex As Exception
            MessageBox.Show("Cannot Connect to the Martial Ats Online Database" & Environment.NewLine & "Please verify your internet connection, including any firewalls." & Environment.NewLine & ex.Message, "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return cnn
    End Function

    ''' <summary>
    ''' Returns True for grade IDs 6 through 12 inclusive; 5 or 13, for example, gives False.
    ''' </summary>
    Private Function ValidGradeID(ByVal GradeID As Integer) As Boolean
        Dim ret As Boolean = False
        Select Case GradeID
            Case 6
                ret = True
            Case 7
                ret = True
            Case 8
                ret = True
            Case 9
                ret = True
            Case 10
                ret = True
            Case 11
                ret = True

            Case 12
                ret = True

        End Select

        Return ret
    End Function

    Private Function CreateRanksXMLs() As Boolean
        ' Goes through six belts in a fixed order from Yellow to Brown, building one file per
        ' belt. The Boolean results are not passed back to the caller.
        For x = 0 To 5
            Dim rank As String = ""
            Select Case x
                Case 0
                    rank = "Yellow Belt"
                Case 1
                    rank = "Orange Belt"
                Case 2
                    rank = "Green Belt"
                Case 3
                    rank = "Blue Belt"
                Case 4
                    rank = "Purple Belt"
                Case 5
                    rank = "Brown Belt"
            End Select
            ' A belt whose grades cannot be read stops the run; ConnectToOnlineDB has shown why.
            If Not CreateRankXML(rank) Then Exit For

            Application.DoEvents()
        Next
    End Function

    ''' <summary>
    ''' Reads the belt's rows with the newest grade date first and ties ordered by contact name,
    ''' writes them to a Temp file, then uploads that file. Returns False only when the connection
    ''' is closed.
    ''' </summary>
    Private Function CreateRankXML(ByVal Belt As String) As Boolean
        ' create belt ranks XML
        ' open DB
        Dim FileName As String = Belt.Replace(" ", "").Trim & ".xml"
        Dim strsql As String = "Select * From [developer].[tblVALVINORGradings] Where scjGradeDesc = @Belt Order By scjGradeDate Desc , scjContactName "
        Dim cnn = ConnectToOnlineDB()
        If cnn.State <> ConnectionState.Open Then Return False
        Dim adCommand = New SqlCommand(strsql, cnn)
        adCommand.Parameters.AddWithValue("@Belt", Belt)
        Dim dp = New SqlDataAdapter
        dp.SelectCommand = adCommand
        Dim ds As New DataSet
        ds.Locale = System.Globalization.CultureInfo.InvariantCulture
        dp.Fill(ds)
        Dim dt = ds.Tables.Item(0)
        ' CreateDirectory does nothing if the folder already exists.
        Directory.CreateDirectory(pstrApplicationFolder & "Temp\")
        ' The writer overwrites any earlier file of the same name. When no rows are found, the
        ' file stays empty but is still uploaded.
        Dim sw As New System.IO.StreamWriter(pstrApplicationFolder & "Temp\" & FileName)
        If dt.Rows.Count > 0 Then
            sw.WriteLine("<gradings>")

            ' x numbers the name tags 1 to 4 inside each contacts element. For example, six names
            ' give one contacts element with name1 to name4 and a second with name1 and name2.
            Dim x = 1
            Dim ClosedContact As Boolean = False
            For Each dr As DataRow In dt.Rows
                If x = 1 Then
                    sw.Write("<contacts>")
                    ClosedContact = False
                End If
                Dim tag = "name" & x.ToString
                sw.Write("<" & tag & ">")
                sw.Write(dr.Item("scjContactName"))
                sw.Write("</" & tag & ">")
                x = x + 1
                If x = 5 Then
                    sw.Write("</contacts>")
                    sw.WriteLine("")
                    ClosedContact = True
                    x = 1
                End If
            Next
            ' ClosedContact is True here only when the row count is a multiple of four; otherwise
            ' the last contacts element still needs closing.
            If ClosedContact = False Then
                'close final contact record
                sw.Write("</contacts>")
                sw.WriteLine("")
            End If

            sw.WriteLine("</gradings>")

        End If
        ' The writer is closed before the upload so the file is complete on disk when it is read.
        sw.Close()
        ' upload the xml file to the web server
        FTPFile(pstrApplicationFolder & "Temp\", FileName)
        Return True
    End Function


    ''' <summary>
    ''' An exception for any belt, whether from the query, the file or FTP, stops the remaining
    ''' belts and is shown here.
    ''' </summary>
    Private Sub btnCreateGradeFiles_Click(sender As Object, e As EventArgs) Handles btnCreateGradeFiles.Click
        Cursor = Cursors.WaitCursor

        Try
            CreateRanksXMLs()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The target URI is the configured FTP URL plus the file name. The whole file is read into
    ''' memory and sent in binary mode, and the response confirms the upload. FTP errors are not
    ''' caught here and reach the caller.
    ''' </summary>
    Private Function FTPFile(ByVal LocalFilePath As String, ByVal LocalFileName As String) As Boolean
        ' upload files to the web server

        Dim strURI = My.Settings.GradesFtpUrl & LocalFileName
        Dim fileToFTP = LocalFilePath & LocalFileName

        Dim FTPUserName = My.Settings.GradesFtpUserName
        Dim FTPPassword = My.Settings.GradesFtpPassword

        ' FTP WebRequest object
        Dim req As FtpWebRequest = CType(FtpWebRequest.Create(strURI), FtpWebRequest)
        ' With passive mode off, the server opens the data connection back to this machine, so
        ' local firewalls affect the upload.
        req.UsePassive = False
        req.UseBinary = True
        req.Method = WebRequestMethods.Ftp.UploadFile

        'Create network credentials using FTP username and password
        req.Credentials = New NetworkCredential(FTPUserName, FTPPassword)

        'Store the requestStream
        Dim requestStream As Stream = req.GetRequestStream()

        Using requestStream
            Using BinaryWriter As BinaryWriter = New BinaryWriter(requestStream)

                'Write all bytes of the file to the requestStream.
                BinaryWriter.Write(IO.File.ReadAllBytes(fileToFTP))
            End Using
        End Using

        'RESPONSE
        Dim res As FtpWebResponse = CType(req.GetResponse(), FtpWebResponse)
        res.Close()

    End Function

    Private Sub btnRunAuto_Click(sender As Object, e As EventArgs) Handles btnRunAuto.Click
        Dim frm As New frmAutoProcessing
        frm.MdiParent = Me.MdiParent
        frm.Show()
    End Sub

    Private Sub btnUpdateVersion_Click(sender As Object, e As EventArgs) Handles btnUpdateVersion.Click
        Dim objElrotra As New ElrotraGeneral
        ' Sets the value of the lookup row whose code is 'Version' to the running ProductVersion.
        Dim strsql As String = "UPDATE tblGeneralLookup SET gluValue = '" & Application.ProductVersion & "' WHERE gluCode = 'Version'; "
        If objElrotra.ExecCommand(strsql) Then
            MessageBox.Show("Version updated to: " & Application.ProductVersion, "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' ErrorsAll supplies the message when ExecCommand reports failure.
            MessageBox.Show(objElrotra.ErrorsAll, "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' Disposal happens after either outcome is shown.
        objElrotra.Dispose()
        objElrotra = Nothing
    End Sub
End Class
