<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTip
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MeTXT As System.Windows.Forms.Label

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MeTXT = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'MeTXT
        '
        Me.MeTXT.BackColor = System.Drawing.Color.White
        Me.MeTXT.Dock = System.Windows.Forms.DockStyle.Top
        Me.MeTXT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MeTXT.Location = New System.Drawing.Point(0, 0)
        Me.MeTXT.Name = "MeTXT"
        Me.MeTXT.Size = New System.Drawing.Size(584, 23)
        Me.MeTXT.TabIndex = 0
        Me.MeTXT.Text = "xxx"
        '
        'frmTip
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(584, 21)
        Me.ControlBox = False
        Me.Controls.Add(Me.MeTXT)
        Me.Name = "frmTip"
        Me.ShowInTaskbar = False
        Me.Text = "frmTip"
        Me.ResumeLayout(False)

    End Sub
End Class
