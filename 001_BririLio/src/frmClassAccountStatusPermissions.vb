''' <summary>
''' Lets the user choose an account status and move class types between a denied list and an allowed
''' list, recording each move in tblAccountStatusClassPermissions. Building the form fills the
''' status list, and changing the selected status refills both class lists from two stored
''' procedures. Add inserts a status/class row and Remove deletes it, and both then reload the lists
''' so they show the table's current state. Either button needs a selected status and a selected
''' class in its source list, or it only beeps.
''' </summary>
Public Class frmClassAccountStatusPermissions

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitialiseForm()

    End Sub
    Private Sub InitialiseForm()
        ' Runs from the constructor after InitializeComponent, so the list controls already exist
        ' when they are filled.
        LoadAccountStatuses()

    End Sub

    Private Sub LoadAccountStatuses()
        ' load the account statuses list
        Dim ogen As New ElrotraGeneral
        ' Fills lstAccountStatuses for the business held in pintElrotraBusinessID, in ascending
        ' order.
        ogen.LoadDropdown_AccountStatuses(lstAccountStatuses, pintElrotraBusinessID, True, SortOrder.Ascending)

        ogen.Dispose()
    End Sub

    Private Sub LoadPermissions()
        ' load the class permissions from the account status selected
        ' load the classes denied and allowed in their respective list boxes

        lstClassesAllowed.Items.Clear()
        ' Clearing first means that without a usable status both class lists stay empty, not
        ' showing the previous status's classes.
        lstClassesDenied.Items.Clear()

        Dim lngAccountStatusID As Integer = 0
        Try
            ' A failed conversion becomes -1, and the check below treats it like 0, so nothing is
            ' loaded.
            lngAccountStatusID = lstAccountStatuses.SelectedValue
        Catch ex As Exception
            lngAccountStatusID = -1
        End Try

        If lngAccountStatusID > 0 Then
            Dim ogen As New ElrotraGeneral
            Dim dtDENIED As DataTable
            Dim dtALLOWED As DataTable
            ' Both procedures take the business id, then the status id, for example "EXEC
            ' AccountStatusesForClassesUnselected 3,7", and only the first result table is read.
            dtDENIED = ogen.GetData("EXEC AccountStatusesForClassesUnselected " _
                                    & pintElrotraBusinessID.ToString _
                                    & "," & lngAccountStatusID.ToString).Tables(0)
            For Each dtr As DataRow In dtDENIED.Rows
                ' The ClassTypeID goes into each item's data, which the Add and Remove buttons
                ' read back as the class id.
                lstClassesDenied.Items.Add(New ListItem(CStr(dtr.Item("ClassDesc")), CStr(dtr.Item("ClassTypeID"))))
            Next
            dtALLOWED = ogen.GetData("EXEC AccountStatusesForClassesSelected " _
                                    & pintElrotraBusinessID.ToString _
                                    & "," & lngAccountStatusID.ToString).Tables(0)
            For Each dtr As DataRow In dtALLOWED.Rows
                lstClassesAllowed.Items.Add(New ListItem(CStr(dtr.Item("ClassDesc")), CStr(dtr.Item("ClassTypeID"))))
            Next
            ogen.Dispose()
        End If

    End Sub

    Private Sub btnPermissionAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnPermissionAdd.Click
        ' allow the selected class for this account status:

        ' get the selected class id
        Dim intClassId As Integer = 0
        Try
            intClassId = lstClassesDenied.SelectedItem.ItemData
        Catch ex As Exception
            intClassId = -1
        End Try

        ' get the account status id
        Dim intAcctStatusID As Integer = 0
        Try
            intAcctStatusID = lstAccountStatuses.SelectedValue
        Catch ex As Exception
            intAcctStatusID = -1
        End Try

        ' Any negative id, such as the -1 set when a read fails, stops the insert and gives an
        ' audible beep.
        If intClassId < 0 Or intAcctStatusID < 0 Then
            Beep()
            Exit Sub
        End If

        Dim strSQL As String = " INSERT INTO [dbo].[tblAccountStatusClassPermissions] " _
                            & "            ([scpAccountStatusID] " _
                            & ",[scpClassTypeID])  " _
                            & "VALUES ( " _
                            & intAcctStatusID.ToString _
                            & " , " _
                            & intClassId.ToString _
                            & " ) "


        Dim ogen As New ElrotraGeneral
        ' On success the lists are rebuilt from the database, so the class moves from denied to
        ' allowed. On failure the collected errors are shown.
        If ogen.ExecCommand(strSQL) Then
            ' Lets pending UI messages run before the lists are cleared and refilled.
            Application.DoEvents()
            LoadPermissions()
        Else
            MessageBox.Show(ogen.ErrorsAll, "Error(s)")
        End If
        ogen.Dispose()

    End Sub

    Private Sub btnPermissionRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnPermissionRemove.Click
        ' deny the selected class for this account status

        ' get the account status id
        Dim intAcctStatusID As Integer = 0
        Try
            intAcctStatusID = lstAccountStatuses.SelectedValue
        Catch ex As Exception
            intAcctStatusID = -1
        End Try

        ' get the selected class id
        Dim intClassId As Integer = 0
        Try
            intClassId = lstClassesAllowed.SelectedItem.ItemData
        Catch ex As Exception
            intClassId = -1
        End Try

        If intClassId < 0 Or intAcctStatusID < 0 Then
            Beep()
            Exit Sub
        End If

        ' Removes the row for the status/class pair, for example status 7 and class 12, which puts
        ' that class back in the denied list once the lists reload.
        Dim strSQL As String = " DELETE FROM [dbo].[tblAccountStatusClassPermissions] " _
                            & " WHERE scpAccountStatusID = " & intAcctStatusID.ToString _
                            & " AND scpClassTypeID = " & intClassId.ToString

        Dim ogen As New ElrotraGeneral
        If ogen.ExecCommand(strSQL) Then
            Application.DoEvents()
            LoadPermissions()
        Else
            MessageBox.Show(ogen.ErrorsAll, "Error(s)")
        End If
        ogen.Dispose()

    End Sub

    Private Sub lstAccountStatuses_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstAccountStatuses.SelectedIndexChanged
        ' Each new status selection rebuilds both class lists for that status.
        LoadPermissions()
    End Sub

End Class
