Imports IxlaVia
Partial Class frmAdjustLowDp
    Inherits HW4.MyBaseForm

    Friend WithEvents llAdjustTemp As System.Windows.Forms.LinkLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblTempID As System.Windows.Forms.Label
    Friend WithEvents lblTempDate As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents lblOriginalTempPoints As System.Windows.Forms.Label
    Friend WithEvents lblHumiAdjustPoints As System.Windows.Forms.Label
    Friend WithEvents lblOriginalHumiPoints As System.Windows.Forms.Label
    Friend WithEvents tsmGenerateDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblHumiAquire2 As System.Windows.Forms.Label
    Friend WithEvents lblHumiAquire As System.Windows.Forms.Label
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LadenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblRefPrefix As System.Windows.Forms.Label
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents lblHumiNa As System.Windows.Forms.Label
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlHumiChart As System.Windows.Forms.Panel
    Friend WithEvents RoChart1 As RoChart.RoChart
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents lblChartSpan As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Label13 As System.Windows.Forms.Label
#Region " Member "
    Protected WithEvents Device As LowDp
    Protected WithEvents ThreadWorker As New System.ComponentModel.BackgroundWorker With {.WorkerSupportsCancellation = True}
#End Region
    Protected PasswordEntered As Boolean = False
    Protected INI_Index As Integer
    Protected DeviceAquiredData As New LowDp.HumiAcquiredData
    Protected DeviceSensorData As New LowDp.HumiAdjustData
    Protected DevicePT1000Data As New LowDp.PT1000Quoeff
    Protected DeviceInternalSensorData As New LowDp.InternalSensorData
    Private ForceClose As Boolean
    Private DelegatReadTimerTick As New IntegerDelegat(AddressOf ReadTimerTick)

    Public Sub New()
        Try
            If CheckShowDisclaimer() = True Then
                INI_Index = Var.StrTrv_.iMem
                Me.CommunicationStatus = MyBaseForm.eStatus.InProgress
                Device = New LowDp(IniFile.StrUnit(INI_Index).sUnitID)
                If Not IniFile.StrUnit(INI_Index).sUnitID = "f" Then
                    Device.CommViaHCC = True
                    Device.DeviceBaudrate = IniFile.StrUnit(INI_Index).sUnitBaudrate
                    Device.HCCProbeNumber = SelectedProbeNumber
                    If IniFile.StrUnit(INI_Index).sUnitID = "K" Then
                        Device.CommViaHCC = False
                        Device.CommViaHygroLog = True
                    End If
                End If
                ThreadWorker.WorkerReportsProgress = True
                ThreadWorker.WorkerSupportsCancellation = True
                ThreadWorker.RunWorkerAsync()
                ' Dieser Aufruf ist für den Designer erforderlich.
                InitializeComponent()
                ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
                InitForm()
                InitLanguage(Me)
                InitLanguage(Me.ContextMenuStrip1)
            Else
                Me.Visible = False
                Me.WindowState = FormWindowState.Minimized
                Me.CommunicationStatus = MyBaseForm.eStatus.Completed
                ForceClose = True
            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Public Sub New(ByVal index As Integer)
        Try
            If CheckShowDisclaimer() = True Then
                INI_Index = index
                Me.CommunicationStatus = MyBaseForm.eStatus.InProgress
                Device = New LowDp(IniFile.StrUnit(INI_Index).sUnitID)
                If Not IniFile.StrUnit(INI_Index).sUnitID = "f" Then
                    Device.CommViaHCC = True
                    Device.DeviceBaudrate = IniFile.StrUnit(INI_Index).sUnitBaudrate
                    Device.HCCProbeNumber = SelectedProbeNumber
                    If IniFile.StrUnit(INI_Index).sUnitID = "K" Then
                        Device.CommViaHCC = False
                        Device.CommViaHygroLog = True
                    End If
                End If
                ThreadWorker.WorkerReportsProgress = True
                ThreadWorker.WorkerSupportsCancellation = True
                ThreadWorker.RunWorkerAsync()
                ' Dieser Aufruf ist für den Designer erforderlich.
                InitializeComponent()
                ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
                InitForm()
                InitLanguage(Me)
                InitLanguage(Me.ContextMenuStrip1)
            Else
                Me.Visible = False
                Me.WindowState = FormWindowState.Minimized
                Me.CommunicationStatus = MyBaseForm.eStatus.Completed
                ForceClose = True
            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub InitLanguage(ByVal Contr As System.Windows.Forms.Control)
        Dim Buffer As String
        Try
            If Val(Contr.Tag) > 0 Then
                Buffer = Var.INI.ReadLanguageFile("[form.AdjustLowDp]", Format(Val(Contr.Tag), "000000"))
                If Buffer > "" Then
                    Contr.Text = Buffer
                End If
            End If
            If Contr.Controls.Count > 0 Then
                For Each sControl As System.Windows.Forms.Control In Contr.Controls
                    InitLanguage(sControl)
                Next
            End If
            If Contr.GetType Is GetType(System.Windows.Forms.MenuStrip) Then
                With CType(Contr, System.Windows.Forms.MenuStrip)
                    For Each tsmItem As System.Windows.Forms.ToolStripMenuItem In .Items
                        InitMenu(tsmItem)
                    Next
                End With
            End If
            If Contr.GetType Is GetType(System.Windows.Forms.ContextMenuStrip) Then
                With CType(Contr, System.Windows.Forms.ContextMenuStrip)
                    For Each tsmItem As System.Windows.Forms.ToolStripMenuItem In .Items
                        InitMenu(tsmItem)
                    Next
                End With
            End If
            If Contr.GetType Is GetType(System.Windows.Forms.TreeView) Then
                With CType(Contr, System.Windows.Forms.TreeView)
                    For Each Node As System.Windows.Forms.TreeNode In .Nodes
                        InitTreeNode(Node)
                    Next
                End With
            End If
            If Contr.GetType Is GetType(System.Windows.Forms.ListView) Then
                With CType(Contr, System.Windows.Forms.ListView)
                    For Each col As System.Windows.Forms.ColumnHeader In .Columns
                        col.Text = Var.INI.ReadLanguageFile("[form.AdjustLowDp]", Format(Val(col.Tag), "000000"))
                    Next
                End With
            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
End Class
