''' <summary>
''' Lets the user pick an account status. The constructor fills the grid with the current business's
''' active statuses. The caller reads SelectedAccountStatusID after the form closes. Both buttons
''' only close the form, so the property reads whichever grid row is current at that moment.
''' </summary>
Public Class frmAccountStatusSelect

#Region "ReadOnly Properties"
    Public ReadOnly Property SelectedAccountStatusID() As Integer
        Get
            Dim intAccountStatusID As Integer = 0
            ' Any failure reading the current row, such as an empty grid with no current row,
            ' gives 0, so 0 means nothing was selected.
            Try
                intAccountStatusID = grdAccountStatuses.CurrentRow.Cells("acsID").Value
            Catch
                intAccountStatusID = 0
            End Try
            Return intAccountStatusID
        End Get
    End Property
#End Region

#Region "Constructors"
    Public Sub New()
        InitializeComponent()
        LoadAccountStatuses()
    End Sub
#End Region

#Region "Private Methods"
    Private Sub LoadAccountStatuses()
        grdAccountStatuses.DataSource = Nothing
        grdAccountStatuses.Columns.Clear()
        ' The columns are defined by hand so only these three show. acsID stays hidden but must
        ' keep that column name because SelectedAccountStatusID reads the cell by it.
        grdAccountStatuses.AutoGenerateColumns = False

        ' Returns only statuses with acsStatus = 1 for the business in pintElrotraBusinessID,
        ' sorted by description.
        Dim strSQL As String = "Select * From tblAccountStatus (NoLock) " & _
                               "Where acsStatus = 1  " & _
                                "And acsBusinessID = " & pintElrotraBusinessID.ToString & _
                               " ORDER BY acsDescription "
        Dim objElrotra As New ElrotraGeneral
        Dim objCon As System.Data.SqlClient.SqlConnection = objElrotra.ConnectToDatabase

        Dim colIndex As Integer = 0
        colIndex = grdAccountStatuses.Columns.Add("acsID", "acsID")
        grdAccountStatuses.Columns(colIndex).DataPropertyName = "acsID"
        grdAccountStatuses.Columns(colIndex).Visible = False

        colIndex = grdAccountStatuses.Columns.Add("acsDescription", "Status Description")
        grdAccountStatuses.Columns(colIndex).DataPropertyName = "acsDescription"
        grdAccountStatuses.Columns(colIndex).Width = 150

        colIndex = grdAccountStatuses.Columns.Add("acsAccountClosed", "Closes Account")
        grdAccountStatuses.Columns(colIndex).DataPropertyName = "acsAccountClosed"
        grdAccountStatuses.Columns(colIndex).Width = 100

        grdAccountStatuses.DataSource = objElrotra.GetData(strSQL).Tables(0)

        objCon.Dispose()
        objElrotra.Dispose()
    End Sub
#End Region

#Region "Button Events"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        Me.Close()
    End Sub
#End Region

End Class
