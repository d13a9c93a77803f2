''' <summary>
''' The caller reads SelectedDate after OK; only one day can be selected.
''' </summary>
Public Class frmDateSelect

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
