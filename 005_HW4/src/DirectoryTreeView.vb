''' <summary>
''' Tree of the drives and folders of this computer, for frmExplorer. Folders are read when a node
''' is expanded. A drive node is named like "C:\", so FullPath gives "C:\\Data" for a folder below
''' it; frmExplorer removes the doubled separator.
''' </summary>
Public Class DirectoryTreeView
    Inherits TreeView

    Public Sub New()
        Me.PathSeparator = IO.Path.DirectorySeparatorChar
        Me.HideSelection = False
        RefreshTree()
    End Sub

    ''' <summary>
    ''' Rebuilds the drive nodes; each gets its folders as soon as it is expanded.
    ''' </summary>
    Public Sub RefreshTree()
        BeginUpdate()
        Nodes.Clear()
        For Each drive As String In Environment.GetLogicalDrives()
            Dim node As New TreeNode(drive)
            Nodes.Add(node)
            AddDummy(node)
        Next
        EndUpdate()
    End Sub

    ''' <summary>
    ''' Expands the tree down to the given folder and selects its node (which raises AfterSelect).
    ''' Returns False and leaves the selection as it is when the folder is not in the tree.
    ''' </summary>
    Public Function SelectDirectory(ByVal path As String) As Boolean
        If String.IsNullOrEmpty(path) Then Return False
        Dim fullPath As String
        Try
            fullPath = IO.Path.GetFullPath(path)
        Catch ex As Exception
            Return False
        End Try
        If Not IO.Directory.Exists(fullPath) Then Return False

        Dim root As String = IO.Path.GetPathRoot(fullPath)
        Dim current As TreeNode = Nothing
        For Each node As TreeNode In Nodes
            If String.Equals(node.Text, root, StringComparison.OrdinalIgnoreCase) Then
                current = node
                Exit For
            End If
        Next
        If current Is Nothing Then Return False

        Dim parts() As String = fullPath.Substring(root.Length).Split(New Char() {IO.Path.DirectorySeparatorChar, IO.Path.AltDirectorySeparatorChar}, StringSplitOptions.RemoveEmptyEntries)
        For Each part As String In parts
            current.Expand()
            Dim found As TreeNode = Nothing
            For Each child As TreeNode In current.Nodes
                If String.Equals(child.Text, part, StringComparison.OrdinalIgnoreCase) Then
                    found = child
                    Exit For
                End If
            Next
            If found Is Nothing Then Return False
            current = found
        Next
        SelectedNode = current
        current.EnsureVisible()
        Return True
    End Function

    Protected Overrides Sub OnBeforeExpand(ByVal e As TreeViewCancelEventArgs)
        MyBase.OnBeforeExpand(e)
        ' A node holding only the placeholder gets its folders now.
        If e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).Tag Is DummyTag Then
            e.Node.Nodes.Clear()
            For Each dir As String In GetSubDirectories(NodePath(e.Node))
                Dim child As New TreeNode(IO.Path.GetFileName(dir))
                e.Node.Nodes.Add(child)
                AddDummy(child)
            Next
        End If
    End Sub

    Private Shared ReadOnly DummyTag As New Object

    ''' <summary>
    ''' A placeholder child makes a folder expandable before its folders are read. Folders without
    ''' subfolders lose it on the first expansion.
    ''' </summary>
    Private Shared Sub AddDummy(ByVal node As TreeNode)
        node.Nodes.Add(New TreeNode("") With {.Tag = DummyTag})
    End Sub

    ''' <summary>
    ''' The folder of a node: the drive name followed by the node texts.
    ''' </summary>
    Private Shared Function NodePath(ByVal node As TreeNode) As String
        Dim parts As New List(Of String)
        Dim current As TreeNode = node
        While current.Parent IsNot Nothing
            parts.Insert(0, current.Text)
            current = current.Parent
        End While
        Return IO.Path.Combine(current.Text, String.Join(IO.Path.DirectorySeparatorChar, parts.ToArray()))
    End Function

    ''' <summary>
    ''' Sorted folder names; a drive that is not ready or a folder without access gives none.
    ''' </summary>
    Private Shared Function GetSubDirectories(ByVal path As String) As String()
        Try
            Dim dirs() As String = IO.Directory.GetDirectories(path)
            Array.Sort(dirs, StringComparer.OrdinalIgnoreCase)
            Return dirs
        Catch ex As Exception
            Return New String() {}
        End Try
    End Function

End Class
