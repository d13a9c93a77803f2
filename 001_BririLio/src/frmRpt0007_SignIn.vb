Imports System.Windows.Forms

''' <summary>
''' Lets the user choose class types and grading styles, save those choices as named parameter
''' groups, reload or deactivate a saved group, and run the report object clsRpt007_KidsSignIn with
''' the checked class types. LoadParamGroups fills the group list and both check lists. When a group
''' is picked while radParamsPre is checked, Rpt007_LoadParamsPre ticks that group's saved items.
''' btnSave writes the current ticks through SaveParameters, either into a new group or over the
''' selected one, and then reloads the list. Each database step opens its own ElrotraGeneral and
''' disposes of it at the end.
''' </summary>
Public Class frmRpt0007_SignIn

    ''' <summary>
    ''' Report ID used to pick this form's parameter groups; SaveParameters writes the same value 1
    ''' as a literal when it creates a group.
    ''' </summary>
    Const cintReportID As Integer = 1

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Loads the lists in the constructor so the form opens with its groups and choices already
        ' filled.
        LoadParamGroups()

    End Sub

    Private Sub LoadParamGroups()

        ' Unbinding first lets the list be rebound after a save or delete without keeping its old
        ' rows.
        Me.lstParamGroups.DataSource = Nothing

        Dim db As New ElrotraGeneral
        Dim dt As New DataTable
        ' Groups with business 0 are shared by all businesses and are listed beside the current
        ' business's own groups. Only active groups (status 1) appear, so a deactivated group
        ' drops out on the next load.
        Dim strSql As String = "SELECT * From tblReportParameterGroup WHERE ( rpgBusinessID = 0 OR rpgBusinessID = " & _
            pintElrotraBusinessID.ToString & " ) AND rpgReportID = " & cintReportID.ToString & _
            "AND rpgStatus = 1 ORDER BY rpgName;"

        If db.GetDataTable(strSql, dt) Then
            ' ValueMember is set before DataSource so that SelectedValue gives rpgID, the number
            ' the other handlers read as the group ID.
            Me.lstParamGroups.ValueMember = "rpgID"
            Me.lstParamGroups.DisplayMember = "rpgName"
            Me.lstParamGroups.DataSource = dt
            ' Clears the selection the binding makes, so no group starts selected and a save would
            ' create a new group.
            Me.lstParamGroups.SelectedItem = Nothing
        Else
            MessageBox.Show(db.ErrorsAll, "Getting Report Types", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        grpRpt007.Visible = True
        ' The check lists hold DataRowView items; the code below reads ctpID from the class types
        ' and gluIndex from the styles.
        db.LoadDropdown_ClassTypes(Me.lstParm007ClassTypes, pintElrotraBusinessID, True, SortOrder.Ascending)
        db.LoadDropdown_GeneralLookup(Me.lstParm007Styles, pintElrotraBusinessID, "GradingStyle", SortOrder.Ascending)

        db.Dispose()
        db = Nothing

    End Sub

    Private Sub Rpt007_LoadParamsPre(ByVal ParamGroupID As Integer)

        Dim db As New ElrotraGeneral
        Dim dt As DataTable

        Dim i As Integer
        Dim j As Integer

        Dim strSql As String = ""

        ' All ticks are cleared first so that only the group's saved values end up checked.
        For i = 0 To Me.lstParm007ClassTypes.Items.Count - 1
            Me.lstParm007ClassTypes.SetItemCheckState(i, CheckState.Unchecked)
        Next
        For j = 0 To Me.lstParm007Styles.Items.Count - 1
            Me.lstParm007Styles.SetItemCheckState(j, CheckState.Unchecked)
        Next


        Me.txtDescription.Text = lstParamGroups.Text

        ' Each saved row holds one field name and one value, so a group with three class types has
        ' three ClassTypeID rows.
        strSql = "SELECT * FROM tblReportParameters WHERE rppGroupID = " & ParamGroupID.ToString & _
            " AND rppStatus = 1 ORDER BY rppField; "
        If db.GetDataTable(strSql, dt) Then

            For Each dr As DataRow In dt.Rows
                ' Field names are compared in lower case, so 'ClassTypeID' as written by
                ' SaveParameters matches "classtypeid". Any other field name is ignored.
                Select Case dr.Item("rppField").ToString.ToLower
                    Case "classtypeid"
                        For i = 0 To Me.lstParm007ClassTypes.Items.Count - 1
                            Dim drv As DataRowView
                            drv = CType(Me.lstParm007ClassTypes.Items.Item(i), DataRowView)
                            ' Late-bound comparison of the two column values; the first matching
                            ' item is ticked and the search stops.
                            If drv.Item("ctpID") = dr.Item("rppValue") Then
                                Me.lstParm007ClassTypes.SetItemChecked(i, True)
                                Exit For
                            End If
                        Next
                    Case "styleid"
                        For j = 0 To Me.lstParm007Styles.Items.Count - 1
                            Dim drv As DataRowView
                            drv = CType(Me.lstParm007Styles.Items.Item(j), DataRowView)
                            If drv.Item("gluIndex") = dr.Item("rppValue") Then
                                Me.lstParm007Styles.SetItemChecked(j, True)
                                Exit For
                            End If
                        Next
                End Select
            Next
        Else
            MessageBox.Show(db.ErrorsAll, "Getting Report Parameters", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        db.Dispose()
        db = Nothing

    End Sub

    Private Sub radParamsPre_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radParamsPre.CheckedChanged

        ' A group choice loads its values only while the saved-parameters option is on; turning
        ' the option off clears every tick in both lists.
        If radParamsPre.Checked = True Then
            Dim ParamGroupID As Integer = 0
            Try
                ' SelectedValue is an Object. When no group is selected, or the value cannot
                ' become an Integer, ID 0 is used. That ID loads no rows and so leaves every item
                ' unchecked.
                ParamGroupID = lstParamGroups.SelectedValue

            Catch ex As Exception
                ParamGroupID = 0
            End Try
            Rpt007_LoadParamsPre(ParamGroupID)

        Else
            'Clear Our Screen
            Dim i As Integer

            For i = 0 To Me.lstParm007ClassTypes.Items.Count - 1
                Me.lstParm007ClassTypes.SetItemCheckState(i, CheckState.Unchecked)
            Next
            For i = 0 To Me.lstParm007Styles.Items.Count - 1
                Me.lstParm007Styles.SetItemCheckState(i, CheckState.Unchecked)
            Next
        End If

    End Sub

    Private Sub lstParamGroups_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstParamGroups.SelectedIndexChanged

        ' Reuses the option handler, so picking another group reloads its ticks when the option is
        ' on.
        radParamsPre_CheckedChanged(sender, e)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Cursor = Cursors.WaitCursor

        ' The report needs at least one class type. Styles are neither checked here nor passed to
        ' the report.
        If Me.lstParm007ClassTypes.CheckedItems.Count <= 0 Then
            MessageBox.Show("No Class Types Have Been Defined!", "Invalid Parameters", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            'Write Our Class Type List
            Dim strClassTypeIDs As String = ""
            Dim drv As DataRowView

            For Each drv In lstParm007ClassTypes.CheckedItems
                ' Builds a comma list from the first column of each checked row. For example, IDs
                ' 3 and 7 give "3,7,", and the next line trims the last comma to "3,7". The count
                ' check above means the string always has a comma to drop.
                strClassTypeIDs = strClassTypeIDs & (drv.Item(0) & ",")
            Next
            strClassTypeIDs = strClassTypeIDs.Substring(0, strClassTypeIDs.Length - 1)

            'Get Description
            Dim strDescription As String = ""
            Try
                ' Uses the selected group's name as the report title. With no group selected the
                ' lookup throws, and the fixed title is used.
                drv = CType(lstParamGroups.SelectedItem, DataRowView)
                strDescription = drv("rpgName")
            Catch ex As Exception
                strDescription = "Sign In Sheet"
            End Try


            Dim rpt As New clsRpt007_KidsSignIn(strClassTypeIDs)
            rpt.ShowReport(strDescription)

        End If

        Cursor = Cursors.Default

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If ValidateParameters() Then
            Dim ParamGroupID As Integer = 0
            Try
                ParamGroupID = lstParamGroups.SelectedValue
            Catch ex As Exception
                ParamGroupID = 0
            End Try
            Cursor = Cursors.WaitCursor
            ' ID 0 means no group is selected, so SaveParameters creates one. Otherwise the user
            ' must confirm the overwrite, and No is the default button.
            If ParamGroupID = 0 Then
                SaveParameters()
                ' Reloading shows the saved group and clears the selection, so the next save makes
                ' another new group unless a group is picked again.
                LoadParamGroups()
                lstParamGroups.SelectedItem = Nothing
            Else
                'it already exists. Overwrite it?
                If MessageBox.Show("This will overwrite the current saved parameters.", "Are You Sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    SaveParameters()
                    LoadParamGroups()
                    lstParamGroups.SelectedItem = Nothing
                End If
            End If
            Cursor = Cursors.Default
        End If

    End Sub

    Private Function ValidateParameters() As Boolean

        Dim blnReturn As Boolean = True

        Return blnReturn

    End Function

    Private Sub SaveParameters()

        Dim db As New ElrotraGeneral
        Dim dt As DataTable
        Dim dr As DataRow
        Dim drv As DataRowView

        Dim ParamGroupID As Integer = 0
        Try
            ParamGroupID = Me.lstParamGroups.SelectedValue
        Catch ex As Exception
            ParamGroupID = 0
        End Try
        Dim strSql As String

        'Need a New Group ID?
        If ParamGroupID = 0 Then
            ' The INSERT and the SCOPE_IDENTITY select run in one batch, so the returned rpgID
            ' belongs to the row just inserted. The description box text becomes the group name.
            strSql = "INSERT INTO tblReportParameterGroup " & _
                "    ( rpgReportID ,rpgBusinessID, rpgName ,rpgStatus ,rpgCreateTS) VALUES ( 1 , " & _
                pintElrotraBusinessID.ToString & ", '" & db.DelimiterCheck(Me.txtDescription.Text) & "' , 1 , SysDatetime() ); " & _
                "SELECT CAST(SCOPE_IDENTITY() AS INT) AS rpgID; "
            If db.GetDataTable(strSql, dt) Then
                ' If the insert fails or returns no row, ParamGroupID stays 0 and none of the
                ' saving below runs.
                If dt.Rows.Count = 1 Then
                    dr = dt.Rows(0)
                    ParamGroupID = dr.Item("rpgID")
                End If
            Else
                MessageBox.Show(db.ErrorsAll, "Error(s) Saving", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        If ParamGroupID > 0 Then
            'we'll just delete the current (if there) and put in the new specs.
            strSql = "DELETE FROM tblReportParameters WHERE rppGroupID = " & ParamGroupID.ToString & "; "
            If db.ExecCommand(strSql) Then
                Dim i As Integer
                Dim intClassTypeID As Integer
                For i = 0 To lstParm007ClassTypes.CheckedItems.Count - 1
                    intClassTypeID = 0
                    drv = lstParm007ClassTypes.CheckedItems.Item(i)
                    ' A missing row view is saved with value 0.
                    If Not IsNothing(drv) Then
                        intClassTypeID = drv.Item("ctpID")
                    End If
                    strSql = "INSERT INTO tblReportParameters (rppGroupID , rppField , rppValue , rppStatus , rppCreateTS ) " & _
                             "VALUES (" & ParamGroupID.ToString & ", 'ClassTypeID' , " & intClassTypeID.ToString & ", 1 , SysDateTime() ) ; "
                    ' A failed insert ends only this loop; the style loop below still runs.
                    If Not db.ExecCommand(strSql) Then
                        MessageBox.Show(db.ErrorsAll, "Error(s) Saving", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next

                Dim j As Integer
                Dim intStyleID As Integer
                For j = 0 To Me.lstParm007Styles.CheckedItems.Count - 1
                    intStyleID = 0
                    drv = Me.lstParm007Styles.CheckedItems.Item(j)
                    If Not IsNothing(drv) Then
                        intStyleID = drv.Item("gluIndex")
                    End If
                    strSql = "INSERT INTO tblReportParameters (rppGroupID , rppField , rppValue , rppStatus , rppCreateTS ) " & _
                             "VALUES (" & ParamGroupID.ToString & ", 'StyleID' , " & intStyleID.ToString & ", 1 , SysDateTime() ) ; "
                    If Not db.ExecCommand(strSql) Then
                        MessageBox.Show(db.ErrorsAll, "Error(s) Saving", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next


            Else
                MessageBox.Show(db.ErrorsAll, "Error(s) Saving", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        db.Dispose()
        db = Nothing

    End Sub

    ''' <summary>
    ''' Clearing the selection makes the group ID 0, so the next save creates a new group. With the
    ''' option on, the selection change also clears all ticks.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        lstParamGroups.SelectedItem = Nothing

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim ParamGroupID As Integer = 0
        Try
            ParamGroupID = Me.lstParamGroups.SelectedValue
        Catch ex As Exception
            ParamGroupID = 0
        End Try

        ' ID 0 means nothing is selected, so there is nothing to delete.
        If ParamGroupID > 0 Then

            If MessageBox.Show("Are you sure you wish to delete this group of parameters?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                Cursor = Cursors.WaitCursor
                Dim db As New ElrotraGeneral
                Dim strSql As String

                ' Deactivates the group rather than removing it, and LoadParamGroups lists only
                ' status 1. Because of the business filter, a shared group with business 0 matches
                ' no row here and stays listed.
                strSql = "UPDATE tblReportParameterGroup SET rpgStatus = 0 , rpgInactiveTS = SysDateTime() WHERE rpgBusinessID = " & pintElrotraBusinessID.ToString & _
                    " AND rpgID = " & ParamGroupID.ToString & "; "
                If db.ExecCommand(strSql) Then
                    ' Clears the selection and reloads, so the deactivated group leaves the list.
                    Me.lstParamGroups.SelectedItem = Nothing
                    LoadParamGroups()

                Else
                    MessageBox.Show(db.ErrorsAll, "Error(s) Saving", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                db.Dispose()
                db = Nothing
                Cursor = Cursors.Default
            End If

        End If

    End Sub

End Class
