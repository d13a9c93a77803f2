Public Class frmDateSelect


    Public Sub New(ByVal DefaultDate As Date)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mthSelect.SelectionRange.Start = DefaultDate
        mthSelect.SelectionRange.End = DefaultDate
        mthSelect.SetDate(DefaultDate)
    End Sub

    Public ReadOnly Property DateSelected() As Date
        Get
            ' MaxSelectionCount is 1, so Start is the single chosen date.
            Return mthSelect.SelectionRange.Start
        End Get
    End Property
    
End Class
