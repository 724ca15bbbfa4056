' Extends the WinForms ListView with its own cell-level selection, kept as (Column, Row) pairs in
' the Sel array, with SelectedCount giving how many of them are active. Mouse clicks,
' column-header clicks and arrow keys change that array and then raise SelectionChanged. Owner
' drawing paints a rectangle around each selected cell. The native item selection is cleared again
' and again so that only these rectangles show. Column positions come from GetColumnOrder and
' GetColumnPos, so hit testing and Left/Right moves follow the order on screen even after the user
' reorders columns.
Imports System.Runtime.InteropServices

Public Class RoListView
    Inherits ListView

    ''' <summary>
    ''' Raised after each selection change from mouse, keyboard or header click; the flag is False
    ''' for keyboard moves.
    ''' </summary>
    Public Event SelectionChanged(ByVal controlPressed As Boolean)
    ''' <summary>
    ''' Carries the item index found by hit testing when the user double-clicks an item's image.
    ''' </summary>
    Public Event IconDoubleClicked(ByVal Zeile As Integer)

    ''' <summary>
    ''' Number of valid entries at the front of Sel. At 0, Sel still holds one placeholder entry, so
    ''' this count, not Sel.Length, decides whether anything is selected.
    ''' </summary>
    Private SelectedCount As Integer
    ''' <summary>
    ''' Set when a click on a row-select column picked a whole row; it lets Up/Down move the
    ''' selection even when more than one cell is selected.
    ''' </summary>
    Private FullRowSelected As Boolean
    ''' <summary>
    ''' Set by a header click that selected a whole column; it lets Left/Right move a multi-cell
    ''' selection.
    ''' </summary>
    Private FullColumnSelected As Boolean
    Public Structure tsSelectedInfo
        Dim Row As Integer
        Dim Column As Integer
    End Structure
    ''' <summary>
    ''' Never empty: clearing does ReDim Sel(0), and SelectItem then writes the first real entry
    ''' into index 0.
    ''' </summary>
    Private Sel(0) As tsSelectedInfo

    ''' <summary>
    ''' Columns where a click selects the whole row rather than one cell, checked by
    ''' CheckRowSelectColumns.
    ''' </summary>
    Private RowSelectColumns() As Integer

    ''' <summary>
    ''' The column indices selected for the clicked row when a row-select column is hit;
    ''' SelectFirstRow uses them too.
    ''' </summary>
    Private RowSelectFullColumns As System.Collections.Generic.List(Of Integer)

    Private SelectedPen As Pen

    Private DefTextFormatFlags As System.Windows.Forms.TextFormatFlags

    Public Sub New()
        Me.View = System.Windows.Forms.View.Details
        Me.GridLines = True
        Me.FullRowSelect = False
        Me.MultiSelect = False
        Me.AllowColumnReorder = True
        Me.HideSelection = True
        Me.ResizeRedraw = False
        ' OwnerDraw must be True for OnDrawSubItem and the selection rectangles below to run at
        ' all.
        Me.OwnerDraw = True 'Damit das Repaint besser funktioniert

        SelectedPen = New Pen(Brushes.MidnightBlue)
        SelectedPen.Width = 2

        DefTextFormatFlags = System.Windows.Forms.TextFormatFlags.Default

        DefTextFormatFlags = System.Windows.Forms.TextFormatFlags.HorizontalCenter Or System.Windows.Forms.TextFormatFlags.VerticalCenter
    End Sub

    ''' <summary>
    ''' Hands out the internal array itself, including a placeholder entry when SelectedCount is 0.
    ''' </summary>
    Public Sub GetSelectedArray(ByRef Data() As tsSelectedInfo)
        Data = Sel
    End Sub

    ''' <summary>
    ''' Keeps only entries whose row exists and whose column is below the sub-item count of item 0.
    ''' If no entry passes, Sel keeps a single default entry and SelectedCount becomes 0. Exceptions
    ''' are swallowed without logging.
    ''' </summary>
    Public Sub PutSelectedArray(ByRef Data() As tsSelectedInfo)
        Try
            Sel = Data
            ReDim Sel(0)
            Dim n As Integer = 0
            For V As Integer = 0 To Data.Length - 1
                If Data(V).Row < Items.Count Then
                    If Data(V).Column < Items(0).SubItems.Count Then
                        ReDim Preserve Sel(n)
                        Sel(n) = Data(V)
                        n += 1
                    End If
                End If
            Next
            ' SelectedCount ends equal to the number of entries kept.
            SelectedCount = 0
            For V As Integer = 0 To n - 1
                SelectedCount += 1
            Next V
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Selects row 0 in every column that appears in RowSelectFullColumns, going by column index.
    ''' With no items, or with no such list, SelectedCount stays 0.
    ''' </summary>
    Public Sub SelectFirstRow()
        Try
            SelectedCount = 0
            If Me.Items.Count = 0 Then Exit Sub
            For V As Integer = 0 To Me.Columns.Count - 1
                If RowSelectFullColumns IsNot Nothing Then
                    If RowSelectFullColumns.Contains(V) Then
                        ReDim Preserve Sel(SelectedCount)
                        Sel(SelectedCount).Column = V
                        Sel(SelectedCount).Row = 0
                        SelectedCount += 1
                    End If
                End If
            Next V
        Catch ex As Exception
            ' As in the other handlers, the exception is logged through Var.Event_Logg and not
            ' rethrown.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Row is compared with the Tag of the stored item, not with its index. External callers
    ''' therefore pass a Tag value, while IsSelectedIntern works with item indices.
    ''' </summary>
    Public Function IsSelected(ByVal Column As Integer, ByVal Row As Integer) As Boolean
        Dim V As Integer
        Try
            IsSelected = False
            If Me.SelectedCount = 0 Then Exit Function
            For V = 0 To Sel.Length - 1
                If Sel(V).Row < Me.Items.Count Then
                    If Sel(V).Column = Column And Me.Items(Sel(V).Row).Tag = Row Then
                        IsSelected = True
                        Exit Function
                    End If
                Else
                    IsSelected = True
                End If
            Next V
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Index-based test used for painting and toggling: true when Sel holds exactly this column and
    ''' item index.
    ''' </summary>
    Private Function IsSelectedIntern(ByVal Column As Integer, ByVal Row As Integer) As Boolean
        Dim V As Integer
        Try
            IsSelectedIntern = False
            If Me.SelectedCount = 0 Then Exit Function
            For V = 0 To Sel.Length - 1
                If Sel(V).Column = Column And Sel(V).Row = Row Then
                    IsSelectedIntern = True
                    Exit Function
                End If
            Next V
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Returns the position of the pair in Sel, or -1 when nothing is selected or the pair is
    ''' absent.
    ''' </summary>
    Public Function GetSelectedIndex(ByVal Column As Integer, ByVal Row As Integer) As Integer
        Dim V As Integer
        Try
            GetSelectedIndex = -1
            If Me.SelectedCount = 0 Then Exit Function
            For V = 0 To Sel.Length - 1
                If Sel(V).Column = Column And Sel(V).Row = Row Then
                    GetSelectedIndex = V
                    Exit Function
                End If
            Next V
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Builds display position to column index. Example: columns 0,1,2 with DisplayIndex 2,0,1 give
    ''' Order(2)=0, Order(0)=1, Order(1)=2, so Order = {1,2,0}.
    ''' </summary>
    Public Sub GetColumnOrder(ByRef ColumnOrder() As Integer)
        Dim Order() As Integer
        Dim n As Integer
        Try
            n = Columns.Count
            ReDim Order(n - 1)
            For Each Column As ColumnHeader In Columns
                Order(Column.DisplayIndex) = Column.Index
            Next
            ColumnOrder = Order
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Inverts GetColumnOrder to give the display position of each column. With the order {1,2,0}
    ''' this gives ColumnPos = {2,0,1}.
    ''' </summary>
    Public Sub GetColumnPos(ByRef ColumnPos() As Integer)
        Dim x As Integer
        Dim n As Integer
        Dim ColumnOrder() As Integer
        Try
            n = Me.Columns.Count
            ReDim ColumnOrder(n - 1)
            ReDim ColumnPos(n - 1)
            GetColumnOrder(ColumnOrder)
            For x = 0 To ColumnOrder.Length - 1
                ColumnPos(ColumnOrder(x)) = x
            Next x
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Resets to the empty state: SelectedCount 0 and one placeholder entry.
    ''' </summary>
    Public Sub UnSelectAll()
        Try
            SelectedCount = 0
            ReDim Sel(0)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the pair only if it is not already present and the row and sub-item exist. Duplicates
    ''' and out-of-range cells are ignored, and nothing is repainted here.
    ''' </summary>
    Public Sub SelectItem(ByVal Collumn As Integer, ByVal Row As Integer)
        Try
            If Not IsSelectedIntern(Collumn, Row) Then
                If Me.Items.Count > Row Then
                    If Me.Items(Row).SubItems.Count > Collumn Then
                        ReDim Preserve Sel(SelectedCount)
                        Sel(SelectedCount).Column = Collumn
                        Sel(SelectedCount).Row = Row
                        SelectedCount += 1
                    End If
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the sub-item's current BackColor to status.GetAlarmColor and stores the result.
    ''' </summary>
    Public Sub SetBackgroundColor(ByVal status As Command.tsAlarmValueStatus, ByVal Item As ListViewItem, ByVal Collumn As Integer)
        Item.SubItems(Collumn).BackColor = status.GetAlarmColor(Item.SubItems(Collumn).BackColor)
    End Sub

    ''' <summary>
    ''' Same, but gives GetAlarmColor the caller's noAlarmColor in place of the current background.
    ''' </summary>
    Public Sub SetBackgroundColor(ByVal status As Command.tsAlarmValueStatus, ByVal Item As ListViewItem, ByVal Collumn As Integer, ByVal noAlarmColor As System.Drawing.Color)
        Item.SubItems(Collumn).BackColor = status.GetAlarmColor(noAlarmColor)
    End Sub

    Public Sub SetBackgroundColor(ByVal Item As ListViewItem, ByVal Collumn As Integer, ByVal color As System.Drawing.Color)
        Item.SubItems(Collumn).BackColor = color
    End Sub

    ''' <summary>
    ''' Shifts later entries down one place over the match and shortens the array. A single-entry
    ''' array is kept at length 1, so only SelectedCount shows that it is empty.
    ''' </summary>
    Private Sub UnSelectItem(ByVal Column As Integer, ByVal Row As Integer)
        Dim V As Integer, n As Integer
        Try
            For V = 0 To Sel.Length - 1
                If Sel(V).Column = Column And Sel(V).Row = Row Then
                    For n = V To Sel.Length - 2
                        Sel(n) = Sel(n + 1)
                    Next n
                    If Sel.Length > 1 Then ReDim Preserve Sel(Sel.Length - 2)
                    Me.SelectedCount -= 1
                    Exit For
                End If
            Next V
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public Sub SetRowSelectColumns(ByVal Columns() As Integer)
        RowSelectColumns = Columns
    End Sub

    Public Sub SetRowSelectFullColumns(ByVal Columns As List(Of Integer))
        RowSelectFullColumns = Columns
    End Sub

    ''' <summary>
    ''' Returns False when no list was set or the column is not in it.
    ''' </summary>
    Public Function CheckRowSelectColumns(ByVal Column As Integer) As Boolean
        Dim V As Integer
        Try
            If Me.RowSelectColumns IsNot Nothing Then
                For V = 0 To Me.RowSelectColumns.Length - 1
                    If Me.RowSelectColumns(V) = Column Then CheckRowSelectColumns = True
                Next V
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' The row is found by scanning item rectangles for e.Y. The column is found by adding widths
    ''' in display order, starting at the first item's X. Example: widths 50 and 80, start 0, click
    ''' at X=70 gives 50 and then 130 &gt; 70, so display slot 1 and n = ColumnOrder(1).
    ''' </summary>
    Private Sub ListView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Dim V As Integer, n As Integer, Row As Integer, x As Integer
        Dim Rect As System.Drawing.Rectangle
        Dim ColumnOrder() As Integer = Nothing
        Dim CtrlPressed As Boolean

        Try
            If Columns.Count = 0 Then Exit Sub
            If Items.Count = 0 Then Exit Sub
            ' Ctrl decides between adding to the selection (or toggling) and replacing it.
            CtrlPressed = ((System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Control) <> 0)
            GetColumnOrder(ColumnOrder)
            'Feststellen, welche Zeile angeklickt wurde:
            For V = 0 To Items.Count - 1
                Rect = GetItemRect(V)
                If e.Y >= Rect.Y And e.Y < Rect.Y + Rect.Height Then
                    Row = V
                    Exit For
                End If
            Next V

            ' Items tagged -1 cannot be selected; clicks on them change nothing.
            If Items.Item(Row).Tag = -1 Then Exit Sub

            If V < Items.Count Then 'Wenn innerhalb irgendeiner Zeile hingeklickt
                'Feststellen auf welche Spalte geklickt wurde:
                x = GetItemRect(0).X 'Kann auch negativ sein, z.B. wenn horizontale Scrollbar verwendet wird.
                For V = 0 To Columns.Count - 1
                    x += Me.Columns(ColumnOrder(V)).Width
                    If x > e.X Then Exit For
                Next V
                If V < Me.Columns.Count Then 'Wenn innerhalb irgendeiner Spalte hingeklickt
                    n = ColumnOrder(V)
                    ' BeginUpdate/EndUpdate wrap the changes so the control repaints once after
                    ' the new selection is built.
                    BeginUpdate()
                    ' Without Ctrl the previous selection is dropped, and the full-row and
                    ' full-column flags are reset, before the new cell or row is added.
                    If Not CtrlPressed And SelectedCount > 0 Then
                        For V = 0 To Sel.Length - 1
                            ' Guarded so that stale entries pointing past the current items or
                            ' sub-items do not throw.
                            If Items.Count > Sel(V).Row AndAlso Items(Sel(V).Row).SubItems.Count > Sel(V).Column Then
                                Items(Sel(V).Row).Selected = False
                            End If
                        Next V
                        SelectedCount = 0
                        FullRowSelected = False
                        FullColumnSelected = False
                        ReDim Sel(0)
                    End If
                    Dim cv As Integer

                    ' Clicking a row-select column selects the configured set of columns in that
                    ' row, not the clicked cell.
                    If CheckRowSelectColumns(n) Then
                        FullRowSelected = True 'Wegen Runterpfeil
                        If RowSelectFullColumns IsNot Nothing Then
                            For Each cv In RowSelectFullColumns
                                SelectItem(cv, Row)
                            Next cv
                        End If
                    Else
                        ' Ctrl-click on a cell that is already selected removes it; any other
                        ' click adds it through SelectItem, which ignores duplicates.
                        If CtrlPressed And IsSelectedIntern(n, Row) Then
                            'Ein markiertes Item ein 2.mail klicken -> Item deaktivieren
                            UnSelectItem(n, Row)
                        Else
                            SelectItem(n, Row)
                        End If
                    End If

                    EndUpdate()
                    RaiseEvent SelectionChanged(CtrlPressed)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Arrow keys move every selected cell together, keeping the shape of the selection. Up/Down
    ''' work for a full row or a single cell, Left/Right for a full column or a single cell.
    ''' </summary>
    Private Sub RoListView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim V As Integer, ColumnsPos() As Integer = Nothing, Columns() As Integer = Nothing
        Dim item As ListViewItem

        Try
            If e.KeyCode = System.Windows.Forms.Keys.Down Then
                If FullRowSelected Or SelectedCount = 1 Then
                    BeginUpdate()
                    For V = 0 To Sel.Length - 1
                        ' Clamped at the last row. A cell already there stays put while the others
                        ' move.
                        If Sel(V).Row < Items.Count - 1 Then Sel(V).Row += 1
                    Next V
                    EndUpdate()
                    RaiseEvent SelectionChanged(False)
                End If
            End If
            If e.KeyCode = System.Windows.Forms.Keys.Up Then
                If FullRowSelected Or SelectedCount = 1 Then
                    BeginUpdate()
                    For V = 0 To Sel.Length - 1
                        ' Clamped at row 0.
                        If Sel(V).Row > 0 Then Sel(V).Row -= 1
                    Next V
                    EndUpdate()
                    RaiseEvent SelectionChanged(False)
                End If
            End If
            If e.KeyCode = System.Windows.Forms.Keys.Left Then
                If FullColumnSelected Or SelectedCount = 1 Then
                    GetColumnPos(ColumnsPos)
                    GetColumnOrder(Columns)
                    BeginUpdate()
                    For V = 0 To Sel.Length - 1
                        ' Moves to the column shown just to the left. Example with order {1,2,0}
                        ' and positions {2,0,1}: column 0 sits at position 2 and moves to
                        ' Columns(1), which is column 2.
                        If ColumnsPos(Sel(V).Column) > 0 Then Sel(V).Column = Columns(ColumnsPos(Sel(V).Column) - 1)
                    Next V
                    EndUpdate()
                    RaiseEvent SelectionChanged(False)
                End If
            End If
            If e.KeyCode = System.Windows.Forms.Keys.Right Then
                If FullColumnSelected Or SelectedCount = 1 Then
                    GetColumnPos(ColumnsPos)
                    GetColumnOrder(Columns)
                    BeginUpdate()
                    For V = 0 To Sel.Length - 1
                        ' Moves to the column shown just to the right, unless the cell is already
                        ' in the last display position.
                        If ColumnsPos(Sel(V).Column) < (Me.Columns.Count - 1) Then Sel(V).Column = Columns(ColumnsPos(Sel(V).Column) + 1)
                    Next V
                    EndUpdate()
                    RaiseEvent SelectionChanged(False)
                End If
            End If

            For Each item In Items 'Nicht das vom Listview selektierte darstellen, eigenes endet in eigenem Event und ist mind. 1 Wert ausgewählt.
                item.Selected = False
            Next item
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Clears native selection after key handling as well, so the control's own highlight never
    ''' stays on top of the custom rectangles.
    ''' </summary>
    Private Sub RoListView_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        Dim item As ListViewItem
        Try
            For Each item In Items
                item.Selected = False
            Next item
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Header clicks on row-select columns are ignored. Other header clicks select every row of
    ''' that column and add to any existing selection when Ctrl is held.
    ''' </summary>
    Private Sub RoListView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Me.ColumnClick
        Dim V As Integer
        Dim CtrlPressed As Boolean
        Try
            If CheckRowSelectColumns(e.Column) = False Then
                CtrlPressed = ((System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Control) <> 0)
                If Not CtrlPressed And SelectedCount > 0 Then
                    For V = 0 To Sel.Length - 1
                        Me.Items(Sel(V).Row).Selected = False
                    Next V
                    SelectedCount = 0
                    ReDim Sel(0)
                    FullRowSelected = False
                End If
                For V = 0 To Items.Count - 1
                    ' IsSelected is given the item's Tag, while the new entry stores the item
                    ' index V.
                    If Not IsSelected(e.Column, Items(V).Tag) Then
                        ReDim Preserve Sel(SelectedCount)
                        Sel(SelectedCount).Column = e.Column
                        Sel(SelectedCount).Row = V
                        SelectedCount += 1
                    End If
                Next V
                ' Refresh is needed because no BeginUpdate/EndUpdate pair surrounds these changes.
                FullColumnSelected = True 'Zum Selektieren von gesamten Spalten eben. 
                Me.Refresh()
                RaiseEvent SelectionChanged(CtrlPressed)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Mouse up and index change both clear the native selection the base ListView may have set
    ''' during the click.
    ''' </summary>
    Private Sub RoListView_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Dim item As ListViewItem
        For Each item In Items
            item.Selected = False
        Next item
    End Sub

    Private Sub RoListView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Me.SelectedIndexChanged
        Dim item As ListViewItem
        For Each item In Items
            item.Selected = False
        Next item
    End Sub

    ''' <summary>
    ''' Only a hit on the item's image raises IconDoubleClicked; double-clicks on text or empty
    ''' space are ignored.
    ''' </summary>
    Private Sub RoListView_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Me.MouseDoubleClick
        Try
            Dim hitinfo As System.Windows.Forms.ListViewHitTestInfo = Me.HitTest(e.Location)
            If hitinfo.Location = System.Windows.Forms.ListViewHitTestLocations.Image Then
                RaiseEvent IconDoubleClicked(hitinfo.Item.Index)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Protected Overrides Sub OnDrawColumnHeader(ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs)
        'Verwendet um aufzuzeichnen. Hier könnte die Spaltenüberschrift besser dargestellt werden.
        e.DrawDefault = True
    End Sub

    ''' <summary>
    ''' Items are drawn by default; the cell content is painted in OnDrawSubItem.
    ''' </summary>
    Protected Overrides Sub OnDrawItem(ByVal e As DrawListViewItemEventArgs)
        e.DrawDefault = True
    End Sub

    ''' <summary>
    ''' When a SmallImageList is set, column 0 uses default drawing so the icon shows, and it never
    ''' gets a selection rectangle. Other cells get the background, centred text and, if selected by
    ''' index, the blue frame.
    ''' </summary>
    Protected Overrides Sub OnDrawSubItem(ByVal e As DrawListViewSubItemEventArgs)
        If Not Me.SmallImageList Is Nothing And e.ColumnIndex = 0 Then
            e.DrawDefault = True
            Exit Sub
        End If
        e.DrawBackground()
        e.DrawText(DefTextFormatFlags)

        If IsSelectedIntern(e.ColumnIndex, e.ItemIndex) Then DrawSelectionRectangle(e.Bounds, e.Graphics)


    End Sub


    ''' <summary>
    ''' Insets the sub-item bounds so the 2-pixel pen stays inside the cell and does not overlap the
    ''' grid lines. Example: bounds (10,20,100,18) become (12,21,97,15).
    ''' </summary>
    Private Sub DrawSelectionRectangle(ByVal bounds As Rectangle, ByVal g As Graphics)
        Dim Rect As Rectangle = bounds


        Rect.Y = Rect.Y + 1
        Rect.Height = Rect.Height - 3
        Rect.X = Rect.X + 2
        Rect.Width = Rect.Width - 3

        g.DrawRectangle(SelectedPen, Rect)

    End Sub

    'Selectieren von Bereichen in einem Listview
    'Collectionbeispiel: Selektieren eines Rechtecks in einem Excel.
#Region "Listview Selection mit shape code, damit die Darstellung besser wird."
    Public Const LVM_FIRST As Integer = 4096
    ''' <summary>
    ''' LVM_FIRST plus 59 gives the message number for reading a list-view column order array.
    ''' </summary>
    Public Const LVM_GETCOLUMNORDERARRAY As Integer = LVM_FIRST + 59
    ''' <summary>
    ''' The ANSI SendMessage from user32 with an Integer array as lParam, so the control can fill an
    ''' array passed by the caller.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32.DLL" Alias "SendMessageA" (ByVal lngHandle As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam() As Integer) As Boolean

#End Region

End Class
