' Shows a settings form for an HP23 device, either read live from the device or loaded offline
' from an XML file. Online constructors start a BackgroundWorker that sets the port and protocol
' from the INI unit entry and reads status, measurement, manufacturing, properties, FDA data and
' formula interpreter one after another. The completion handler then removes tree pages and hides
' controls for features the device reports as absent, and binds the controls to the device
' objects. Captions come from the language file through the numeric keys in control, menu and tree
' node tags.
Imports System.ComponentModel

Partial Public Class frmHP23
    Inherits HW4.MyBaseForm

    ''' <summary>
    ''' Holds every data object that the binding sources show. The worker fills it in the
    ''' background, and the offline constructor fills it from a file.
    ''' </summary>
    Private WithEvents Device As IxlaVia.HP23
    Private WithEvents ThreadWorker As New System.ComponentModel.BackgroundWorker

    Private PasswordEntered As Boolean = False
    Private NewAddress As Integer = -1

    ''' <summary>
    ''' Starts the read before InitializeComponent. The Load handler later waits for the worker to
    ''' finish, so the read overlaps with building the controls.
    ''' </summary>
    Public Sub New()

        Try
            INI_Index = StrTrv_.iMem
            CommunicationStatus = eStatus.InProgress
            Device = New IxlaVia.HP23(IniFile.StrUnit(INI_Index).sUnitID)
            ThreadWorker.RunWorkerAsync()              ' Multithreading starten
            InitializeComponent()                      ' Dieser Aufruf ist für den Designer erforderlich.
            InitForm()
            InitLanguage(Me)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    ''' <summary>
    ''' Same online start-up as the parameterless constructor, but the INI unit is given by the
    ''' caller instead of taken from StrTrv_.iMem.
    ''' </summary>
    Public Sub New(ByVal Index As Integer)
        ' Dieser Aufruf ist für den Designer erforderlich.

        Try
            INI_Index = Index
            CommunicationStatus = eStatus.InProgress
            Device = New IxlaVia.HP23(IniFile.StrUnit(INI_Index).sUnitID)
            ThreadWorker.RunWorkerAsync()               ' Multithreading starten

            InitializeComponent()

            ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
            InitForm()
            InitLanguage(Me)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Offline mode: no worker is started. The device is created with ID "P" and filled from the
    ''' XML file, and controls that only make sense with a connected device are hidden.
    ''' </summary>
    Public Sub New(ByVal Filename As String)
        Try

            InitializeComponent()
            INI_Index = StrTrv_.iMem


            Device = New IxlaVia.HP23("P"c)
            OfflineMode = True

            InitLanguage(Me)
            InitForm()

            btnOK.Visible = False
            btAdopt.Visible = False
            LLbl1kLanguage.Visible = False
            llContrast.Visible = False
            llChangeAddress.Visible = False
            llChangeProtection.Visible = False
            tsmExtras.Visible = False
            llSetTime.Visible = False
            LblNow.Visible = False
            LblNewResult.Visible = False
            ' Node 0 is removed here, so the node order of this offline tree differs from the
            ' online one.
            TreeView1.Nodes(0).Remove()
            llRelaisOn.Visible = False
            llRelaisOff.Visible = False
            llBeepOn.Visible = False
            llBeepOff.Visible = False
            llTestAwqBeeper.Visible = False
            HasFormulaInterpreter = True


            ' On failure the form still binds and shows, but with an error status and without the
            ' file name in the title.
            If Device.LoadFromXML(Filename, Device.Properties) Then
                lblStatus.Text = ""
                Me.Text = Me.Text & " - " & IO.Path.GetFileName(Filename)
            Else
                lblStatus.Text = LNG("$058Fehler in der Datei")
            End If
            If Device.Properties.FormulaInterpreter IsNot Nothing Then
                Device.FormulaInterpreter = Device.Properties.FormulaInterpreter
            End If

            ' Binding is done last, so the controls show the loaded properties and the interpreter
            ' taken from the file.
            ActivateDataBinding()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub


