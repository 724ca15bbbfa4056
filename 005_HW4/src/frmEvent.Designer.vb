Partial Class frmEvent
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents txtHeader As System.Windows.Forms.TextBox
    Friend WithEvents lwDataTable As System.Windows.Forms.ListView
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLoadPreviousEvents As System.Windows.Forms.MenuItem

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtHeader = New System.Windows.Forms.TextBox
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.lwDataTable = New System.Windows.Forms.ListView
        Me.cmsSig = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DateiSignierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuLoadPreviousEvents = New System.Windows.Forms.MenuItem
        Me.mnuSaveAs = New System.Windows.Forms.MenuItem
        Me.cmsSig.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtHeader
        '
        Me.txtHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtHeader.Location = New System.Drawing.Point(0, 0)
        Me.txtHeader.Multiline = True
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.Size = New System.Drawing.Size(792, 104)
        Me.txtHeader.TabIndex = 0
        Me.txtHeader.Visible = False
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 104)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(792, 3)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'lwDataTable
        '
        Me.lwDataTable.ContextMenuStrip = Me.cmsSig
        Me.lwDataTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lwDataTable.FullRowSelect = True
        Me.lwDataTable.GridLines = True
        Me.lwDataTable.Location = New System.Drawing.Point(0, 107)
        Me.lwDataTable.Name = "lwDataTable"
        Me.lwDataTable.Size = New System.Drawing.Size(792, 306)
        Me.lwDataTable.TabIndex = 2
        Me.lwDataTable.UseCompatibleStateImageBehavior = False
        Me.lwDataTable.View = System.Windows.Forms.View.Details
        '
        'cmsSig
        '
        Me.cmsSig.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiSignierenToolStripMenuItem})
        Me.cmsSig.Name = "ContextMenuStrip1"
        Me.cmsSig.Size = New System.Drawing.Size(124, 26)
        '
        'DateiSignierenToolStripMenuItem
        '
        Me.DateiSignierenToolStripMenuItem.Name = "DateiSignierenToolStripMenuItem"
        Me.DateiSignierenToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.DateiSignierenToolStripMenuItem.Text = "Signieren"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.mnuLoadPreviousEvents, Me.mnuSaveAs})
        Me.MenuItem1.Text = "$Datei"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "$Drucken"
        '
        'mnuLoadPreviousEvents
        '
        Me.mnuLoadPreviousEvents.Index = 1
        Me.mnuLoadPreviousEvents.Text = "$Frühere Ereignisse laden"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Index = 2
        Me.mnuSaveAs.Text = "$Speichern unter"
        '
        'frmEvent
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(792, 413)
        Me.Controls.Add(Me.lwDataTable)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.txtHeader)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmEvent"
        Me.Text = "frmEvent"
        Me.cmsSig.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents mnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents cmsSig As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DateiSignierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
