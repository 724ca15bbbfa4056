''' <summary>
''' Test helper (not part of HW4): starts the real frmMain as HW4.exe does, behind a passed licence
''' check: Var.IDOK is set, as CheckID sets it, and the start dialog is closed as a passed check
''' closes it. When the main window is shown (its Load has returned) it prints the main menu and the
''' device tree, one line each, and closes the window, so the process ends as a user's close ends it.
''' </summary>
Public Class Harness

    Private Shared Window As Form

    <STAThread()>
    Public Shared Sub Main()
        HW4.Var.IDOK = True
        Dim T As New Timer With {.Interval = 200}
        AddHandler T.Tick, AddressOf Tick
        T.Start()
        Window = CType(Activator.CreateInstance(GetType(HW4.Var).Assembly.GetType("HW4.frmMain"), True), Form)
        AddHandler Window.Shown, Sub() Window.BeginInvoke(New MethodInvoker(AddressOf Report))
        Application.Run(Window)
    End Sub

    Private Shared Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToArray
            If TypeOf F Is HW4.frmUserInterface1 AndAlso F.Visible Then F.Close()
        Next
    End Sub

    Private Shared Sub Report()
        Dim Menu As MenuStrip = Window.Controls.OfType(Of MenuStrip).First
        Console.WriteLine("MENU " & String.Join("|", Menu.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text)))
        Dim Tree As TreeView = CType(Window.Controls.Find("trvMenu", True).First, TreeView)
        Console.WriteLine("TREE " & String.Join("|", Tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text)))
        Console.Out.Flush()
        Window.Close()
    End Sub

End Class
