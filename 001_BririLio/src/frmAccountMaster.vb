' Designer-side part of a tabbed Windows form that declares its controls, cleans them up and
' numbers its tabs. Controls on the reports, arrangements, gradings and competitions pages are
' held as WithEvents fields, so handlers elsewhere in the partial class can bind to them with
' Handles clauses. Dispose frees the designer's component container before the base form tears
' itself down. Private integer constants give each tab a fixed index from 0 to 5.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAccountMaster
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally ensures the base disposal still runs even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), not
            ' during finalization; the Nothing check covers a form whose container was never
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend access lets other code in the same assembly reach these controls directly, not just
    ''' this form.
    ''' </summary>
    Friend WithEvents tabReports As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpRpt1006To As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpRpt1006From As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnRpt0006 As System.Windows.Forms.Button
    Friend WithEvents lblSummTotalPrice As System.Windows.Forms.Label
    Friend WithEvents lblSummTotalPaid As System.Windows.Forms.Label
    Friend WithEvents lblSummTotalBalance As System.Windows.Forms.Label
    Friend WithEvents lblSummTotalEnroll As System.Windows.Forms.Label
    Friend WithEvents tabArrangements As System.Windows.Forms.TabPage
    Friend WithEvents btnArngEdit As System.Windows.Forms.Button
    Friend WithEvents btnArngAdd As System.Windows.Forms.Button
    Friend WithEvents btnArngDelete As System.Windows.Forms.Button
    Friend WithEvents grdArrangements As System.Windows.Forms.DataGridView
    Friend WithEvents lblArngConnectionError As System.Windows.Forms.Label
    Friend WithEvents lstGradingContacts As System.Windows.Forms.ListBox
    Friend WithEvents grdGradingAndClasses As System.Windows.Forms.DataGridView
    Friend WithEvents lblClassesCount As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkDisplayHidden As System.Windows.Forms.CheckBox
    Friend WithEvents cboContactRating As System.Windows.Forms.ComboBox
    Friend WithEvents chkBusinessOwner As System.Windows.Forms.CheckBox
    Friend WithEvents chkContactPrimary As System.Windows.Forms.CheckBox
    Friend WithEvents btnShowRating As System.Windows.Forms.Button
    Friend WithEvents btnSaleInactivate As System.Windows.Forms.Button
    Friend WithEvents tabCompetitions As System.Windows.Forms.TabPage
    Friend WithEvents lstCompetitionContacts As System.Windows.Forms.ListBox
    Friend WithEvents grdCompetitions As DataGridView
    Friend WithEvents btnEnrollChart As Button

    'Constants
    Private Const ctabAddress As Integer = 0
    ''' <summary>
    ''' These continue the sequence that ctabAddress starts at 0, giving consecutive values up to
    ''' ctabReports at 5.
    ''' </summary>
    Private Const ctabSales As Integer = 1
    Private Const ctabEnrollments As Integer = 2
    Private Const ctabGradings As Integer = 3
    Private Const ctabNotes As Integer = 4
    Private Const ctabReports As Integer = 5

    'This account

    'Child forms

    'Tab data states

End Class
