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

    ''' <summary>
    ''' Save sets OK, which starts the close at once under Mono, so the check that keeps the form
    ''' open is made here.
    ''' </summary>
    Private Sub frmClassNew_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = DialogResult.OK AndAlso Not Me.ValidateChildren() Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' With no class type selected, this beeps and cancels validation, so ValidateChildren on Save
    ''' fails.
    ''' </summary>
    Private Sub lstClasses_Validating(sender As Object, e As CancelEventArgs) Handles lstClasses.Validating
        If IsNothing(lstClasses.SelectedItem) Then
            Beep()
            e.Cancel = True
        End If
    End Sub
End Class
