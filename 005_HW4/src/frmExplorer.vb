' Builds an explorer window for one logger unit, selected by INI_Index: the left tabs list the
' files on the device's flash plus two system rows (an .EVT event file and a .DAT properties
' file), and the right pane shows a local directory tree and file list. On construction a
' BackgroundWorker detects the instrument and reads its directory; the completed handler keeps the
' XLS and LOG entries in _CfFiles, sorts them and fills LsVUnitDir. Downloads run through
' DownloadList, StartFileDownload, a DownloadThread running DownloadFile and the tmrFileDownload
' tick handler, which all share the DownloadInfo structure and its DownloadStatus field. The tick
' handler finishes each file and then starts the next one in the queue. Downloads, property reads,
' event-data reads and flash deletes each claim the shared Var.ComportIsUsed flag before using Cmd
' and clear it afterwards.
Imports System.ComponentModel
Imports IxlaVia
Imports Ixlavia.Communication
Imports System.IO
Imports System.Threading
Public Class frmExplorer

#Region "variables"

    ''' <summary>
    ''' Local directory tree on the left of Panel1. Selecting a node refreshes flvFiles and txbPath
    ''' through DirectoryTreeViewOnAfterSelect, and txbPath is the destination for most downloads
    ''' and drops.
    ''' </summary>
    Private dtvwDirectory As DirectoryTreeView
    ''' <summary>
    ''' Declared WithEvents so the DragEnter, DragDrop and DoubleClick handlers below attach to the
    ''' list that InitForm creates.
    ''' </summary>
    Private WithEvents flvFiles As FileListView
    ''' <summary>
    ''' The View menu item currently checked. MenuOnViewSelect unchecks it before checking the
    ''' clicked item, so only one item stays checked.
    ''' </summary>
    Private mivChecked As MenuItemView
    ''' <summary>
    ''' Holds the frmEvent most recently opened by ShowFDA; each call replaces it with a new form.
    ''' </summary>
    Private WithEvents EventForm As frmEvent
    ''' <summary>
    ''' Index into StrUnit and Var.INI.GetComSettings that selects the unit this window talks to. It
    ''' defaults to Var.StrTrv_.iMem and is overwritten by the New(index) constructor.
    ''' </summary>
    Private INI_Index As Integer = Var.StrTrv_.iMem
    ''' <summary>
    ''' Used only while OpenFile shows a modal frmsys; it is disposed and reset to Nothing right
    ''' after the dialog closes.
    ''' </summary>
    Private PropertyForm As frmsys

    ''' <summary>
    ''' Device object used only by the background directory read (SetComSettings and ReadAll).
    ''' Downloads, deletes and property reads go through Cmd instead.
    ''' </summary>
    Private Device As HygroLogNT
    ''' <summary>
    ''' Runs ReadAll off the UI thread. InitForm starts it and DoRetry restarts it.
    ''' </summary>
    Private WithEvents ThreadWorker As New BackgroundWorker
    ''' <summary>
    ''' Directory entries filled by Device.ReadDirectory. ReadAll sets it to Nothing when the
    ''' directory cannot be read, and the completed handler then shows a message row instead of
    ''' files.
    ''' </summary>
    Private Data(0) As HygroLogNT.tsDirectoryEntry

    ''' <summary>
    ''' Filtered and sorted model behind LsVUnitDir. It stays Nothing until a directory read
    ''' succeeds, which LsVUnitDir_ColumnClick and DeleteFileOnFlash check for.
    ''' </summary>
    Private _CfFiles As List(Of DirectoryEntry)
    ''' <summary>
    ''' Queue of flash rows still to download. Item 0 is the file in transfer; the tick handler
    ''' removes it when the file is done and calls StartFileDownload for the next one.
    ''' </summary>
    Private DownloadList As List(Of ListViewItem)
    ''' <summary>
    ''' State shared by the UI thread and DownloadThread. Because it is a structure stored in a
    ''' field, both sides read and write its members in place on this one instance.
    ''' </summary>
    Private DownloadInfo As tsDownloadInfo
    ''' <summary>
    ''' Checked in frmExplorer_Closing, so the window cannot close while this thread is alive.
    ''' </summary>
    Private DownloadThread As Thread
#End Region

    ''' <summary>
    ''' Describes the current download: the flash file name (also used as the local file name), the
    ''' size and the device timestamps from GetFileInfo, where the finished file goes and what to do
    ''' with it afterwards.
    ''' </summary>
    Private Structure tsDownloadInfo
        Public FileName As String
        Public Size As Long
        Public CreateTime As Date
        Public WriteTime As Date
        Public DestinationPath As String
        Public DownloadMode As eDownloadMode
        Public DownloadAbort As Boolean
        Public DownloadStatus As eDownloadStatus
        ''' <summary>
        ''' Despite its type, holds the number of timer ticks since progress first became nonzero.
        ''' The remaining-time estimate in tmrDownloadTick uses it.
        ''' </summary>
        Public DownloadStartTime As Integer
    End Structure

#Region "Download"
    ''' <summary>
    ''' Download life cycle: StartFileDownload sets InProgress. DownloadFile ends it as Terminated
    ''' or ErrorOccured, or, after btnAbort has set WaitForAbort, as AbortOk. tmrDownloadTick
    ''' handles each end state and resets the status to Unused.
    ''' </summary>
    Enum eDownloadStatus
        Unused = 0
        InProgress = 1
        WaitForAbort = 2
        AbortOk = 3
        ErrorOccured = 4
        Terminated = 5
    End Enum

    ''' <summary>
    ''' Chooses what happens after a file lands on disk. Open shows it in frmViewData2, Copy selects
    ''' it in the file list, and Move also deletes it from the flash.
    ''' </summary>
    Public Enum eDownloadMode
        Open
        Copy
        Move
    End Enum
#End Region

#Region "Constructor"
    ''' <summary>
    ''' The parameterless constructor keeps the default INI_Index.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitForm()
    End Sub
    ''' <summary>
    ''' INI_Index is set before InitForm because InitForm starts the worker, and ReadAll reads the
    ''' unit settings through INI_Index.
    ''' </summary>
    Public Sub New(ByVal index As Integer)
        MyBase.New()
        INI_Index = index
        InitializeComponent()
        InitForm()
    End Sub

    ''' <summary>
    ''' Device is created before the worker starts because ReadAll uses it at once. The worker then
    ''' runs at the same time as the control setup below, so DoWork touches only Device and Data,
    ''' never controls.
    ''' </summary>
    Private Sub InitForm()
        ' The completed handler later sets this to Success or Failed.
        CommunicationStatus = eStatus.InProgress
        Device = New HygroLogNT
        ThreadWorker.RunWorkerAsync()
        '-------------------- subclasses, which might override event procedures
        ' file list with icons
        flvFiles = New FileListView
        ' flvFiles is created here rather than by the designer, which is why its handlers depend
        ' on the WithEvents field.
        flvFiles.Parent = Panel1
        flvFiles.Dock = DockStyle.Fill
        flvFiles.AllowDrop = True
        flvFiles.MultiSelect = True ' For multiple selection
        flvFiles.HideSelection = False
        ' All three lists share ContextMenu1. Its Popup handler uses focus and selection count to
        ' decide which list the menu refers to.
        flvFiles.ContextMenu = ContextMenu1
        'spacing between listview and treeview (we need an empty control for this purpose)
        Dim splitterFilesTree As New Splitter
        ' Docking runs from the last-added control back. The tree, added last, takes the left
        ' edge, the splitter sits to its right, and the Fill list takes the rest. Adding these in
        ' a different order changes the layout.
        splitterFilesTree.Parent = Panel1
        splitterFilesTree.Dock = DockStyle.Left
        splitterFilesTree.BackColor = SystemColors.Control
        ' directory tree view
        dtvwDirectory = New DirectoryTreeView
        dtvwDirectory.Parent = Panel1
        dtvwDirectory.Dock = DockStyle.Left
        ' Attached by hand because dtvwDirectory is not declared WithEvents.
        AddHandler dtvwDirectory.AfterSelect, AddressOf DirectoryTreeViewOnAfterSelect
        '--------------------- top-level menu item
        LsVUnitDir.ContextMenu = ContextMenu1
        LsVUnitSys.ContextMenu = ContextMenu1
        ' Builds a View menu whose items pair sItems with aView by the same index.
        Dim mivView As New MenuItem("&xView")
        ' Index 1 places it second in mnuMain.
        mivView.Index = 1
        Me.mnuMain.MenuItems.Add(mivView)
        ' submenu Items
        Dim sItems() As String = New String() {"xLar&ge Icons", "xS&mall Icons", "&xList", "&xDetails"}
        Dim aView() As View = New View() {View.LargeIcon, View.SmallIcon, View.List, View.Details}
        Dim i As Integer
        For i = 0 To 3
            Dim mic As New MenuItemView
            mic.Text = sItems(i)
            mic.View = aView(i)
            mic.RadioCheck = True
            AddHandler mic.Click, AddressOf MenuOnViewSelect
            ' Item 3 (Details) starts out checked and is applied to flvFiles, so the file list
            ' opens in Details view.
            If i = 3 Then
                mivChecked = mic
                mivChecked.Checked = True
                flvFiles.View = mivChecked.View
            End If
            mivView.MenuItems.Add(mic)
            ' Setting this on every pass hides the whole View menu. The items and their handler
            ' still exist, but the menu cannot be reached, so flvFiles stays in Details view.
            mivView.Visible = False
        Next
    End Sub
#End Region

#Region "Menu Definition"
    ''' <summary>
    ''' Closing runs frmExplorer_Closing, which cancels the close while a download thread is alive.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

#End Region

#Region " EventHandler "
    ''' <summary>
    ''' Shows the selected node's path in the file list and in txbPath, both after RemoveBackSlash
    ''' has normalized it.
    ''' </summary>
    Public Sub DirectoryTreeViewOnAfterSelect(ByVal obj As Object, ByVal tvea As TreeViewEventArgs) ' event handler
        flvFiles.ShowFiles(RemoveBackSlash(tvea.Node.FullPath))
        txbPath.Text = RemoveBackSlash(tvea.Node.FullPath)
    End Sub

    ''' <summary>
    ''' obj must be a MenuItemView, because the cast throws for any other sender.
    ''' </summary>
    Public Sub MenuOnViewSelect(ByVal obj As Object, ByVal ea As System.EventArgs) ' event handler
        mivChecked.Checked = False
        mivChecked = CType(obj, MenuItemView)
        mivChecked.Checked = True
        flvFiles.View = mivChecked.View
    End Sub
#End Region

#Region "Threading"
    ''' <summary>
    ''' Restarts the directory read. RunWorkerAsync throws InvalidOperationException if the worker
    ''' is still busy; that exception is not caught here.
    ''' </summary>
    Public Overrides Sub DoRetry()
        CommunicationStatus = eStatus.InProgress
        ThreadWorker.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Tries ReadAll, and if it does not succeed, waits 500 ms and tries once more. The code from
    ''' the last try becomes e.Result. If an exception occurs, it is logged and e.Result stays
    ''' unset.
    ''' </summary>
    Private Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadWorker.DoWork
        Try
            Dim Ecode As AsciiProtocol.eCODE
            ' Try to read the directory
            Ecode = ReadAll()
            If Ecode <> AsciiProtocol.eCODE.SUCCESS Then
                Threading.Thread.Sleep(500)
                Ecode = ReadAll()
            End If
            e.Result = Ecode
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' RunWorkerCompleted is raised on the thread that started the worker, so this handler can fill
    ''' the list views directly.
    ''' </summary>
    Private Sub backgroundWorker1_completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ThreadWorker.RunWorkerCompleted

        Try
            If e.Result = AsciiProtocol.eCODE.SUCCESS Then
                CommunicationStatus = eStatus.Success

                'Füllen der Listboxen
                If Data Is Nothing Then
                    LsVUnitDir.Items.Add(Var.INI.ReadLanguageFile("[form.Explorer]", "000010")).SubItems.Add(Var.INI.ReadLanguageFile("[form.Explorer]", "000011"))
                    LsVUnitDir.BackColor = Color.White
                    LsVUnitDir.ForeColor = Color.Red
                Else
                    ' Convert the DirectoryEntry Array to an ArrayList
                    _CfFiles = New List(Of DirectoryEntry)
                    For i As Integer = 0 To Data.Length - 1
                        ' Mid is 1-based, so this tests characters 10 to 12. For "ABCD1234.XLS",
                        ' position 9 is the dot and positions 10 to 12 are "XLS", so the entry is
                        ' kept. Names shorter than 12 characters cannot match and are skipped.
                        If Mid(Data(i).FileName, 10, 3) = "XLS" Or Mid(Data(i).FileName, 10, 3) = "LOG" Then
                            Dim Entry As New DirectoryEntry
                            Entry.Filename = Data(i).FileName
                            ' Chars is 0-based, so this takes the fifth character; for
                            ' "ABCD1234.XLS" it is "1". Any name that passed the test above has at
                            ' least 12 characters, so the index is in range.
                            Entry.ProbeNumber = Data(i).FileName.Chars(4)
                            Entry.Size = Data(i).Size
                            Entry.WriteTime = Data(i).WriteTime
                            _CfFiles.Add(Entry)
                        End If
                    Next
                    ' Default sort order: by name
                    DirectoryEntry.CurrentSortMode = DirectoryEntry.SortMode.FileName
                    _CfFiles.Sort(AddressOf DirectoryEntry.Sort)
                    ShowCfFiles()
                End If
                ' The .EVT row is always index 0 and the .DAT row index 1. ContextMenu1_Popup
                ' relies on this order when it hides Open for index 1.
                LsVUnitSys.Items.Add(StrUnit(INI_Index).sUnitSerialNumber + ".EVT").SubItems.Add(Var.INI.ReadLanguageFile("[form.Explorer]", "000001"))
                LsVUnitSys.Items.Add(StrUnit(INI_Index).sUnitSerialNumber + ".DAT").SubItems.Add(Var.INI.ReadLanguageFile("[form.Explorer]", "000000"))
                StatusBarPanel1.Text = ""
            Else
                ' On failure no rows are added to either list.
                CommunicationStatus = eStatus.Failed
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
#End Region

#Region "Form"
    ''' <summary>
    ''' If a download thread is still running, shows a message and cancels the close. Otherwise sets
    ''' DownloadAbort and Var.LastFocusTreeView and lets the form close.
    ''' </summary>
    Private Sub frmExplorer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            If Not DownloadThread Is Nothing Then
                If DownloadThread.IsAlive Then
                    MsgBox(Var.INI.ReadLanguageFile("[form.Explorer]", "000504"))
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            DownloadInfo.DownloadAbort = True
            Var.LastFocusTreeView = True
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    
    ''' <summary>
    ''' Pumps messages until the worker is no longer busy, so the form is not shown before the
    ''' directory read has finished. DoEvents lets the posted completion callback run on this
    ''' thread.
    ''' </summary>
    Private Sub frmExplorer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Runs before the wait, so the columns and texts already exist when the completed
            ' handler adds rows. It can use dtvwDirectory because the constructor's InitForm has
            ' already created it.
            setExplorer()
            While ThreadWorker.IsBusy = True
                Application.DoEvents()
            End While
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Additional Functions"
    ''' <summary>
    ''' Copies the unit's address, ID and baud rate from StrUnit, and the interface from the INI
    ''' settings, into Device. At most one of the three interface branches matches. For any other
    ''' InterfaceType, PortType and PortAddress keep their previous values. The parameter shadows
    ''' the field of the same name.
    ''' </summary>
    Private Sub SetComSettings(ByVal INI_Index As Integer)
        Try
            ' Get the current settings
            Dim NewSettings As Protocol.tsCommSettings = Var.INI.GetComSettings(INI_Index)
            ' Adopt the settings and open the com port again, if needed
            Device.Address = StrUnit(INI_Index).byUnitAddress
            Device.DeviceID = StrUnit(INI_Index).sUnitID
            Device.DeviceBaudrate = StrUnit(INI_Index).sUnitBaudrate
            ' Device.Slave is the inverse of MasterOnly.
            Device.Slave = Not NewSettings.MasterOnly
            If NewSettings.InterfaceType = Protocol.eInterface.Serial Then
                Device.PortType = Communication.ePortType.COM
                Device.PortAddress = NewSettings.CommPort
            End If
            If NewSettings.InterfaceType = Protocol.eInterface.USB Then
                Device.PortType = Communication.ePortType.USB
                Device.PortAddress = NewSettings.USB_ID
            End If
            If NewSettings.InterfaceType = Protocol.eInterface.Ethernet Then
                Device.PortType = Communication.ePortType.TCP
                Device.PortAddress = NewSettings.IP_Address
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Loads every caption from the "[form.Explorer]" language section by key, sets up the list
    ''' columns, points the tree and the file list at the default log folder, and shows or hides the
    ''' banner panels.
    ''' </summary>
    Private Sub setExplorer()
        Try
            'Editing menu descriptor
            MenuItem100.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000100")
            mnuOpen.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000101")
            mnuExit.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000102")

            mnuEdit.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000200")
            mnuMove.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000201")
            mnuCopy.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000202")
            mnuDelete.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000203")

            MenuItem400.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000400")
            MenuItem401.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000401")
            MenuItem402.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000402")
            ' OEM builds hide MenuItem400.
            If StrHW4Set.OEM Then MenuItem400.Visible = False

            'Editing Controls
            lblTitle.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000031")
            lblNameFile.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000021")
            lblSize.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000022")
            lblDescript.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000023")
            lblUserTXT.Text = ""
            lbl0.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000028")
            lbl100.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000029")
            lblchanged.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000030")
            lblDownloadTime.Text = ""
            btnAbort.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000027")

            'Editing Explorer headline
            Me.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000003") & " / " & StrUnit(INI_Index).sUnitsName & " / " & StrUnit(INI_Index).sUnitSerialNumber

            'Editing Columns Headings
            LsVUnitDir.Columns.Add(Var.INI.ReadLanguageFile("[form.Explorer]", "000004"), 84, HorizontalAlignment.Left)
            ' The column order is name, description, size, changed time. ShowCfFiles writes
            ' subitems in this order, LsVUnitDir_ColumnClick casts the column index to
            ' DirectoryEntry.SortMode, and StartFileDownload and DeleteFile read subitems 1 to 3
            ' by position. All of them must change together.
            LsVUnitDir.Columns.Add(Var.INI.ReadLanguageFile("[form.Explorer]", "000005"), 120, HorizontalAlignment.Left)
            LsVUnitDir.Columns.Add(Var.INI.ReadLanguageFile("[form.Explorer]", "000007"), 80, HorizontalAlignment.Right)
            LsVUnitDir.Columns.Add(Var.INI.ReadLanguageFile("[form.Explorer]", "000006"), 120, HorizontalAlignment.Left)
            LsVUnitDir.View = View.Details

            'Event View
            LsVUnitSys.Columns.Add(Var.INI.ReadLanguageFile("[form.Explorer]", "000008"), 120, HorizontalAlignment.Left)
            ' The system list has two columns: the file name and a fixed description added by the
            ' completed handler.
            LsVUnitSys.Columns.Add(Var.INI.ReadLanguageFile("[form.Explorer]", "000009"), 120, HorizontalAlignment.Left)
            LsVUnitSys.View = View.Details

            'Popup Menu

            cmOpenFile.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000101")
            cmCopyFile.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000202")
            cmMoveFile.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000201")
            cmDeleteFile.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000203")

            'Graphics

            dtvwDirectory.HideSelection = False
            ' The tree has a fixed width of 150 pixels, and the splitter lets the user resize it.
            dtvwDirectory.Size = New Size(150, 507)

            ' Starts in sDefaultPathSaveLogFile, which is also where DownloadFile writes every
            ' downloaded file.
            dtvwDirectory.SelectDirectory(StrHW4Set.sDefaultPathSaveLogFile)
            flvFiles.ShowFiles(StrHW4Set.sDefaultPathSaveLogFile)
            txbPath.Text = StrHW4Set.sDefaultPathSaveLogFile

            ' Banner images are loaded from the application's picture folder. If Image.FromFile
            ' throws, the Catch skips the rest of this setup, including the tab captions and the
            ' licence check.
            If StrHW4Set.bShowBackgroundImageHW4 Then
                PnlPicExNT1.Height = 80
                PnlExPC1.Height = 80
                PnlPicExNT1.BackgroundImage = Image.FromFile(Var.AppDirectory & "/picture/picExNt1.0.bmp")
                PnlExPC1.BackgroundImage = Image.FromFile(Var.AppDirectory & "/picture/picExPc1.0.bmp")
            Else
                PnlPicExNT1.Height = 0
                PnlExPC1.Height = 0
            End If

            TabPage1.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000012")
            TabPage2.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000013")

            ' TbCDir and pnlWait share one area. StartFileDownload brings pnlWait to the front,
            ' and the end states in tmrDownloadTick bring TbCDir back.
            TbCDir.BringToFront()

            ' For this licence ID the second tab is removed, so TbCDir.SelectedIndex can never be
            ' 1.
            If StrLiscense.ByLiscenseID = 24 Then
                TbCDir.TabPages.Remove(TabPage2)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It applies the settings, detects the instrument, then tries
    ''' ReadDirectory up to twice, 200 ms apart. If detection fails, that code is returned and Data
    ''' is left as it was. If detection succeeds but both directory reads fail, Data becomes Nothing
    ''' and the result is forced to SUCCESS, so the caller shows the no-files row instead of
    ''' treating it as a failure.
    ''' </summary>
    Private Function ReadAll() As Protocol.eCODE
        Dim Ecode As Protocol.eCODE = Protocol.eCODE.UNDEFINED
        Try
            SetComSettings(INI_Index)
            Ecode = Device.DetectInstrument
            If Ecode = Protocol.eCODE.SUCCESS Then
                System.Threading.Thread.Sleep(200)
                Ecode = Device.ReadDirectory(Data)
                If Ecode <> Protocol.eCODE.SUCCESS Then
                    System.Threading.Thread.Sleep(200)
                    Ecode = Device.ReadDirectory(Data)
                End If
                If Ecode <> Protocol.eCODE.SUCCESS Then
                    Data = Nothing
                    Ecode = Protocol.eCODE.SUCCESS
                End If
            End If
            Return Ecode
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ' On an exception the shared port flag is cleared before UNKNOWN_ERROR is returned.
            Var.ComportIsUsed = False
            Return Protocol.eCODE.UNKNOWN_ERROR
        End Try
    End Function

#End Region

#Region "Drag Drop Procedures"
    ''' <summary>
    ''' The Copy effect is set only for users with the DownloadData right. Without it, this handler
    ''' does not set an effect.
    ''' </summary>
    Private Sub flvFiles_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles flvFiles.DragEnter
        Try
            If Var.meRight(Var.eUserRights.DownloadData) Then e.Effect = DragDropEffects.Copy 'Copy-Prozess einleiten
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The dragged text tells the source apart: "Flash" comes from LsVUnitDir_MouseDown and "Sys"
    ''' from LsVUnitSys_MouseDown. Other text is ignored. A drop with no text data makes ToString
    ''' throw, and that exception is caught and logged.
    ''' </summary>
    Private Sub flvFiles_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles flvFiles.DragDrop

        Dim TextFormat As String
        Dim FileName As String

        Try
            TextFormat = e.Data.GetData(DataFormats.Text).ToString()
            ' Queues every selected flash row in Copy mode, with the folder shown in txbPath as
            ' the destination.
            If TextFormat = "Flash" Then
                DownloadInfo.DownloadMode = eDownloadMode.Copy
                DownloadInfo.DestinationPath = txbPath.Text

                DownloadList = New List(Of ListViewItem)
                For Each ListEntry As ListViewItem In LsVUnitDir.Items
                    If ListEntry.Selected Then
                        DownloadList.Add(ListEntry)
                    End If
                Next
                StartFileDownload()
            ElseIf TextFormat = "Sys" Then

                ' Only the first selected system row is used. .EVT is converted into an event text
                ' file and .DAT into a properties file, both written to txbPath.
                FileName = LsVUnitSys.SelectedItems(0).Text

                If FileName.ToUpper.EndsWith("EVT") Then 'Function Dianostics
                    ' The file list is refreshed and the new file selected only when LoadFDA
                    ' reports that it wrote the file.
                    If LoadFDA(txbPath.Text & "\" & FileName) Then
                        flvFiles.ShowFiles(txbPath.Text)
                        For Each File As ListViewItem In flvFiles.Items
                            If File.Text = FileName Then
                                flvFiles.Focus()
                                File.EnsureVisible()
                                File.Selected = True
                            End If
                        Next
                    End If
                ElseIf FileName.ToUpper.EndsWith("DAT") Then 'Propertys of the Unit
                    ' Unlike the .EVT case, the list is refreshed whatever SavePropertiesToFile
                    ' returns.
                    SavePropertiesToFile(txbPath.Text & "\" & FileName)
                    flvFiles.ShowFiles(txbPath.Text)
                    For Each File As ListViewItem In flvFiles.Items
                        If File.Text = FileName Then
                            flvFiles.Focus()
                            File.EnsureVisible()
                            File.Selected = True
                        End If
                    Next
                End If

            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Drag Start"

    ''' <summary>
    ''' Focus is set first so the menus, which test Focused, refer to this list. DoDragDrop blocks
    ''' until the drag ends, and the "Flash" text marks the source for flvFiles_DragDrop.
    ''' </summary>
    Private Sub LsVUnitDir_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LsVUnitDir.MouseDown
        Try
            If Var.meRight(Var.eUserRights.DownloadData) Then
                LsVUnitDir.Focus()
                If LsVUnitDir.SelectedIndices.Count > 0 Then
                    If e.Button = Windows.Forms.MouseButtons.Left Then
                        LsVUnitDir.DoDragDrop("Flash", DragDropEffects.Copy)
                    End If
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub LsVUnitDir_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles LsVUnitDir.LostFocus
    End Sub

    ''' <summary>
    ''' Same as the flash list, but marks the drag with "Sys".
    ''' </summary>
    Private Sub LsVUnitSys_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LsVUnitSys.MouseDown
        Try
            If Var.meRight(Var.eUserRights.DownloadData) Then
                LsVUnitSys.Focus()
                If LsVUnitSys.SelectedIndices.Count > 0 Then
                    If e.Button = Windows.Forms.MouseButtons.Left Then
                        LsVUnitSys.DoDragDrop("Sys", DragDropEffects.Copy)
                    End If
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the selection so system rows never stay selected once focus leaves the list.
    ''' </summary>
    Private Sub LsVUnitSys_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles LsVUnitSys.LostFocus
        Try
            LsVUnitSys.SelectedItems.Clear()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Logger Download"
    ''' <summary>
    ''' Downloads only the first selected row (Exit For) in Open mode into txbPath. OpenFile, by
    ''' contrast, uses the default log folder.
    ''' </summary>
    Private Sub LsVUnitDir_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LsVUnitDir.DoubleClick

        Try
            If Var.meRight(Var.eUserRights.DownloadData) Then

                DownloadInfo.DestinationPath = txbPath.Text
                DownloadInfo.DownloadMode = eDownloadMode.Open

                DownloadList = New List(Of ListViewItem)
                For Each ListEntry As ListViewItem In LsVUnitDir.Items
                    If ListEntry.Selected Then
                        DownloadList.Add(ListEntry)
                        Exit For
                    End If
                Next
                StartFileDownload()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the transfer of DownloadList(0). It shows the file's details, claims the port, reads
    ''' the file info and the description from the device, sets up the progress bar and timer, and
    ''' starts DownloadThread. If the port is still taken after the wait, nothing more happens.
    ''' </summary>
    Private Sub StartFileDownload()
        Dim FileName As String = ""
        Dim PortIsUsed As Boolean
        Dim FileInfo As New Command.DirectoryEntry
        Dim ComSetting As Protocol.tsCommSettings

        Try
            ' An empty queue ends the chain. The tick handler calls this again after removing each
            ' finished item.
            If DownloadList.Count > 0 Then
                FileName = DownloadList(0).Text

                lblNameFileResult.Text = FileName
                ' Subitem 3 holds the changed time and subitem 2 the size, as ShowCfFiles wrote
                ' them.
                lblChangedResult.Text = DownloadList(0).SubItems(3).Text
                lblSizeResult.Text = DownloadList(0).SubItems(2).Text
                lblDownloadTime.Text = ""

                lblTitle.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000031")

            Else
                Exit Sub
            End If

            If FileName <> "" Then
                DownloadInfo.FileName = FileName

                pnlWait.BringToFront()

                PrBUnitBussy.Value = 0
                lblUserTXT.Text = ""
                lblDownloadTime.Text = ""

                ' After RequestComPort, pumps messages while another user holds Var.ComportIsUsed,
                ' until the flag clears or the Timeout(8000) reports Expired.
                RequestComPort()

                Dim ComportWaitTimeout As New Timeout(8000)
                While Var.ComportIsUsed
                    If ComportWaitTimeout.Expired = True Then Exit While
                    Application.DoEvents()
                End While

                ' Reads and sets the flag under one lock. PortIsUsed records whether someone else
                ' held it, and only a caller that found it free goes on.
                SyncLock LsVUnitDir
                    PortIsUsed = Var.ComportIsUsed
                    If Var.ComportIsUsed = False Then Var.ComportIsUsed = True
                End SyncLock

                If PortIsUsed = False Then

                    ComSetting = Var.INI.GetComSettings(INI_Index)

                    ' The size and timestamps come from the device, not from the list row.
                    If Cmd.GetFileInfo(ComSetting, StrUnit(INI_Index).sUnitID, StrUnit(INI_Index).byUnitAddress, FileName, FileInfo) = Command.eCode.SUCCESS Then

                        Dim strUserText As String = ""

                        ' The return code is not checked. strUserText is shown after the row's
                        ' description subitem.
                        Cmd.ReadDescriptionOfFile(ComSetting, StrUnit(INI_Index).sUnitID, StrUnit(INI_Index).byUnitAddress, FileName, FileInfo.Size, strUserText)
                        lblUserTXT.Text = DownloadList(0).SubItems(1).Text & vbNewLine & strUserText

                        DownloadInfo.Size = FileInfo.Size
                        DownloadInfo.CreateTime = FileInfo.CreateTime
                        DownloadInfo.WriteTime = FileInfo.WriteTime

                        DownloadInfo.DownloadStatus = eDownloadStatus.InProgress
                        DownloadInfo.Size = FileInfo.Size
                        PrBUnitBussy.Value = 0
                        PrBUnitBussy.Minimum = 0
                        ' The maximum is the size divided by 512 with integer division, plus one.
                        ' For a size of 10000 this gives 19 + 1 = 20; for a size of 0 it gives 1.
                        PrBUnitBussy.Maximum = CInt(DownloadInfo.Size \ 512 + 1)
                        DownloadInfo.DownloadStartTime = 0
                        lblDownloadTime.Text = ""
                        ' The timer is running before the thread starts, so every status change
                        ' made by DownloadFile is picked up by the tick handler.
                        tmrFileDownload.Enabled = True
                        Me.Cursor = Cursors.WaitCursor

                        ' The port flag stays set while the thread runs. DownloadFile clears it in
                        ' its Finally block.
                        DownloadThread = New Thread(AddressOf DownloadFile)
                        DownloadThread.Priority = ThreadPriority.AboveNormal
                        DownloadThread.Name = "DownloadThread"
                        DownloadThread.Start()
                    Else
                        ' The thread will not run, so the port is released here and the error is
                        ' shown at once.
                        Var.ComportIsUsed = False
                        MsgBox(Var.INI.ReadLanguageFile("[form.Explorer]", "000018"))

                        DownloadInfo.DownloadStatus = eDownloadStatus.ErrorOccured

                        TbCDir.BringToFront()
                    End If
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ' An exception during setup also releases the port.
            Var.ComportIsUsed = False
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and polls DownloadInfo.DownloadStatus. It updates the progress display
    ''' while the download is in progress and handles each end state once, setting the status back
    ''' to Unused and stopping the timer.
    ''' </summary>
    Private Sub tmrDownloadTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrFileDownload.Tick
        Dim iMem As Date
        Dim fi As FileInfo

        Try
            If DownloadInfo.DownloadStatus = eDownloadStatus.Unused Then
                Exit Sub
            End If
            If DownloadInfo.DownloadStatus = eDownloadStatus.InProgress Then
                ' The estimate is Maximum / Value × ticks × (1 − Value / Maximum), passed to
                ' AddSeconds, so each counted tick counts as one second. For Maximum 20, Value 5
                ' and 10 ticks: 4 × 10 × 0.75 = 30, shown as "00:30". iMem starts at the zero date
                ' on every tick, and the "mm:ss" format drops any whole hours.
                If PrBUnitBussy.Value < PrBUnitBussy.Maximum Then
                    PrBUnitBussy.Value = Cmd.GetDownloadProgress()
                    If PrBUnitBussy.Value > 0 Then
                        DownloadInfo.DownloadStartTime += 1
                        iMem = iMem.AddSeconds(CDbl(PrBUnitBussy.Maximum) / PrBUnitBussy.Value * DownloadInfo.DownloadStartTime * (1.0# - CDbl(PrBUnitBussy.Value) / CDbl(PrBUnitBussy.Maximum)))
                        lblDownloadTime.Text = Format(iMem, "mm:ss")
                    End If
                End If
            ElseIf DownloadInfo.DownloadStatus = eDownloadStatus.WaitForAbort Then
                ' While the abort is pending, a dot is appended on each tick as a sign of
                ' activity.
                lblDownloadTime.Text = lblDownloadTime.Text & "."
            ElseIf DownloadInfo.DownloadStatus = eDownloadStatus.AbortOk Then
                ' The abort is finished: the status is reset, the port released and the file list
                ' shown again.
                DownloadInfo.DownloadStatus = eDownloadStatus.Unused
                Var.ComportIsUsed = False
                TbCDir.BringToFront()
                Me.Cursor = Cursors.Default
                tmrFileDownload.Enabled = False
            ElseIf DownloadInfo.DownloadStatus = eDownloadStatus.ErrorOccured Then
                ' Shows the same message as a failed GetFileInfo, after releasing the port and
                ' resetting the status.
                Var.ComportIsUsed = False

                DownloadInfo.DownloadStatus = eDownloadStatus.Unused
                Me.Cursor = Cursors.Default

                MsgBox(Var.INI.ReadLanguageFile("[form.Explorer]", "000018"))

                TbCDir.BringToFront()
                tmrFileDownload.Enabled = False
            ElseIf DownloadInfo.DownloadStatus = eDownloadStatus.Terminated Then
                Var.ComportIsUsed = False
                DownloadInfo.DownloadStatus = eDownloadStatus.Unused
                TbCDir.BringToFront()

                Me.Cursor = Cursors.Default

                ' The finished file always sits in sDefaultPathSaveLogFile. DownloadFile made it
                ' read-only, so it is set back to Normal first, and then the device timestamps are
                ' copied onto it.
                fi = New FileInfo(StrHW4Set.sDefaultPathSaveLogFile & "\" & DownloadInfo.FileName)
                fi.Attributes = FileAttributes.Normal
                fi.LastWriteTime = DownloadInfo.WriteTime
                fi.CreationTime = DownloadInfo.CreateTime

                ' When the destination is another folder, any existing file of that name there is
                ' unprotected and deleted, then the new file is moved. After MoveTo, fi refers to
                ' the new location, so the read-only attribute below lands on the moved file.
                If StrHW4Set.sDefaultPathSaveLogFile <> DownloadInfo.DestinationPath Then

                    Dim fiMove As New FileInfo(DownloadInfo.DestinationPath & "\" & DownloadInfo.FileName)
                    If fiMove.Exists Then
                        fiMove.Attributes = FileAttributes.Normal
                        fiMove.Delete()
                    End If
                    fi.MoveTo(DownloadInfo.DestinationPath & "\" & DownloadInfo.FileName)
                End If
                fi.Attributes = FileAttributes.ReadOnly

                ' Each mode refreshes the file list on the destination folder and records a user
                ' event with the full destination path.
                Select Case DownloadInfo.DownloadMode
                    Case eDownloadMode.Open
                        flvFiles.ShowFiles(DownloadInfo.DestinationPath)
                        Dim ViewData As New frmViewData2()
                        ViewData.Show()
                        ViewData.LoadFiles(New String() {IO.Path.Combine(DownloadInfo.DestinationPath, DownloadInfo.FileName)})
                        Var.INI.WriteUserEvt(DateAndTime.Now, 314, DownloadInfo.DestinationPath & "\" & DownloadInfo.FileName)
                    Case eDownloadMode.Copy
                        flvFiles.ShowFiles(DownloadInfo.DestinationPath)
                        For Each File As ListViewItem In flvFiles.Items
                            If File.Text = DownloadInfo.FileName Then
                                flvFiles.Focus()
                                File.EnsureVisible()
                                File.Selected = True
                            End If
                        Next
                        Var.INI.WriteUserEvt(DateAndTime.Now, 314, DownloadInfo.DestinationPath & "\" & DownloadInfo.FileName)
                    Case eDownloadMode.Move
                        flvFiles.ShowFiles(DownloadInfo.DestinationPath)
                        ' DeleteFileOnFlash claims the port itself. This works only because the
                        ' Terminated branch cleared Var.ComportIsUsed above.
                        DeleteFileOnFlash(DownloadInfo.FileName, DownloadInfo.Size)
                        For Each File As ListViewItem In flvFiles.Items
                            If File.Text = DownloadInfo.FileName Then
                                flvFiles.Focus()
                                File.EnsureVisible()
                                File.Selected = True
                            End If
                        Next
                        Var.INI.WriteUserEvt(DateAndTime.Now, 314, DownloadInfo.DestinationPath & "\" & DownloadInfo.FileName)
                End Select
                ' The timer is stopped before the next file starts. StartFileDownload enables it
                ' again if the queue still holds files.
                tmrFileDownload.Enabled = False
                If Not DownloadList Is Nothing Then
                    If DownloadList.Count > 0 Then
                        DownloadList.RemoveAt(0)
                        StartFileDownload()
                    End If
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on DownloadThread. It clears read-only on any old copy so FileMode.Create can overwrite
    ''' it, downloads the whole file into a MemoryStream, writes the stream to disk only on SUCCESS,
    ''' and then sets the final status.
    ''' </summary>
    Private Sub DownloadFile()
        Dim fs As FileStream = Nothing
        Try
            Dim strPathFileName As String = String.Format("{0}\{1}", StrHW4Set.sDefaultPathSaveLogFile, DownloadInfo.FileName)

            Dim fi As New FileInfo(strPathFileName)
            If fi.Exists = True Then
                fi.Attributes = FileAttributes.Normal
            End If

            Dim ComPortSettings As Protocol.tsCommSettings = Var.INI.GetComSettings(INI_Index)

            Dim ms As New MemoryStream()

            Dim ReadErrorCode As Command.eCode = Cmd.DownloadData2(ComPortSettings, StrUnit(INI_Index).sUnitID, StrUnit(INI_Index).byUnitAddress, DownloadInfo.FileName, DownloadInfo.Size, False, ms)

            If ReadErrorCode = Command.eCode.SUCCESS Then
                fs = New FileStream(strPathFileName, FileMode.Create, FileAccess.Write)
                ms.WriteTo(fs)
                fs.Flush()
                fs.Close()
                fs = Nothing
            ElseIf ReadErrorCode <> Command.eCode.WARNING_LEVEL Then
                DownloadInfo.DownloadStatus = eDownloadStatus.ErrorOccured
            End If
            ' This is checked after the error branch, so a download that fails while an abort is
            ' pending ends as ErrorOccured, not AbortOk.
            If DownloadInfo.DownloadStatus = eDownloadStatus.WaitForAbort Then
                DownloadInfo.DownloadStatus = eDownloadStatus.AbortOk
            End If

            ' InProgress at this point means no abort and no error. The user event is logged and
            ' Terminated hands the file to the tick handler.
            If DownloadInfo.DownloadStatus = eDownloadStatus.InProgress Then
                Var.INI.WriteUserEvt(DateAndTime.Now, 315, String.Format("{0} / {1} {2}", DownloadInfo.FileName, StrUnit(INI_Index).sUnitsName, StrUnit(INI_Index).sUnitSerialNumber))
                DownloadInfo.DownloadStatus = eDownloadStatus.Terminated
            End If

            fi = New FileInfo(strPathFileName)
            ' Re-applies read-only to whichever file exists at the path, including an old copy
            ' that was not overwritten.
            If fi.Exists Then fi.Attributes = FileAttributes.ReadOnly

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            DownloadInfo.DownloadStatus = eDownloadStatus.ErrorOccured
        Finally
            If fs IsNot Nothing Then
                fs.Close()
                fs = Nothing
            End If
            ' The port is released however the download ended, before the tick handler sees the
            ' final status.
            Var.ComportIsUsed = False
        End Try
    End Sub

    ''' <summary>
    ''' Changes both labels to the abort text every time, but requests the abort only during an
    ''' active download. DownloadFile turns WaitForAbort into AbortOk once DownloadData2 returns.
    ''' </summary>
    Private Sub btnAbort_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        Try
            lblDownloadTime.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000027")
            lblTitle.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000027")
            If DownloadInfo.DownloadStatus = eDownloadStatus.InProgress Then
                DownloadInfo.DownloadStatus = eDownloadStatus.WaitForAbort
                Cmd.AbortDownloadProcess()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "PopUPMenu"
    ''' <summary>
    ''' Enables the shared menu items according to which list has focus and how many rows are
    ''' selected. The branches test the flash list, then the local list, then the system list. A
    ''' selected flash row allows Open only when it is the only one, and the local list never allows
    ''' Copy or Move.
    ''' </summary>
    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup
        Try
            cmOpenFile.Visible = True

            If LsVUnitDir.SelectedIndices.Count = 1 And LsVUnitDir.Focused = True Then
                cmOpenFile.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000101")
                cmOpenFile.Enabled = True
                cmCopyFile.Enabled = True
                cmMoveFile.Enabled = True
                cmDeleteFile.Enabled = True

                If Not Var.meRight(Var.eUserRights.DownloadData) Then
                    cmOpenFile.Enabled = False
                    cmCopyFile.Enabled = False
                    cmMoveFile.Enabled = False
                End If

            ElseIf LsVUnitDir.SelectedIndices.Count > 1 And LsVUnitDir.Focused = True Then
                cmOpenFile.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000101")
                cmOpenFile.Enabled = False
                cmCopyFile.Enabled = True
                cmMoveFile.Enabled = True
                cmDeleteFile.Enabled = True

                If Not Var.meRight(Var.eUserRights.DownloadData) Then
                    cmCopyFile.Enabled = False
                    cmMoveFile.Enabled = False
                End If

            ElseIf flvFiles.SelectedIndices.Count = 1 And flvFiles.Focused = True Then
                cmOpenFile.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000110")
                cmOpenFile.Enabled = True
                cmCopyFile.Enabled = False
                cmMoveFile.Enabled = False
                cmDeleteFile.Enabled = True

            ElseIf flvFiles.SelectedIndices.Count > 1 And flvFiles.Focused = True Then
                cmOpenFile.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000110")
                cmOpenFile.Enabled = False
                cmCopyFile.Enabled = False
                cmMoveFile.Enabled = False
                cmDeleteFile.Enabled = True

            ElseIf LsVUnitSys.SelectedIndices.Count = 1 And LsVUnitSys.Focused = True Then
                cmOpenFile.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000101")
                cmOpenFile.Enabled = True
                cmCopyFile.Enabled = True
                cmMoveFile.Enabled = False
                cmDeleteFile.Enabled = False

                If Not Var.meRight(Var.eUserRights.DownloadData) Then
                    cmOpenFile.Enabled = False
                    cmCopyFile.Enabled = False
                End If

                ' Index 1 is the .DAT row, for which Open is hidden rather than disabled.
                If LsVUnitSys.SelectedIndices(0) = 1 Then
                    cmOpenFile.Visible = False
                End If
            Else
                cmOpenFile.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000110")
                cmOpenFile.Enabled = False
                cmCopyFile.Enabled = False
                cmMoveFile.Enabled = False
                cmDeleteFile.Enabled = False
            End If
            ' This runs after every branch, so without the DeleteLoggFiles right, Delete and Move
            ' are always disabled.
            If Not Var.meRight(Var.eUserRights.DeleteLoggFiles) Then
                cmDeleteFile.Enabled = False
                cmMoveFile.Enabled = False
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub cmOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmOpenFile.Click
        Try
            OpenFile()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub cmCopyFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmCopyFile.Click
        Try
            CopyFile()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Queues every selected flash row in Move mode. Each file is deleted from the flash after its
    ''' own download completes.
    ''' </summary>
    Private Sub cmMoveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmMoveFile.Click

        Try
            If (LsVUnitDir.SelectedIndices.Count > 0) And (LsVUnitDir.Focused) Then

                DownloadInfo.DownloadMode = eDownloadMode.Move
                DownloadInfo.DestinationPath = txbPath.Text
                DownloadList = New List(Of ListViewItem)

                For Each ListEntry As ListViewItem In LsVUnitDir.Items
                    If ListEntry.Selected Then
                        DownloadList.Add(ListEntry)
                    End If
                Next
                StartFileDownload()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub cmDeleteFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeleteFile.Click
        Try
            DeleteFile()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#Region " Edit Popup Menu"

    ''' <summary>
    ''' Like ContextMenu1_Popup without the Open item. Here the local list allows Delete for any
    ''' number of selected rows.
    ''' </summary>
    Private Sub mnuEdit_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Popup
        Try
            If LsVUnitDir.SelectedIndices.Count = 1 And LsVUnitDir.Focused = True Then
                mnuCopy.Enabled = True
                mnuMove.Enabled = True
                mnuDelete.Enabled = True

                If Not Var.meRight(Var.eUserRights.DownloadData) Then
                    mnuCopy.Enabled = False
                    mnuMove.Enabled = False
                End If

            ElseIf LsVUnitDir.SelectedIndices.Count > 1 And LsVUnitDir.Focused = True Then
                mnuCopy.Enabled = True
                mnuMove.Enabled = True
                mnuDelete.Enabled = True

                If Not Var.meRight(Var.eUserRights.DownloadData) Then
                    mnuCopy.Enabled = False
                    mnuMove.Enabled = False
                End If

            ElseIf flvFiles.SelectedIndices.Count >= 1 And flvFiles.Focused = True Then
                mnuCopy.Enabled = False
                mnuMove.Enabled = False
                mnuDelete.Enabled = True

            ElseIf LsVUnitSys.SelectedIndices.Count = 1 And LsVUnitSys.Focused = True Then
                mnuCopy.Enabled = True
                mnuMove.Enabled = False
                mnuDelete.Enabled = False

                If Not Var.meRight(Var.eUserRights.DownloadData) Then
                    mnuCopy.Enabled = False
                End If

            Else
                mnuCopy.Enabled = False
                mnuMove.Enabled = False
                mnuDelete.Enabled = False
            End If
            If Not Var.meRight(Var.eUserRights.DeleteLoggFiles) Then
                mnuDelete.Enabled = False
                mnuMove.Enabled = False
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        Try
            OpenFile()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuCopyFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        Try
            CopyFile()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the context menu's Move, this accepts exactly one selected flash row.
    ''' </summary>
    Private Sub mnuMoveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMove.Click
        Try
            If LsVUnitDir.SelectedIndices.Count = 1 And LsVUnitDir.Focused = True Then

                DownloadInfo.DownloadMode = eDownloadMode.Move
                DownloadInfo.DestinationPath = txbPath.Text
                DownloadList = New List(Of ListViewItem)

                For Each ListEntry As ListViewItem In LsVUnitDir.Items
                    If ListEntry.Selected Then
                        DownloadList.Add(ListEntry)
                    End If
                Next
                StartFileDownload()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Try
            DeleteFile()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region 'Edit Menu

#End Region

#Region "Property Dialog + FDA"
    ''' <summary>
    ''' Claims the port, reads the unit properties and writes them to FileName, then marks that file
    ''' read-only and logs two user events. The eCode is returned converted to Boolean, so the
    ''' result is False only when the code's numeric value is zero. The callers in this window
    ''' ignore it.
    ''' </summary>
    Public Function SavePropertiesToFile(ByVal FileName As String) As Boolean

        ' Starting at True means the Finally block does not clear a flag this call never claimed,
        ' if an exception comes before the claim.
        Dim PortIsUsed As Boolean = True
        Dim PropertyData As Command.tsProperties
        Dim StatusData As Command.tsStatus
        Dim iErrorCode As Command.eCode

        Try
            RequestComPort()

            Dim ComportWaitTimeout As New Timeout(8000)
            While Var.ComportIsUsed = True
                If ComportWaitTimeout.Expired = True Then Exit While
                Application.DoEvents()
            End While

            ' The check and the set happen under one lock, so only one of two callers can see the
            ' flag as free.
            SyncLock Me
                PortIsUsed = Var.ComportIsUsed
                If Var.ComportIsUsed = False Then Var.ComportIsUsed = True
            End SyncLock


            If PortIsUsed = False Then

                PropertyData = New Command.tsProperties
                StatusData = New Command.tsStatus

                iErrorCode = Cmd.ReadProperties(Var.INI.GetComSettings(INI_Index), StrUnit(INI_Index).sUnitID, StrUnit(INI_Index).byUnitAddress, PropertyData, StatusData)

                If iErrorCode = Command.eCode.SUCCESS Then
                    Var.INI.WriteUserEvt(DateAndTime.Now, 317, String.Format("{0} {1}", StrUnit(INI_Index).sUnitsName, StrUnit(INI_Index).sUnitSerialNumber))  ' Eigenschaften gelesen
                    iErrorCode = Cmd.WritePropertiesToFile(FileName, PropertyData)
                    Dim fi As New FileInfo(FileName)
                    If fi.Exists = True Then
                        fi.Attributes = FileAttributes.ReadOnly
                    End If
                    Var.INI.WriteUserEvt(DateAndTime.Now, 316, FileName)
                End If
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' The port is released only when this call claimed it.
            If Not PortIsUsed Then Var.ComportIsUsed = False
            SavePropertiesToFile = iErrorCode
        End Try
    End Function

    ''' <summary>
    ''' Reads an existing binary event file made of 6-byte records and overwrites the same file with
    ''' the text format that LoadFDA also writes. Returns True only after the text has been written.
    ''' </summary>
    Public Function ConvertFDAToText(ByVal FileName As String) As Boolean

        Dim FDA As Command.tsFDA()
        Dim i As Integer
        Dim j As Long
        Dim bFDA(5) As Byte
        Dim fsSource As FileStream
        Dim swDestination As StreamWriter
        Dim iRead As Integer
        Dim uiCRC32 As String
        Dim str As String

        swDestination = Nothing

        LsVUnitSys.Cursor = Cursors.WaitCursor

        ConvertFDAToText = False

        Try
            ' Read raw data from FDA File (6 Bytes in file for each value)
            Dim fi As New FileInfo(FileName)
            If fi.Exists = False Then Exit Function

            ' ReDim uses an upper bound, so Length \ 6 gives one spare slot. An 18-byte file gives
            ' FDA(3), four slots for three records, and the ReDim Preserve below trims it to
            ' FDA(2).
            ReDim FDA(fi.Length \ 6)

            ' Cleared so the StreamWriter below can overwrite a read-only file.
            fi.Attributes = FileAttributes.Normal
            fsSource = New FileStream(FileName, FileMode.Open, FileAccess.Read)

            i = 0

            ' Stops at the first short read, so fewer than 6 trailing bytes are ignored.
            Do
                iRead = fsSource.Read(bFDA, 0, 6)
                If iRead = 6 Then
                    FDA(i).Code = bFDA(0)
                    FDA(i).Info = bFDA(1)
                    ' Bytes 2 to 5 form a little-endian count of 5-second steps since 1 January
                    ' 2000. Bytes 0C 00 00 00 give j = 12, which is 60 seconds, so 2000-01-01
                    ' 00:01:00.
                    j = bFDA(2)
                    j = j + bFDA(3) * 2 ^ 8
                    j = j + bFDA(4) * 2 ^ 16
                    j = j + bFDA(5) * 2 ^ 24
                    FDA(i).TimeStamp = DateAdd(DateInterval.Second, j * 5, #1/1/2000#)
                    i = i + 1
                End If
            Loop Until iRead <> 6

            fsSource.Close()

            ReDim Preserve FDA(i - 1)

            ' Append is False, so the binary content is replaced by the text.
            swDestination = New StreamWriter(FileName, False, System.Text.Encoding.Default)
            swDestination.WriteLine("[#2]")
            uiCRC32 = ""
            ' Each line holds the index, the time in 5-second steps padded to 8 digits, and the
            ' code and info padded to 3 digits, all tab-separated. The CRC32 is taken over the
            ' previous CRC followed by this line's fields, so each checksum covers every earlier
            ' line.
            For i = 0 To FDA.Length - 1
                str = Format$(i, "0") & vbTab
                str = str & Format$(DateDiff(DateInterval.Second, #1/1/2000#, FDA(i).TimeStamp) \ 5, "00000000") & vbTab
                str = str & Format$(CByte(FDA(i).Code), "000") & vbTab
                str = str & Format$(FDA(i).Info, "000") & vbTab
                uiCRC32 = Protocol.CRC32(uiCRC32 & str)
                str = str & uiCRC32
                swDestination.WriteLine(str)
            Next
            ' After the loop i equals FDA.Length, so this closing line gets the next index. It
            ' carries code 999 and the current time, and its CRC extends the chain.
            str = Format$(i, "0") & vbTab
            str = str & Format$(DateDiff(DateInterval.Second, #1/1/2000#, Now) \ 5, "00000000") & vbTab
            str = str & "999" & vbTab
            str = str & "000" & vbTab
            uiCRC32 = Protocol.CRC32(uiCRC32 & str)
            str = str & uiCRC32
            swDestination.WriteLine(str)

            swDestination.Close()
            swDestination = Nothing

            ConvertFDAToText = True

            Var.INI.WriteUserEvt(DateAndTime.Now, 319, String.Format("{0} {1}", StrUnit(INI_Index).sUnitsName, StrUnit(INI_Index).sUnitSerialNumber))
            Var.INI.WriteUserEvt(DateAndTime.Now, 318, FileName)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            If Not swDestination Is Nothing Then
                swDestination.Close()
                swDestination = Nothing
            End If
            Var.ComportIsUsed = False
        End Try

        ' The cursor is restored after both success and a caught exception.
        LsVUnitSys.Cursor = Cursors.Default

    End Function

    ''' <summary>
    ''' Claims the port, reads the event and user-ID data with one of two Cmd calls chosen by
    ''' Cmd.Test, releases the flag, and writes FileName as text. The file has a "[#H]" user
    ''' section, a blank line and a "[#2]" event section. Returns True only after the file is
    ''' written and marked read-only.
    ''' </summary>
    Public Function LoadFDA(ByVal FileName As String) As Boolean

        Dim PortIsUsed As Boolean
        Dim ErrorCode As Command.eCode = Command.eCode.UNDEFINED
        Dim FDA() As Command.tsFDA = Nothing
        Dim UserID() As Command.tsUserID = Nothing
        Dim i As Integer
        Dim sr As StreamWriter
        Dim uiCRC32 As String
        Dim str As String
        Dim FileCopy As FileInfo

        sr = Nothing

        LsVUnitSys.Cursor = Cursors.WaitCursor

        LoadFDA = False

        Try
            RequestComPort()

            Dim ComportWaitTimeout As New Timeout(8000)
            While Var.ComportIsUsed = True
                If ComportWaitTimeout.Expired = True Then Exit While
                Application.DoEvents()
            End While

            SyncLock Me
                PortIsUsed = Var.ComportIsUsed
                If Var.ComportIsUsed = False Then Var.ComportIsUsed = True
            End SyncLock

            If PortIsUsed = False Then
                Dim ComSettings As Protocol.tsCommSettings = Var.INI.GetComSettings(INI_Index)
                ' If the test succeeds, the data is read with ReadFDAFromFlash; otherwise with
                ' ReadFDA.
                ErrorCode = Cmd.Test(ComSettings, StrUnit(INI_Index).sUnitID, StrUnit(INI_Index).byUnitAddress, 27)
                If ErrorCode = Command.eCode.SUCCESS Then
                    ErrorCode = Cmd.ReadFDAFromFlash(ComSettings, StrUnit(INI_Index).sUnitID, StrUnit(INI_Index).byUnitAddress, FDA, UserID)
                Else
                    ErrorCode = Cmd.ReadFDA(ComSettings, StrUnit(INI_Index).sUnitID, StrUnit(INI_Index).byUnitAddress, FDA, UserID)
                End If
            End If

            ' The flag is cleared right after the read and before the local file is written. This
            ' happens whether or not this call claimed the port.
            Var.ComportIsUsed = False

            If ErrorCode = Command.eCode.SUCCESS Then
                Dim sDestination As String = FileName
                FileCopy = New FileInfo(sDestination)

                ' Cleared so the StreamWriter can overwrite a read-only file left by an earlier
                ' run.
                If FileCopy.Exists Then FileCopy.Attributes = FileAttributes.Normal

                sr = New StreamWriter(sDestination, False, System.Text.Encoding.Default)
                sr.WriteLine("[#H]")
                ' Always writes exactly ten user entries, each line with its own CRC over that
                ' line only. The event section below uses the chained CRC instead.
                For i = 0 To 9
                    str = Format$(DateDiff(DateInterval.Second, #1/1/2000#, UserID(i).TimeStamp) \ 5, "00000000") & vbTab
                    str = str & UserID(i).UserName & vbTab
                    str = str & UserID(i).HW4ID & vbTab
                    str = str & Protocol.CRC32(str)
                    sr.WriteLine(str)
                Next i
                sr.WriteLine("")                            'Leerzeile
                sr.WriteLine("[#2]")
                uiCRC32 = ""
                ' Same line format and chained CRC as in ConvertFDAToText.
                For i = 0 To FDA.Length - 1
                    str = Format$(i, "0") & vbTab
                    str = str & Format$(DateDiff(DateInterval.Second, #1/1/2000#, FDA(i).TimeStamp) \ 5, "00000000") & vbTab
                    str = str & Format$(CByte(FDA(i).Code), "000") & vbTab
                    str = str & Format$(FDA(i).Info, "000") & vbTab
                    uiCRC32 = Protocol.CRC32(uiCRC32 & str)
                    str = str & uiCRC32
                    sr.WriteLine(str)
                Next i
                ' i is FDA.Length here, so the closing 999 line follows the last record.
                str = Format$(i, "0") & vbTab
                str = str & Format$(DateDiff(DateInterval.Second, #1/1/2000#, Now) \ 5, "00000000") & vbTab
                str = str & "999" & vbTab
                str = str & "000" & vbTab
                uiCRC32 = Protocol.CRC32(uiCRC32 & str)
                str = str & uiCRC32
                sr.WriteLine(str)
                sr.Close()
                sr = Nothing

                LoadFDA = True
                FileCopy = New FileInfo(sDestination)

                If FileCopy.Exists Then FileCopy.Attributes = FileAttributes.ReadOnly

                Var.INI.WriteUserEvt(DateAndTime.Now, 319, String.Format("{0} {1}", StrUnit(INI_Index).sUnitsName, StrUnit(INI_Index).sUnitSerialNumber))
                Var.INI.WriteUserEvt(DateAndTime.Now, 318, sDestination)

            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            If Not sr Is Nothing Then
                sr.Close()
                sr = Nothing
            End If
            Var.ComportIsUsed = False
        End Try

        LsVUnitSys.Cursor = Cursors.Default

    End Function

    ''' <summary>
    ''' Opens a new modeless frmEvent on the given text file, with the load-previous-events menu
    ''' hidden.
    ''' </summary>
    Public Sub ShowFDA(ByVal FileName As String)
        Try
            EventForm = New frmEvent
            EventForm.Visible = True
            EventForm.mnuLoadPreviousEvents.Visible = False
            EventForm.ShowEventData(FileName, #1/1/1900#)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the event file into the event-logger folder and shows it only if LoadFDA succeeds.
    ''' With no selected row, SelectedItems(0) throws and the exception is logged.
    ''' </summary>
    Private Sub LsVUnitSys_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LsVUnitSys.DoubleClick
        Dim FileName As String
        Try
            FileName = LsVUnitSys.SelectedItems(0).Text
            If LoadFDA(StrHW4Set.sDefaultPathEventLoggerFile & "\" & FileName) Then
                ShowFDA(StrHW4Set.sDefaultPathEventLoggerFile & "\" & FileName)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Delete File"

    ''' <summary>
    ''' Claims the port and deletes one file on the flash. On success it removes the first row with
    ''' this name from LsVUnitDir and from _CfFiles and logs a user event. Any other outcome shows
    ''' the delete-failed message, including not getting the port, because iRet then stays
    ''' UNDEFINED.
    ''' </summary>
    Private Sub DeleteFileOnFlash(ByVal FileName As String, ByVal FileSize As Long)

        Dim i As Integer
        Dim PortIsUsed As Boolean = True
        Dim iRet As Command.eCode = Command.eCode.UNDEFINED

        Try
            If FileName <> "" Then
                RequestComPort()

                Dim ComportWaitTimeout As New Timeout(8000)
                While Var.ComportIsUsed = True
                    If ComportWaitTimeout.Expired = True Then Exit While
                    Application.DoEvents()
                End While

                SyncLock Me
                    PortIsUsed = Var.ComportIsUsed
                    If Var.ComportIsUsed = False Then Var.ComportIsUsed = True
                End SyncLock

                If PortIsUsed = False Then
                    iRet = Cmd.DeleteFile(Var.INI.GetComSettings(INI_Index), StrUnit(INI_Index).sUnitID, StrUnit(INI_Index).byUnitAddress, FileName, FileSize)
                End If

                If iRet = Command.eCode.SUCCESS Then
                    For i = 0 To LsVUnitDir.Items.Count - 1
                        ' Only the first item with this name is removed, here and in _CfFiles.
                        If LsVUnitDir.Items(i).Text = FileName Then
                            LsVUnitDir.Items(i).Remove()
                            If Not _CfFiles Is Nothing Then
                                Dim EntryIndex As Integer = _CfFiles.FindIndex(Function(f) f.Filename = FileName)
                                If EntryIndex >= 0 Then _CfFiles.RemoveAt(EntryIndex)
                            End If
                            Exit For
                        End If
                    Next

                    'Die Datei wurde gelöscht.
                    Var.INI.WriteUserEvt(DateAndTime.Now, 279, FileName & " / " & StrUnit(INI_Index).sUnitsName & " " & StrUnit(INI_Index).sUnitSerialNumber)
                Else
                    MsgBox(Var.INI.ReadLanguageFile("[form.Explorer]", "000500"))
                End If
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' The port is released only when this call claimed it.
            If Not PortIsUsed Then Var.ComportIsUsed = False
        End Try
    End Sub

    Private Sub flvFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flvFiles.DoubleClick
        Try
            OpenFile()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Acts on whichever list has focus. A single flash row is downloaded in Open mode to
    ''' sDefaultPathSaveLogFile; since that equals the save folder, the tick handler moves nothing.
    ''' A local file opens in a viewer chosen by its extension. A system row loads and shows event
    ''' data, or shows the properties dialog.
    ''' </summary>
    Private Sub OpenFile()

        Dim FileName As String

        Try
            If (LsVUnitDir.SelectedIndices.Count = 1) And (LsVUnitDir.Focused) Then

                DownloadInfo.DownloadMode = eDownloadMode.Open
                DownloadInfo.DestinationPath = StrHW4Set.sDefaultPathSaveLogFile

                DownloadList = New List(Of ListViewItem)
                For Each ListEntry As ListViewItem In LsVUnitDir.Items
                    If ListEntry.Selected Then
                        DownloadList.Add(ListEntry)
                    End If
                Next
                StartFileDownload()

            ElseIf (flvFiles.SelectedIndices.Count = 1) And (flvFiles.Focused) Then
                'File
                FileName = flvFiles.SelectedItems(0).Text

                ' The extension test is case-insensitive because of ToUpper. XLS and LOG open in
                ' the same viewer, and TXT, DOC and ERR in the text viewer. Other extensions do
                ' nothing.
                If FileName.ToUpper.EndsWith("XLS") Then
                    Cursor = Cursors.WaitCursor
                    Dim ViewData As New frmViewData2()
                    ViewData.Show()
                    ViewData.LoadFiles(New String() {txbPath.Text & "\" & FileName})
                    Cursor = Cursors.Default

                ElseIf FileName.ToUpper.EndsWith("LOG") Then 'Datalogger
                    Cursor = Cursors.WaitCursor
                    Dim ViewData As New frmViewData2()
                    ViewData.Show()
                    ViewData.LoadFiles(New String() {txbPath.Text & "\" & FileName})
                    Cursor = Cursors.Default

                ElseIf FileName.ToUpper.EndsWith("EVT") Then 'Function Dianostics
                    ShowFDA(txbPath.Text & "\" & FileName)
                ElseIf FileName.ToUpper.EndsWith("TXT") Then
                    Dim frmShowTxt As New frmShowTextFile(txbPath.Text & "\" & FileName)
                    frmShowTxt.Show()
                ElseIf FileName.ToUpper.EndsWith("DOC") Then
                    Dim frmShowTxt As New frmShowTextFile(txbPath.Text & "\" & FileName)
                    frmShowTxt.Show()
                ElseIf FileName.ToUpper.EndsWith("ERR") Then
                    Dim frmShowTxt As New frmShowTextFile(txbPath.Text & "\" & FileName)
                    frmShowTxt.Show()
                ElseIf FileName.ToUpper.EndsWith("DAT") Then 'Propertys of the Unit
                    ' For a local .DAT file the dialog gets the file path. For the system .DAT row
                    ' below it is opened without one.
                    PropertyForm = New frmsys(txbPath.Text & "\" & FileName)
                    PropertyForm.ShowDialog()
                    PropertyForm.Dispose()
                    PropertyForm = Nothing
                End If
            ElseIf (LsVUnitSys.SelectedIndices.Count = 1) And (LsVUnitSys.Focused) Then
                FileName = LsVUnitSys.SelectedItems(0).Text
                If FileName.ToUpper.EndsWith("EVT") Then 'Function Dianostics
                    ' The system .EVT row is written to the event-logger folder, not to txbPath,
                    ' and then shown.
                    If LoadFDA(StrHW4Set.sDefaultPathEventLoggerFile & "\" & FileName) Then
                        ShowFDA(StrHW4Set.sDefaultPathEventLoggerFile & "\" & FileName)
                    End If
                ElseIf FileName.ToUpper.EndsWith("DAT") Then 'Propertys of the Unit
                    PropertyForm = New frmsys()
                    PropertyForm.ShowDialog()
                    PropertyForm.Dispose()
                    PropertyForm = Nothing
                End If

            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Flash rows, any number of them, are queued in Copy mode to txbPath. A system row is copied
    ''' the same way flvFiles_DragDrop does it.
    ''' </summary>
    Private Sub CopyFile()

        Dim FileName As String

        Try
            If (LsVUnitDir.SelectedIndices.Count > 0) And (LsVUnitDir.Focused) Then
                DownloadInfo.DownloadMode = eDownloadMode.Copy
                DownloadInfo.DestinationPath = txbPath.Text

                DownloadList = New List(Of ListViewItem)
                For Each ListEntry As ListViewItem In LsVUnitDir.Items
                    If ListEntry.Selected Then
                        DownloadList.Add(ListEntry)
                    End If
                Next

                StartFileDownload()
            ElseIf (LsVUnitSys.SelectedIndices.Count = 1) And (LsVUnitSys.Focused) Then 'Copy from Flash
                FileName = LsVUnitSys.SelectedItems(0).Text

                If FileName.ToUpper.EndsWith("EVT") Then 'Function Dianostics
                    If LoadFDA(txbPath.Text & "\" & FileName) Then
                        flvFiles.ShowFiles(txbPath.Text)
                        For Each File As ListViewItem In flvFiles.Items
                            If File.Text = FileName Then
                                flvFiles.Focus()
                                File.EnsureVisible()
                                File.Selected = True
                            End If
                        Next
                    End If
                ElseIf FileName.ToUpper.EndsWith("DAT") Then 'Propertys of the Unit
                    SavePropertiesToFile(txbPath.Text & "\" & FileName)
                    flvFiles.ShowFiles(txbPath.Text)
                    For Each File As ListViewItem In flvFiles.Items
                        If File.Text = FileName Then
                            flvFiles.Focus()
                            File.EnsureVisible()
                            File.Selected = True
                        End If
                    Next
                End If


            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes after confirmation, either on the flash (through DeleteFileOnFlash) or on the local
    ''' disk, depending on which list has focus and how many rows are selected.
    ''' </summary>
    Private Sub DeleteFile()
        Dim FileName As String
        Dim FileSize As Long
        Dim Str As String
        Try
            If LsVUnitDir.SelectedIndices.Count = 1 And LsVUnitDir.Focused = True Then
                FileName = LsVUnitDir.SelectedItems(0).Text
                ' NumberStyles.Number accepts the thousands separators that ShowCfFiles writes
                ' with "N0". Under a culture that uses commas, "12,345" parses as 12345.
                FileSize = Long.Parse(LsVUnitDir.SelectedItems(0).SubItems(2).Text, System.Globalization.NumberStyles.Number)

                Str = Var.INI.ReadLanguageFile("[form.Explorer]", "000501")
                Str = Str & " " & FileName & " " & Var.INI.ReadLanguageFile("[form.Explorer]", "000502")
                If MsgBox(Str, MsgBoxStyle.YesNo, Var.INI.ReadLanguageFile("[form.Explorer]", "000503")) = MsgBoxResult.Yes Then
                    DeleteFileOnFlash(FileName, FileSize)
                End If

            ElseIf LsVUnitDir.SelectedIndices.Count > 1 And LsVUnitDir.Focused = True Then
                If MsgBox(Var.INI.ReadLanguageFile("[form.Explorer]", "000053"), MsgBoxStyle.YesNo, Var.INI.ReadLanguageFile("[form.Explorer]", "000054")) = MsgBoxResult.Yes Then
                    Dim Progress As frmProgress
                    Dim i As Integer

                    ' The progress form counts one step per selected file. The loop stops early
                    ' when Cancel is pressed or the form is hidden.
                    Progress = New frmProgress(Me, LsVUnitDir.SelectedItems.Count)
                    Progress.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000054")
                    Progress.btnCancel.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000056")
                    Progress.Show()

                    ' The selected items are copied before the first pass, because a successful
                    ' DeleteFileOnFlash removes that item from LsVUnitDir and changes SelectedItems.
                    Dim SelectedFiles(LsVUnitDir.SelectedItems.Count - 1) As ListViewItem
                    LsVUnitDir.SelectedItems.CopyTo(SelectedFiles, 0)
                    For i = 0 To SelectedFiles.Length - 1

                        FileName = SelectedFiles(i).Text
                        FileSize = Long.Parse(SelectedFiles(i).SubItems(2).Text, System.Globalization.NumberStyles.Number)

                        Progress.lblText.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000055") & " " & FileName
                        Progress.Refresh()

                        DeleteFileOnFlash(FileName, FileSize)

                        Progress.IncreaseProgressBar()

                        If Progress.AbortPressed = True Or Progress.Visible = False Then
                            Exit For
                        End If
                    Next
                    Progress.Close()
                End If
            ElseIf flvFiles.SelectedIndices.Count = 1 And flvFiles.Focused = True Then

                ' Local deletes do not use the port.
                FileName = flvFiles.SelectedItems(0).Text
                Str = Var.INI.ReadLanguageFile("[form.Explorer]", "000501")
                Str = Str & " " & FileName & " " & Var.INI.ReadLanguageFile("[form.Explorer]", "000502")
                If MsgBox(Str, MsgBoxStyle.YesNo, Var.INI.ReadLanguageFile("[form.Explorer]", "000503")) = MsgBoxResult.Yes Then

                    Dim fsource As String = txbPath.Text & "\" & FileName
                    Dim fi As New FileInfo(fsource)
                    fi = New FileInfo(fsource)
                    If fi.Exists = True Then
                        fi.Attributes = FileAttributes.Normal
                    End If
                    ' The read-only attribute is cleared first so Delete can remove files that
                    ' downloads or the FDA writer marked read-only.
                    fi.Delete()
                    flvFiles.ShowFiles(txbPath.Text)
                    Var.INI.WriteUserEvt(DateAndTime.Now, 278, FileName) 'Daten gelöscht
                End If

            ElseIf flvFiles.SelectedIndices.Count > 1 And flvFiles.Focused = True Then

                If MsgBox(Var.INI.ReadLanguageFile("[form.Explorer]", "000053"), MsgBoxStyle.YesNo, Var.INI.ReadLanguageFile("[form.Explorer]", "000054")) = MsgBoxResult.Yes Then

                    Dim i As Integer

                    ' SelectedItems can be indexed directly here, because the list is refreshed
                    ' only after the loop. Deleting files from disk does not change the selection
                    ' while the loop runs.
                    For i = 0 To flvFiles.SelectedItems.Count - 1

                        FileName = flvFiles.SelectedItems(i).Text
                        Dim fsource As String = txbPath.Text & "\" & FileName
                        Dim fi As New FileInfo(fsource)
                        fi = New FileInfo(fsource)
                        If fi.Exists = True Then
                            fi.Attributes = FileAttributes.Normal
                        End If
                        fi.Delete()
                        Var.INI.WriteUserEvt(DateAndTime.Now, 278, FileName) 'Daten gelöscht
                    Next
                    flvFiles.ShowFiles(txbPath.Text)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Menu Extras"

    ''' <summary>
    ''' If characters 2 and 3 are both backslashes, removes the one at index 2. For example
    ''' "C:\\Data" becomes "C:\Data". Paths of three characters or fewer are returned unchanged.
    ''' </summary>
    Private Function RemoveBackSlash(ByVal Path As String) As String
        Try
            If Path.Length > 3 Then
                If CStr(Path.Chars(2)) = "\" And CStr(Path.Chars(3)) = "\" Then
                    Path = Path.Remove(2, 1)
                End If
            End If
            Return Path
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return ""
        End Try
    End Function

    Private Sub MenuItem402_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem402.Click
        Try
            Dim Aboutbox As frmabout
            Aboutbox = New frmabout()
            Aboutbox.ShowDialog()
            Aboutbox.Dispose()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem401_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem401.Click
        Try
            Hw4Help.ShowDocument(Hw4Help.Category.Explorer_HygroLogNT)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Tab 1 points the tree and the file list at the event-logger folder, and tab 0 at the
    ''' save-log folder. The Nothing check covers events raised before InitForm has created the
    ''' tree.
    ''' </summary>
    Private Sub TbCDir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbCDir.SelectedIndexChanged
        Try
            If Not (TbCDir Is Nothing) Then
                If TbCDir.SelectedIndex = 1 Then
                    dtvwDirectory.SelectDirectory(StrHW4Set.sDefaultPathEventLoggerFile)
                    flvFiles.ShowFiles(StrHW4Set.sDefaultPathEventLoggerFile)
                    txbPath.Text = (StrHW4Set.sDefaultPathEventLoggerFile)
                End If
                If TbCDir.SelectedIndex = 0 Then
                    If Not dtvwDirectory Is Nothing Then
                        dtvwDirectory.SelectDirectory(StrHW4Set.sDefaultPathSaveLogFile)
                        flvFiles.ShowFiles(StrHW4Set.sDefaultPathSaveLogFile)
                        txbPath.Text = StrHW4Set.sDefaultPathSaveLogFile
                    End If
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the Open item's caption and state from the focused list, in the same order as the other
    ''' menu handlers. For flash and system rows it also needs the DownloadData right.
    ''' </summary>
    Private Sub MenuItem100_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem100.Popup
        Try
            mnuOpen.Enabled = True
            If LsVUnitDir.SelectedIndices.Count = 1 And LsVUnitDir.Focused = True Then
                mnuOpen.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000101")
                If Not Var.meRight(Var.eUserRights.DownloadData) Then
                    mnuOpen.Enabled = False
                End If
            ElseIf LsVUnitSys.SelectedIndices.Count = 1 And LsVUnitSys.Focused = True Then
                mnuOpen.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000101")
                If Not Var.meRight(Var.eUserRights.DownloadData) Then
                    mnuOpen.Enabled = False
                End If
            ElseIf flvFiles.SelectedIndices.Count = 1 And flvFiles.Focused = True Then
                mnuOpen.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000110")
            Else
                mnuOpen.Text = Var.INI.ReadLanguageFile("[form.Explorer]", "000110")
                mnuOpen.Enabled = False
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Sort Files"
    ''' <summary>
    ''' One flash file as shown in LsVUnitDir. The Shared CurrentSortMode chooses which field the
    ''' Shared Sort comparison uses, so it must be set before List.Sort is called.
    ''' </summary>
    Private Class DirectoryEntry

        ''' <summary>
        ''' The values match the LsVUnitDir column indices, because LsVUnitDir_ColumnClick casts a
        ''' column index straight to this enum.
        ''' </summary>
        Enum SortMode As Integer
            FileName = 0
            ProbeNumber = 1
            Size = 2
            WriteTime = 3
        End Enum

        Property Filename As String

        Property ProbeNumber As String

        Property Size As Integer

        Property WriteTime As DateTime

        ''' <summary>
        ''' Shared by all instances, and by every explorer window in the process.
        ''' </summary>
        Shared Property CurrentSortMode As SortMode

        ''' <summary>
        ''' Comparison passed to List.Sort, ascending in every mode. A mode outside the four cases
        ''' falls through to the default return value of 0, and a NullReferenceException also yields
        ''' 0.
        ''' </summary>
        Shared Function Sort(ByVal x As DirectoryEntry, ByVal y As DirectoryEntry) As Integer
            Try
                Select Case CurrentSortMode
                    Case SortMode.FileName
                        Return StringCompare(x.Filename, y.Filename)
                    Case SortMode.ProbeNumber
                        Return StringCompare(x.ProbeNumber, y.ProbeNumber)
                    Case SortMode.Size
                        Return x.Size.CompareTo(y.Size)
                    Case SortMode.WriteTime
                        Return x.WriteTime.CompareTo(y.WriteTime)
                End Select
            Catch ex As NullReferenceException
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Nothing sorts before any string. Two non-null strings are compared with
        ''' String.CompareTo, which is culture-sensitive.
        ''' </summary>
        Private Shared Function StringCompare(ByVal x As String, ByVal y As String) As Integer
            If x Is Nothing And y Is Nothing Then Return 0
            If x Is Nothing Then Return -1
            If y Is Nothing Then Return 1
            Return x.CompareTo(y)
        End Function
    End Class

    ''' <summary>
    ''' Clicking a column sorts ascending by that column. Clicking the same column again does not
    ''' reverse the order. Nothing happens while _CfFiles is empty or Nothing.
    ''' </summary>
    Private Sub LsVUnitDir_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles LsVUnitDir.ColumnClick
        If Not _CfFiles Is Nothing AndAlso _CfFiles.Count > 0 Then
            DirectoryEntry.CurrentSortMode = CType(e.Column, DirectoryEntry.SortMode)
            _CfFiles.Sort(AddressOf DirectoryEntry.Sort)
            ShowCfFiles()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every row from _CfFiles in its current order, so the previous selection is lost.
    ''' The subitem order must match the columns set up in setExplorer.
    ''' </summary>
    Private Sub ShowCfFiles()
        Dim strText As String
        LsVUnitDir.Items.Clear()
        For Each entry As DirectoryEntry In _CfFiles
            strText = Var.INI.ReadLanguageFile("[form.Programming]", "000057")
            With LsVUnitDir.Items.Add(entry.Filename)
                .SubItems.Add(strText & " " & entry.ProbeNumber)
                ' "N0" adds thousands separators, which DeleteFile removes again when it parses
                ' the size.
                .SubItems.Add(entry.Size.ToString("N0"))
                .SubItems.Add(Format(Format(entry.WriteTime, "Short Date") & " " & Format(entry.WriteTime, "Short Time")))
            End With
        Next
    End Sub

#End Region

End Class
