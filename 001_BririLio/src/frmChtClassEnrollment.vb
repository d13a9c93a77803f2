' A form that charts class attendance for one class type over a date range. The constructor
' defaults the range to the last month, sets the title and fills the class type list. Picking a
' class type fills the day checklist with the weekdays its active classes start on, all checked,
' and then LoadClassTimes fills the time checklist for those days. Releasing a key or mouse button
' on the day list reloads the times. The chart button runs a stored procedure for the type and
' dates and binds the resulting table to Chart1, and intChartCount numbers each chart in the title
' box.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.ComponentModel

Public Class frmChtClassEnrollment
    ''' <summary>
    ''' Counter shown in the title as "Chart n". It starts at 1, goes up by one after each chart is
    ''' drawn, and GetNextColour sets it back to 0 when it reaches 7.
    ''' </summary>
    Private intChartCount As Integer = 1
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' The default range runs from one month before now up to now, and both ends keep the
        ' current time of day.
        dtpFrom.Value = DateAdd(DateInterval.Month, -1, Now())
        dtpTo.Value = Now()
        txtTitle.Text = "Chart " & intChartCount.ToString
        ' This must follow InitializeComponent because it fills lstClassNames, which the designer
        ' creates.
        LoadClassNames()
    End Sub
    Private Sub LoadClassNames()
        Dim pobjElrotraGeneral As New ElrotraGeneral()
        ' The business ID comes from modElrotra, and the list is sorted ascending. The helper
        ' object is disposed as soon as the list is loaded.
        pobjElrotraGeneral.LoadDropdown_ClassTypes(lstClassNames, modElrotra.pintElrotraBusinessID, True, SortOrder.Ascending)
        pobjElrotraGeneral.Dispose()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub lstClassNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstClassNames.SelectedIndexChanged
        ' Both lists are cleared first, so an invalid selection leaves them empty rather than
        ' showing the previous type's days and times.
        lstClassDays.Items.Clear()
        lstClassTimes.Items.Clear()
        Dim intClassTypeID As Integer = 0
        Try
            ' If nothing is selected or the item is not a ListItem, the cast throws and the
            ' handler exits with both lists empty.
            intClassTypeID = CType(CType(lstClassNames.SelectedItem, ListItem).ItemData, Integer)
        Catch ex As Exception
            Exit Sub
        End Try
        Dim pobjElrotraGeneral As New ElrotraGeneral()
        Dim intIndex As Integer = 0
        ' Returns each distinct weekday name on which an active (clsStatus = 1) class of this type
        ' starts. The ID is an Integer, so only digits are concatenated into the text.
        Dim pstrQuery As String = "Select Distinct DateName(dw,clsStart) From tblclassMaster Where clsStatus = 1 And clsTypeID = " & intClassTypeID.ToString
        Dim pcmd As SqlClient.SqlCommand = Nothing
        Dim pdtr As SqlClient.SqlDataReader = Nothing
        Try
            pcmd = New SqlClient.SqlCommand(pstrQuery, pobjElrotraGeneral.ConnectToDatabase)
            pdtr = pcmd.ExecuteReader
            Do While pdtr.Read
                lstClassDays.Items.Add(pdtr(0))
                ' intIndex tracks the position of the item just added, which works because the
                ' list was cleared first. Every day starts checked, so times load for all days.
                lstClassDays.SetItemCheckState(intIndex, CheckState.Checked)
                intIndex = intIndex + 1
            Loop
        Finally
            If pdtr IsNot Nothing Then pdtr.Close()
            If pcmd IsNot Nothing Then
                ' The connection is reached through the command and disposed here, after the
                ' reader has been closed.
                pcmd.Connection.Dispose()
                pcmd.Dispose()
            End If
            pobjElrotraGeneral.Dispose()
        End Try
        ' Times are loaded only after the days are filled, because LoadClassTimes reads the
        ' checked days.
        LoadClassTimes()
    End Sub
    Private Sub LoadClassTimes()
        ' Grows by one slot per checked day through ReDim Preserve, so two checked days give an
        ' array of length 2.
        Dim pstrClassDays() As String
        lstClassTimes.Items.Clear()
        Dim intClassTypeID As Integer = 0
        Try
            intClassTypeID = CType(CType(lstClassNames.SelectedItem, ListItem).ItemData, Integer)
            Dim intNoItems As Integer = 0
            ' With no checked days the method exits and leaves the time list empty. The parameter
            ' loop below is therefore reached only with at least one day.
            If lstClassDays.CheckedItems.Count <= 0 Then Exit Sub
            For Each pstrDay As String In lstClassDays.CheckedItems
                ReDim Preserve pstrClassDays(intNoItems)
                pstrClassDays(intNoItems) = pstrDay
                intNoItems += 1
            Next
        Catch ex As Exception
            Exit Sub
        End Try
        Dim pobjElrotraGeneral As New ElrotraGeneral()
        Dim intIndex As Integer = 0
        ' Besides matching the weekdays, the query also excludes cancelled classes and builds each
        ' start time as hour text plus ":" plus minute text.
        Dim pstrQuery As String = "Select Distinct datename(hh,clsStart ) + ':' + datename(mi,clsStart ) " & _
                                  "As StartTime From tblclassmaster Where clsStatus = 1 And clsTypeID = " & intClassTypeID.ToString & " And clsCancelled = 0 And DateName(dw,clsStart) In ("
        Dim intParam As Integer = 0
        For Each strDay As String In pstrClassDays
            ' Each day gets one named placeholder. For Monday and Wednesday this builds "In
            ' (@Day0,@Day1,", and the next step drops the trailing comma.
            pstrQuery = pstrQuery & "@Day" & intParam.ToString & ","
            intParam += 1
        Next
        pstrQuery = pstrQuery.Substring(0, pstrQuery.Length - 1) & ")"
        Dim pcmd As SqlClient.SqlCommand = Nothing
        Dim pdtr As SqlClient.SqlDataReader = Nothing
        Try
            pcmd = New SqlClient.SqlCommand(pstrQuery, pobjElrotraGeneral.ConnectToDatabase)
            For intParam = 0 To pstrClassDays.Length - 1
                ' Values are bound in the same order and with the same names as the placeholders,
                ' so @Day0 holds the first checked day.
                pcmd.Parameters.AddWithValue("@Day" & intParam.ToString, pstrClassDays(intParam))
            Next
            pdtr = pcmd.ExecuteReader
            Do While pdtr.Read
                lstClassTimes.Items.Add(Format(pdtr(0), "Short Time"))
                ' Each time is checked as it is added, using the same position-tracking scheme as
                ' the day list.
                lstClassTimes.SetItemCheckState(intIndex, CheckState.Checked)
                intIndex = intIndex + 1
            Loop
        Finally
            If pdtr IsNot Nothing Then pdtr.Close()
            If pcmd IsNot Nothing Then
                pcmd.Connection.Dispose()
                pcmd.Dispose()
            End If
            pobjElrotraGeneral.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Keyboard toggling of a day's check refreshes the times once the key is released.
    ''' </summary>
    Private Sub lstClassDays_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstClassDays.KeyUp
        LoadClassTimes()
    End Sub

    ''' <summary>
    ''' A mouse click on a day refreshes the times on release, reading CheckedItems at that moment.
    ''' </summary>
    Private Sub lstClassDays_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstClassDays.MouseUp
        LoadClassTimes()
    End Sub

    ''' <summary>
    ''' Checks for a class type, at least one day and at least one time before querying. It totals
    ''' enrolled members plus non-members for each active, uncancelled class in the range.
    ''' </summary>
    Private Sub btnChart_Click_old(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim pstrClassDays() As String
        Dim pstrClassTimes() As String
        Dim intClassTypeID As Integer = 0
        Try
            'Get the Class Type ID
            intClassTypeID = lstClassNames.SelectedValue
        Catch ex As Exception
            intClassTypeID = 0
        End Try
        If intClassTypeID <= 0 Then
            MessageBox.Show("No Class Type Selected", "Invalid Selection Criteria", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            Dim intNoItems As Integer = 0
            If lstClassDays.CheckedItems.Count <= 0 Then
                MessageBox.Show("No Classes' Starting Days Have Been Selected", "Invalid Selection Criteria", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            For Each pstrDay As String In lstClassDays.CheckedItems
                ReDim Preserve pstrClassDays(intNoItems)
                pstrClassDays(intNoItems) = pstrDay
                intNoItems += 1
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Unexpected Error, btnChark.Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Try
            Dim intNoItems As Integer = 0
            If lstClassTimes.CheckedItems.Count <= 0 Then
                MessageBox.Show("No Classes' Starting Times Have Been Selected", "Invalid Selection Criteria", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            For Each pstrTime As String In lstClassTimes.CheckedItems
                ReDim Preserve pstrClassTimes(intNoItems)
                pstrClassTimes(intNoItems) = pstrTime
                intNoItems += 1
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Unexpected Error, btnChark.Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Dim pobjElrotraGeneral As New ElrotraGeneral()
        Dim pstrQuery As String = "select clsTypeID, Count(EnlID) As EnlCount, clsNonMembers, clsStart From tblEnrollment (NoLock) Inner Join tblClassMaster (NoLock) On clsID = enlClassID And clsStatus = 1 " & _
                                  " And clsCancelled = 0 Where enlStatus = 1 Group By clsTypeID, clsID, clsNonMembers,clsStart " & _
                                  "Having  clsTypeID = " & intClassTypeID.ToString & " "
        ' SQL style 112 gives yyyyMMdd, the same shape as the Format text. Comparing these
        ' fixed-width strings orders them by date and ignores the time, so classes on the To day
        ' are included.
        pstrQuery = pstrQuery & " And (Convert(varchar,clsStart,112) >= '" & Format(dtpFrom.Value, "yyyyMMdd") & "' " & _
                    " And Convert(varchar,clsStart,112) <= '" & Format(dtpTo.Value, "yyyyMMdd") & "') "
        pstrQuery = pstrQuery & " And DateName(dw,clsStart) In ("
        Dim intParam As Integer = 0
        For Each strDay As String In pstrClassDays
            pstrQuery = pstrQuery & "@Day" & intParam.ToString & ","
            intParam += 1
        Next
        pstrQuery = pstrQuery.Substring(0, pstrQuery.Length - 1) & ") "
        ' The hour:minute text is cast to DateTime and matched against the @Time values, one
        ' placeholder per checked time.
        pstrQuery = pstrQuery & " And Cast(DateName(hh,clsStart ) + ':' + datename(mi,clsStart) As DateTime) In ("
        intParam = 0
        For Each strTime As String In pstrClassTimes
            pstrQuery = pstrQuery & "@Time" & intParam.ToString & ","
            intParam += 1
        Next
        pstrQuery = pstrQuery.Substring(0, pstrQuery.Length - 1) & ") "
        pstrQuery = pstrQuery & "Order By clsStart "
        Dim pcmd As New SqlClient.SqlCommand(pstrQuery, pobjElrotraGeneral.ConnectToDatabase)
        For intParam = 0 To pstrClassDays.Length - 1
            pcmd.Parameters.AddWithValue("@Day" & intParam.ToString, pstrClassDays(intParam))
        Next
        For intParam = 0 To pstrClassTimes.Length - 1
            pcmd.Parameters.AddWithValue("@Time" & intParam.ToString, pstrClassTimes(intParam))
        Next
        Dim pdtr As SqlClient.SqlDataReader = pcmd.ExecuteReader
        Dim intIndex As Integer = 0
        ' Row 0 holds the start label and row 1 the attendance for each class. Classes are added
        ' as columns because ReDim Preserve can only grow the last dimension.
        Dim pstrAttendance(1, 0) As String
        Dim intAttendance As Integer

        Do While pdtr.Read
            ReDim Preserve pstrAttendance(1, intIndex)
            ' Attendance is the enrollment count plus the class's non-member count.
            intAttendance = pdtr("EnlCount") + pdtr("clsNonMembers")
            pstrAttendance(0, intIndex) = Format(pdtr("clsStart"), "ddd d-MMM-yyyy h:mm tttt")
            pstrAttendance(1, intIndex) = intAttendance
            intIndex += 1
        Loop
        pdtr.Close()
        pcmd.Dispose()
        pobjElrotraGeneral.Dispose()

        Chart1.DataSource = pstrAttendance
        Dim pobjSeries As Series
        pobjSeries = Chart1.Series.Item("Series1")
        pobjSeries.Name = "Sales"
        Chart1.Series(pobjSeries.Name).XValueMember = "nFruits"
        Chart1.Series(pobjSeries.Name).YValueMembers = "nSales"
        Chart1.Size = New System.Drawing.Size(780, 350)
        SetSize()

        intChartCount = intChartCount + 1
        txtTitle.Text = "Chart " & intChartCount.ToString
    End Sub
    Private Sub btnChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChart.Click
        Dim intClassTypeID As Integer = 0
        Try
            'Get the Class Type ID
            intClassTypeID = lstClassNames.SelectedValue
        Catch ex As Exception
            intClassTypeID = 0
        End Try
        If intClassTypeID <= 0 Then
            MessageBox.Show("No Class Type Selected", "Invalid Selection Criteria", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim pobjElrotraGeneral As New ElrotraGeneral()
        ' The procedure receives the type ID and both dates formatted by
        ' ConvertDateToSQLServerFormat, each in single quotes. The day and time checklists are not
        ' passed.
        Dim pstrQuery As String = "EXEC RptClassAttendanceByTypeDate " & intClassTypeID.ToString & " , " & _
                    "'" & pobjElrotraGeneral.ConvertDateToSQLServerFormat(dtpFrom.Value, True, True) & " ' , " & _
                    "'" & pobjElrotraGeneral.ConvertDateToSQLServerFormat(dtpTo.Value, True, True) & " ' "
        ' The helper is disposed once the table is returned, and the table is used on its own
        ' afterwards.
        Dim pdatTable As DataTable = pobjElrotraGeneral.GetDataTable(pstrQuery)
        pobjElrotraGeneral.Dispose()

        Chart1.DataSource = pdatTable

        Dim pobjSeries As Series
        pobjSeries = Chart1.Series.Item("Series1")
        ' Series1 is drawn as a line, with X taken from the ClassStart column and Y from the
        ' AttendanceCount column.
        pobjSeries.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Chart1.Series(pobjSeries.Name).XValueMember = "ClassStart"
        Chart1.Series(pobjSeries.Name).YValueMembers = "AttendanceCount"
        ' X is treated as a string, so each class start becomes a separate category label rather
        ' than a point on a scaled time axis.
        Chart1.Series(pobjSeries.Name).XValueType = DataVisualization.Charting.ChartValueType.String

        intChartCount = intChartCount + 1
        txtTitle.Text = "Chart " & intChartCount.ToString
    End Sub
    ''' <summary>
    ''' Maps counter values 1 to 7 to fixed colours. At 7 it also resets the counter to 0, so the
    ''' next increment returns it to 1 and the cycle repeats.
    ''' </summary>
    Private Function GetNextColour() As Color
        Select Case intChartCount
            Case 1
                Return Color.Red
            Case 2
                Return Color.Green
            Case 3
                Return Color.Blue
            Case 4
                Return Color.Purple
            Case 5
                Return Color.Black
            Case 6
                Return Color.Orange
            Case 7
                intChartCount = 0
                Return Color.Navy
        End Select
    End Function
    Private Sub frmChtClassEnrollment_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Runs on every resize of the form, and btnChart_Click_old also calls it after setting the
        ' chart size.
        SetSize()
    End Sub
    Private Sub SetSize()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
    End Sub
End Class
