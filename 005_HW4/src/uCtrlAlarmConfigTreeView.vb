' Extends a tree view to show alarm settings: InitTree builds fixed keyed headings and hangs one
' node per schema, user alarm, time profile and event profile below them, each holding its item in
' Tag. Selecting a node raises NodeSelected with the heading key or the tagged item as sender.
' Items are reordered by dragging within their heading: OnMouseDown picks the candidate,
' OnMouseMove starts the drag, OnDragOver allows or refuses the target and paints an insertion
' marker, and OnDragDrop moves both the node and the matching Settings entry. TrvDragNode and
' TrvDragDropActive carry the drag between these handlers.
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports HW4.Alarm
Imports System.Collections.Generic

Public Class uCtrlAlarmConfigTreeView
    Inherits System.Windows.Forms.TreeView

    ''' <summary>
    ''' Sender is either a heading key such as "TIME" or the object held in the chosen item node's
    ''' Tag; the EventArgs carries nothing.
    ''' </summary>
    Event NodeSelected As EventHandler
    ''' <summary>
    ''' Candidate node for dragging, chosen on mouse down.
    ''' </summary>
    Private TrvDragNode As TreeNode
    ''' <summary>
    ''' Set on the first left-button move and cleared on drop or when a move arrives with no button
    ''' held; while set, selection changes raise no NodeSelected.
    ''' </summary>
    Private TrvDragDropActive As Boolean
    ''' <summary>
    ''' Ends of the insertion line last painted; a start of (0,0) means no marker is shown, which
    ''' forces the next valid position to be drawn.
    ''' </summary>
    Private LineStartPt As New Point(0, 0)
    Private LineEndPt As New Point(0, 0)
    Private DrawPen As New Pen(Color.Red, 1.0)
    ''' <summary>
    ''' Area of the previous marker, invalidated to erase it before a new one is drawn or when the
    ''' target is lost.
    ''' </summary>
    Private InvRect As Rectangle
    Private m_Settings As AlarmSettings
    ''' <summary>
    ''' Must be set before InitTree and before any drop; if it is Nothing, InitTree fails on its
    ''' first list access and the error is logged.
    ''' </summary>
    Property Settings() As AlarmSettings
        Get
            Return m_Settings
        End Get
        Set(ByVal value As AlarmSettings)
            m_Settings = value
        End Set
    End Property
    Public Sub New()
        ' Without AllowDrop the tree receives no DragOver or DragDrop events, so reordering would
        ' not work.
        Me.AllowDrop = True
    End Sub
    Public Sub InitTree()
        Dim nodSchema As TreeNode
        Dim nodAlarm As TreeNode
        Dim nodTime As TreeNode
        Dim nodEvent As TreeNode

        Try
            Nodes.Clear()

            ' Setting Liste
            Nodes.Add("SETTING", uCtrlAlarmConfig.LNG("$001Setting"))
            Nodes("SETTING").Nodes.Add("MAIL", uCtrlAlarmConfig.LNG("$020Mail"))

            ' Device Liste
            Nodes.Add("DEVICE", uCtrlAlarmConfig.LNG("$006Geräte zuweisen"))

            ' Überschriften
            Nodes.Add("SCHEMA", uCtrlAlarmConfig.LNG("$002Schema"))
            Nodes.Add("ALARM", uCtrlAlarmConfig.LNG("$003Alarm"))
            Nodes.Add("TIME", uCtrlAlarmConfig.LNG("$004Time"))
            Nodes.Add("EVENT", uCtrlAlarmConfig.LNG("$005Event"))

            ' Alarm-Schema
            If Settings.AlarmSchemas IsNot Nothing Then
                For Each itm As AlarmSchema In Settings.AlarmSchemas
                    nodSchema = New TreeNode(itm.Name)
                    nodSchema.Tag = itm
                    Nodes("SCHEMA").Nodes.Add(nodSchema)
                Next
            End If

            ' User-Alarm
            If Settings.UserAlarms IsNot Nothing Then
                For Each itm As UserAlarm In Settings.UserAlarms
                    nodAlarm = New TreeNode(itm.Name)
                    nodAlarm.Tag = itm
                    Nodes("ALARM").Nodes.Add(nodAlarm)
                Next
            End If

            ' Zeitprofile
            If Settings.TimeProfiles IsNot Nothing Then
                For Each itm As TimeProfil In Settings.TimeProfiles
                    ' Entries with an ID of zero or below get no node. OnDragDrop adds one to node
                    ' positions for these two lists, so node n maps to list entry n+1; that match
                    ' holds while the one skipped entry sits first in the list.
                    If itm.ID > 0 Then
                        nodTime = New TreeNode(itm.Name)
                        nodTime.Tag = itm
                        Nodes("TIME").Nodes.Add(nodTime)
                    End If
                Next
            End If

            ' Eventprofile
            If Settings.EventProfiles IsNot Nothing Then
                For Each itm As EventProfil In Settings.EventProfiles
                    If itm.ID > 0 Then
                        nodEvent = New TreeNode(itm.Name)
                        nodEvent.Tag = itm
                        Nodes("EVENT").Nodes.Add(nodEvent)
                    End If
                Next
            End If

            ExpandAll()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes captions after items are renamed, walking every level; headings keep their text
    ''' because their Tag is Nothing.
    ''' </summary>
    Public Sub UpdateNodeNames()
        Try
            For Each currNode As TreeNode In Nodes
                UpdateNodeNames(currNode)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub UpdateNodeNames(ByVal node As TreeNode)
        If node.Tag IsNot Nothing AndAlso TypeOf node.Tag Is ProfilBase Then
            ' Tag is typed Object, so Name is resolved by late binding at run time.
            node.Text = node.Tag.Name
        End If

        For Each currNode As TreeNode In node.Nodes
            UpdateNodeNames(currNode)
        Next
    End Sub
    ''' <summary>
    ''' key must name a top-level heading; Nodes(key) gives Nothing for any other key, including
    ''' MAIL, and the Add then throws.
    ''' </summary>
    Public Sub AddNode(ByVal key As String, ByVal Name As String, ByVal Tag As Object)
        Dim Node As New TreeNode(Name)
        Node.Tag = Tag

        Nodes(key).Nodes.Add(Node)
    End Sub
    Protected Overrides Sub OnAfterSelect(ByVal e As TreeViewEventArgs)
        ' OnMouseMove selects the drag node when a drag begins; returning here keeps that
        ' selection from reaching listeners.
        If TrvDragDropActive = True Then Exit Sub

        ' Überschriften
        If e.Node.Tag Is Nothing Then

            If e.Node Is Nodes.Item("SETTING") Then
                RaiseEvent NodeSelected("SETTING", New EventArgs)
            End If
            If e.Node Is Nodes.Item("SETTING").Nodes.Item("MAIL") Then
                RaiseEvent NodeSelected("MAIL", New EventArgs)
            End If
            If e.Node Is Nodes.Item("DEVICE") Then
                RaiseEvent NodeSelected("DEVICE", New EventArgs)
            End If
            If e.Node Is Nodes.Item("SCHEMA") Then
                RaiseEvent NodeSelected("SCHEMA", New EventArgs)
            End If
            If e.Node Is Nodes.Item("ALARM") Then
                RaiseEvent NodeSelected("ALARM", New EventArgs)
            End If
            If e.Node Is Nodes.Item("TIME") Then
                RaiseEvent NodeSelected("TIME", New EventArgs)
            End If
            If e.Node Is Nodes.Item("EVENT") Then
                RaiseEvent NodeSelected("EVENT", New EventArgs)
            End If

            Exit Sub
        End If

        ' Items
        RaiseEvent NodeSelected(e.Node.Tag, New EventArgs)

    End Sub
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        ' Picks the drag candidate: any item of the four profile types except the first schema,
        ' which stays fixed at index 0.
        Dim trvNode As TreeNode = Me.GetNodeAt(e.X, e.Y)

        If Not (trvNode Is Nothing) Then
            If TypeOf trvNode.Tag Is AlarmSchema Or _
               TypeOf trvNode.Tag Is EventProfil Or _
               TypeOf trvNode.Tag Is TimeProfil Or _
               TypeOf trvNode.Tag Is UserAlarm Then

                If Not (TypeOf trvNode.Tag Is AlarmSchema And trvNode.Index = 0) Then
                    TrvDragNode = trvNode
                End If

            Else
                ' A press on a heading clears the candidate.
                TrvDragNode = Nothing
            End If
        End If
    End Sub
    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        Try
            ' Runs once per press: the flag stays set until a move with no button, so later moves
            ' with the button held start no second drag; DoDragDrop returns only when the drag
            ' ends.
            If (e.Button = MouseButtons.Left) And (TrvDragDropActive = False) Then
                If TrvDragNode IsNot Nothing Then Me.SelectedNode = TrvDragNode
                TrvDragDropActive = True

                If TrvDragNode IsNot Nothing Then Me.DoDragDrop(SelectedNode, DragDropEffects.Move)
            End If

            If e.Button = Nothing Then
                TrvDragNode = Nothing
                TrvDragDropActive = False
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Protected Overrides Sub OnDragDrop(ByVal e As DragEventArgs)
        ' Acts only for a drag started here whose last DragOver allowed Move.
        If TrvDragDropActive = True AndAlso e.Effect = DragDropEffects.Move Then
            ' Target finden
            Dim Mpt As New Point(e.X, e.Y)
            Mpt = Me.PointToClient(Mpt)
            Dim tgtNode As TreeNode = Me.GetNodeAt(Mpt)

            ' Node verschieben
            Dim DropParent As TreeNode = TrvDragNode.Parent
            Dim after As Boolean
            Dim idxTarget As Integer, idxNode As Integer

            Me.BeginUpdate()

            ' A drop on the item's own heading counts as a drop on its first child, matching how
            ' OnDragOver aimed the marker there.
            If tgtNode Is DropParent Then
                tgtNode = DropParent.Nodes(0)
                Mpt = tgtNode.Bounds.Location
            End If
            ' The upper half of the target inserts before it and the lower half after it, the same
            ' rule PaintPointer uses for the marker.
            If Mpt.Y < tgtNode.Bounds.Top + tgtNode.Bounds.Height / 2 Then
                after = False
            Else
                after = True
            End If

            idxTarget = DropParent.Nodes.IndexOf(tgtNode)
            idxNode = DropParent.Nodes.IndexOf(TrvDragNode)

            ' Insert-Position bei tieferen Items erhöhen (nach unten gezogen)
            If after Then idxTarget += 1

            ' Dragging index 3 onto the lower half of index 1 gives idxTarget 2; the move removes
            ' at 3 and inserts at 2, right after the target.
            MoveListItemToPosition(DropParent.Nodes, idxNode, idxTarget)

            ' passendes Profil-Item mit verschieben
            Dim profil As ProfilBase = CType(TrvDragNode.Tag, ProfilBase)
            Dim list As IList
            If TypeOf profil Is AlarmSchema Then
                list = Settings.AlarmSchemas
            ElseIf TypeOf profil Is UserAlarm Then
                list = Settings.UserAlarms
            ElseIf TypeOf profil Is TimeProfil Then
                list = Settings.TimeProfiles
                idxNode += 1
                idxTarget += 1
            ElseIf TypeOf profil Is EventProfil Then
                list = Settings.EventProfiles
                idxNode += 1
                idxTarget += 1
            End If

            MoveListItemToPosition(list, idxNode, idxTarget)

            ' The drag state is cleared before reselecting, so OnAfterSelect no longer ignores
            ' selection changes.
            Me.EndUpdate()
            TrvDragDropActive = False
            Me.SelectedNode = TrvDragNode
            TrvDragNode = Nothing
        End If
    End Sub
    Protected Overrides Sub OnDragOver(ByVal e As DragEventArgs)
        If (TrvDragDropActive = False) Or (TrvDragNode Is Nothing) Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If

        Dim Mpt As New Point(e.X, e.Y)
        Mpt = Me.PointToClient(Mpt)
        Dim OverNode As TreeNode = Me.GetNodeAt(Mpt)

        If OverNode Is Nothing Then
            e.Effect = DragDropEffects.None
        Else
            If OverNode.Tag IsNot Nothing Then
                ' An exact type match keeps each item under its own heading.
                If OverNode.Tag.GetType Is TrvDragNode.Tag.GetType Then
                    e.Effect = DragDropEffects.Move
                Else
                    e.Effect = DragDropEffects.None
                    OverNode = Nothing
                End If
            Else
                ' Node ist Überschrift
                If TrvDragNode.Parent Is OverNode Then
                    e.Effect = DragDropEffects.Move
                    Mpt = OverNode.Nodes(0).Bounds.Location ' neuer Punkt
                    OverNode = OverNode.Nodes(0)            ' neuer Node
                Else
                    e.Effect = DragDropEffects.None
                    OverNode = Nothing
                End If
            End If
        End If

        ' Schema ist an Stelle 0 gebunden
        If Not OverNode Is Nothing Then
            ' No item may land on or around the first schema; since a drop on the schema heading
            ' is redirected to that node, no schema can move in front of it.
            If TypeOf OverNode.Tag Is AlarmSchema AndAlso OverNode.Index = 0 Then
                e.Effect = DragDropEffects.None
                OverNode = Nothing
            End If
        End If

        ' Insertion point painting...
        PaintPointer(Mpt, OverNode, e)
    End Sub
    Protected Overrides Sub OnDragLeave(ByVal e As EventArgs)
        ' The marker is drawn with CreateGraphics outside any paint, so only a repaint clears it.
        Me.Refresh()    ' This will remove the drag line.
    End Sub
    Private Sub PaintPointer(ByRef Mpt As Point, ByRef OverNode As TreeNode, ByRef e As DragEventArgs)
        ' With no valid target, the last marker is erased and the start point reset, so the next
        ' valid position is always drawn.
        If IsNothing(OverNode) Then
            Me.Invalidate(InvRect)
            LineStartPt = New Point(0, 0)
        Else
            ' Built from the previous start point before it is replaced: 13 pixels tall from Y-6
            ' to Y+6, covering the marker's full height.
            InvRect = New Rectangle(LineStartPt.X, LineStartPt.Y - 6, Me.Width, 13)
            Dim NodeRect As Rectangle, YPos As Integer

            ' Rundes Pointer Rechteck zeichnen
            NodeRect = OverNode.Bounds
            If Mpt.Y < NodeRect.Top + (NodeRect.Height / 2) Then
                YPos = NodeRect.Top
            Else
                YPos = NodeRect.Bottom
            End If
            Dim tmpStartPt As New Point(NodeRect.Left - 1, YPos - 1)
            Dim tmpEndPt As New Point(Me.Width - 1, YPos - 1)

            ' Pointer zeichnen
            If tmpStartPt <> LineStartPt Then
                Me.Invalidate(InvRect)
                Me.Update()
                LineStartPt = tmpStartPt
                LineEndPt = tmpEndPt

                DrawThePointer(NodeRect)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws a filled marker at the line start, a flat edge from Y+5 to Y-5 closed by two Bézier
    ''' curves meeting at a tip 11 pixels to the right, then a line to the right edge fading to
    ''' transparent.
    ''' </summary>
    Private Sub DrawThePointer(ByRef ItemRect As Rectangle)
        Using g As Graphics = Me.CreateGraphics
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias

            ' Kreis-Dreieck-Pointer zeichnen
            Dim pointer As New System.Drawing.Drawing2D.GraphicsPath()
            pointer.AddLine(LineStartPt.X, LineStartPt.Y + 5, LineStartPt.X, LineStartPt.Y - 5)
            pointer.AddBezier(LineStartPt.X,
                              LineStartPt.Y - 6, _
                              LineStartPt.X + 3,
                              LineStartPt.Y - 2, _
                              LineStartPt.X + 6,
                              LineStartPt.Y - 1, _
                              LineStartPt.X + 11,
                              LineStartPt.Y)
            pointer.AddBezier(LineStartPt.X + 11,
                              LineStartPt.Y, _
                              LineStartPt.X + 6,
                              LineStartPt.Y + 1, _
                              LineStartPt.X + 3,
                              LineStartPt.Y + 2, _
                              LineStartPt.X,
                              LineStartPt.Y + 6)
            pointer.CloseFigure()
            Using pointerBrush As New SolidBrush(DrawPen.Color)
                g.FillPath(pointerBrush, pointer)
            End Using
            pointer.Dispose()
            g.ResetTransform()

            ' Linie zeichnen
            Using lineBrush As New System.Drawing.Drawing2D.LinearGradientBrush(LineStartPt, System.Drawing.Point.Add(LineEndPt, New System.Drawing.Size(1, 1)), DrawPen.Color, Color.Transparent)
                ' A pen of its own: DrawPen keeps its colour, and no pen holds the brush once it
                ' is disposed.
                Using linePen As New Pen(lineBrush, DrawPen.Width)
                    g.DrawLine(linePen, LineStartPt, LineEndPt)
                End Using
            End Using
        End Using
    End Sub
    ' Bewegt ein Item innerhalb einer Liste an eine andere Stelle
    Private Function MoveListItemToPosition(ByVal list As IList, ByVal oldIndex As Integer, ByVal newIndex As Integer) As Boolean
        ' newIndex is an insertion slot counted before removal, 0 to Count. Slot oldIndex or
        ' oldIndex+1 would leave the item where it is, so False is returned and the list is
        ' untouched.
        Try
            If oldIndex = newIndex Or oldIndex = newIndex - 1 Then Return False

            Dim item As Object = list(oldIndex)

            list.Remove(item)

            ' Removal shifted later items up by one: moving index 0 to slot 3 of four items ends
            ' at index 2, after the item that was at index 2.
            If newIndex > oldIndex Then
                newIndex -= 1
            End If

            list.Insert(newIndex, item)

            Return True

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try
    End Function
End Class
