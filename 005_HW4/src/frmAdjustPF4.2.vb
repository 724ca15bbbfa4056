' Sets up the PF4 adjustment form. The constructors bind the form to one unit entry of IniFile,
' create the IxlaVia.PF4 device from that unit's ID, start the background worker and then
' translate the visible texts. Translation walks the control tree recursively through
' InitLanguage, which hands menu items to InitMenu and tree nodes to InitTreeNode. All three look
' up a six-digit key built from the element's Tag in the "[form.AdjustPF4]" section of the
' language file. Each routine catches its own exceptions and passes them to Event_Logg, so a
' failure ends only the call in which it occurred.
Partial Public Class frmAdjustPF4
    Inherits HW4.MyBaseForm

    ''' <summary>
    ''' Configured in the constructor to report progress and accept cancellation before it is
    ''' started.
    ''' </summary>
    Protected WithEvents ThreadWorker As New System.ComponentModel.BackgroundWorker
    Protected PasswordEntered As Boolean = False

#Region "Init Form"
    Public Sub New()
        ' Uses the unit index held in Var.StrTrv_.iMem.
        Me.New(Var.StrTrv_.iMem)
    End Sub

    Public Sub New(ByVal index As Integer)

        InitializeComponent()
        Try
            INI_Index = index
            ' Status is set before the worker starts, so the worker already sees InProgress when
            ' it runs.
            CommunicationStatus = eStatus.InProgress
            Device = New IxlaVia.PF4(IniFile.StrUnit(INI_Index).sUnitID)
            ThreadWorker.WorkerReportsProgress = True
            ThreadWorker.WorkerSupportsCancellation = True
            ' The worker is started before InitForm, so its work can run while the
            ' form is still being initialised.
            ThreadWorker.RunWorkerAsync()
            InitForm()
            InitLanguage(Me)
            InitLanguage(cmsDiffPressCalibTable)
            InitLanguage(cmsTempCalibTable)
            ' Calls the timer handler once directly so its first update does not wait for the
            ' first tick; no event args are passed.
            Timer1_Tick(Me, Nothing)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitLanguage(ByVal Contr As Control)
        Dim Result As String
        Try
            ' Val returns 0 for a missing or non-numeric Tag, so such controls keep their designer
            ' text; for example Tag "42" becomes key "000042".
            If Val(Contr.Tag) > 0 Then
                Result = INI.ReadLanguageFile("[form.AdjustPF4]", Format(Val(Contr.Tag), "000000"))
                ' An empty lookup result leaves the current text unchanged.
                If Result > "" Then Contr.Text = Result
            End If
            If Contr.Controls.Count > 0 Then
                For Each SubContr As Control In Contr.Controls
                    InitLanguage(SubContr)
                Next
            End If
            ' GetType Is compares exact types, so classes derived from MenuStrip,
            ' ContextMenuStrip, TreeView or ListView are not matched here.
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim mStrip As MenuStrip = Contr
                For Each Men As ToolStripItem In mStrip.Items
                    ' Separators and other items that are not menu items are skipped.
                    If Men.GetType Is GetType(ToolStripMenuItem) Then
                        InitMenu(Men)
                    End If
                Next
            End If
            If Contr.GetType Is GetType(ContextMenuStrip) Then
                Dim mStrip As ContextMenuStrip = Contr
                For Each Men As ToolStripItem In mStrip.Items
                    If Men.GetType Is GetType(ToolStripMenuItem) Then
                        InitMenu(Men)
                    End If
                Next
            End If
            If Contr.GetType Is GetType(TreeView) Then
                Dim ttTreeView As TreeView = Contr
                For Each mNode As TreeNode In ttTreeView.Nodes
                    InitTreeNode(mNode)
                Next
            End If
            ' Column headers are not in Controls, so their Tags are translated here.
            If Contr.GetType Is GetType(ListView) Then
                Dim mListView As ListView = Contr
                For Each mColumn As ColumnHeader In mListView.Columns
                    If Val(mColumn.Tag) > 0 Then
                        Result = INI.ReadLanguageFile("[form.AdjustPF4]", Format(Val(mColumn.Tag), "000000"))
                        If Result > "" Then mColumn.Text = Result
                    End If
                Next
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Dim Result As String
        Try
            If Val(Node.Tag) > 0 Then
                Result = INI.ReadLanguageFile("[form.AdjustPF4]", Format(Val(Node.Tag), "000000"))
                If Result > "" Then Node.Text = Result
            End If
            ' Recurses through child nodes at any depth.
            For Each SubNode As TreeNode In Node.Nodes
                InitTreeNode(SubNode)
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Dim Result As String
        Try
            If Val(Menu.Tag) > 0 Then
                Result = INI.ReadLanguageFile("[form.AdjustPF4]", Format(Val(Menu.Tag), "000000"))
                If Result > "" Then Menu.Text = Result
            End If
            For Each SubMenu As ToolStripItem In Menu.DropDownItems
                ' Only menu items are recursed into; other drop-down items keep their text.
                If SubMenu.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(SubMenu)
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

End Class
