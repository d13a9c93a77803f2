Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.IO.Path
Imports System.Windows.Forms.DataVisualization.Charting
Public Class frmMemberStatistics

#Region "Form Level Declarations" '=======================================================================


#End Region

#Region "Form Constructors" '=========================================================================

    ''' <summary>
    ''' Only the designer layout runs here; nothing is loaded or bound.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

End Class