#Region "Databinding aktivieren"
    ''' <summary>
    ''' Points every binding source at the current device objects. It must run after those objects
    ''' are filled, so the online path calls it only from the completion handler. It is called again
    ''' whenever data is re-read.
    ''' </summary>
    Private Sub ActivateDataBinding()
        PropertiesBinding.DataSource = Device.Properties
        PropertiesP1Binding.DataSource = Device.Properties.Probes(0)
        StatusInfoBinding.DataSource = Device.StatusInfo
        MeasureBinding.DataSource = Device.Measure
        Probe1Binding.DataSource = Device.Measure.Probe(0)
        MFGBinding.DataSource = Device.MFG
        DACBinding.DataSource = Device.Properties.DAC(0)
        RelaisBinding.DataSource = Device.Properties.Relais(0)
        FormulaBinding.DataSource = Device.FormulaInterpreter
        ' AWMode 1 selects the AWQ radio button and 0 the AWE one. Any other value leaves both as
        ' they were.
        If Device.Properties.AWMode = 1 Then rbAWQ.Checked = True
        If Device.Properties.AWMode = 0 Then rbAWE.Checked = True

        InitTextBoxValidation(Me)

    End Sub
#End Region

#Region "Neuinitialisierung"
    ''' <summary>
    ''' Starts a new read after a failure; the completion handler then evaluates the result again.
    ''' </summary>
    Public Overrides Sub DoRetry()
        CommunicationStatus = eStatus.InProgress
        ThreadWorker.RunWorkerAsync()                       ' Multithreading starten
    End Sub
#End Region

#Region "Datenaustausch Hauptthread - Worker"

