<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uCtrlRoomLayout
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HintergrundbildLadenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextlabelHinzufügenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.HintergrundbildEntfernenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HintergrundbildEntfernenToolStripMenuItem, Me.HintergrundbildLadenToolStripMenuItem, Me.TextlabelHinzufügenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(220, 92)
        '
        'HintergrundbildLadenToolStripMenuItem
        '
        Me.HintergrundbildLadenToolStripMenuItem.Name = "HintergrundbildLadenToolStripMenuItem"
        Me.HintergrundbildLadenToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.HintergrundbildLadenToolStripMenuItem.Text = "$Hintergrundbild laden"
        '
        'TextlabelHinzufügenToolStripMenuItem
        '
        Me.TextlabelHinzufügenToolStripMenuItem.Name = "TextlabelHinzufügenToolStripMenuItem"
        Me.TextlabelHinzufügenToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.TextlabelHinzufügenToolStripMenuItem.Text = "$Textlabel hinzufügen"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(0, 491)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(716, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "$Drücken Sie die rechte Maustaste, um ein Hintergrundbild zu laden"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label1.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(0, 531)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(716, 100)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "$Drücken Sie die rechte Maustaste über einem Textlabel, um Einstellungen zu verä" & _
    "ndern"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(0, 511)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(716, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "$Verschieben Sie die Textlabels durch drücken und halten der linken Maustaste"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label2.Visible = False
        '
        'HintergrundbildEntfernenToolStripMenuItem
        '
        Me.HintergrundbildEntfernenToolStripMenuItem.Name = "HintergrundbildEntfernenToolStripMenuItem"
        Me.HintergrundbildEntfernenToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
        Me.HintergrundbildEntfernenToolStripMenuItem.Text = "$Hintergrundbild entfernen"
        '
        'uCtrlRoomLayout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Name = "uCtrlRoomLayout"
        Me.Size = New System.Drawing.Size(716, 631)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HintergrundbildLadenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextlabelHinzufügenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents HintergrundbildEntfernenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
