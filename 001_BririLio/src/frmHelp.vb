Public Class frmHelp

    Private strAddress As String

    Public Sub New()
        Me.New(False, "")
    End Sub

    Public Sub New(ByVal HelpPage As String)
        Me.New(False, HelpPage)
    End Sub

    ''' <summary>
    ''' FullAddress: Address is a whole URL (video, release notes); otherwise it is a page of the help site.
    ''' </summary>
    Public Sub New(ByVal FullAddress As Boolean, ByVal Address As String)
        InitializeComponent()
        strAddress = If(FullAddress, Address, My.Settings.HelpSite & Address)
        txtAddress.Text = strAddress
    End Sub

    Private Sub lnkOpen_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOpen.LinkClicked
        Try
            Process.Start(strAddress)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error(s) Opening Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
