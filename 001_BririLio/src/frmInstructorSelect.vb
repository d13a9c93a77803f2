Public Class frmInstructorSelect

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim genElrotra As New ElrotraGeneral
        ' Fills the list with the current business's instructors, sorted ascending.
        genElrotra.LoadDropDown_Instructors(lstInstructors, pintElrotraBusinessID, True, SortOrder.Ascending)

    End Sub

End Class
