Option Explicit On
Imports Gecko

Public Class frmsw020DefineBusiness

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim ag As New ElrotraGeneral
        Dim sourceList() As String

        ' The combo box shows the BusinessSource lookup values, sorted ascending by value.
        sourceList = ag.GeneralLookupItemGet(0, "BusinessSource", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)
        cboSource.DataSource = sourceList
        ag.Dispose() : ag = Nothing
    End Sub

    ''' <summary>
    ''' Show or hide the password letters.
    ''' </summary>
    Private Sub chkShowPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowPassword.CheckedChanged
        If chkShowPassword.Checked Then
            ' Assigning an empty string to a Char gives Chr(0), which turns off masking and shows
            ' the typed text.
            txtPassword1.PasswordChar = ""
            txtPassword2.PasswordChar = ""
        Else
            txtPassword1.PasswordChar = "*"
            txtPassword2.PasswordChar = "*"
        End If
    End Sub
    ''' <summary>
    ''' Check the Username validity and Availability
    ''' </summary>
    Private Sub btnCheckUsername_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckUsername.Click
        Me.Cursor = Cursors.WaitCursor

        If ValidateUsername() = True Then
            MessageBox.Show("Username Is Available!", "All Good", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Check the validity of the user name.
    ''' </summary>
    Private Function ValidateUsername() As Boolean
        Dim ag As ElrotraGeneral
        Dim sql As String
        Dim dt As DataTable
        Dim dr As DataRow
        Dim isValid As Boolean = True

        'Generic validations
        If txtUsername.Text.Contains(" ") = True Then
            MessageBox.Show("Username cannot contain blank spaces.", "Invalid Username", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            isValid = False
        ElseIf txtUsername.Text.Trim.Length <= 3 Then
            MessageBox.Show("Username must be at least four (4) characters long.", "Invalid Username", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            isValid = False
        ElseIf CheckForSpecialCharacters(txtUsername.Text) = False Then
            MessageBox.Show("Username can be made up only of the letters A-Z and numerals 0-9.", "Invalid Username", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            isValid = False
        End If

        'If all good, check to see if it is taken
        If isValid = True Then
            ag = New ElrotraGeneral
            ' Both sides are lowered, so names differing only in letter case count as taken.
            sql = "SELECT Count(*) FROM tblUserMaster WHERE Lower(usrUserName) = '" & ag.DelimiterCheck(txtUsername.Text).ToLower & "'; "
            If ag.GetDataTable(sql, dt) = True Then
                If dt.Rows.Count >= 1 Then
                    dr = dt.Rows(0)
                    If dr(0) = 0 Then
                        isValid = True
                    Else
                        isValid = False
                    End If
                End If
                If isValid = False Then
                    MessageBox.Show("Unfortunately this username has already been taken.", "Username Taken", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Else
                MessageBox.Show(ag.ErrorsAll, "Error(s) Checking Username", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ag.Dispose() : ag = Nothing
        End If

        Return isValid
    End Function

    ''' <summary>
    ''' Check the validity of the password.
    ''' </summary>
    Private Function ValidatePassword() As Boolean
        Dim isValid As Boolean = True

        'Make sure both passwords match
        If txtPassword1.Text <> txtPassword2.Text Then
            MessageBox.Show("Passwords do not match.", "Invalid Password", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            isValid = False
            'Generic validations
        ElseIf txtPassword1.Text.Contains(" ") = True Then
            MessageBox.Show("Password cannot contain blank spaces.", "Invalid Password", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            isValid = False
        ElseIf txtPassword1.Text.Trim.Length <= 5 Then
            MessageBox.Show("Password must be at least six (6) characters long.", "Invalid Password", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            isValid = False
        End If

        Return isValid
    End Function

    ''' <summary>
    ''' Check the validity of the business name.
    ''' </summary>
    Private Function ValidateBusinessName() As Boolean
        Dim isValid As Boolean = True

        If txtBusinessName.Text.Trim.Length < 5 Then
            MessageBox.Show("Business Name must be at least five (5) characters long.", "Invalid Business Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            isValid = False
        End If

        Return isValid
    End Function

    ''' <summary>
    ''' Validate for save.
    ''' </summary>
    Private Function ValidateForSave() As Boolean
        ' Each validator shows its own message, so stopping at the first failure means only one
        ' message appears. The username check runs first and includes a database query.
        If ValidateUsername() = False Then
            Return False
        End If
        If ValidatePassword() = False Then
            Return False
        End If
        If ValidateBusinessName() = False Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Save the account
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim BusinessNameShort As String
        Dim intSpacePos As Integer
        Dim rtn As Boolean
        Dim rtnU As SoldadexUserContact

        Me.Cursor = Cursors.WaitCursor

        ' Save runs the availability check again, so a name taken after Check Availability was
        ' pressed is still caught.
        If ValidateForSave() = True Then

            BusinessNameShort = ""
            ' Names of 10 characters or fewer are used whole, so the short name is never longer
            ' than 10 characters.
            If txtBusinessName.Text.Trim.Length <= 10 Then
                'Auto entered Business Short Name
                BusinessNameShort = txtBusinessName.Text.Trim
            Else
                'If spaces, try to find a first string of text to make the short name
                intSpacePos = txtBusinessName.Text.Trim.IndexOf(" ")
                ' Business names over 10 characters are cut at the first space if it falls within
                ' the first 10 characters, else hard-cut to 10. For example, "Acme Plumbing
                ' Services" gives "Acme", and "Consolidated Traders" (first space at 12) gives
                ' "Consolidat". IndexOf returns -1 when there is no space, which takes the
                ' hard-cut branch.
                If intSpacePos > 0 And intSpacePos <= 10 Then
                    BusinessNameShort = txtBusinessName.Text.Trim.Substring(0, intSpacePos)
                Else
                    BusinessNameShort = txtBusinessName.Text.Trim.Substring(0, 10)
                End If
            End If

            'Create the Elrotra & Gecko records
            rtn = CreateElrotraAccount(BusinessNameShort)
            ' The Gecko business is only attempted once the Elrotra account has been created, and
            ' its short name matches the Elrotra one.
            If rtn Then rtn = CreateGeckoAccount(BusinessNameShort)

            If rtn Then
                'Set up the current user
                rtnU = New SoldadexUserContact(txtUsername.Text)
                ' The current user is only replaced when the lookup returns a positive UserID;
                ' otherwise pusrCurrent keeps its previous value.
                If rtnU.UserID > 0 Then
                    pusrCurrent = rtnU
                End If

                'Finally, close the window
                Me.Close()
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Create the business account in the Elrotra database.
    ''' </summary>
    Private vError As Integer
    Private vBusID As Integer

    Private Function CreateElrotraAccount(ByVal BusinessNameShort As String) As Boolean
        Dim rtn As Boolean = True
        Dim asp As ElrotraStoredProcedures

        asp = New ElrotraStoredProcedures


        rtn = asp.CreateAccount(txtUsername.Text, txtPassword1.Text, txtBusinessName.Text, BusinessNameShort, txtLogo.Text, txtAddress.Text, txtPhone.Text, txtWebsite.Text, txtEmail.Text, txtABN.Text, cboSource.Text, vError, vBusID)

        If rtn = False Then
            MessageBox.Show(asp.ErrorsAll, "Error(s) Creating Account", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        asp = Nothing
        Return rtn
    End Function

    ''' <summary>
    ''' Create an account for Gecko payroll main system to use.
    ''' </summary>
    Private Function CreateGeckoAccount(ByVal BusinessNameShort As String) As Boolean
        Dim rtn As Boolean = True
        Dim asp As clsGeckoStoredProcedures
        Dim BusinessID As Integer

        asp = New clsGeckoStoredProcedures

        If asp.BusinessCreate(txtBusinessName.Text, BusinessNameShort, txtEmail.Text, BusinessID) Then
            ' The Gecko business ID is kept in the GeckoBusinessID lookup that SetGeckoBusinessID reads.
            rtn = New ElrotraStoredProcedures().GeneralLookupInsert(vBusID, "GeckoBusinessID", BusinessID.ToString, vError)
        Else
            rtn = False
            MessageBox.Show(asp.ErrorsAll, "Error(s) Creating Gecko Account", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Return rtn
    End Function

    ''' <summary>
    ''' Browse to the Logo Picture
    ''' </summary>
    Private Sub btnPublicBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPublicBrowse.Click
        Dim ofDialog As OpenFileDialog
        ofDialog = New OpenFileDialog()
        ofDialog.FileName = txtLogo.Text
        ofDialog.Filter = "Picture Files (*.bmp;*.ico;*.jpg;*.gif)|*.bmp;*.ico;*.jpg;*.gif|All Files (*.*)|*.*"
        ' Cancelling the dialog clears any logo path already entered rather than keeping it.
        If ofDialog.ShowDialog() = DialogResult.Cancel Then
            txtLogo.Text = ""
        Else
            txtLogo.Text = ofDialog.FileName
        End If
    End Sub
End Class
