''' <summary>
''' Grid column that shows an integer percentage (0..100) as a bar with its value, as the download
''' manager shows the progress of each download (DataPropertyName "Progress").
''' </summary>
Public Class DataGridViewProgressColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New DataGridViewProgressCell())
    End Sub

End Class

''' <summary>
''' Cell of DataGridViewProgressColumn. A value that is not a number paints as an empty bar.
''' </summary>
Public Class DataGridViewProgressCell
    Inherits DataGridViewTextBoxCell

    Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal cellState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
        Dim percent As Integer = 0
        If value IsNot Nothing AndAlso IsNumeric(value) Then
            percent = Math.Max(0, Math.Min(100, CInt(value)))
        End If
        ' Background and border as a normal cell, without its text.
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, "", errorText, cellStyle, advancedBorderStyle, paintParts And Not DataGridViewPaintParts.ContentForeground)

        Dim inner As New Rectangle(cellBounds.X + 2, cellBounds.Y + 2, cellBounds.Width - 5, cellBounds.Height - 5)
        If inner.Width > 0 AndAlso inner.Height > 0 Then
            Dim filled As New Rectangle(inner.X, inner.Y, CInt(inner.Width * percent / 100), inner.Height)
            If filled.Width > 0 Then
                graphics.FillRectangle(Brushes.LimeGreen, filled)
            End If
            graphics.DrawRectangle(Pens.DarkGray, inner)
            TextRenderer.DrawText(graphics, percent & "%", cellStyle.Font, inner, cellStyle.ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End If
    End Sub

End Class
