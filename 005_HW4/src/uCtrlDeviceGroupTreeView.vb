''' <summary>
''' A tree view that lets the user regroup nodes by drag and drop: nodes tagged "HW4.uCtrlSingle"
''' (devices) and "HW4.UCtrlNet" (nets) can be dragged onto net nodes. A left press records the node
''' and a threshold box, and OnMouseMove starts DoDragDrop once the cursor leaves that box and the
''' user holds the AddDeleteDevice right. OnDragOver decides whether the drop is allowed and
''' outlines the target in red. OnDragDrop writes the new group ID into IniFile.StrUnit or
''' IniFile.StrNetz, using the node's iMemPos as the index, then raises events so listeners can
''' refresh. _DragNode and _DragDropActive carry the drag's state from one handler to the next.
''' </summary>
Public Class uCtrlDeviceGroupTreeView
    Inherits TreeView

#Region "Events"

    Event SetTreeView(ByRef Node As TreeNode)
    Event RequestNetInvalidate(ByVal GroupID As Integer)

#End Region

#Region "DragDrop-MouseDown"

    ''' <summary>
    ''' Set when a drag starts and cleared on a new press, on button release and on drop. OnDragOver
    ''' refuses every drop while it is False, so drags that come from elsewhere are rejected.
    ''' </summary>
    Private _DragDropActive As Boolean

    Private _DragNode As TreeNode
    ''' <summary>
    ''' A new Rectangle() equals Rectangle.Empty, so OnMouseMove cannot start a drag until a
    ''' qualifying left press has set this box.
    ''' </summary>
    Private _DragBoxFromMouseDown As Rectangle = New Rectangle()

    Public ReadOnly Property DragDropActive As Boolean
        Get
            Return _DragDropActive
        End Get
    End Property

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        Dim ClickedNode As TreeNode = GetNodeAt(e.X, e.Y)
        _DragNode = Nothing
        _DragDropActive = False

        If Not ClickedNode Is Nothing Then
            ' Only device and net nodes can be dragged, and for other nodes _DragNode stays
            ' Nothing. Each Tag must expose FormTypeName. For example, with a DragSize of 4x4 and
            ' a press at (100,50), the box is at (98,48) and is 4x4, so a move to (103,50) leaves
            ' it.
            If (e.Button And MouseButtons.Left) = MouseButtons.Left AndAlso (ClickedNode.Tag.FormTypeName = "HW4.uCtrlSingle" Or ClickedNode.Tag.FormTypeName = "HW4.UCtrlNet") Then
                ' Remember the point where the mouse down occurred. The DragSize indicates
                ' the size that the mouse can move before a drag event should be started.                
                Dim dragSize As Size = SystemInformation.DragSize
                ' Create a rectangle using the DragSize, with the mouse position being
                ' at the center of the rectangle.
                _DragBoxFromMouseDown = New Rectangle(New Point(e.X - (dragSize.Width / 2),
                                                          e.Y - (dragSize.Height / 2)), dragSize)
                _DragNode = ClickedNode
            End If


            If (e.Button And MouseButtons.Right) = MouseButtons.Right Then
                ' A right click on a node whose tag reports "System.String" selects its parent
                ' instead.
                If ClickedNode.Tag.FormTypeName = "System.String" Then
                    SelectedNode = ClickedNode.Parent
                Else
                    SelectedNode = ClickedNode
                End If
            End If

        End If

        If Not ClickedNode Is Nothing Then
            ' The clicked node's iMemPos is stored in Var.StrTrv_.iMem for other code to use.
            Dim Daten As Var.MyNewChild = ClickedNode.Tag
            Var.StrTrv_.iMem = Daten.iMemPos
        End If

        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        Try


            If ((e.Button = MouseButtons.Left) And
                (_DragDropActive = False) AndAlso
                (_DragBoxFromMouseDown <> Rectangle.Empty) AndAlso
                (Not _DragBoxFromMouseDown.Contains(e.X, e.Y)) AndAlso
                Not _DragNode Is Nothing) Then
                ' If the mouse moves outside the rectangle, start the drag.
                _DragDropActive = True
                SelectedNode = _DragNode

                ' Without the AddDeleteDevice right, the node is selected but no drag begins.
                If (SelectedNode.Tag.FormTypeName = "HW4.uCtrlSingle" Or SelectedNode.Tag.FormTypeName = "HW4.UCtrlNet") AndAlso Var.meRight(Var.eUserRights.AddDeleteDevice) Then
                    DoDragDrop(SelectedNode, DragDropEffects.Move)
                End If
            End If

            ' A Button value of 0 means no button is held, so the drag state is reset.
            If e.Button = 0 Then
                _DragDropActive = False
            End If
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        MyBase.OnMouseMove(e)
    End Sub

#End Region

#Region "DragDrop-DragDrop"
    Protected Overrides Sub OnDragDrop(ByVal e As DragEventArgs)
        Try

            _DragDropActive = False
            ' The drop coordinates are screen coordinates and must be converted to client
            ' coordinates before hit testing.
            Dim TargetNode As TreeNode = GetNodeAt(PointToClient(New Point(e.X, e.Y)))

            'Überprüfen ob ein Knoten gewählt ist
            If _DragNode Is Nothing Then Exit Sub

            ' A drop on empty space moves a device to group 0 and clears its layout labels, or
            ' sets a net's ParentGroupID to 0.
            If TargetNode Is Nothing Then
                If _DragNode.Tag.FormTypeName = "HW4.uCtrlSingle" Then
                    Dim OldGroupID As Integer = IniFile.StrUnit(CType(_DragNode.Tag, Var.MyNewChild).iMemPos).UnitGroupID

                    IniFile.StrUnit(CType(_DragNode.Tag, Var.MyNewChild).iMemPos).UnitGroupID = 0

                    IniFile.StrUnit(CType(_DragNode.Tag, Var.MyNewChild).iMemPos).LayoutLabels.Clear()
                    'Ite's Standart Gruppe Wenn sie nirgends mehr sind

                    RaiseEvent RequestNetInvalidate(OldGroupID)
                ElseIf _DragNode.Tag.FormTypeName = "HW4.UCtrlNet" Then
                    IniFile.StrNetz(CType(_DragNode.Tag, Var.MyNewChild).iMemPos).ParentGroupID = 0
                End If

            Else
                Dim NewUnitPos As Integer = CType(_DragNode.Tag, Var.MyNewChild).iMemPos
                ' The target's GroupID becomes the new group. iMemPos indexes StrUnit for devices
                ' and StrNetz for nets.
                Dim NewGroupID As Integer = CType(TargetNode.Tag, Var.MyNewChild).GroupID

                If (_DragNode.Tag.FormTypeName = "HW4.uCtrlSingle") Then
                    Dim OldGroupID As Integer = IniFile.StrUnit(NewUnitPos).UnitGroupID

                    IniFile.StrUnit(NewUnitPos).UnitGroupID = NewGroupID

                    ' The layout entry for the old group is removed, and both groups are then
                    ' invalidated so that both nets repaint.
                    IniFile.StrUnit(NewUnitPos).RemoveLayoutItemFor(OldGroupID)

                    RaiseEvent RequestNetInvalidate(NewGroupID)
                    RaiseEvent RequestNetInvalidate(OldGroupID)
                ElseIf (_DragNode.Tag.FormTypeName = "HW4.UCtrlNet") Then
                    IniFile.StrNetz(NewUnitPos).ParentGroupID = NewGroupID
                End If

            End If


            RaiseEvent SetTreeView(_DragNode)
            ' AfterSelect is raised for the dragged node as if the user had selected it.
            MyBase.OnAfterSelect(New TreeViewEventArgs(_DragNode))

        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Protected Overrides Sub OnDragOver(ByVal e As DragEventArgs)
        Dim Pt As Point = PointToClient(New Point(e.X, e.Y))

        If _DragDropActive = False Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If

        e.Effect = DragDropEffects.Move

        Dim DropTarget As TreeNode = GetNodeAt(PointToClient(New Point(e.X, e.Y)))

        If Not DropTarget Is Nothing Then

            ' Only net nodes accept drops. A net cannot be dropped on itself or its own
            ' descendant, because that would make the tree circular. A drop on a node's current
            ' parent is refused because nothing would change.
            If DropTarget.Tag.FormTypeName = "HW4.UCtrlNet" Then
                If _DragNode.Tag.FormTypeName = "HW4.UCtrlNet" Then
                    If CheckIfNodeContainsChild(_DragNode, DropTarget) Then
                        e.Effect = DragDropEffects.None
                    ElseIf _DragNode.Parent Is DropTarget Then
                        e.Effect = DragDropEffects.None
                    End If
                Else
                    If DropTarget Is _DragNode.Parent Then
                        e.Effect = DragDropEffects.None
                    End If
                End If
            Else
                e.Effect = DragDropEffects.None
            End If

        End If

        ' This is called even when the effect is None, so an old highlight is cleared.
        Call PaintPointer(Pt, DropTarget, e)
    End Sub

    ''' <summary>
    ''' InvRect is the last drawn outline grown by one pixel on each side. ItemRect holds the bounds
    ''' of the current target.
    ''' </summary>
    Private InvRect As Rectangle
    Private ItemRect As Rectangle

    Private Sub PaintPointer(ByRef Mpt As Point, ByRef OverNode As TreeNode, ByRef e As System.Windows.Forms.DragEventArgs)
        If (OverNode Is Nothing) Or (e.Effect <> DragDropEffects.Move) Then

            Invalidate(InvRect)
            ItemRect = Rectangle.Empty
            ' Without this, an emptied ItemRect gives InvRect.Y = -1, which equals the top row's Y
            ' - 1 (0 - 1), and the highlight would be skipped. With Y = 2 that false match is
            ' avoided.
            ItemRect.Y += 2
            Exit Sub

        End If

        InvRect = ItemRect
        InvRect.X -= 1
        InvRect.Y -= 1
        InvRect.Width += 2
        InvRect.Height += 2

        ItemRect = OverNode.Bounds

        ' Same target row as last time, so nothing is redrawn, which avoids flicker. Only Y is
        ' compared.
        If InvRect.Y = ItemRect.Y - 1 Then
            Exit Sub
        Else
            Invalidate(InvRect)
            ' Update repaints the old area at once, so a later paint does not erase the new
            ' outline.
            Update()
            Call DrawThePointer(ItemRect)
        End If

    End Sub

    Private Sub DrawThePointer(ByRef ItemRect As Rectangle)

        ' The outline is drawn straight onto the control rather than in OnPaint, so any repaint
        ' removes it.
        Using g As Graphics = Me.CreateGraphics
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.DrawRectangle(Pens.Red, ItemRect)
        End Using

    End Sub

    ''' <summary>
    ''' Returns True when childNode is topNode or has topNode among its ancestors. It walks the
    ''' Parent chain up to the root.
    ''' </summary>
    Private Function CheckIfNodeContainsChild(ByVal topNode As TreeNode, ByVal childNode As TreeNode) As Boolean
        If topNode Is childNode Then
            Return True
        Else
            Dim toCheck As TreeNode = childNode.Parent
            Dim found As Boolean = False
            Do
                If toCheck Is Nothing Then
                    Exit Do
                End If

                If toCheck Is topNode Then
                    found = True
                    Exit Do
                End If
                toCheck = toCheck.Parent
            Loop While Not toCheck Is Nothing
            Return found
        End If
    End Function

#End Region

End Class
