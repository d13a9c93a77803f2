''' <summary>
''' Lets the user search the current business's contacts by first- and last-name prefix, lists the
''' matches in a grid, and returns the chosen contact's ID through the public ContactID field once
''' the form closes. The search button builds the query and the grid columns, then binds a filled
''' DataTable to grdContacts. The select button reads the hidden conID cell of the current row.
''' Cancel, or any failure reading that row, leaves ContactID at -1, so callers should check for -1
''' before using it.
''' </summary>
Public Class frmContactSelect
    ''' <summary>
    ''' Stays -1 unless a row is selected. Callers read it after the form has closed.
    ''' </summary>
    Public ContactID As Integer = -1
    Private Const cColMemberID As Integer = 0

    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        Dim objGeneral As New ElrotraGeneral
        Dim cn As SqlClient.SqlConnection
        Dim strSQL As String
        Dim lintCol As Integer

        'var
        cn = objGeneral.ConnectToDatabase
        ' Clearing the data source and columns before each search stops repeated searches from
        ' stacking duplicate columns. Turning off AutoGenerateColumns keeps the grid to the three
        ' columns added below.
        grdContacts.DataSource = Nothing
        grdContacts.Columns.Clear()
        grdContacts.AutoGenerateColumns = False

        ''create datagrid
        strSQL = "Select conID, conFirstName, conLastName " & _
                    "From tblContactMaster (NoLock) Inner Join tblAccountMaster On conAccountID = accAccountID And accBusinessID = " & pintElrotraBusinessID.ToString & _
                    " Left Join  tblAccountStatus On accAccountStatusID = acsID" & _
                    " Where (conFirstName LIKE @FirstName) And " & _
                            "(conLastName LIKE @LastName) And " & _
                            "conBusinessID = " & pintElrotraBusinessID.ToString & " "
        ' The test sits in the Where clause of a Left Join, so ISNULL keeps accounts with no
        ' status row when this box is checked.
        If chkExcludeClosed.Checked = True Then strSQL &= " And ISNULL(acsAccountClosed, 0) = 0 "
        ' Both earlier fragments end in a space, so ORDER BY is joined correctly whether or not
        ' the closed-account filter was added.
        strSQL &= "ORDER BY conFirstName, conLastName"

        '''' grid data
        'id column
        lintCol = 0
        ' The column is hidden but keeps the name conID, so btnSelect_Click can look up the cell
        ' by that name.
        lintCol = grdContacts.Columns.Add("conID", "conID")
        grdContacts.Columns(lintCol).DataPropertyName = "conID"
        grdContacts.Columns(lintCol).Visible = False

        'columns
        lintCol = grdContacts.Columns.Add("conFirstName", "First Name")
        grdContacts.Columns(lintCol).DataPropertyName = "conFirstName"

        lintCol = grdContacts.Columns.Add("conLastName", "Last Name")
        grdContacts.Columns(lintCol).DataPropertyName = "conLastName"

        Dim dtContacts As New System.Data.DataTable
        ' Disposing cn here closes the connection from ConnectToDatabase once the fill is done.
        Using cn
        Using cmd As New SqlClient.SqlCommand(strSQL, cn)
            ' The trailing % turns each box into a prefix match, so "Jo" finds "John" and "Joan".
            ' An empty box becomes "%" and matches every name.
            cmd.Parameters.AddWithValue("@FirstName", txtFirstName.Text & "%")
            cmd.Parameters.AddWithValue("@LastName", txtLastName.Text & "%")
            Using da As New SqlClient.SqlDataAdapter(cmd)
                da.Fill(dtContacts)
            End Using
        End Using
        End Using
        grdContacts.DataSource = dtContacts

    End Sub

    Private Sub grdMembers_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtFirstName_Enter(sender As System.Object, e As System.EventArgs) Handles txtFirstName.Enter
        txtFirstName.SelectAll()
    End Sub

    Private Sub txtLastName_Enter(sender As System.Object, e As System.EventArgs) Handles txtLastName.Enter
        txtLastName.SelectAll()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ContactID = -1
        Me.Close()
    End Sub

    Private Sub grdMembers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Ends the form the same way Cancel does, with ContactID set to -1.
        btnCancel_Click(sender, e)
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            ' If there is no current row or conID is null, the conversion throws and the Catch
            ' sets -1.
            ContactID = grdContacts.CurrentRow.Cells("conID").Value
        Catch ex As Exception
            ContactID = -1
        End Try
        Me.Close()
    End Sub
End Class