#Region "Set Port and Protocol"
    ''' <summary>
    ''' A blank unit interface address marks the device as a slave, reached through the master's
    ''' interface type and address. Otherwise the unit's own interface settings are used. The HP23
    ''' object is changed in place, and errors are only logged.
    ''' </summary>
    Public Shared Sub SetHP23PortSettings(ByVal IniIndex As Integer, ByRef HP23Ref As IxlaVia.HP23)
        Try
            HP23Ref.Address = IniFile.StrUnit(IniIndex).byUnitAddress

            If IniFile.StrUnit(IniIndex).sUnitInterfaceAdr = "" Then
                ' Gerät ist Slave
                HP23Ref.Slave = True
                ' Portart der MasterSend/Receive Interface einsetzen
                If IniFile.StrUnit(IniIndex).iMasterInterface = 0 Then HP23Ref.PortType = IxlaVia.Communication.ePortType.COM
                ' Interface codes 0, 1 and 2 map to COM, USB and TCP. Any other value leaves
                ' PortType as it was.
                If IniFile.StrUnit(IniIndex).iMasterInterface = 1 Then HP23Ref.PortType = IxlaVia.Communication.ePortType.USB
                If IniFile.StrUnit(IniIndex).iMasterInterface = 2 Then HP23Ref.PortType = IxlaVia.Communication.ePortType.TCP
                ' PortAdresse einsetzen
                HP23Ref.PortAddress = IniFile.StrUnit(IniIndex).sMasterInterfaceAdr
            Else
                ' Gerät ist Master
                HP23Ref.Slave = False
                ' Portart der Unit Send/Receive Interface einsetzen
                If IniFile.StrUnit(IniIndex).iUnitInterface = 0 Then HP23Ref.PortType = IxlaVia.Communication.ePortType.COM
                If IniFile.StrUnit(IniIndex).iUnitInterface = 1 Then HP23Ref.PortType = IxlaVia.Communication.ePortType.USB
                If IniFile.StrUnit(IniIndex).iUnitInterface = 2 Then HP23Ref.PortType = IxlaVia.Communication.ePortType.TCP
                ' PortAdresse einsetzen
                HP23Ref.PortAddress = IniFile.StrUnit(IniIndex).sUnitInterfaceAdr
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "ThreadWorker DoWork"
    ''' <summary>
    ''' Runs on the worker thread. Each read is attempted only if the one before it returned
    ''' SUCCESS, so e.Result holds the first failing code or SUCCESS.
    ''' </summary>
    Private Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadWorker.DoWork
        Dim retCode As IxlaVia.AsciiProtocol.eCODE
        Dim Data As New IxlaVia.HP23.ReadAllClass
        Try
            SetHP23PortSettings(INI_Index, Device)
            retCode = Device.Read(Device.StatusInfo)
            If retCode = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then retCode = Device.Read(Device.Measure)
            ' The read-all block arrives in one object and is then split into the device's MFG,
            ' Properties and FDA objects, which the form binds to.
            If retCode = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then retCode = Device.Read(Data)
            If retCode = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                Data.SetMFG(Device.MFG)
                Data.SetProperties(Device.Properties)
                Data.SetFDA(Device.FDA)
            End If
            If retCode = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then retCode = Device.Read(Device.FormulaInterpreter)
            e.Result = retCode
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "ThreadWorker WorkerComplete"
    ''' <summary>
    ''' Runs after the read finishes. On success it removes unsupported pages, hides unused controls
    ''' and binds the data; on failure it only sets the status.
    ''' </summary>
    Private Sub backgroundWorker1_completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ThreadWorker.RunWorkerCompleted
        Try
            If e.Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                CommunicationStatus = eStatus.Success
                lblStatus.Text = LNG("$002OK")
                Me.Text = Me.Text & " " & Device.MFG.DeviceName

                Dim Display As Boolean = Device.StatusInfo.Display
                ' Versions are compared as text, so "V1.9b" < "V2.0a" is true because '1' sorts
                ' before '2'. P devices need V2.0a and H devices V2.1a for the formula page.
                If Device.DeviceID = "P" And Device.Measure.Version < "V2.0a" Then
                    TreeView1.Nodes(9).Remove()
                    HasFormulaInterpreter = False
                ElseIf Device.DeviceID = "H" And Device.Measure.Version < "V2.1a" Then
                    TreeView1.Nodes(9).Remove()
                    HasFormulaInterpreter = False
                Else
                    If Device.DeviceID = "H" Then InitCalcSelect(True)
                    HasFormulaInterpreter = True
                End If

                ' Tree nodes are removed in falling index order (9, 8, 7, 5, 4). Each Remove then
                ' leaves the lower indices still pointing at their original pages.
                If Device.MFG.Relais = False Then
                    TreeView1.Nodes(8).Remove()
                Else
                    ' Labels are hidden from the top down. For example, RelaisCount 2 hides
                    ' lblRel3 and lblRel4 and keeps lblRel2.
                    If Device.MFG.RelaisCount < 4 Then lblRel4.Visible = False
                    If Device.MFG.RelaisCount < 3 Then lblRel3.Visible = False
                    If Device.MFG.RelaisCount < 2 Then lblRel2.Visible = False
                End If

                If Device.MFG.AwQuick = False Then
                    TreeView1.Nodes(7).Remove()
                Else
                    If Device.MFG.BeeperAWQ = False Then CheckBox10.Enabled = False : llTestAwqBeeper.Visible = False
                    If Device.Measure.Version < "V2.0a" Then CheckBox11.Enabled = False
                End If

                If Device.MFG.DAC = False Then
                    TreeView1.Nodes(5).Remove()
                Else
                    If Device.MFG.DACCount < 4 Then lblAn4.Visible = False
                    If Device.MFG.DACCount < 3 Then lblAn3.Visible = False
                    If Device.MFG.DACCount < 2 Then lblAn2.Visible = False
                End If

                If Device.MFG.ProbeCount < 2 Then
                    TreeView1.Nodes(4).Remove()
                End If

                If Device.MFG.ADC = False Then
                    llProbe1Analog.Visible = False
                End If
                If Device.MFG.Battery = False Then
                    cbBattery.Visible = False
                    Label8.Visible = False
                    cbInterval.Visible = False
                End If
                If Device.MFG.Beeper = False Then
                    cbBeeper.Visible = False
                    llBeepOff.Visible = False
                    llBeepOn.Visible = False
                    Label16.Visible = False
                End If
                ' The APO controls need both a battery and firmware V2.1a or later; either
                ' condition alone hides them.
                If Device.MFG.Battery = False Or Device.Measure.Version < "V2.1a" Then
                    cbApo.Visible = False
                    lblApo.Visible = False
                End If

                ActivateDataBinding()

                lblAddressData.Text = Format(Device.ReceiveAddress, "0")
                lblDeviceNameData.Text = Device.MFG.DeviceName
                lblFdaDate.Text = Device.FDA.PropertyDate.ToShortDateString & " " & Device.FDA.PropertyDate.ToShortTimeString
                ' FDA IDs are zero-padded to eight digits, so 123 shows as "00000123".
                lblFdaId.Text = Format(Device.FDA.PropertyID, "00000000")
                lblFWUpdDate.Text = Device.FDA.UpdateDate.ToShortDateString & " " & Device.FDA.UpdateDate.ToShortTimeString
                lblFWUpdID.Text = Format(Device.FDA.UpdateID, "00000000")

                If Device.Properties.Protection = True Then
                    lblProtectionData.Text = LNG("$005Ein")
                Else
                    lblProtectionData.Text = LNG("$004Aus")
                End If

                If Not Device.StatusInfo.Display Then
                    ' Appends to the designer caption instead of replacing it, so the label keeps
                    ' its base text.
                    lblDisplay.Text &= "  (" & LNG("$064Nicht angeschlossen") & ")"
                End If


            Else

                CommunicationStatus = eStatus.Failed
                lblStatus.Text = LNG("$007Lesefehler")
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region


#End Region

#Region "Form"
    ''' <summary>
    ''' Keeps the message loop running until the worker is no longer busy. Only then are control
    ''' handlers attached and the adopt button disabled.
    ''' </summary>
    Private Sub frmHP23_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Do Until ThreadWorker.IsBusy = False
            Application.DoEvents()
        Loop
        AddHandlerToControls(Me)
        btAdopt.Enabled = False
    End Sub
#End Region

#Region "Sprache"
    ''' <summary>
    ''' Walks the control tree recursively. A tag of 58 is read as key "000058" in section
    ''' [form.HP23], and an empty lookup result leaves the designer text unchanged.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            Dim Text As String
            If Val(Contr.Tag) > 0 Then
                Text = INI.ReadLanguageFile("[form.HP23]", Format(Val(Contr.Tag), "000000"))
                If Text > "" Then Contr.Text = Text
            End If
            If Contr.Controls.Count > 0 Then
                For Each ctr As Control In Contr.Controls
                    InitLanguage(ctr)
                Next
            End If

            ' Menu items and tree nodes are not in Controls, so they are handled separately. The
            ' check uses the exact type, so a subclass of MenuStrip or TreeView is not matched.
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim MenuBar As MenuStrip = CType(Contr, MenuStrip)
                For Each itm As ToolStripMenuItem In MenuBar.Items
                    InitMenu(itm)
                Next
            End If

            If Contr.GetType Is GetType(TreeView) Then
                Dim tvw As TreeView = CType(Contr, TreeView)
                For Each nod As TreeNode In tvw.Nodes
                    InitTreeNode(nod)
                Next
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Translates a node and then all of its child nodes, using the same tag key rule as the
    ''' controls.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            Dim Text As String
            If Val(Node.Tag) > 0 Then
                Text = INI.ReadLanguageFile("[form.HP23]", Format(Val(Node.Tag), "000000"))
                If Text > "" Then Node.Text = Text
            End If

            For Each nod As TreeNode In Node.Nodes
                InitTreeNode(nod)
            Next

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Recurses only into dropdown entries that are ToolStripMenuItem, so separators and other item
    ''' types are skipped.
    ''' </summary>
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            Dim Text As String
            If Val(Menu.Tag) > 0 Then
                Text = INI.ReadLanguageFile("[form.HP23]", Format(Val(Menu.Tag), "000000"))
                If Text > "" Then Menu.Text = Text
            End If

            For Each itm As ToolStripItem In Menu.DropDownItems
                If itm.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(CType(itm, ToolStripMenuItem))
                End If
            Next

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Expects "$" plus a three-digit key and then the default text. "$058..." gives key 58, which
    ''' is looked up as "000058". If the key is 0, Text stays Nothing, which VB treats as equal to
    ''' "", so the default text is used.
    ''' </summary>
    Private Function LNG(ByVal TextConst As String) As String
        Try
            Dim Value As Integer = CInt(Val(TextConst.Substring(1, 3)))
            Dim Text As String
            If Value > 0 Then
                Text = INI.ReadLanguageFile("[form.HP23]", Format(Value, "000000"))
            End If
            ' The fallback always removes characters 0 to 3, the leading "$" and the key. For
            ' example, "$058Fehler in der Datei" becomes "Fehler in der Datei".
            If Text = "" Then Text = TextConst.Remove(0, 4)
            Return Text
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            ' A marker returned when the constant is too short or malformed.
            Return "???"
        End Try
    End Function
#End Region


    ''' <summary>
    ''' Scales the image file to a fixed 510x300 bitmap with nearest-neighbour sampling, so pixels
    ''' are copied without smoothing. Using releases the file after drawing. The target bitmap stays
    ''' undisposed because the panel keeps showing it.
    ''' </summary>
    Public Sub SetPanelBitmap(ByVal FileName As String, ByVal PanelRef As Panel)
        Dim Target As New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)

        Dim Gr As Graphics = Graphics.FromImage(Target)
        Gr.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
        Using Img As Image = Image.FromFile(FileName)
            Gr.DrawImage(Img, New Rectangle(0, 0, 510, 300))
        End Using
        Gr.Dispose()
        PanelRef.BackgroundImage = Target
    End Sub

End Class
