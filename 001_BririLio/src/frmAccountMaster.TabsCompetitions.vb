' Loads each tab of the account form on demand, fills the competitions grid for a chosen contact,
' inactivates sales, and opens report and chart forms. Each tab branch runs only while its
' mblnLoaded flag is False. Those flags are module-level state that the Load methods share. The
' competitions tab works in two steps: selecting the tab fills lstCompetitionContacts, and a
' change of selection in that list calls LoadCompetitions. LoadCompetitions is the code that sets
' mblnLoadedComps. Inactivating a sale saves the header first, then may cancel its linked Gecko
' arrangement, and then reloads the sales and arrangements data.
Partial Public Class frmAccountMaster
    Inherits System.Windows.Forms.Form

#Region "Menu Functions"

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor

        ' Tabs are matched by their Name string, so a renamed tab no longer matches any case and
        ' its data never loads.
        Select Case TabControl1.SelectedTab.Name
            Case "tabSales"
                If mblnLoadedSales = False Then
                    LoadSales()
                End If
            Case "tabArrangements"
                If mblnLoadedArrangements = False Then
                    LoadArrangements()
                End If
            Case "tabEnrollments"
                If mblnLoadedEnrollments = False Then
                    LoadEnrollments()
                End If
            Case "tabGradings"
                If mblnLoadedGradings = False Then
                    Dim agGradings As New ElrotraGeneral

                    agGradings.LoadDropdown_Contacts(lstGradingContacts, pintElrotraBusinessID, intThisAccountID, True, SortOrder.Ascending)
                    agGradings.Dispose()
                    agGradings = Nothing
                End If
            Case "tabCompetitions"
                If mblnLoadedComps = False Then
                    ' mblnLoadedComps stays False until LoadCompetitions runs, so this branch
                    ' refills the contact list on every visit to the tab until a contact's
                    ' competitions have been loaded.
                    Dim agComps As New ElrotraGeneral
                    agComps.LoadDropdown_Contacts(lstCompetitionContacts, pintElrotraBusinessID, intThisAccountID, True, SortOrder.Ascending)
                    agComps.Dispose()
                    agComps = Nothing
                End If
            Case "tabNotes"
                If mblnLoadedNotes = False Then
                    LoadContactNotes()
                End If
        End Select

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnShowRating_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowRating.Click
        cboContactRating.Visible = True
        lblContactRating.Visible = True
    End Sub

    Private Sub btnSaleInactivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaleInactivate.Click
        Me.Cursor = Cursors.WaitCursor
        Dim lngSalesHeaderID As Integer = 0

        ' Any failure reading the current row's slhID cell maps to -1. This lets the check below
        ' treat "no row" and "no usable ID" the same way.
        Try
            lngSalesHeaderID = CInt(grdSales.CurrentRow.Cells.Item("slhID").Value)
        Catch ex As Exception
            lngSalesHeaderID = -1
        End Try

        If lngSalesHeaderID <= 0 Then
            MessageBox.Show("Please select a Sales Record from the list.", "No Record Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim asSaleHead As New SoldadexSalesHeader(pintElrotraBusinessID, lngSalesHeaderID)

            ' A sale that is already inactive just beeps and nothing is saved.
            If asSaleHead.Active = False Then
                Beep()
            Else
                asSaleHead.Active = False

                ' The sale is saved as inactive before the arrangement question is asked.
                ' Declining, or a failed cancel, leaves the sale inactive but still linked to its
                ' arrangement.
                If asSaleHead.Save = True Then
                    If asSaleHead.GeckoArrangementID > 0 Then
                        'arrangement
                        If MessageBox.Show("This Sale is linked to a Gecko Direct Debit Arrangement. " & Environment.NewLine & Environment.NewLine & "Do you wish to Cancel this Arrangement too? " & Environment.NewLine & Environment.NewLine & "If you say No, then the customer will continue to be billed by the system", "Cancel Arrangement Too?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                            Dim gcs As New Gecko.clsGeckoStoredProcedures
                            ' The arrangement ID is cleared and saved a second time only when the
                            ' cancel returns True.
                            If gcs.ArrangementCancel(asSaleHead.GeckoArrangementID, 0) = True Then
                                'clear the Arrangement ID
                                asSaleHead.GeckoArrangementID = 0
                                If asSaleHead.Save = False Then
                                    'send error
                                    MessageBox.Show(asSaleHead.ErrorsAll, "Error(s) Saving", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End If
                            Else
                                'send error
                                MessageBox.Show(gcs.ErrorsAll, "Error(s) Cancelling The Arrangement", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End If
                    End If

                    ' Both grids reload after any successful inactivation, whatever the
                    ' arrangement outcome was.
                    LoadSales()
                    LoadArrangements()
                Else
                    'send error
                    MessageBox.Show(asSaleHead.ErrorsAll, "Error(s) Saving", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub lstCompetitionContacts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstCompetitionContacts.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        LoadCompetitions()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LoadCompetitions()
        Dim agComp As New ElrotraGeneral

        Dim dt As DataTable
        Dim columnID As Integer = 0
        Dim lngContactID As Integer = 0
        Dim strSQL As String

        ' If SelectedValue is missing or not numeric, the method exits quietly. The grid and
        ' mblnLoadedComps are then left unchanged.
        Try
            lngContactID = CInt(lstCompetitionContacts.SelectedValue)
        Catch ex As Exception
            agComp.Dispose()
            Exit Sub
        End Try

        ' The columns are rebuilt on every call with auto-generation off, so only these six
        ' columns appear. Each column binds through a DataPropertyName equal to its own name, so
        ' the result set must use these exact column names.
        grdCompetitions.DataSource = Nothing
        grdCompetitions.Columns.Clear()
        grdCompetitions.AutoGenerateColumns = False
        columnID = grdCompetitions.Columns.Add("cptID", "cptID")
        grdCompetitions.Columns.Item(columnID).DataPropertyName = grdCompetitions.Columns.Item(columnID).Name
        grdCompetitions.Columns.Item(columnID).Visible = False
        columnID = grdCompetitions.Columns.Add("cmpID", "cmpID")
        grdCompetitions.Columns.Item(columnID).DataPropertyName = grdCompetitions.Columns.Item(columnID).Name
        grdCompetitions.Columns.Item(columnID).Visible = False

        columnID = grdCompetitions.Columns.Add("cmpName", "Competition Name")
        grdCompetitions.Columns.Item(columnID).DataPropertyName = grdCompetitions.Columns.Item(columnID).Name

        columnID = grdCompetitions.Columns.Add("cmpDateStart", "Start Date")
        grdCompetitions.Columns.Item(columnID).DataPropertyName = grdCompetitions.Columns.Item(columnID).Name
        ' This format takes effect only when cmpDateStart comes back as a date rather than as
        ' text.
        grdCompetitions.Columns.Item(columnID).DefaultCellStyle.Format = "dd-MM-yyyy"

        columnID = grdCompetitions.Columns.Add("Division", "Division")
        grdCompetitions.Columns.Item(columnID).DataPropertyName = grdCompetitions.Columns.Item(columnID).Name

        columnID = grdCompetitions.Columns.Add("Result", "Result")
        grdCompetitions.Columns.Item(columnID).DataPropertyName = grdCompetitions.Columns.Item(columnID).Name

        strSQL = "exec CompetitionsForContact " & lngContactID.ToString & ";"

        Try
            dt = agComp.GetData(strSQL).Tables(0)
            grdCompetitions.DataSource = dt
        Catch ex As Exception
            ' When the query fails, dt stays Nothing. The loop below then throws, the error is
            ' swallowed, and the count shows 0.
            MessageBox.Show(ex.Message, "Error executing: " & strSQL, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        Dim lngClasses As Integer = 0
        Try
            ' Sums Classes over all rows: rows holding 2 and 3 show 5. A value that cannot be
            ' added, such as DBNull, stops the loop and leaves the partial total.
            For Each drRow As DataRow In dt.Rows
                lngClasses = lngClasses + drRow.Item("Classes")
            Next
        Catch ex As Exception

        End Try

        lblClassesCount.Text = lngClasses.ToString

        agComp.Dispose()
        agComp = Nothing

        ' The flag is set even when the query failed, so a later tab visit will not refill the
        ' contact list.
        mblnLoadedComps = True
    End Sub


    Private Sub btnRpt014_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRpt014.Click
        ' The report opens modally and is disposed once it closes.
        Dim frmOpen As New frmRpt014_ContactSummary(intThisAccountID, intSelectedContactID, DateTime.MinValue)
        frmOpen.ShowDialog()
        frmOpen.Dispose()
    End Sub

#End Region

    Private Sub btnEnrollChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnrollChart.Click
        ' The chart opens without blocking, as a child of this form's MDI parent, and this handler
        ' does not dispose it.
        Dim frmOpen As New frmChtEnrollmentsForContactByTime(intSelectedContactID)
        frmOpen.MdiParent = Me.MdiParent
        frmOpen.Show()
    End Sub


End Class
