<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LabeledChart2
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container()
      Me.lblTitle = New System.Windows.Forms.Label
      Me.zgc = New ZedGraph.ZedGraphControl
      Me.SuspendLayout()
      '
      'lblTitle
      '
      Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
      Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
      Me.lblTitle.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblTitle.Location = New System.Drawing.Point(0, 0)
      Me.lblTitle.Name = "lblTitle"
      Me.lblTitle.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
      Me.lblTitle.Size = New System.Drawing.Size(671, 20)
      Me.lblTitle.TabIndex = 0
      Me.lblTitle.Text = "$Title"
      Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'zgc
      '
      Me.zgc.Dock = System.Windows.Forms.DockStyle.Fill
      Me.zgc.Location = New System.Drawing.Point(0, 20)
      Me.zgc.Margin = New System.Windows.Forms.Padding(0)
      Me.zgc.Name = "zgc"
      Me.zgc.ScrollGrace = 0
      Me.zgc.ScrollMaxX = 0
      Me.zgc.ScrollMaxY = 0
      Me.zgc.ScrollMaxY2 = 0
      Me.zgc.ScrollMinX = 0
      Me.zgc.ScrollMinY = 0
      Me.zgc.ScrollMinY2 = 0
      Me.zgc.Size = New System.Drawing.Size(671, 272)
      Me.zgc.TabIndex = 1
      '
      'LabeledChart2
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.Controls.Add(Me.zgc)
      Me.Controls.Add(Me.lblTitle)
      Me.Margin = New System.Windows.Forms.Padding(0)
      Me.Name = "LabeledChart2"
      Me.Size = New System.Drawing.Size(671, 292)
      Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents zgc As ZedGraph.ZedGraphControl

End Class
