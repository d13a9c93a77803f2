''' <summary>
''' Serves as a launcher menu in which each button opens a different form as a child of this menu's
''' own MDI parent, leaving the menu open. Cancel closes only the menu. The chart and permissions
''' forms are centred on screen, the instructor form takes the menu's position, and class
''' maintenance keeps its default placement. Each click creates a new instance, so repeated clicks
''' open duplicate forms.
''' </summary>
Public Class frmClassMenu

    Private Sub btnClassMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClassMenu.Click
        Dim newForm As New frmClassMaintenance
        newForm.MdiParent = Me.MdiParent
        newForm.Show()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnAnalyseBasic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnalyseBasic.Click
        Dim newForm As New frmChtClassEnrollment
        newForm.MdiParent = Me.MdiParent
        newForm.StartPosition = FormStartPosition.CenterScreen
        newForm.Show()
    End Sub

    Private Sub btnAccountStatusPermissions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccountStatusPermissions.Click
        Dim newForm As New frmClassAccountStatusPermissions
        newForm.MdiParent = Me.MdiParent
        newForm.StartPosition = FormStartPosition.CenterScreen
        newForm.Show()
    End Sub

    Private Sub btnInstructorMaint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstructorMaint.Click
        Dim newForm As New frmInstructorMaint
        newForm.MdiParent = Me.MdiParent
        newForm.Location = Me.Location
        newForm.Show()
    End Sub
End Class
