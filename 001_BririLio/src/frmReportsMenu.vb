' Lists report types from tblReportMaster, shows the long description of the chosen one and opens
' the matching report form. The constructor fills the list while a loading flag mutes the
' selection handler. The handler and the Go button both read the selected rptID: the handler looks
' up its rptDescLong, and the button matches it against enumReportList to pick a form to open
' under this form's MDI parent. Each query uses a new ElrotraGeneral, which is disposed
' afterwards, and failures are shown from its ErrorsAll.
Imports System.Data
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports System.Convert
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmReportsMenu

  ''' <summary>
  ''' Set only while the constructor binds the list, so selection-change events raised by data
  ''' binding do not run a description query.
  ''' </summary>
  Dim blnLoadingForm As Boolean = False

#Region "   LOAD DATA  "

  Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.

    blnLoadingForm = True

    LoadReportTypes()

    blnLoadingForm = False

  End Sub

  Public Sub LoadReportTypes()


    lstReportTypes.DataSource = Nothing

    Dim oResultDT As New DataTable
    ' Returns shared reports (rptBusinessID 0) together with those of the current business,
    ' limited to rptStatus 1 and sorted by description.
    Dim pstrSQL As String = "SELECT * From tblReportMaster " & _
                            "WHERE ( rptBusinessID = 0 OR rptBusinessID = " & pintElrotraBusinessID.ToString() & " ) " & _
                            "AND rptStatus = 1 ORDER BY rptDesc;"
    With New ElrotraGeneral
      If .GetDataTable(pstrSQL, oResultDT) Then
        lstReportTypes.DataSource = oResultDT
        lstReportTypes.ValueMember = "rptID"
        lstReportTypes.DisplayMember = "rptDesc"
        ' Clears the selection that binding makes, so no report starts preselected.
        lstReportTypes.SelectedItem = Nothing
      Else
        MessageBox.Show(.ErrorsAll, "Getting Report Types", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End If
      .Dispose()
    End With

  End Sub

  Private Sub lstReportTypes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstReportTypes.SelectedIndexChanged

    If blnLoadingForm Then Exit Sub

    Dim pintRptReportType As Integer = 0

    Try
      ' A selection that cannot be converted falls back to 0.
      pintRptReportType = CType(lstReportTypes.SelectedValue, Integer)
    Catch ex As Exception
      pintRptReportType = 0
    End Try

    Dim oResultDT As DataTable

    With New ElrotraGeneral

      If .GetDataTable("SELECT * FROM tblReportMaster " & _
          "WHERE rptID = " & pintRptReportType.ToString, oResultDT) Then

        ' The label changes only when exactly one row matches; otherwise it keeps its earlier
        ' text.
        If oResultDT.Rows.Count = 1 Then
          With oResultDT.Rows(0)
            lblDesc.Text = .Item("rptDescLong")
          End With
        End If

      Else
        MessageBox.Show(.ErrorsAll, "Error(s)", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End If
      .Dispose()
    End With

  End Sub

#End Region

#Region " CLOSE BUTTON "

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
  End Sub

#End Region

#Region " GO  BUTTON "

  Private Sub btnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.Click

    ' The wait cursor covers the creation of the report form and is reset after the Select.
    Me.Cursor = Cursors.WaitCursor

    Dim pintRptReportType As Integer = 0

    Try
      pintRptReportType = CType(lstReportTypes.SelectedValue, Integer)
    Catch ex As Exception
      pintRptReportType = 0
    End Try

    Select Case pintRptReportType

      Case enumReportList.Rpt007_SignIn
        ' Only this form is centred on screen; the others use their default start position.
        Dim x As New frmRpt0007_SignIn
        x.MdiParent = Me.MdiParent
        x.StartPosition = FormStartPosition.CenterScreen
        x.Show()

      Case enumReportList.Rpt001_Chk234
      Case enumReportList.ChartM01

        Dim x As New frmMemberClassAttendances
        x.MdiParent = Me.MdiParent
        x.Show()

      Case enumReportList.ChartM02

        Dim x As New frmClassEnrollmentSummary
        x.MdiParent = Me.MdiParent
        x.Show()

      Case enumReportList.Rpt0003_PaymentBatch

        Dim x As New frmRpt0003_PaymentBatch
        x.MdiParent = Me.MdiParent
        x.Show()

      Case enumReportList.Rpt0004_SalesAndPayments

        Dim x As New frmRpt0004_SalesAndPayments
        x.MdiParent = Me.MdiParent
        x.Show()

      Case enumReportList.Rpt0012_OutstandingBalances

        Dim x As New frmRpt0012_OutstandingBalances
        x.MdiParent = Me.MdiParent
        x.Show()

      Case enumReportList.Rpt0013_AccountSource

        Dim x As New frmRpt0013_AccountSource
        x.MdiParent = Me.MdiParent
        x.Show()

      Case Else
    End Select

    Me.Cursor = Cursors.Default

  End Sub
#End Region


End Class
