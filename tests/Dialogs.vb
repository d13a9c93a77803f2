<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Closes the message boxes and dialogs that a form shows while a test drives it, and keeps their
''' captions and texts, so a test can run the form's own code without a person at the screen.
''' </summary>
Public Class Dialogs
    Public Shared ReadOnly Shown As New List(Of String)
    Private Shared WithEvents tmr As Timer

    Public Shared Sub Start()
        Shown.Clear()
        If tmr Is Nothing Then
            tmr = New Timer With {.Interval = 100}
            tmr.Start()
        End If
    End Sub

    Private Shared Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType.Name = "MessageBoxForm" Then
                Dim fld = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Shown.Add(f.Text & ": " & If(fld Is Nothing, "", CStr(fld.GetValue(f))))
                f.Close()
            End If
        Next
    End Sub
End Class
