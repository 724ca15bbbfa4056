' Declares the controls and private state for a Windows Forms window built on MyBaseForm: labels,
' two binding sources, Help and About menu items, a warning panel, and buttons to start or stop
' logging, write a batch, download, and read or delete batches one to eight. Other parts of the
' partial class supply the handlers and logic, and they share these fields. Dispose releases the
' designer's component container before the base form.
Imports IxlaVia
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHP23Log
    Inherits MyBaseForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets handlers in any part of this class attach with Handles clauses, and
    ''' lets other code in the same assembly reach each control.
    ''' </summary>
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    ''' <summary>
    ''' Controls bound through a BindingSource read their values from its current item, so swapping
    ''' the data source refreshes every bound label at once.
    ''' </summary>
    Friend WithEvents DeviceLogSettingsBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblStatus2 As System.Windows.Forms.Label
    Friend WithEvents lblFileSize2 As System.Windows.Forms.Label
    Friend WithEvents DeviceStatusInfoBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlWarning As System.Windows.Forms.Panel
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents flp1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btStartLog As System.Windows.Forms.Button
    Friend WithEvents btStopLog As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btWriteBatch As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btDownload As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' The eight read buttons pair by number with the eight delete buttons below, one pair for each
    ''' batch slot.
    ''' </summary>
    Friend WithEvents btReadBatch1 As System.Windows.Forms.Button
    Friend WithEvents btReadBatch2 As System.Windows.Forms.Button
    Friend WithEvents btReadBatch3 As System.Windows.Forms.Button
    Friend WithEvents btReadBatch4 As System.Windows.Forms.Button
    Friend WithEvents btReadBatch5 As System.Windows.Forms.Button
    Friend WithEvents btReadBatch6 As System.Windows.Forms.Button
    Friend WithEvents btReadBatch7 As System.Windows.Forms.Button
    Friend WithEvents btReadBatch8 As System.Windows.Forms.Button
    Friend WithEvents btDelBatch1 As System.Windows.Forms.Button
    Friend WithEvents btDelBatch2 As System.Windows.Forms.Button
    Friend WithEvents btDelBatch3 As System.Windows.Forms.Button
    Friend WithEvents btDelBatch4 As System.Windows.Forms.Button
    Friend WithEvents btDelBatch5 As System.Windows.Forms.Button
    Friend WithEvents btDelBatch6 As System.Windows.Forms.Button
    Friend WithEvents btDelBatch7 As System.Windows.Forms.Button
    Friend WithEvents btDelBatch8 As System.Windows.Forms.Button

    ''' <summary>
    ''' Nothing in this file assigns these fields, so they hold False, 0, 0 and Nothing until other
    ''' code of the class sets them.
    ''' </summary>
    Private OfflineMode As Boolean
    Private INI_Index As Integer

    Private DownloadTime As Integer

    Private DownloadFileName As String

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when no designer component needed a container, and AndAlso
        ' skips the call in that case; it also runs only on an explicit Dispose, not during
        ' finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, after the components, so the form's own resources are
        ' released too.
        MyBase.Dispose(disposing)
    End Sub

End Class
