' Declares the controls and shared fields of a form derived from MyBaseForm that works with an
' IxlaVia.PF4 device. The controls form two matching groups, one for differential pressure and one
' for temperature. Each group has a panel, a reference text box, a three-column list view, acquire
' and report link labels, and a context menu with delete and delete-all items. Both point lists
' and the two charts are declared here but not created.
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAdjustPF4
    Inherits MyBaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' On the finalizer path disposing is False, so managed components are left alone;
        ' components stays Nothing when no designer component needs a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed whether or not the components were.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the other part of this partial class bind to these
    ''' controls' events.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents llResetTemp As System.Windows.Forms.LinkLabel
    Friend WithEvents btnAdjustTemp As System.Windows.Forms.Button
    Friend WithEvents pnlPressureCalibrate As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblRefUnit As System.Windows.Forms.Label
    Friend WithEvents llDiffPressCreateCalibReport As System.Windows.Forms.LinkLabel
    Friend WithEvents lblPressureValue2 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbDpRef As System.Windows.Forms.TextBox
    Friend WithEvents lblPressureTrend2 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    ''' <summary>
    ''' Fills the pressure panel's table through ColumnHeader4 to ColumnHeader6;
    ''' cmsDiffPressCalibTable supplies its delete actions.
    ''' </summary>
    Friend WithEvents lvDiffPressCalib As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents llDiffPressAquire As System.Windows.Forms.LinkLabel
    Friend WithEvents cmsDiffPressCalibTable As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmDeleteDiffPressCalib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmDeleteAllDiffPressCalib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlTempCalibrate As System.Windows.Forms.Panel
    Friend WithEvents llTempAquire As System.Windows.Forms.LinkLabel
    Friend WithEvents lvTempCalib As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblRefTempUnit As System.Windows.Forms.Label
    Friend WithEvents llTempCreateCalibReport As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTempValue2 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tbTempRef As System.Windows.Forms.TextBox
    Friend WithEvents lblTempTrend2 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmsTempCalibTable As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmDeleteTempCalib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmDeleteAllTempCalib As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Protected, so forms derived from this one reach the same device object.
    ''' </summary>
    Protected Device As IxlaVia.PF4

    ''' <summary>
    ''' Not in the designer's control list, so these charts are Nothing until code assigns them.
    ''' </summary>
    Protected Chart1 As C1.Win.C1Chart.C1Chart
    Protected Chart2 As C1.Win.C1Chart.C1Chart

    Protected INI_Index As Integer
    Protected ChartMode As Integer

    Protected OldFDAInfo As IxlaVia.PF4.DeviceFDAInfo

    '   DiffPress calib vars
    Private DiffPressureCalibPoints As List(Of Single())
    ''' <summary>
    ''' Each entry is a Single array, and the declaration does not fix its length; the list is
    ''' Nothing until assigned.
    ''' </summary>
    Private TempCalibPoints As List(Of Single())

End Class
