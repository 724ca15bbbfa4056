''' <summary>
''' ToolStripTextBox that takes the width its ToolStrip leaves free after the other items, so the
''' search box of the alarm list grows and shrinks with the window.
''' </summary>
Public Class uCtrlAutoSizeToolstripTextBox
    Inherits System.Windows.Forms.ToolStripTextBox

    Public Overrides Function GetPreferredSize(ByVal constrainingSize As System.Drawing.Size) As System.Drawing.Size
        If Me.Owner Is Nothing OrElse Me.IsOnOverflow Then Return MyBase.GetPreferredSize(constrainingSize)
        Dim width As Integer = Me.Owner.DisplayRectangle.Width
        ' The overflow button and every other visible item keep their own width.
        If Me.Owner.OverflowButton.Visible Then width -= Me.Owner.OverflowButton.Width + Me.Owner.OverflowButton.Margin.Horizontal
        For Each item As ToolStripItem In Me.Owner.Items
            If item IsNot Me AndAlso item.Visible Then width -= item.Width + item.Margin.Horizontal
        Next
        width -= Me.Margin.Horizontal
        Dim size As System.Drawing.Size = MyBase.GetPreferredSize(constrainingSize)
        If width > size.Width Then size.Width = width
        Return size
    End Function

End Class
