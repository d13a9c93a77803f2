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
        ' libgdiplus is not thread-safe: the fonts of earlier tests' forms are finalized here, while no form draws.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        If tmr Is Nothing Then
            tmr = New Timer With {.Interval = 100}
            tmr.Start()
            ' Mono shows a modal ThreadExceptionDialog for an exception in a form's handler, which nobody
            ' would close: the exception goes on to the test instead, as it would in the program's own call.
            AddHandler Application.ThreadException, Sub(s, e) Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(e.Exception).Throw()
        End If
    End Sub

    Private Shared Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' Mono's finalizer of a form lays out its owner, whose font may be finalized already.
            For Each o In f.OwnedForms.Concat(f.MdiChildren).Concat({f})
                GC.SuppressFinalize(o)
            Next
            If f.GetType.Name = "MessageBoxForm" Then
                Dim fld = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Shown.Add(f.Text & ": " & If(fld Is Nothing, "", CStr(fld.GetValue(f))))
                f.Close()
            End If
        Next
    End Sub
End Class
