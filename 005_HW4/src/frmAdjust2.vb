' Sets up the adjustment form for one configured unit and localizes its texts. Both constructors
' read the unit's settings from IniFile.StrUnit by INI_Index to build the HygroClip Device and
' choose its communication path. If the unit qualifies as PT100, they call InitPT100 and mark
' communication completed; otherwise they start the BackgroundWorker. Language texts come from the
' "[form.Adjust2]" section: InitLanguage walks the control tree and hands menus and tree nodes to
' InitMenu and InitTreeNode, while LNG resolves coded text constants with a built-in fallback.
Imports System.Drawing
Imports System.Threading
Imports System.ComponentModel
Imports IxlaVia

''' <summary>
''' Partial Class: Objectrahmen, Initialisierung, Konstanten, Hilfsfunktionen
''' </summary>
Partial Public Class frmAdjust2
    Inherits MyBaseForm

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; each stays Nothing until it is
    ''' assigned.
    ''' </summary>
    Friend WithEvents lblHumiNa As System.Windows.Forms.Label
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txbAdjustRange As System.Windows.Forms.TextBox
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents tsmAdjustRange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlPT100 As System.Windows.Forms.Panel
    Friend WithEvents llPT100Adjust As System.Windows.Forms.LinkLabel
    Friend WithEvents lblPT100Unit As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents lblPT100Value As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents tbPT100Ref As System.Windows.Forms.TextBox
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents AwReferenzToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRestoreKalibration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlHumiChart As System.Windows.Forms.Panel
    Friend WithEvents RoChart1 As RoChart.RoChart
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents lblChartSpan As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar

    ''' <summary>
    ''' Built in the constructor from the first character of the unit ID, then switched to HCC or
    ''' HygroLog communication depending on that ID.
    ''' </summary>
    Protected WithEvents Device As IxlaVia.HygroClip
    Protected WithEvents ThreadWorker As New System.ComponentModel.BackgroundWorker
    Protected DevicePassword As IxlaVia.HygroClip.HygroClipPassword
    Protected PasswordEntered As Boolean = False
    ''' <summary>
    ''' Index into both IniFile.StrUnit and Var.StrMyUnitDB, so both tables must hold an entry at
    ''' this position.
    ''' </summary>
    Protected INI_Index As Integer
    ''' <summary>
    ''' Decided once in the constructor; True means InitPT100 runs and the background worker is
    ''' never started.
    ''' </summary>
    Protected IsPT100 As Boolean
    Protected TempAquire As IxlaVia.HygroClip.DeviceTempAquire
    Protected InternalSimulation As IxlaVia.HygroClip.MeasureSimulation
    Protected InternalReadout As IxlaVia.HygroClip.MeasureSimulation
    Private DelegatReadTimerTick As New IntegerDelegat(AddressOf ReadTimerTick)

    Public Sub New()
        MyBase.New()
        Try
            ' The parameterless constructor takes the unit index from Var.StrTrv_.iMem; the other
            ' overload takes it as an argument and otherwise follows the same steps.
            INI_Index = Var.StrTrv_.iMem
            ' Status starts as InProgress; in this constructor only the PT100 branch sets it to
            ' Completed.
            CommunicationStatus = eStatus.InProgress
            ' CChar keeps only the first character of sUnitID.
            Device = New HygroClip(CChar(IniFile.StrUnit(INI_Index).sUnitID))

            TempAquire = New HygroClip.DeviceTempAquire
            InternalSimulation = New HygroClip.MeasureSimulation
            InternalReadout = New HygroClip.MeasureSimulation
            DevicePassword = New HygroClip.HygroClipPassword

            ' An ID of "F" leaves the default communication settings; any other ID uses HCC with
            ' the configured baud rate and probe number.
            If IniFile.StrUnit(INI_Index).sUnitID <> "F" Then
                Device.CommViaHCC = True
                Device.DeviceBaudrate = IniFile.StrUnit(INI_Index).sUnitBaudrate
                Device.HCCProbeNumber = SelectedProbeNumber
                ' For "K", HCC is switched off again in favour of HygroLog, and only here can a
                ' unit count as PT100. That requires both the PT100 option type and a probe number
                ' above 2, so probe 3 qualifies but probe 2 does not.
                If IniFile.StrUnit(INI_Index).sUnitID = "K" Then
                    Device.CommViaHCC = False
                    Device.CommViaHygroLog = True
                    If Var.StrMyUnitDB(INI_Index).MyData.OptionType = Command.eOptionType.OPTION_PT100 And SelectedProbeNumber > 2 Then
                        IsPT100 = True
                    End If
                End If
            End If

            ' The worker is started only for non-PT100 units, and it is started before
            ' InitializeComponent is called.
            If Not IsPT100 Then
                With ThreadWorker
                    '    Set to true when you support progress updates (calling the ReportProeress method)
                    .WorkerReportsProgress = True
                    ' Set to true when you support cancellation and have some code to handle it
                    ' in the DoWork event handler.
                    .WorkerSupportsCancellation = True
                    ' Start the Asynchronous operation.
                    .RunWorkerAsync()
                End With
            End If

            '######################################################################################
            '### Initialisieren: Sprache (Generell) - Datum - Status - Datengrid - Beschriftung ###
            '######################################################################################
            InitializeComponent()
            ' Localization runs after InitializeComponent so the controls it walks already exist.
            InitForm()
            InitLanguage(Me)
            ' The context menu is localized on its own because the walk over Me.Controls does not
            ' reach it.
            InitLanguage(Me.ContextMenuStrip1)


            If IsPT100 Then
                InitPT100()
                CommunicationStatus = eStatus.Completed
            End If
        Catch ex As Exception
            ' Exceptions are logged and not rethrown, so the caller still receives the form
            ' object.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public Sub New(ByVal index As Integer)
        MyBase.New()
        Try
            INI_Index = index
            CommunicationStatus = eStatus.InProgress
            Device = New HygroClip(CChar(IniFile.StrUnit(INI_Index).sUnitID))

            TempAquire = New HygroClip.DeviceTempAquire
            InternalSimulation = New HygroClip.MeasureSimulation
            InternalReadout = New HygroClip.MeasureSimulation
            DevicePassword = New HygroClip.HygroClipPassword


            If IniFile.StrUnit(INI_Index).sUnitID <> "F" Then
                Device.CommViaHCC = True
                Device.DeviceBaudrate = IniFile.StrUnit(INI_Index).sUnitBaudrate
                Device.HCCProbeNumber = SelectedProbeNumber
                If IniFile.StrUnit(INI_Index).sUnitID = "K" Then
                    Device.CommViaHCC = False
                    Device.CommViaHygroLog = True
                    If Var.StrMyUnitDB(INI_Index).MyData.OptionType = Command.eOptionType.OPTION_PT100 And SelectedProbeNumber > 2 Then
                        IsPT100 = True
                    End If
                End If
            End If

            If Not IsPT100 Then
                With ThreadWorker
                    '    Set to true when you support progress updates (calling the ReportProeress method)
                    .WorkerReportsProgress = True
                    ' Set to true when you support cancellation and have some code to handle it
                    ' in the DoWork event handler.
                    .WorkerSupportsCancellation = True
                    ' Start the Asynchronous operation.
                    .RunWorkerAsync()
                End With
            End If
            '######################################################################################
            '### Initialisieren: Sprache (Generell) - Datum - Status - Datengrid - Beschriftung ###
            '######################################################################################
            InitializeComponent()
            InitForm()
            InitLanguage(Me)
            InitLanguage(Me.ContextMenuStrip1)


            If IsPT100 Then
                InitPT100()
                CommunicationStatus = eStatus.Completed
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#Region "### Grundfunktionen ####"
    Private Sub InitLanguage(ByVal Contr As Control)
        Dim rm As String
        Try
            ' Val of a non-numeric or empty Tag gives 0, which skips the lookup. A Tag of "12"
            ' reads key "000012".
            If Val(Contr.Tag) > 0 Then
                rm = Var.INI.ReadLanguageFile("[form.Adjust2]", Format(Val(Contr.Tag), "000000"))
                ' An empty lookup result leaves the designer text unchanged.
                If rm > "" Then Contr.Text = rm
            End If
            'Untergeordnete Controls setzen
            If Contr.Controls.Count > 0 Then
                For Each SubControl As Control In Contr.Controls
                    InitLanguage(SubControl)
                Next
            End If

            ' The exact-type comparison means subclasses of MenuStrip, ContextMenuStrip, TreeView
            ' or ListView do not take these branches.
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim MenuStripControl As MenuStrip = CType(Contr, MenuStrip)
                For Each MenuItem As ToolStripMenuItem In MenuStripControl.Items
                    InitMenu(CType(MenuItem, ToolStripMenuItem))
                Next
            End If

            If Contr.GetType Is GetType(ContextMenuStrip) Then
                Dim StripControl As ContextMenuStrip = CType(Contr, ContextMenuStrip)
                For Each MenuItem As ToolStripMenuItem In StripControl.Items
                    InitMenu(CType(MenuItem, ToolStripMenuItem))
                Next
            End If

            If Contr.GetType Is GetType(TreeView) Then
                Dim TreeControl As TreeView = CType(Contr, TreeView)
                For Each Node As TreeNode In TreeControl.Nodes
                    InitTreeNode(Node)
                Next
            End If

            If Contr.GetType Is GetType(ListView) Then
                Dim ListView1 As ListView = CType(Contr, ListView)
                Dim Col As ColumnHeader
                For Each Col In ListView1.Columns
                    ' Unlike the other branches, the header text is assigned even when the lookup
                    ' returns an empty string.
                    Col.Text = Var.INI.ReadLanguageFile("[form.Adjust2]", Format(Val(Col.Tag), "000000"))
                Next
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Dim rm As String
        Try
            ' Uses the same Tag-to-key rule as InitLanguage, then recurses so nested nodes at any
            ' depth are translated.
            If Val(Node.Tag) > 0 Then
                rm = Var.INI.ReadLanguageFile("[form.Adjust2]", Format(Val(Node.Tag), "000000"))
                If rm > "" Then Node.Text = rm
            End If
            For Each ChildNode As TreeNode In Node.Nodes
                InitTreeNode(ChildNode)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Dim rm As String
        Try
            If Val(Menu.Tag) > 0 Then
                rm = Var.INI.ReadLanguageFile("[form.Adjust2]", Format(Val(Menu.Tag), "000000"))
                If rm > "" Then Menu.Text = rm
            End If
            ' Only ToolStripMenuItem entries are recursed; separators and other item types are
            ' skipped.
            For Each SubMenuItem As ToolStripItem In Menu.DropDownItems
                If SubMenuItem.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(CType(SubMenuItem, ToolStripMenuItem))
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' TextConst has one leading character, a three-digit text number, then the fallback text.
    ''' "X012Save" reads key "000012" and falls back to "Save".
    ''' </summary>
    Protected Function LNG(ByVal TextConst As String) As String
        Try
            ' Characters 1 to 3 give the text number: "X012Save" yields "012", so Val gives 12. A
            ' non-numeric code gives 0 and skips the lookup.
            Dim LNG_NR As Integer = CInt(Val(TextConst.Substring(1, 3)))
            If LNG_NR > 0 Then
                LNG = Var.INI.ReadLanguageFile("[form.Adjust2]", Format(LNG_NR, "000000"))
            End If
            ' The unassigned function result compares equal to "", so a missing number or an empty
            ' lookup both fall back to the text after the fourth character, e.g. "X000Save" gives
            ' "Save".
            If LNG = "" Then LNG = TextConst.Remove(0, 4)
        Catch Ex As Exception
            Var.Event_Logg(Ex.Message, Ex.StackTrace)
            ' A constant shorter than four characters makes Substring throw, and this branch
            ' returns "???".
            LNG = "???"
        End Try
    End Function
#End Region

End Class
