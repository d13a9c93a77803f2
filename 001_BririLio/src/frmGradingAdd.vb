''' <summary>
''' A dialog that adds or edits a grading for one contact. The constructors store the contact ID and
''' an optional grading ID before InitialiseForm fills the contact, instructor and style lists.
''' Choosing a style refills the grade list. Save checks the four lists, copies their values into a
''' SoldadexContactGradings record and closes the dialog with OK only when that record saves.
''' </summary>
Public Class frmGradingAdd
    Private intContactID As Integer = 0
    ''' <summary>
    ''' Zero means a new grading; a positive ID means an existing grading is edited.
    ''' </summary>
    Private intCgrID As Integer = 0
    Public Sub New(ByVal ContactID As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        intContactID = ContactID
        InitialiseForm()
    End Sub
    ''' <summary>
    ''' Both IDs are set before InitialiseForm runs, because it reads them to pick the contact and
    ''' decide whether to load a grading.
    ''' </summary>
    Public Sub New(ByVal ContactID As Integer, ByVal ContactGradingID As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        intCgrID = ContactGradingID
        intContactID = ContactID
        InitialiseForm()
    End Sub
    Private Sub ClearForm()
    End Sub
    Private Sub InitialiseForm()
        'load dropdowns
        Dim gnl As New ElrotraGeneral
        Dim ctc As New SoldadexContactMaster(intContactID)
        Dim accID As Integer = ctc.AccountID
        ' The contact's own account ID chooses the account, so the name list holds contacts from
        ' the same account.
        Dim aca As New SoldadexAccountMaster(pintElrotraBusinessID, accID)
        aca.LoadDropDown_ContactNames(cboContactName)
        ' Selecting by value assumes the list's values are contact IDs.
        cboContactName.SelectedValue = intContactID
        gnl.LoadDropDown_Instructors(cboGradedBy, pintElrotraBusinessID, True, SortOrder.Ascending)
        gnl.LoadDropdown_GeneralLookup(cboStyle, pintElrotraBusinessID, "GradingStyle", SortOrder.Ascending)
        ClearForm()
        'if an id has been passed then load the details of that grading
        If intCgrID > 0 Then LoadGrading()
        gnl.Dispose() : gnl = Nothing
    End Sub
    Private Sub LoadGrading()
        Dim cgr As New SoldadexContactGradings(intCgrID)
        With cgr
            Dim gnl As New ElrotraGeneral
            gnl.Dispose() : gnl = Nothing
        End With
    End Sub
    Private Function ValidForSave() As Boolean
        'checks that critical fields are complete
        Dim blnOK As Boolean = True
        ' Checks run in order and stop at the first gap. If style and grade are both empty, only
        ' the style message shows and focus moves to cboStyle.
        If cboContactName.SelectedItem Is Nothing Then
            MessageBox.Show("No Contact Name Selected!", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            cboContactName.Focus() : blnOK = False
        ElseIf cboStyle.SelectedItem Is Nothing Then
            MessageBox.Show("No Style has been defined for this grading.", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            cboStyle.Focus() : blnOK = False
        ElseIf cboGrading.SelectedItem Is Nothing Then
            MessageBox.Show("No Grade has been defined for this grading!", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            cboGrading.Focus() : blnOK = False
        ElseIf cboGradedBy.SelectedItem Is Nothing Then
            MessageBox.Show("You need to define who authorised the grading.", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            cboGradedBy.Focus() : blnOK = False
        End If
        Return blnOK
    End Function
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Not ValidForSave() Then Exit Sub
        Dim blnIsNew As Boolean
        Dim cgr As SoldadexContactGradings
        ' A new record is built with ID 0, and only then are the creator and creation time
        ' stamped, so an edit keeps its original values.
        If intCgrID > 0 Then
            'existing record
            blnIsNew = False
            cgr = New SoldadexContactGradings(intCgrID)
        Else
            'new record
            blnIsNew = True
            cgr = New SoldadexContactGradings(0)
            With cgr
                .CreateID = pusrCurrent.UserID
                .CreateTS = Now()
            End With
        End If
        With cgr
            .ContactID = cboContactName.SelectedValue
            .GradeByID = cboGradedBy.SelectedValue
            .GradeID = cboGrading.SelectedValue
            .DateGraded = dtpGradedAt.Value
        End With
        ' Only a saved grading closes the dialog; Mono closes a modal form as soon as a button sets its result.
        If cgr.Save() Then
            Me.DialogResult = DialogResult.OK
        Else
            MessageBox.Show(cgr.ErrorsAll, "Error(s) During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    Private Sub cboStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStyle.SelectedIndexChanged
        ' If SelectedValue cannot convert to an integer, the exception maps it to -1. Any negative
        ' value beeps and returns without reloading grades.
        Dim intStyleID As Integer = -1
        Try
            intStyleID = cboStyle.SelectedValue
        Catch ex As Exception
            intStyleID = -1
        End Try
        If intStyleID < 0 Then
            Beep() : cboStyle.Focus() : Exit Sub
        End If
        Dim gnl As New ElrotraGeneral
        ' Now load the grades wrt current contact
        If Not gnl.LoadDropDown_Gradings(cboGrading, intStyleID) Then
            MessageBox.Show(gnl.ErrorsAll, "Error(s) Loading Grading List", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        gnl.Dispose() : gnl = Nothing
    End Sub
End Class
