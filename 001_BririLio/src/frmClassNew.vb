Imports System.ComponentModel

Public Class frmClassNew

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim soldadexGen As New ElrotraGeneral
        soldadexGen.LoadDropdown_ClassTypes(lstClasses, pintElrotraBusinessID, True, SortOrder.Ascending)
        dtpStart.Value = Now()
        ' The default finish is one hour after the start, for example a 7:15 PM start gives an
        ' 8:15 PM finish.
        dtpFinish.Value = DateAdd(DateInterval.Hour, 1, Now())
        soldadexGen.Dispose()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Me.ValidateChildren()
    End Sub

    ''' <summary>
    ''' With no class type selected, this beeps and cancels validation, so ValidateChildren in Save
    ''' fails.
    ''' </summary>
    Private Sub lstClasses_Validating(sender As Object, e As CancelEventArgs) Handles lstClasses.Validating
        If IsNothing(lstClasses.SelectedItem) Then
            Beep()
            e.Cancel = True
        End If
    End Sub
End Class
