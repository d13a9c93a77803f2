Public Class frmsw010Hello

    ''' <summary>
    ''' Registration: frmsw020DefineBusiness sets pusrCurrent once the business and its first user are made.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim frm As New frmsw020DefineBusiness
        frm.Icon = Me.Icon
        frm.ShowDialog()
        Me.DialogResult = If(IsNothing(pusrCurrent), DialogResult.Cancel, DialogResult.OK)
    End Sub

End Class
