''' <summary>
''' Dialog for one weekly time slot of a class type: the day, the start and end times, and an
''' optional instructor. The constructor stores the IDs before InitialiseForm, which fills the
''' lists, defaults the slot to 18:00–19:00 and then shows the stored slot when ClassTimeID is
''' positive. Save validates the entries, loads or creates the record, sets its TypeID every time,
''' and closes only after a successful save.
''' </summary>
Public Class frmClassTime

    Private intClassTypeID As Integer = 0
    Private intClassTimeID As Integer = 0

    Public Sub New(ByVal ClassTypeID As Integer, ByVal ClassTypeName As String, ByVal ClassTimeID As Integer)
        InitializeComponent()
        intClassTypeID = ClassTypeID
        intClassTimeID = ClassTimeID
        lblClassType.Text = ClassTypeName
        InitialiseForm()
    End Sub

    Private Sub InitialiseForm()
        Dim gen As New ElrotraGeneral
        ' gluIndex of DayOfWeek is the VB Weekday number (1 = Sunday), which the registers match ctiDayOfWeek against.
        gen.LoadDropdown_GeneralLookup(cboDayOfWeek, 0, "DayOfWeek", Windows.Forms.SortOrder.None)
        gen.LoadDropDown_Instructors(cboInstructor, pintElrotraBusinessID, True, Windows.Forms.SortOrder.Ascending)
        gen.Dispose()

        ' The pickers carry today's date, but only their time of day is compared and shown.
        dtpStart.Value = Today.AddHours(18)
        dtpEnd.Value = Today.AddHours(19)

        If intClassTimeID > 0 Then
            Dim cti As New SoldadexClassTimes(intClassTimeID)
            cboDayOfWeek.SelectedValue = cti.DayOfWeek
            ' A stored time is moved onto today's date, so only its clock part matters. For
            ' example, 17:30 on any stored date shows as 17:30 today.
            dtpStart.Value = Today.Add(cti.StartTime.TimeOfDay)
            dtpEnd.Value = Today.Add(cti.EndTime.TimeOfDay)
            ' An InstructorID of 0 means no instructor, so the combo is left as loaded.
            If cti.InstructorID > 0 Then cboInstructor.SelectedValue = cti.InstructorID
        End If
    End Sub

    Private Function ValidateForSave() As Boolean
        If IsNothing(cboDayOfWeek.SelectedValue) Then
            MessageBox.Show("Please select the day of the week.", "Cannot Save", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        ' Only times of day are compared, so a slot cannot cross midnight. For example,
        ' 23:00–00:30 is rejected, and so is 18:00–18:00.
        If dtpEnd.Value.TimeOfDay <= dtpStart.Value.TimeOfDay Then
            MessageBox.Show("The end time must be after the start time.", "Cannot Save", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim cti As SoldadexClassTimes

        If Not ValidateForSave() Then Exit Sub

        If intClassTimeID > 0 Then
            cti = New SoldadexClassTimes(intClassTimeID)
        Else
            cti = New SoldadexClassTimes
            cti.CreateID = pusrCurrent.UserID
            cti.CreateTS = Now
        End If
        With cti
            .TypeID = intClassTypeID
            .DayOfWeek = CInt(cboDayOfWeek.SelectedValue)
            ' The saved times include today's date part, which the loading code ignores.
            .StartTime = dtpStart.Value
            .EndTime = dtpEnd.Value
            ' Having no instructor selected is saved as 0.
            If IsNothing(cboInstructor.SelectedValue) Then .InstructorID = 0 Else .InstructorID = CInt(cboInstructor.SelectedValue)
        End With

        ' Only a saved time closes the dialog; Mono closes a modal form as soon as a button sets its result.
        If cti.Save Then
            Me.DialogResult = DialogResult.OK
        Else
            MessageBox.Show(cti.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
