<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnitConvert
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.UCtrlUnitConvert1 = New HW4.uCtrlUnitConvert()
        Me.SuspendLayout()
        '
        'UCtrlUnitConvert1
        '
        Me.UCtrlUnitConvert1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UCtrlUnitConvert1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.UCtrlUnitConvert1.Location = New System.Drawing.Point(0, 0)
        Me.UCtrlUnitConvert1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UCtrlUnitConvert1.Name = "UCtrlUnitConvert1"
        Me.UCtrlUnitConvert1.Size = New System.Drawing.Size(363, 155)
        Me.UCtrlUnitConvert1.TabIndex = 0
        '
        'frmUnitConvert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(363, 155)
        Me.Controls.Add(Me.UCtrlUnitConvert1)
        Me.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmUnitConvert"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "1"
        Me.Text = "$Unit conversion"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UCtrlUnitConvert1 As uCtrlUnitConvert
End Class
