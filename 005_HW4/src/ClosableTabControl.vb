' A TabControl that draws its own tab headers and shows a small close box on every tab except the
' first. Releasing the mouse over a box removes that tab and raises TabClosedEvent with the
' removed page and its former index. Drawing and hit-testing both place a 12-pixel box at the
' right edge of each tab rectangle, so the two must be changed together.
Imports System.Drawing.Drawing2D
Public Class ClosableTabControl
    Inherits TabControl

    Public Event TabClosedEvent As EventHandler(Of TabClosedEventArgs)

    Public Sub New()
        ' Owner drawing is what makes the control call OnDrawItem for each tab header.
        Me.DrawMode = TabDrawMode.OwnerDrawFixed
    End Sub

    Public Class TabClosedEventArgs
        Inherits EventArgs
        Public Sub New(idx As Integer, page As TabPage)
            _Index = idx
            _Page = page
        End Sub
        Private _Index As Integer
        Private _Page As TabPage

        Public ReadOnly Property Index() As Integer
            Get
                Return _Index
            End Get
        End Property
        Public ReadOnly Property Page() As TabPage
            Get
                Return _Page
            End Get
        End Property
    End Class

    Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
        Using textBrush As New SolidBrush(Me.TabPages(e.Index).ForeColor)
            ' The text moves 4 pixels right only when the state equals Selected exactly, not when
            ' it is combined with other state flags.
            e.Graphics.DrawString(Me.TabPages(e.Index).Text, e.Font, textBrush, CSng(e.Bounds.Left + IIf(e.State <> DrawItemState.Selected, 0, 4)), e.Bounds.Top + 4)
        End Using
        If e.Index > 0 Then 'Show the close-box on every page but the first
            e.Graphics.FillRectangle(Brushes.LightGray, e.Bounds.Right - 12, e.Bounds.Top + 2, 12, 12)
            e.Graphics.DrawString("x", e.Font, Brushes.Black, e.Bounds.Right - 10, e.Bounds.Top + 0)
        End If
        e.DrawFocusRectangle()
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If (Me.TabCount > 1) Then
            ' The loop starts at 1, so the first tab has no close box, which matches the drawing
            ' code.
            For i As Integer = 1 To (Me.TabCount - 1) Step 1
                Dim rect As Rectangle = Me.GetTabRect(i)
                Dim closeRect As New Rectangle(rect.Right - 12, rect.Top, 12, 12)
                If (closeRect.Contains(e.Location)) Then
                    ' The arguments are built before RemoveAt so they still hold the page and its
                    ' index. Exit For stops the loop because the later indices shift once a tab is
                    ' removed.
                    Dim CloseEvent As New TabClosedEventArgs(i, Me.TabPages.Item(i))
                    Me.TabPages.RemoveAt(i)
                    RaiseEvent TabClosedEvent(Me, CloseEvent)
                    Exit For
                End If
            Next
        End If
    End Sub
End Class
