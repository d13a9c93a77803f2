' Maintains a business's class types and the weekly times attached to each one. Class types are
' listed in lstClassTypes, and selecting one fills grdClassTimes with that type's times from a
' stored procedure. Adding, renaming and deactivating types go through SoldadexClassType. New
' times are entered in a frmClassTime dialog, and times are deactivated through
' SoldadexClassTimes. After each successful change the affected list or grid is reloaded from the
' database.
Imports System.Data.SqlClient
Imports SortOrder = System.Windows.Forms.SortOrder

Public Class frmClassMaintenance


    ''' <summary>
    ''' True only while the constructor runs, so that selection changes raised while the class type
    ''' list is first filled do not trigger LoadClassTimes.
    ''' </summary>
    Private blnLoadingForm As Boolean

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Set before InitialiseForm because binding the list can raise SelectedIndexChanged, and
        ' the guard at that handler relies on this flag.
        blnLoadingForm = True

        ' Add any initialization after the InitializeComponent() call.
        InitialiseForm()

        blnLoadingForm = False

    End Sub

    Private Sub InitialiseForm()
        LoadClassTypes()
    End Sub

#Region "Class Methods"

    Private Sub LoadClassTypes()
        Dim objGen As ElrotraGeneral
        objGen = New ElrotraGeneral
        objGen.LoadDropdown_ClassTypes(lstClassTypes, pintElrotraBusinessID, True, SortOrder.Ascending)
        objGen.Dispose()
    End Sub

    Private Sub btnClassTypeNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClassTypeNew.Click

        'Add a new Class
        Dim strClassName As String = InputBox("Enter the name of the new class:", "New Class")

        ' InputBox returns an empty string when the user cancels, so both Cancel and a blank name
        ' skip creating the class.
        If strClassName.Length > 0 Then

            Dim soldadexClassType As SoldadexClassType
            soldadexClassType = New SoldadexClassType
            With soldadexClassType
                .BusinessID = pintElrotraBusinessID
                .Name = strClassName
                .InstructorID = 0
                .Status = True
                .CreateID = pusrCurrent.UserID
                .CreateTS = Now()
            End With

            ' The list is refreshed only when Save reports success, so a failed save leaves the
            ' displayed list unchanged.
            If soldadexClassType.Save = True Then
                LoadClassTypes()
            End If

        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnClassTypeDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClassTypeDel.Click

        'Delete the selected CLass
        Dim intClassTypeID As Integer = 0

        Try
            ' SelectedValue is an Object; Nothing converts to 0 and a failed conversion is caught
            ' as -1, and both fail the check below.
            intClassTypeID = lstClassTypes.SelectedValue
        Catch ex As Exception
            intClassTypeID = -1
        End Try

        If intClassTypeID > 0 Then

            Dim soldadexClassType As SoldadexClassType
            soldadexClassType = New SoldadexClassType(intClassTypeID)
            ' Deletion is soft: the record is marked inactive with the current user and time.
            ' These changes stay in memory and are saved only if the user confirms with Yes.
            With soldadexClassType
                'Sets the class to be inactive
                .Status = False
                .InactiveID = pusrCurrent.UserID
                .InactiveTS = Now()
            End With

            Dim intResponse As Integer
            intResponse = MessageBox.Show("Are you sure you wish to delete this class: " & Environment.NewLine & Environment.NewLine & soldadexClassType.Name, "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

            If intResponse = System.Windows.Forms.DialogResult.Yes Then
                If soldadexClassType.Save Then
                    LoadClassTypes()
                End If
            End If

        End If

    End Sub

    Private Sub lstClassTypes_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstClassTypes.DoubleClick

        Dim intClassTypeID As Integer = 0

        Try
            intClassTypeID = lstClassTypes.SelectedValue
        Catch ex As Exception
            intClassTypeID = -1
        End Try

        If intClassTypeID > 0 Then

            Dim soldadexClassType As SoldadexClassType
            soldadexClassType = New SoldadexClassType(intClassTypeID)

            'Rename a Class
            Dim strClassName As String = InputBox("Enter the new name for this class:", "New Class Name", soldadexClassType.Name)

            If strClassName.Length > 0 Then

                soldadexClassType.Name = strClassName

                If soldadexClassType.Save Then
                    LoadClassTypes()
                End If

            End If

        End If

    End Sub

    Private Sub lstClassTypes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstClassTypes.SelectedIndexChanged

        ' Skipped during construction so the grid is not loaded while the form is still being
        ' built.
        If blnLoadingForm = False Then LoadClassTimes()

    End Sub

    Private Sub LoadClassTimes()

        Dim intClassTypeID As Integer = 0

        Try
            intClassTypeID = lstClassTypes.SelectedValue
        Catch ex As Exception
            intClassTypeID = -1
        End Try

        If intClassTypeID > 0 Then

            ' The data source and columns are cleared first so that each reload rebuilds exactly
            ' the four columns below instead of adding duplicates; turning off AutoGenerateColumns
            ' keeps any other result columns hidden.
            grdClassTimes.DataSource = Nothing
            grdClassTimes.Columns.Clear()
            grdClassTimes.AutoGenerateColumns = False

            'Get the data
            Dim objGen As ElrotraGeneral
            objGen = New ElrotraGeneral

            Dim sqlConn As SqlConnection
            ' The connection returned here is closed after the grid is bound.
            sqlConn = objGen.ConnectToDatabase

            Dim intColumn As Integer

            'Stored Procedure call
            Dim strStoredProc As String = "EXEC ClassTimesByType " & intClassTypeID.ToString
            intColumn = 0
            ' Columns.Add returns the new column's index, which is used to configure it. This
            ' hidden ID column is column 0, and btnClassTimeDel_Click reads its ID from Cells(0).
            intColumn = grdClassTimes.Columns.Add("ctiID", "ctiID")
            grdClassTimes.Columns(intColumn).DataPropertyName = "ctiID"
            grdClassTimes.Columns(intColumn).Visible = False
            intColumn = grdClassTimes.Columns.Add("DayOfWeek", "Day Of Week")
            grdClassTimes.Columns(intColumn).DataPropertyName = "DayOfWeek"
            grdClassTimes.Columns(intColumn).Width = 100
            intColumn = grdClassTimes.Columns.Add("StartTime", "Start Time")
            grdClassTimes.Columns(intColumn).DataPropertyName = "StartTime"
            grdClassTimes.Columns(intColumn).Width = 70
            grdClassTimes.Columns(intColumn).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            grdClassTimes.Columns(intColumn).DefaultCellStyle.Format = "h:mm tttt"
            intColumn = grdClassTimes.Columns.Add("EndTime", "End Time")
            grdClassTimes.Columns(intColumn).DataPropertyName = "EndTime"
            grdClassTimes.Columns(intColumn).Width = 70
            grdClassTimes.Columns(intColumn).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            grdClassTimes.Columns(intColumn).DefaultCellStyle.Format = "h:mm tttt"
            ' Only the first result set returned by the procedure is bound to the grid.
            grdClassTimes.DataSource = objGen.GetData(strStoredProc).Tables(0)
            sqlConn.Close()
            objGen.Dispose()

        End If

    End Sub

    Private Sub btnClassTimeNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClassTimeNew.Click

        Dim intClassTypeID As Integer = 0
        Dim strClassTypeName As String = ""

        Try
            ' SelectedItem is read as a DataRowView, so the list's rows are expected to hold ctpID
            ' and ctpName. With no selection or a bad cast, the exception sets -1 and the dialog
            ' is not opened.
            Dim drvClass As DataRowView = lstClassTypes.SelectedItem
            intClassTypeID = drvClass("ctpID")
            strClassTypeName = drvClass("ctpName")
        Catch ex As Exception
            intClassTypeID = -1
        End Try

        If intClassTypeID > 0 Then

            Dim frmTiming As frmClassTime
            frmTiming = New frmClassTime(intClassTypeID, strClassTypeName, 0)
            ' The dialog opens at the same screen position as this form.
            frmTiming.Location = Me.Location

            Dim dlgResult As Windows.Forms.DialogResult
            dlgResult = frmTiming.ShowDialog()

            ' Times are reloaded only when the dialog returns OK, so cancelling it causes no
            ' database read.
            If dlgResult = Windows.Forms.DialogResult.OK Then
                LoadClassTimes()
            End If

            frmTiming.Dispose()

        End If

    End Sub

    Private Sub btnClassTimeDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClassTimeDel.Click

        Dim intClassTimeID As Integer = 0

        Try
            ' Reads the hidden ctiID column; with no current row the exception exits before any
            ' confirmation is shown.
            intClassTimeID = CType(grdClassTimes.CurrentRow.Cells(0).Value, Integer)
        Catch ex As Exception
            intClassTimeID = -1
            Exit Sub
        End Try

        Dim intResponse As Integer
        intResponse = MessageBox.Show("Are you sure you wish to delete the selected class from the timetable?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        If intResponse = System.Windows.Forms.DialogResult.Yes Then

            Dim soldadexClassTiming As SoldadexClassTimes
            soldadexClassTiming = New SoldadexClassTimes(intClassTimeID)
            ' As with class types, removing a time only marks it inactive and records the user and
            ' time.
            With soldadexClassTiming
                'Sets the class time to be inactive
                .Status = False
                .InactiveID = pusrCurrent.UserID
                .InactiveTS = Now()
            End With

            ' The result of Save is not checked here.
            soldadexClassTiming.Save()

        End If

        ' The grid is reloaded whether the user answered Yes or No.
        LoadClassTimes()

    End Sub

#End Region


End Class
