' Turns the current account's stored-procedure results into report XML files, and runs the
' gradings and payment-arrangement tabs of the account form. Each Rpt*CreateXML_* function opens a
' StreamWriter on the given path, replacing any existing file. It writes every result row as a
' fixed row element whose children are named after the result columns, and returns the row count
' so the caller can tell when a report is empty. The gradings and arrangements grids are rebuilt
' from scratch on every load, using unbound columns bound through DataPropertyName. After a dialog
' or save finishes, the handlers call the matching Load routine instead of editing grid rows in
' place. The Load routines set the mblnLoaded* flags when they finish, and arrangement loading
' turns the arrangements tab controls on or off depending on whether the Gecko fetch succeeded.
Partial Public Class frmAccountMaster
    Inherits System.Windows.Forms.Form

#Region " Reports "

    ''' <summary>
    ''' Writes one Account element for each row that spRpt0001 returns for the ID in txtAccountID,
    ''' inside a DataSet root, and returns how many rows were written. Column names from the result
    ''' are used directly as element names, so the procedure must return names that are valid in
    ''' XML.
    ''' </summary>
    Private Function Rpt001CreateXML_Main(ByVal XMLFile As String) As Integer

        Dim objElrotra As ElrotraGeneral
        Dim sqlCmd As System.Data.SqlClient.SqlCommand
        Dim sqlConn As System.Data.SqlClient.SqlConnection
        Dim sdrReader As System.Data.SqlClient.SqlDataReader
        Dim iRowCount As Integer = 0

        Dim iIndex As Integer
        Dim strValue As String
        Dim fileXML As New System.IO.StreamWriter(XMLFile, False)

        fileXML.WriteLine("<DataSet>")

        objElrotra = New ElrotraGeneral

        sqlConn = objElrotra.ConnectToDatabase
        sqlCmd = New System.Data.SqlClient.SqlCommand("exec spRpt0001 @AccountID", sqlConn)
        sqlCmd.CommandType = CommandType.Text
        ' The account ID is sent as the textbox string through a parameter, not joined into the
        ' command text; the server converts it to the procedure's parameter type.
        sqlCmd.Parameters.AddWithValue("@AccountID", txtAccountID.Text)
        sdrReader = sqlCmd.ExecuteReader

        While sdrReader.Read

            fileXML.WriteLine("  <Account>")

            ' Each column of the row becomes one child element, in the order of the result set.
            For iIndex = 0 To (sdrReader.FieldCount - 1)

                strValue = ""
                ' ArngAmt is written as currency, and a NULL amount becomes $0.00 rather than
                ' empty; for example 1234.5 formats as $1,234.50.
                If sdrReader.GetName(iIndex) = "ArngAmt" Then
                    If IsDBNull(sdrReader(iIndex)) Then
                        strValue = "$0.00"
                    Else
                        strValue = Format(sdrReader(iIndex), "$#,##0.00")
                    End If
                Else
                    If IsDBNull(sdrReader(iIndex)) Then
                        strValue = ""
                    Else
                        ' Non-string values are turned into text by implicit VB conversion, so
                        ' dates and numbers use the current culture's default formats.
                        strValue = sdrReader(iIndex)
                    End If
                End If
                ' Ampersands and angle brackets are escaped before the value is written.
                strValue = objElrotra.CharacterCheckForXML(strValue)
                fileXML.WriteLine("    <" & sdrReader.GetName(iIndex) & ">" & strValue & "</" & sdrReader.GetName(iIndex) & ">")

            Next

            fileXML.WriteLine("  </Account>")

            iRowCount = iRowCount + 1
            ' Lets the form repaint and handle input between rows while the whole result is read
            ' on the UI thread.
            Application.DoEvents()

        End While

        sdrReader.Close()
        sqlCmd.Dispose()

        fileXML.WriteLine("</DataSet>")
        fileXML.Close()
        sqlConn.Dispose()
        objElrotra.Dispose()

        ' A count of 0 means the file holds only the empty root element.
        Return iRowCount

    End Function

    ''' <summary>
    ''' Same row-to-element pattern as the main report, but from spRpt0001Addresses, with one
    ''' Address element per row under an Addresses root. The adrStreet1 branch treats its column the
    ''' same way as every other: NULL becomes empty and any other value is converted to text.
    ''' </summary>
    Private Function Rpt001CreateXML_Addresses(ByVal XMLFile As String) As Integer

        Dim objElrotra As ElrotraGeneral
        Dim sqlCmd As System.Data.SqlClient.SqlCommand
        Dim sqlConn As System.Data.SqlClient.SqlConnection
        Dim sdrReader As System.Data.SqlClient.SqlDataReader
        Dim iRowCount As Integer = 0

        Dim iIndex As Integer
        Dim strValue As String
        Dim fileXML As New System.IO.StreamWriter(XMLFile, False)

        fileXML.WriteLine("<Addresses>")

        objElrotra = New ElrotraGeneral

        sqlConn = objElrotra.ConnectToDatabase
        sqlCmd = New System.Data.SqlClient.SqlCommand("exec spRpt0001Addresses @AccountID", sqlConn)
        sqlCmd.CommandType = CommandType.Text
        sqlCmd.Parameters.AddWithValue("@AccountID", txtAccountID.Text)
        sdrReader = sqlCmd.ExecuteReader

        While sdrReader.Read

            fileXML.WriteLine("  <Address>")

            For iIndex = 0 To (sdrReader.FieldCount - 1)

                strValue = ""
                If sdrReader.GetName(iIndex) = "adrStreet1" Then
                    If IsDBNull(sdrReader(iIndex)) Then
                        strValue = ""
                    Else
                        strValue = sdrReader(iIndex)
                    End If
                Else
                    If IsDBNull(sdrReader(iIndex)) Then
                        strValue = ""
                    Else
                        strValue = sdrReader(iIndex)
                    End If
                End If
                strValue = objElrotra.CharacterCheckForXML(strValue)
                fileXML.WriteLine("    <" & sdrReader.GetName(iIndex) & ">" & strValue & "</" & sdrReader.GetName(iIndex) & ">")

            Next

            fileXML.WriteLine("  </Address>")

            iRowCount = iRowCount + 1
            Application.DoEvents()

        End While

        sdrReader.Close()
        sqlCmd.Dispose()

        fileXML.WriteLine("</Addresses>")
        fileXML.Close()
        sqlConn.Dispose()
        objElrotra.Dispose()

        Return iRowCount

    End Function

    ''' <summary>
    ''' Writes the rows from spAccountContactDetailsGet as CDT elements under a ContactDetails root.
    ''' If the procedure returns an ArngAmt column, it gets the same currency formatting, with NULL
    ''' as $0.00, that the main report uses.
    ''' </summary>
    Private Function Rpt001CreateXML_ContactDetails(ByVal XMLFile As String) As Integer

        Dim objElrotra As ElrotraGeneral
        Dim sqlCmd As System.Data.SqlClient.SqlCommand
        Dim sqlConn As System.Data.SqlClient.SqlConnection
        Dim sdrReader As System.Data.SqlClient.SqlDataReader
        Dim iRowCount As Integer = 0

        Dim iIndex As Integer
        Dim strValue As String
        Dim fileXML As New System.IO.StreamWriter(XMLFile, False)

        fileXML.WriteLine("<ContactDetails>")

        objElrotra = New ElrotraGeneral

        sqlConn = objElrotra.ConnectToDatabase
        sqlCmd = New System.Data.SqlClient.SqlCommand("exec spAccountContactDetailsGet @AccountID", sqlConn)
        sqlCmd.CommandType = CommandType.Text
        sqlCmd.Parameters.AddWithValue("@AccountID", txtAccountID.Text)
        sdrReader = sqlCmd.ExecuteReader

        While sdrReader.Read

            fileXML.WriteLine("  <CDT>")

            For iIndex = 0 To (sdrReader.FieldCount - 1)

                strValue = ""
                If sdrReader.GetName(iIndex) = "ArngAmt" Then
                    If IsDBNull(sdrReader(iIndex)) Then
                        strValue = "$0.00"
                    Else
                        strValue = Format(sdrReader(iIndex), "$#,##0.00")
                    End If
                Else
                    If IsDBNull(sdrReader(iIndex)) Then
                        strValue = ""
                    Else
                        strValue = sdrReader(iIndex)
                    End If
                End If
                strValue = objElrotra.CharacterCheckForXML(strValue)
                fileXML.WriteLine("    <" & sdrReader.GetName(iIndex) & ">" & strValue & "</" & sdrReader.GetName(iIndex) & ">")

            Next

            fileXML.WriteLine("  </CDT>")

            iRowCount = iRowCount + 1
            Application.DoEvents()

        End While

        sdrReader.Close()
        sqlCmd.Dispose()

        fileXML.WriteLine("</ContactDetails>")
        fileXML.Close()
        sqlConn.Dispose()
        objElrotra.Dispose()

        Return iRowCount

    End Function

    ''' <summary>
    ''' Wraps its work in Try, so that on any failure the reader, command, file, connection and
    ''' helper are released before the exception is passed back to the caller.
    ''' </summary>
    Private Function Rpt001CreateXML_Notes(ByVal XMLFile As String) As Integer

        Dim objElrotra As ElrotraGeneral
        Dim sqlCmd As System.Data.SqlClient.SqlCommand
        Dim sqlConn As System.Data.SqlClient.SqlConnection
        Dim sdrReader As System.Data.SqlClient.SqlDataReader
        Dim iRowCount As Integer = 0

        Dim iIndex As Integer
        Dim strValue As String
        Dim fileXML As New System.IO.StreamWriter(XMLFile, False)

        Try

        fileXML.WriteLine("<Notes>")

        objElrotra = New ElrotraGeneral

        sqlConn = objElrotra.ConnectToDatabase
        sqlCmd = New System.Data.SqlClient.SqlCommand("exec spAccountContactNotesGet @AccountID", sqlConn)
        sqlCmd.CommandType = CommandType.Text
        sqlCmd.Parameters.AddWithValue("@AccountID", txtAccountID.Text)
        sdrReader = sqlCmd.ExecuteReader

        While sdrReader.Read

            fileXML.WriteLine("  <Note>")

            For iIndex = 0 To (sdrReader.FieldCount - 1)

                strValue = ""
                If IsDBNull(sdrReader(iIndex)) Then
                    strValue = ""
                Else
                    strValue = sdrReader(iIndex)
                End If
                ' The ampersand is replaced first, so the &lt; and &gt; entities made on the next
                ' line are not escaped a second time; for example "a<b & c" becomes "a&lt;b &amp;
                ' c".
                strValue = strValue.Replace("&", "&amp;")
                strValue = strValue.Replace("<", "&lt;").Replace(">", "&gt;")
                fileXML.WriteLine("    <" & sdrReader.GetName(iIndex) & ">" & strValue & "</" & sdrReader.GetName(iIndex) & ">")

            Next

            fileXML.WriteLine("  </Note>")

            iRowCount = iRowCount + 1
            Application.DoEvents()

        End While

        sdrReader.Close()
        sqlCmd.Dispose()

        fileXML.WriteLine("</Notes>")
        fileXML.Close()
        If iRowCount = 0 Then
        End If
        sqlConn.Dispose()
        objElrotra.Dispose()

        Catch
            ' Any of these objects may still be Nothing if the failure came before it was created,
            ' which is why each one is checked; the writer needs no check because it is created
            ' before the Try.
            If sdrReader IsNot Nothing Then sdrReader.Close()
            If sqlCmd IsNot Nothing Then sqlCmd.Dispose()
            fileXML.Close()
            If sqlConn IsNot Nothing Then sqlConn.Dispose()
            If objElrotra IsNot Nothing Then objElrotra.Dispose()
            ' Throw with no argument rethrows the original exception and keeps its stack trace.
            Throw
        End Try

        Return iRowCount

    End Function

    ''' <summary>
    ''' Writes each line returned by GeneralLookupItemGet for the Disclaimer lookup of the current
    ''' business as a TextRecord holding one TextField. Lines keep the order returned, requested
    ''' ascending by value, and the line count is returned.
    ''' </summary>
    Private Function Rpt001CreateXML_Disclaimer(ByVal XMLFile As String) As Integer

        Dim objElrotra As ElrotraGeneral
        Dim iRowCount As Integer = 0
        Dim strData() As String
        Dim strLine As String
        Dim fileXML As New System.IO.StreamWriter(XMLFile, False)

        fileXML.WriteLine("<Disclaimer>")

        objElrotra = New ElrotraGeneral
        strData = objElrotra.GeneralLookupItemGet(pintElrotraBusinessID, "Disclaimer", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)
        For Each strLine In strData
            fileXML.WriteLine("  <TextRecord>")
            ' Lookup text is escaped the same way as database values before it goes into the
            ' element.
            strLine = objElrotra.CharacterCheckForXML(strLine)
            fileXML.WriteLine("    <TextField>" & strLine & "</TextField>")
            fileXML.WriteLine("  </TextRecord>")
            iRowCount += 1
        Next

        fileXML.WriteLine("</Disclaimer>")
        fileXML.Close()

        objElrotra.Dispose()

        Return iRowCount

    End Function

    Private Sub RunRpt001WithoutXML()

    End Sub

#End Region

    ''' <summary>
    ''' Typing in any contact field makes the Enter key press btnContactSave; the handlers for the
    ''' first name, last name and date-of-birth boxes below repeat the same assignment.
    ''' </summary>
    Private Sub cboContactTitle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboContactTitle.KeyPress

        Me.AcceptButton = btnContactSave

    End Sub

    Private Sub txtContactFirstname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContactFirstname.KeyPress

        Me.AcceptButton = btnContactSave

    End Sub

    Private Sub txtContactLastname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContactLastname.KeyPress

        Me.AcceptButton = btnContactSave

    End Sub

    Private Sub txtContactDOB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContactDOB.KeyPress

        Me.AcceptButton = btnContactSave

    End Sub

    ''' <summary>
    ''' Keeps the status combo in step with the sale form: setting SelectedValue selects the item
    ''' whose value equals NewStatus.
    ''' </summary>
    Private Sub frmSale_AccountStatusChanged(ByVal NewStatus As Integer) Handles frmSale.AccountStatusChanged

        cboAccountStatus.SelectedValue = NewStatus

    End Sub

    ''' <summary>
    ''' Rebuilds the gradings grid for the contact selected in lstGradingContacts. It then adds up
    ''' the Classes column into lblClassesCount and marks the gradings as loaded.
    ''' </summary>
    Private Sub LoadContactGradings()
        'Clear Listing

        Dim objElrotra As New ElrotraGeneral
        Dim intColNum As Integer
        Dim intID As Integer = 0
        Dim dtsData As System.Data.DataTable
        Dim strSQL As String
        Dim intClasses As Integer

        Try
            ' If nothing is selected, or SelectedValue cannot be converted to Integer, the
            ' assignment throws and the method returns without touching the grid or the loaded
            ' flag.
            intID = lstGradingContacts.SelectedValue
        Catch ex As Exception
            Exit Sub
        End Try

        ' Clearing the data source and the columns before adding them again stops repeated calls
        ' from piling up duplicate columns. With AutoGenerateColumns off, extra result columns do
        ' not appear.
        grdGradingAndClasses.DataSource = Nothing
        grdGradingAndClasses.Columns.Clear()
        grdGradingAndClasses.AutoGenerateColumns = False

        'Define columns
        intColNum = grdGradingAndClasses.Columns.Add("ContactGradeID", "ContactGradeID")
        grdGradingAndClasses.Columns(intColNum).DataPropertyName = "ContactGradeID"
        grdGradingAndClasses.Columns(intColNum).Visible = False

        intColNum = grdGradingAndClasses.Columns.Add("GradeID", "GradeID")
        grdGradingAndClasses.Columns(intColNum).DataPropertyName = "GradeID"
        grdGradingAndClasses.Columns(intColNum).Visible = False

        intColNum = grdGradingAndClasses.Columns.Add("GradedDate", "GradedDate")
        grdGradingAndClasses.Columns(intColNum).DataPropertyName = "GradedDate"
        ' Dates are shown as two-digit day, two-digit month and four-digit year, separated by
        ' dashes.
        grdGradingAndClasses.Columns(intColNum).DefaultCellStyle.Format = "dd-MM-yyyy"

        intColNum = grdGradingAndClasses.Columns.Add("Style", "Style")
        grdGradingAndClasses.Columns(intColNum).DataPropertyName = "Style"

        intColNum = grdGradingAndClasses.Columns.Add("GradedTo", "GradedTo")
        grdGradingAndClasses.Columns(intColNum).DataPropertyName = "GradedTo"

        intColNum = grdGradingAndClasses.Columns.Add("Classes", "Classes")
        grdGradingAndClasses.Columns(intColNum).DataPropertyName = "Classes"
        grdGradingAndClasses.Columns(intColNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'Load data
        strSQL = "exec GradingHistoryByContact " & intID.ToString
        Try
            ' If the query fails, the error box shows the command text in its caption and dtsData
            ' stays Nothing.
            dtsData = objElrotra.GetData(strSQL).Tables(0)
            grdGradingAndClasses.DataSource = dtsData

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error executing: " & strSQL, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        intClasses = 0
        Try
            ' When the load failed, dtsData is Nothing and the loop throws, so the catch leaves
            ' the total at 0. A Classes value that cannot be added likewise stops the sum at the
            ' rows counted so far.
            For Each drRow As DataRow In dtsData.Rows
                intClasses += drRow("Classes")
            Next
        Catch ex As Exception
            'ignore
        End Try

        lblClassesCount.Text = intClasses.ToString

        objElrotra.Dispose()
        objElrotra = Nothing

        ' Set even when the data query failed; only the early exit for no selection leaves it
        ' unset.
        mblnLoadedGradings = True

    End Sub

    ''' <summary>
    ''' Needs a saved account, meaning a positive intThisAccountID. The selected contact's ID, or -1
    ''' when none can be read, is stored in intSelectedContactID and passed to the add dialog. The
    ''' grid reloads only when the dialog returns OK.
    ''' </summary>
    Private Sub btnGradingsAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGradingsAdd.Click

        If intThisAccountID <= 0 Then
            lblStatusBar.Text = "Please save account record before adding details"
        Else

            Dim frmGradingAddNew As frmGradingAdd
            Dim DlgResp As System.Windows.Forms.DialogResult

            Try
                intSelectedContactID = lstGradingContacts.SelectedValue
            Catch ex As Exception
                intSelectedContactID = -1
            End Try

            frmGradingAddNew = New frmGradingAdd(intSelectedContactID)
            frmGradingAddNew.Location = Me.Location
            DlgResp = frmGradingAddNew.ShowDialog

            If DlgResp = Windows.Forms.DialogResult.OK Then
                LoadContactGradings()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Soft-deletes the grading: the record is loaded by its ID, marked inactive with the current
    ''' user and time, and saved.
    ''' </summary>
    Private Sub btnGradingsDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGradingsDelete.Click

        Dim intID As Integer

        Try
            intID = grdGradingAndClasses.CurrentRow.Cells("ContactGradeID").Value 'get actual id from grid because Sorting may have changed the row order
        Catch ex As Exception
            'No valid row selected
            intID = -1
            ' Without a current row, CurrentRow is Nothing and the cell lookup throws, so the
            ' handler leaves before asking for confirmation.
            Exit Sub
        End Try

        If MessageBox.Show("Are you sure you wish to delete the selected Grading?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then

            With New SoldadexContactGradings(intID)
                .Status = False
                .InactiveID = pusrCurrent.UserID
                .InactiveTS = Now()
                If Not .Save() Then
                    MessageBox.Show("The grading could not be deleted.", "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With

        End If

        ' The grid reloads whether or not the user confirmed and whether or not the save
        ' succeeded.
        Me.Cursor = Cursors.WaitCursor
        LoadContactGradings()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnFlag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFlag.Click

    End Sub

    ''' <summary>
    ''' The button is disabled while the report runs, so a second click cannot start an overlapping
    ''' run; such a click is possible because the report loop calls DoEvents. Finally turns the
    ''' button back on even if the report throws.
    ''' </summary>
    Private Sub btnRpt0006_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRpt0006.Click

        btnRpt0006.Enabled = False
        Try
            RunRpt006WithXML()
        Finally
            btnRpt0006.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Writes the sales report XML to a fixed file in the TEMP folder and tells the user when it
    ''' holds no rows. The status bar and wait cursor are then cleared.
    ''' </summary>
    Private Sub RunRpt006WithXML()

        Dim strXMLFile As String
        Dim objElrotra As ElrotraGeneral
        Dim iRowCount As Integer

        ' Each run writes over the same file, because the name never changes and the writer opens
        ' it with append set to False.
        strXMLFile = Environment.GetEnvironmentVariable("TEMP") & "\ccrpt006a_acc.xml"
        objElrotra = New ElrotraGeneral
        Me.Cursor = Cursors.WaitCursor

        lblStatusBar.Text = "Running Report ... Please Wait"
        iRowCount = Rpt006CreateXML_Main(strXMLFile)
        If iRowCount <= 0 Then
            MessageBox.Show("No records were found with these parameters.", "No Records Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        lblStatusBar.Text = ""
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Writes sales items for the account within the range chosen in dtpRpt1006From and
    ''' dtpRpt1006To, one SalesItem element per row under a DataSet root, and returns the row count.
    ''' </summary>
    Private Function Rpt006CreateXML_Main(ByVal XMLFile As String) As Integer

        Dim objElrotra As ElrotraGeneral
        Dim sqlCmd As System.Data.SqlClient.SqlCommand
        Dim sqlConn As System.Data.SqlClient.SqlConnection
        Dim sdrReader As System.Data.SqlClient.SqlDataReader
        Dim iRowCount As Integer = 0

        Dim iIndex As Integer
        Dim strValue As String
        Dim fileXML As New System.IO.StreamWriter(XMLFile, False)

        fileXML.WriteLine("<DataSet>")

        objElrotra = New ElrotraGeneral

        sqlConn = objElrotra.ConnectToDatabase
        ' The two dates are placed in the command text as quoted literals formatted by
        ' ConvertDateToSQLServerFormat, while the account ID goes in through the @AccountID
        ' parameter.
        sqlCmd = New System.Data.SqlClient.SqlCommand("exec spRpt0006 @AccountID, '" & objElrotra.ConvertDateToSQLServerFormat(dtpRpt1006From.Value, True, True) & "', '" & objElrotra.ConvertDateToSQLServerFormat(dtpRpt1006To.Value, True, True) & "' ", sqlConn)
        sqlCmd.CommandType = CommandType.Text
        sqlCmd.Parameters.AddWithValue("@AccountID", txtAccountID.Text)
        sdrReader = sqlCmd.ExecuteReader

        While sdrReader.Read

            fileXML.WriteLine("  <SalesItem>")

            For iIndex = 0 To (sdrReader.FieldCount - 1)

                strValue = ""
                Select Case sdrReader.GetName(iIndex)
                    ' The three price columns are written as currency, with NULL shown as $0.00;
                    ' for example 99 becomes $99.00.
                    Case "sllPriceBase", "sllPriceTax", "sllTotal"
                        If IsDBNull(sdrReader(iIndex)) Then
                            strValue = "$0.00"
                        Else
                            strValue = Format(sdrReader(iIndex), "$#,##0.00")
                        End If
                    Case Else
                        If IsDBNull(sdrReader(iIndex)) Then
                            strValue = ""
                        Else
                            strValue = sdrReader(iIndex)
                        End If
                End Select
                strValue = objElrotra.CharacterCheckForXML(strValue)
                fileXML.WriteLine("    <" & sdrReader.GetName(iIndex) & ">" & strValue & "</" & sdrReader.GetName(iIndex) & ">")

            Next

            fileXML.WriteLine("  </SalesItem>")

            iRowCount = iRowCount + 1
            Application.DoEvents()

        End While

        sdrReader.Close()
        sqlCmd.Dispose()

        fileXML.WriteLine("</DataSet>")
        fileXML.Close()
        sqlConn.Dispose()
        objElrotra.Dispose()

        Return iRowCount

    End Function

    ''' <summary>
    ''' A click or a key press on the tab strip both apply again which summary labels are visible.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click

        TabShowOrHideControls()

    End Sub

    Private Sub TabControl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TabControl1.KeyPress

        TabShowOrHideControls()

    End Sub

    ''' <summary>
    ''' Hides all four summary labels, then shows the balance and enrolment totals only on the
    ''' second tab (index 1). The price and paid labels stay hidden on every tab.
    ''' </summary>
    Private Sub TabShowOrHideControls()
        'Hide all intelligent fld controls
        lblSummTotalPrice.Visible = False
        lblSummTotalPaid.Visible = False
        lblSummTotalBalance.Visible = False
        lblSummTotalEnroll.Visible = False

        Select Case TabControl1.SelectedIndex
            Case 0
            Case 1
                'Show intelligent fld controls
                lblSummTotalBalance.Visible = True
                lblSummTotalEnroll.Visible = True
            Case 2
        End Select
    End Sub

    ''' <summary>
    ''' Keeps each account to one active arrangement. It counts the existing arrangements through
    ''' Gecko and, if there are any, asks the user to confirm before the new-arrangement dialog
    ''' opens.
    ''' </summary>
    Private Sub btnArngAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnArngAdd.Click

        Dim intArrangementCount As Integer = 0

        If intThisAccountID <= 0 Then
            MessageBox.Show("Account Not Defined  Yet", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        With New Gecko.GeckoGeneral()
            If Not .AccountArrangementCount(pintGeckoBusinessID, intThisAccountID, intArrangementCount) Then

                MessageBox.Show(.ErrorsAll, "Error Connecting To Pritaza Gecko Database", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' A failed count is set to -1, which matches neither branch below, so nothing more
                ' happens.
                intArrangementCount = -1

            End If
        End With

        If intArrangementCount > 0 Then

            If MessageBox.Show("This will inactivate the other active arrangements" & Environment.NewLine & "Are you sure you wish to proceed?", "Each Account Can Have Only 1 Arrangement", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                ' Setting the count to 0 after a Yes lets the dialog branch below run.
                intArrangementCount = 0

            End If

        End If

        If intArrangementCount = 0 Then
            ' The grid reloads after the dialog closes, whatever result the dialog returned.
            With New Gecko.frmArrangementDetails(pintGeckoBusinessID, intThisAccountID)
                .Top = Me.Top
                .Left = Me.Left
                .ShowDialog()
            End With
            Me.Cursor = Cursors.WaitCursor
            LoadArrangements()
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the arrangements grid from the ArrangementsByAccount procedure through
    ''' Gecko.GeckoGeneral. It then turns the tab's controls on or off depending on whether the
    ''' query succeeded.
    ''' </summary>
    Private Sub LoadArrangements()

        Dim intColNum As Integer
        Dim strSQL As String
        Dim dtsData As System.Data.DataTable
        Dim objGecko As Gecko.GeckoGeneral

        grdArrangements.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        grdArrangements.DataSource = Nothing
        grdArrangements.Columns.Clear()
        grdArrangements.AutoGenerateColumns = False

        intColNum = grdArrangements.Columns.Add("rngID", "rngID")
        ' Each column binds to the result column that shares its Name, so the first argument of
        ' Columns.Add must match the procedure's column names exactly.
        grdArrangements.Columns(intColNum).DataPropertyName = grdArrangements.Columns(intColNum).Name
        grdArrangements.Columns(intColNum).Visible = False

        intColNum = grdArrangements.Columns.Add("rngPaymentDateFirst", "Start Date")
        grdArrangements.Columns(intColNum).DataPropertyName = grdArrangements.Columns(intColNum).Name
        grdArrangements.Columns(intColNum).Visible = True

        intColNum = grdArrangements.Columns.Add("PaymentDateNext2", "Next Date")
        grdArrangements.Columns(intColNum).DataPropertyName = grdArrangements.Columns(intColNum).Name
        grdArrangements.Columns(intColNum).Visible = True

        intColNum = grdArrangements.Columns.Add("rngPaymentDateRebill", "Rebill Date")
        grdArrangements.Columns(intColNum).DataPropertyName = grdArrangements.Columns(intColNum).Name
        grdArrangements.Columns(intColNum).Visible = True

        intColNum = grdArrangements.Columns.Add("rngPaymentDateLast", "Last Date")
        grdArrangements.Columns(intColNum).DataPropertyName = grdArrangements.Columns(intColNum).Name
        grdArrangements.Columns(intColNum).Visible = True

        intColNum = grdArrangements.Columns.Add("rngPaymentAmount", "Payment Amount")
        grdArrangements.Columns(intColNum).DataPropertyName = grdArrangements.Columns(intColNum).Name
        grdArrangements.Columns(intColNum).DefaultCellStyle.Format = "$#,##0.00"
        grdArrangements.Columns(intColNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdArrangements.Columns(intColNum).Visible = True

        intColNum = grdArrangements.Columns.Add("ArngFreq", "Frequency")
        grdArrangements.Columns(intColNum).DataPropertyName = grdArrangements.Columns(intColNum).Name
        grdArrangements.Columns(intColNum).Visible = True

        intColNum = grdArrangements.Columns.Add("StillActive", "Active")
        grdArrangements.Columns(intColNum).DataPropertyName = grdArrangements.Columns(intColNum).Name
        grdArrangements.Columns(intColNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' The Active column gets half the Frequency column's current width, and the result is
        ' rounded when assigned to the Integer width: a width of 75 gives 37.5, which becomes 38,
        ' while 101 gives 50.5, which becomes 50.
        grdArrangements.Columns(intColNum).Width = grdArrangements.Columns(intColNum - 1).Width / 2

        'Load data
        strSQL = "EXEC ArrangementsByAccount " & pintElrotraBusinessID & "," & intThisAccountID.ToString
        objGecko = New Gecko.GeckoGeneral(pintGeckoBusinessID)
        With objGecko
            ' GetDataTable reports success apart from the table itself. A successful call that
            ' returns no table still turns the tab on but leaves the grid unbound.
            If .GetDataTable(strSQL, dtsData) Then
                If Not IsNothing(dtsData) Then
                    grdArrangements.DataSource = dtsData
                End If
                EnableArrangementsTab(True)
            Else
                MessageBox.Show("Due to an Error Connecting To the Pritaza Gecko Payment System, Payment Arrangements Cannot be Loaded at this Time." & Environment.NewLine & Environment.NewLine & .ErrorsAll, "Error Connecting To The Internet", MessageBoxButtons.OK, MessageBoxIcon.Error)
                EnableArrangementsTab(False)
            End If
        End With
        objGecko.Dispose()
        objGecko = Nothing
        ' Set whether or not the fetch succeeded.
        mblnLoadedArrangements = True

    End Sub

    ''' <summary>
    ''' lblArngConnectionError is visible exactly when the grid and the add button are disabled.
    ''' </summary>
    Private Sub EnableArrangementsTab(ByVal ToValue As Boolean)

        grdArrangements.Enabled = ToValue
        btnArngAdd.Enabled = ToValue
        lblArngConnectionError.Visible = Not ToValue

    End Sub

    ''' <summary>
    ''' Cancels the arrangement rather than removing it: the record is marked inactive with the
    ''' current user and time and saved through Gecko. The grid reloads only after the user answers
    ''' Yes.
    ''' </summary>
    Private Sub btnArngDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnArngDelete.Click

        Dim intID As Integer

        Try
            intID = grdArrangements.CurrentRow.Cells("rngID").Value 'get actual id from grid because Sorting may have changed the row order
        Catch ex As Exception
            'No valid row selected
            intID = -1
            Exit Sub
        End Try

        If MessageBox.Show("Are you sure you wish to Cancel the Selected Arrangement?", "Confirm Cancellation", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then

            Me.Cursor = Cursors.WaitCursor

            With New Gecko.GGtblArrangementMaster(pintGeckoBusinessID, intID)
                .Status = False
                .InactiveID = pusrCurrent.UserID
                .InactiveTS = Now()
                If Not .Save(True) Then
                    MessageBox.Show(.ErrorsAll, "Error(s) Saving Arrangement", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With
            Application.DoEvents()
            LoadArrangements()
            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Double-clicking a grid cell and the Edit button both go through LoadArrangement.
    ''' </summary>
    Private Sub grdArrangements_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdArrangements.CellMouseDoubleClick

        Me.Cursor = Cursors.WaitCursor
        LoadArrangement()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnArngEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnArngEdit.Click

        Me.Cursor = Cursors.WaitCursor
        LoadArrangement()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Opens the arrangement details dialog for the current grid row, passing the arrangement ID,
    ''' and reloads the list afterwards. With no row, or an ID of 0 or less, it only shows a prompt.
    ''' </summary>
    Private Sub LoadArrangement()

        Dim intArrangementID As Integer = 0

        Try
            intArrangementID = grdArrangements.CurrentRow.Cells("rngID").Value
        Catch ex As Exception
            'Ignore error
            intArrangementID = -1
        End Try

        If intArrangementID <= 0 Then
            MessageBox.Show("Please select an Arrangement from the list.", "No Record Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            With New Gecko.frmArrangementDetails(pintGeckoBusinessID, intThisAccountID, intArrangementID)
                .Location = Me.Location
                .ShowDialog()
            End With
            Me.Cursor = Cursors.WaitCursor
            LoadArrangements()
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' The wait cursor is set and reset by this handler rather than inside LoadContactGradings,
    ''' which returns early when no contact ID can be read.
    ''' </summary>
    Private Sub lstGradingContacts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGradingContacts.SelectedIndexChanged

        Me.Cursor = Cursors.WaitCursor
        LoadContactGradings()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub chkDisplayHidden_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisplayHidden.CheckedChanged

    End Sub

End Class
