' Builds and shows the member summary report for one contact. DoReport looks up the business name,
' then each private extractor runs a stored procedure through ElrotraGeneral and writes the rows
' as an XML file in a temp folder. Each file is read back into a DataSet and bound to the main
' report or to one of its named subreports. The business ID, contact ID and from-date given to the
' constructor are the shared state the extractors read. Only a header row found by CreateHeader
' lets the subreports be built, and failures are appended to the list that ErrorsAll returns.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class clsRpt014_MemberSummary

    ''' <summary>
    ''' Messages collected from this class and from the ElrotraGeneral calls it makes. The array
    ''' stays Nothing until the first message is added.
    ''' </summary>
    Private mstrErrors() As String
    ''' <summary>
    ''' Joins the collected messages in the order they were added, each followed by
    ''' Environment.NewLine, so two messages give two lines that both end in a newline. With no
    ''' messages it returns an empty string.
    ''' </summary>
    Public ReadOnly Property ErrorsAll() As String
        Get
            Dim strErrors As String = ""
            Dim strItem As String
            If Not IsNothing(mstrErrors) Then
                For Each strItem In mstrErrors
                    strErrors = strErrors & strItem & Environment.NewLine
                Next
            End If
            Return strErrors
        End Get
    End Property

    ''' <summary>
    ''' Only stores the arguments; nothing is queried until DoReport runs.
    ''' </summary>
    Public Sub New(ByVal BusinessID As Integer, ByVal ContactID As Integer, ByVal FromDate As Date)

        mintBusinessID = BusinessID
        mintContactID = ContactID
        mdtFromDate = FromDate

    End Sub

    ''' <summary>
    ''' Returns False only when CreateHeader or the report building throws. A failed header query or
    ''' an empty header result both show the no-records message and return True, and a failed
    ''' business lookup only adds to ErrorsAll.
    ''' </summary>
    Public Function DoReport() As Boolean

        Dim bReturn As Boolean = True

        Dim objGen As New ElrotraGeneral

        ' All XML files below get fixed names in this one folder, so each run overwrites the files
        ' of the previous run.
        Dim strDirectory As String = pstrApplicationFolder & "temp\"

        If Not System.IO.Directory.Exists(strDirectory) Then
            System.IO.Directory.CreateDirectory(strDirectory)
        Else
            ' Leftover files are removed first. A file that can't be deleted ends the loop and the
            ' error is ignored, and the writers below overwrite the same names anyway.
            Try
                Dim strFiles() As String = System.IO.Directory.GetFiles(strDirectory)
                Dim strFile As String
                For Each strFile In strFiles
                    System.IO.File.Delete(strFile)
                Next
            Catch ex As Exception

            End Try
        End If

        Dim strFileName As String = strDirectory & "CS14Header.xml"

        Dim strBusinessShortName As String = ""
        Dim strBusinessName As String = ""

        Try
            ' Uses pintElrotraBusinessID, not the constructor's BusinessID. If this throws, both
            ' names stay empty and the report still runs with the title " - Member Report".
            Dim strSQl As String = "SELECT * FROM tblBusinessMaster WHERE busID = " & pintElrotraBusinessID.ToString & ";"
            Dim drBusiness As DataRow = objGen.GetDataRow(strSQl)
            strBusinessShortName = CStr(drBusiness.Item("busShortName"))
            strBusinessName = CStr(drBusiness.Item("busFullName"))
        Catch ex As Exception
            AddToErrors("Error(s) Getting Business Info")
            AddToErrors(ex.Message)
        End Try

        ' intHeader stays 0 both when CreateHeader throws and when it finds no row; bReturn tells
        ' the two apart for the ElseIf below.
        Dim intHeader As Integer = 0
        Try
            intHeader = CreateHeader(strFileName)
        Catch ex As Exception
            AddToErrors(ex.Message)
            bReturn = False
        End Try
        If intHeader > 0 Then
            Try

                Dim rpt As ReportDocument = New crp014_MemberSummary
                Dim dsDataSource As New DataSet

                rpt.SummaryInfo.ReportTitle = strBusinessShortName & " - Member Report"
                rpt.SummaryInfo.ReportComments = "This extract from is displaying Referral Count, Class Attendances, Competitions and Notes from " & Format(mdtFromDate, "dd MMMM yyyy")

                dsDataSource.ReadXml(strFileName)
                rpt.SetDataSource(dsDataSource)

                ' strFileName is reused for each subreport. Every step writes a file, reads it
                ' into a fresh DataSet and binds it to a subreport by name, so the names must
                ' match the subreports in crp014_MemberSummary. Any exception skips the remaining
                ' steps and DisplayReport.
                strFileName = strDirectory & "gradings.xml"

                ExtractGradings(strFileName)

                dsDataSource = New DataSet

                dsDataSource.ReadXml(strFileName)

                rpt.Subreports("014sr_Gradings").SetDataSource(dsDataSource)

                strFileName = strDirectory & "ClassEnrollments.xml"

                ExtractClassSummary(strFileName)

                dsDataSource = New DataSet

                dsDataSource.ReadXml(strFileName)

                rpt.Subreports("014sr_ClassEnrollments").SetDataSource(dsDataSource)

                strFileName = strDirectory & "ClassEnrollmentChart.xml"

                ExtractClassChart(strFileName)

                dsDataSource = New DataSet

                dsDataSource.ReadXml(strFileName)

                rpt.Subreports("014sr_EnrollmentChart").SetDataSource(dsDataSource)

                strFileName = strDirectory & "comps.xml"

                ExtractComps(strFileName)

                dsDataSource = New DataSet

                dsDataSource.ReadXml(strFileName)

                rpt.Subreports("014sr_Comps").SetDataSource(dsDataSource)

                strFileName = strDirectory & "notes.xml"

                ExtractNotes(strFileName)

                dsDataSource = New DataSet

                dsDataSource.ReadXml(strFileName)

                rpt.Subreports("014sr_Notes").SetDataSource(dsDataSource)

                ' The extractors' return values are not checked, because each one writes a
                ' placeholder row when its query returns nothing.
                objGen.DisplayReport(rpt, PaperOrientation.Portrait, My.Forms.frmMain)

            Catch ex As Exception
                AddToErrors(ex.Message)
                bReturn = False
            End Try
        ElseIf bReturn Then
            ' Reached when the header query failed or found no row without throwing.
            MessageBox.Show("No records were found with these parameters.", "No Records Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Try
            ' Without the recursive flag, Directory.Delete only removes an empty folder, and any
            ' exception here is ignored; leftover files are cleared by the next run's cleanup.
            System.IO.Directory.Delete(strDirectory)
        Catch ex As Exception

        End Try

        objGen.Dispose()
        objGen = Nothing

        Return bReturn

    End Function

#Region " Private Functions "

    ''' <summary>
    ''' Writes ContactSummaryHeader from the first row of ContactSummaryHeading and returns 1 when
    ''' that row exists, else 0. Any rows after the first are ignored.
    ''' </summary>
    Private Function CreateHeader(ByVal XMLFile As String) As Integer
        Dim intReturn As Integer = 0
        Dim objGen As New ElrotraGeneral
        Dim dtData As DataTable = Nothing
        ' False overwrites rather than appends. The writer is created before the Try, so a failure
        ' to open the file goes straight to DoReport's Catch.
        Dim sw As New System.IO.StreamWriter(XMLFile, False)
        Try

        sw.WriteLine("<ContactSummaryHeader>")

        ' Only this query passes mintBusinessID.
        Dim strSQL As String = "EXEC ContactSummaryHeading " & mintBusinessID.ToString & " , " & mintContactID.ToString & ", '" & objGen.ConvertDateToSQLServerFormat(mdtFromDate, True, False) & "' ;"

        If objGen.GetDataTable(strSQL, dtData) Then
            If dtData.Rows.Count > 0 Then
                Dim drBooking As DataRow = dtData.Rows(0)
                sw.Write("  <AccountID>")
                ' ToString turns a DBNull MemberCode into an empty string, so AccountID is used
                ' whenever MemberCode is null or blank.
                If drBooking.Item("MemberCode").ToString.Trim.Length > 0 Then
                    sw.Write(objGen.CharacterCheckForXML(CStr(drBooking.Item("MemberCode"))))
                Else
                    sw.Write(objGen.CharacterCheckForXML(CStr(drBooking.Item("AccountID"))))
                End If
                sw.WriteLine("  </AccountID>")
                sw.Write("  <FirstName>")
                sw.Write(objGen.CharacterCheckForXML(CStr(drBooking.Item("FirstName"))))
                sw.WriteLine("  </FirstName>")
                sw.Write("  <LastName>")
                sw.Write(objGen.CharacterCheckForXML(CStr(drBooking.Item("LastName"))))
                sw.WriteLine("  </LastName>")
                sw.Write("  <FirstClass>")
                ' A value IsDate accepts is written in the system short date form; DBNull or any
                ' other value gives N/A.
                If IsDate(drBooking.Item("FirstClass")) Then
                    sw.Write(Format(drBooking.Item("FirstClass"), "Short Date"))
                Else
                    sw.Write("N/A")
                End If
                sw.WriteLine("  </FirstClass>")
                sw.Write("  <Referrals>")
                sw.Write(drBooking.Item("Referrals"))
                sw.WriteLine("  </Referrals>")

                intReturn = 1 ' at least one has been found
            End If
        Else
            ' A failed query leaves intReturn at 0, so DoReport treats it as no records, with the
            ' ElrotraGeneral errors copied here.
            AddToErrors(objGen.ErrorsAll)
        End If

        objGen.Dispose()
        objGen = Nothing

        ' Reached only when nothing above threw. The Finally closes the writer in either case, and
        ' any exception still reaches DoReport.
        sw.WriteLine("</ContactSummaryHeader>")

        Finally
            sw.Close()
        End Try

        Return intReturn

    End Function

    ''' <summary>
    ''' Writes one ClassEnrollments element per ContactSummaryClasses row since the from-date and
    ''' returns 1 if any row was written. With no rows it writes one placeholder of N/A and 0 so
    ''' that the subreport still has a row. A failed query writes only the root element and records
    ''' the errors.
    ''' </summary>
    Private Function ExtractClassSummary(ByVal XMLFile As String) As Integer
        Dim intReturn As Integer = 0
        Dim objGen As New ElrotraGeneral
        Dim dtData As DataTable = Nothing
        Dim sw As New System.IO.StreamWriter(XMLFile, False)
        Try

        sw.WriteLine("<ContactSummaryClasses>")

        Dim strSQL As String = "EXEC ContactSummaryClasses " & mintContactID.ToString & ", '" & objGen.ConvertDateToSQLServerFormat(mdtFromDate, True, False) & "' ;"

        If objGen.GetDataTable(strSQL, dtData) Then
            For Each drBooking As DataRow In dtData.Rows
                sw.WriteLine("<ClassEnrollments>")
                sw.Write("  <ClassType>")
                sw.Write(objGen.CharacterCheckForXML(CStr(drBooking.Item("ClassType"))))
                sw.WriteLine("  </ClassType>")
                sw.Write("  <Classes>")
                sw.Write(drBooking.Item("Classes"))
                sw.WriteLine("  </Classes>")
                sw.WriteLine("</ClassEnrollments>")

                intReturn = 1 ' at least one has been found
            Next
            If intReturn = 0 Then
                sw.WriteLine("<ClassEnrollments>")
                sw.Write("  <ClassType>")
                sw.Write("N/A")
                sw.WriteLine("  </ClassType>")
                sw.Write("  <Classes>")
                sw.Write("0")
                sw.WriteLine("  </Classes>")
                sw.WriteLine("</ClassEnrollments>")
            End If
        Else
            AddToErrors(objGen.ErrorsAll)
        End If

        objGen.Dispose()
        objGen = Nothing

        sw.WriteLine("</ContactSummaryClasses>")

        Finally
            sw.Close()
        End Try

        Return intReturn

    End Function

    ''' <summary>
    ''' Writes one Week element per ContactEnrollmentsByTime row, with WeekStart in dd-MMM-yyyy
    ''' form. No rows give one placeholder week of N/A with 0 enrollments, and the return is 1 only
    ''' if a row was written.
    ''' </summary>
    Private Function ExtractClassChart(ByVal XMLFile As String) As Integer
        Dim intReturn As Integer = 0
        Dim objGen As New ElrotraGeneral
        Dim dtData As DataTable = Nothing
        Dim sw As New System.IO.StreamWriter(XMLFile, False)

        sw.WriteLine("<ContactSummaryChart>")

        ' Now is read when the query is built, so the range runs from the from-date to the moment
        ' the report is made.
        Dim strSQL As String = "EXEC ContactEnrollmentsByTime " & mintContactID.ToString & " , '" & objGen.ConvertDateToSQLServerFormat(mdtFromDate, True, False) & "', '" & objGen.ConvertDateToSQLServerFormat(Now, True, False) & "' "

        If objGen.GetDataTable(strSQL, dtData) Then
            For Each drBooking As DataRow In dtData.Rows
                sw.WriteLine("<Week>")
                sw.Write("  <WeekStart>")
                sw.Write(Format(drBooking.Item("WeekStart"), "dd-MMM-yyyy"))
                sw.WriteLine("  </WeekStart>")
                sw.Write("  <Enrollments>")
                sw.Write(drBooking.Item("Enrollments"))
                sw.WriteLine("  </Enrollments>")
                sw.WriteLine("</Week>")

                intReturn = 1 ' at least one has been found
            Next
            If intReturn = 0 Then
                sw.WriteLine("<Week>")
                sw.Write("  <WeekStart>")
                sw.Write("N/A")
                sw.WriteLine("  </WeekStart>")
                sw.Write("  <Enrollments>")
                sw.Write("0")
                sw.WriteLine("  </Enrollments>")
                sw.WriteLine("</Week>")
            End If
        Else
            AddToErrors(objGen.ErrorsAll)
        End If

        objGen.Dispose()
        objGen = Nothing

        sw.WriteLine("</ContactSummaryChart>")

        sw.Close()

        Return intReturn

    End Function

    ''' <summary>
    ''' Writes the contact's grading history as ContactGrading elements. No from-date is passed, so
    ''' gradings of any age are included. No rows give one all-empty placeholder, and the return is
    ''' 1 only if a row was written.
    ''' </summary>
    Private Function ExtractGradings(ByVal XMLFile As String) As Integer

        Dim intReturn As Integer = 0

        Dim sw As New System.IO.StreamWriter(XMLFile, False)

        sw.WriteLine("<ContactSummaryGradings>")

        Dim strSQL As String = "EXEC GradingHistoryByContact " & mintContactID.ToString

        Dim objGen As New ElrotraGeneral

        Dim dtRoll As DataTable = Nothing

        If objGen.GetDataTable(strSQL, dtRoll) Then


            For Each drRoll As DataRow In dtRoll.Rows

                sw.WriteLine("<ContactGrading>")

                sw.Write("  <GradedTo>")
                ' DBNull or Nothing writes an empty element, a blank or all-space string writes
                ' the label Classes Since Last Grading:, and any other text goes through
                ' CharacterCheckForXML.
                If IsDBNull(drRoll.Item("GradedTo")) Then
                    sw.Write("")
                ElseIf IsNothing(drRoll.Item("GradedTo")) Then
                    sw.Write("")
                ElseIf CStr(drRoll.Item("GradedTo")).Trim.Length = 0 Then
                    sw.Write("Classes Since Last Grading:")
                Else
                    sw.Write(objGen.CharacterCheckForXML(CStr(drRoll.Item("GradedTo"))))
                End If
                sw.WriteLine("  </GradedTo>")
                sw.Write("  <GradedDate>")
                If IsDate(drRoll.Item("GradedDate")) Then
                    sw.Write(Format(drRoll.Item("GradedDate"), "Short Date"))
                Else
                    ' A missing or non-date GradedDate becomes a single space rather than an empty
                    ' element.
                    sw.Write(" ")
                End If
                sw.WriteLine("  </GradedDate>")
                sw.Write("  <Classes>")
                sw.Write(drRoll.Item("Classes"))
                sw.WriteLine("  </Classes>")
                sw.WriteLine("</ContactGrading>")
                intReturn = 1
            Next

            If intReturn = 0 Then
                sw.WriteLine("<ContactGrading>")
                sw.Write("  <GradedTo>")
                sw.Write("")
                sw.WriteLine("  </GradedTo>")
                sw.Write("  <GradedDate>")
                sw.Write("")
                sw.WriteLine("  </GradedDate>")
                sw.Write("  <Classes>")
                sw.Write("")
                sw.WriteLine("  </Classes>")
                sw.WriteLine("</ContactGrading>")

            End If
        Else
            AddToErrors(objGen.ErrorsAll)
        End If

        objGen.Dispose()
        objGen = Nothing

        sw.WriteLine("</ContactSummaryGradings>")

        sw.Close()

        Return intReturn

    End Function

    ''' <summary>
    ''' Writes one Competition element per CompetitionsForContact row since the from-date, or one
    ''' all-empty placeholder when there are none, and returns 1 if any row was written. Only
    ''' Division goes through CleanField, so only Division tolerates DBNull; cmpName and Result go
    ''' through CStr directly.
    ''' </summary>
    Private Function ExtractComps(ByVal XMLFile As String) As Integer
        Dim intReturn As Integer = 0
        Dim objGen As New ElrotraGeneral
        Dim dtData As DataTable = Nothing
        Dim sw As New System.IO.StreamWriter(XMLFile, False)
        Try

        sw.WriteLine("<ContactSummaryComps>")

        Dim strSQL As String = "EXEC CompetitionsForContact " & mintContactID.ToString & ", '" & objGen.ConvertDateToSQLServerFormat(mdtFromDate, True, False) & "' ;"

        If objGen.GetDataTable(strSQL, dtData) Then
            For Each drBooking As DataRow In dtData.Rows
                sw.WriteLine("<Competition>")
                sw.Write("  <CompName>")
                sw.Write(objGen.CharacterCheckForXML(CStr(drBooking.Item("cmpName"))))
                sw.WriteLine("  </CompName>")
                sw.Write("  <DateStart>")
                If IsDate(drBooking.Item("cmpDateStart")) Then
                    sw.Write(Format(drBooking.Item("cmpDateStart"), "Short Date"))
                Else
                    sw.Write(" ")
                End If
                sw.WriteLine("  </DateStart>")
                sw.Write("  <Division>")
                sw.Write(CleanField(drBooking.Item("Division")))
                sw.WriteLine("  </Division>")
                sw.Write("  <Result>")
                sw.Write(objGen.CharacterCheckForXML(CStr(drBooking.Item("Result"))))
                sw.WriteLine("  </Result>")
                sw.WriteLine("</Competition>")

                intReturn = 1 ' at least one has been found
            Next
            If intReturn = 0 Then
                sw.WriteLine("<Competition>")
                sw.Write("  <CompName>")
                sw.Write("")
                sw.WriteLine("  </CompName>")
                sw.Write("  <DateStart>")
                sw.Write("")
                sw.WriteLine("  </DateStart>")
                sw.Write("  <Division>")
                sw.Write("")
                sw.WriteLine("  </Division>")
                sw.Write("  <Result>")
                sw.Write("")
                sw.WriteLine("  </Result>")
                sw.WriteLine("</Competition>")
            End If
        Else
            AddToErrors(objGen.ErrorsAll)
        End If

        objGen.Dispose()
        objGen = Nothing

        sw.WriteLine("</ContactSummaryComps>")

        Finally
            sw.Close()
        End Try

        Return intReturn

    End Function

    ''' <summary>
    ''' Writes one Note element per NotesByContact row, with the creation date, note type and text.
    ''' It writes one all-empty placeholder when there are no rows and returns 1 if any row was
    ''' written.
    ''' </summary>
    Private Function ExtractNotes(ByVal XMLFile As String) As Integer
        Dim intReturn As Integer = 0
        Dim objGen As New ElrotraGeneral
        Dim dtData As DataTable = Nothing
        Dim sw As New System.IO.StreamWriter(XMLFile, False)
        Try

        sw.WriteLine("<ContactSummaryNotes>")

        ' This call passes pintElrotraBusinessID, as the business lookup in DoReport does, not
        ' the BusinessID given to the constructor.
        Dim strSQL As String = "EXEC NotesByContact " & pintElrotraBusinessID.ToString & " , " & mintContactID.ToString & ", '" & objGen.ConvertDateToSQLServerFormat(mdtFromDate, True, False) & "' ;"

        If objGen.GetDataTable(strSQL, dtData) Then
            For Each drBooking As DataRow In dtData.Rows
                sw.WriteLine("<Note>")
                sw.Write("  <NoteDate>")
                ' The Short Date format keeps only the date part of cnnCreateTS; a non-date value
                ' gives a single space.
                If IsDate(drBooking.Item("cnnCreateTS")) Then
                    sw.Write(Format(drBooking.Item("cnnCreateTS"), "Short Date"))
                Else
                    sw.Write(" ")
                End If
                sw.WriteLine("  </NoteDate>")
                sw.Write("  <ContactNoteType>")
                sw.Write(objGen.CharacterCheckForXML(CStr(drBooking.Item("ContactNoteType"))))
                sw.WriteLine("  </ContactNoteType>")
                sw.Write("  <NoteText>")
                sw.Write(objGen.CharacterCheckForXML(CStr(drBooking.Item("NoteText"))))
                sw.WriteLine("  </NoteText>")
                sw.WriteLine("</Note>")

                intReturn = 1 ' at least one has been found
            Next
            If intReturn = 0 Then
                sw.WriteLine("<Note>")
                sw.Write("  <NoteDate>")
                sw.Write("")
                sw.WriteLine("  </NoteDate>")
                sw.Write("  <ContactNoteType>")
                sw.Write("")
                sw.WriteLine("  </ContactNoteType>")
                sw.Write("  <NoteText>")
                sw.Write("")
                sw.WriteLine("  </NoteText>")
                sw.WriteLine("</Note>")
            End If
        Else
            AddToErrors(objGen.ErrorsAll)
        End If

        objGen.Dispose()
        objGen = Nothing

        sw.WriteLine("</ContactSummaryNotes>")

        Finally
            sw.Close()
        End Try

        Return intReturn

    End Function

    ''' <summary>
    ''' Writes four week elements whose starting and classcount values are fixed literals, with no
    ''' query, and always returns 1. Its element names differ from those in the chart file written
    ''' by ExtractClassChart.
    ''' </summary>
    Private Function ExtractEnrollmentSummary(ByVal XMLFile As String) As Integer

        Dim intReturn As Integer = 0

        Dim objGen As New ElrotraGeneral

        Dim sw As New System.IO.StreamWriter(XMLFile, False)

        sw.WriteLine("<Enrollments>")

        sw.WriteLine("<week>")
        sw.Write("  <starting>")
        sw.Write("1-Jun-2014")
        sw.WriteLine("  </starting>")
        sw.Write("  <classcount>")
        sw.Write("2")
        sw.WriteLine("  </classcount>")
        sw.WriteLine("</week>")

        sw.WriteLine("<week>")
        sw.Write("  <starting>")
        sw.Write("8-Jun-2014")
        sw.WriteLine("  </starting>")
        sw.Write("  <classcount>")
        sw.Write("3")
        sw.WriteLine("  </classcount>")
        sw.WriteLine("</week>")

        sw.WriteLine("<week>")
        sw.Write("  <starting>")
        sw.Write("15-Jun-2014")
        sw.WriteLine("  </starting>")
        sw.Write("  <classcount>")
        sw.Write("0")
        sw.WriteLine("  </classcount>")
        sw.WriteLine("</week>")

        sw.WriteLine("<week>")
        sw.Write("  <starting>")
        sw.Write("22-Jun-2014")
        sw.WriteLine("  </starting>")
        sw.Write("  <classcount>")
        sw.Write("2")
        sw.WriteLine("  </classcount>")
        sw.WriteLine("</week>")

        intReturn = 1 ' at least one has been found

        objGen.Dispose()
        objGen = Nothing

        sw.WriteLine("</Enrollments>")

        sw.Close()

        Return intReturn

    End Function 'ExtractEnrollmentSummary

    ''' <summary>
    ''' Returns an empty string for DBNull or Nothing, and otherwise the CharacterCheckForXML form
    ''' of the value as a string. Each call creates and disposes its own ElrotraGeneral.
    ''' </summary>
    Private Function CleanField(ByVal ValueToWrite As Object) As String
        Dim strReturn As String = ""
        If IsDBNull(ValueToWrite) Then
            strReturn = ""
        ElseIf IsNothing(ValueToWrite) Then
            strReturn = ""
        Else
            Dim objGen As New ElrotraGeneral
            strReturn = objGen.CharacterCheckForXML(CStr(ValueToWrite))
            objGen.Dispose()
            objGen = Nothing
        End If
        Return strReturn
    End Function 'CleanField

    ''' <summary>
    ''' Grows mstrErrors by one slot per call. UBound on the Nothing array throws, and the Catch
    ''' turns that into -1, so the first call makes a one-slot array at index 0. A later call with
    ''' three messages stored finds UBound 2 and writes at index 3.
    ''' </summary>
    Private Sub AddToErrors(ByVal ErrorMessage As String)

        Dim intArraySize As Integer = 0

        Try
            intArraySize = UBound(mstrErrors)
        Catch ex As Exception
            intArraySize = -1
        End Try

        ReDim Preserve mstrErrors(intArraySize + 1)

        mstrErrors(intArraySize + 1) = ErrorMessage

    End Sub

#End Region

#Region " Private Properties "

    ''' <summary>
    ''' Set once by the constructor and read by the extractors; mintBusinessID is read only by
    ''' CreateHeader.
    ''' </summary>
    Private mintBusinessID As Integer
    Private mintContactID As Integer
    Private mdtFromDate As Date

#End Region

End Class
