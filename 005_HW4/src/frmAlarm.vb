' Shows the alarms of one alarm file in a ListView. The user can page by day, week, month, 25 or
' 50 entries or a picked date range, filter by priority, state and a free-text search, choose and
' sort columns, print, export tab-separated text, and open a detail window to confirm an alarm.
' The constructors load the form settings from isolated storage, build the localized menus and the
' 18 column headers, open the alarm file and start the first refresh. Every refresh goes through
' UpdateView, which stops any running worker and starts UpateViewRunnable. That method walks
' AlarmFile.Alarms backwards, applies CurrentView and FilterEntry, builds rows with CreateNewEntry
' and hands them to EndUpdate on the UI thread. The shown columns are the ColumnHeader objects in
' lvColumns, picked and ordered by m_Settings.FormColumns, and SaveSettings writes the layout back
' when the form closes.
Option Explicit On

Imports System.ComponentModel
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports System.IO

''' <summary>
''' One form holds one AlarmFile. The parameterless constructor opens the default file, and the file
''' constructor is used for each archive opened from the File menu, so several instances can exist
''' side by side, each with its own worker thread.
''' </summary>
Public Class frmAlarm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order of the setup calls matters. LoadSettings must come before Init, because Init reads
    ''' m_Settings for the filters, the view mode and the column layout. LoadAlarms must come before
    ''' RestoreSort, which sorts AlarmFile.Alarms. UpdateView and then RestoreSort each start a
    ''' refresh, and if the first worker is still alive the second call cancels it and joins it.
    ''' Exceptions are only logged, so the form can open partly initialized.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Try

            'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
            InitializeComponent()

            CreateColoredItems()
            LoadSettings()
            Init()
            LoadAlarms()
            UpdateView()
            RestoreSort()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Does the same setup as the default constructor for a given file and appends its name without
    ''' extension to the caption. It ends with LastView instead of RestoreSort, so the saved sort is
    ''' not applied and the view starts at the last entry in list order.
    ''' </summary>
    Public Sub New(ByVal fileName As String)
        MyBase.New()

        Try
            'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
            InitializeComponent()

            CreateColoredItems()
            LoadSettings()
            Init()
            Me.Text = Me.Text & " - " & System.IO.Path.GetFileNameWithoutExtension(fileName)
            LoadAlarms(fileName)
            LastView()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Created in Init and hosted in ToolStrip1 through ToolStripControlHost. SetViewMode makes
    ''' them visible only in VIEW_TIMESPAN, and UpateViewRunnable reads their values as the
    ''' inclusive date range.
    ''' </summary>
    Friend WithEvents FromDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToDateTimePicker As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Init replaces these labels with new instances before adding them to the toolbar, so the
    ''' instances created here are never shown.
    ''' </summary>
    Friend FromDateToolStrip As ToolStripLabel = New ToolStripLabel
    Friend ToDateToolStrip As ToolStripLabel = New ToolStripLabel

    ''' <summary>
    ''' State image list with two icons loaded from embedded resources in Init. It is separate from
    ''' ImageList1, which holds the six priority images that CreateColoredItems recolours.
    ''' </summary>
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList

#Region " Detailform "

    ''' <summary>
    ''' Declared WithEvents so that Detailform_Load, Detailform_Aborted and Detailform_FormClosed
    ''' attach to each new instance that ItemSelected assigns here.
    ''' </summary>
    Private WithEvents Detailform As frmAlarmDetails

#End Region

#Region " Events "

    ''' <summary>
    ''' Raised by Detailform_FormClosed only after Alarm.AlarmFile.ConfirmItemInFile reports success
    ''' for the confirmed entry.
    ''' </summary>
    Public Event AlarmConfirmed(ByVal sender As Object, ByVal e As Alarm.AlarmInfoEventArgs)

#End Region

#Region "Declarations"
    ''' <summary>
    ''' DAY, WEEK and MONTH page by calendar unit, anchored at CurrentView.FromDate. VIEW_25 and
    ''' VIEW_50 page by list index, counting backward from CurrentView.FromIndex. VIEW_TIMESPAN
    ''' takes its range from the two date pickers and disables the navigation menu.
    ''' </summary>
    Public Enum eViewMode
        VIEW_DAY = 0
        VIEW_WEEK = 1
        VIEW_MONTH = 2
        VIEW_25 = 3
        VIEW_50 = 4
        VIEW_TIMESPAN = 5
    End Enum

    ''' <summary>
    ''' The live filter and paging state. ShowNewView rebuilds it from the menu check marks, the
    ''' navigation methods move FromDate and FromIndex, and the worker thread reads it while it
    ''' builds rows.
    ''' </summary>
    Public Structure tsViewInfo
        Dim ShowLowLevel As Boolean
        Dim ShowMediumLevel As Boolean
        Dim ShowHighLevel As Boolean
        Dim HideInactive As Boolean
        Dim HideAcknowledged As Boolean
        Dim Mode As eViewMode
        Dim SessionStart As Date
        Dim FromDate As Date
        Dim ToDate As Date
        ''' <summary>
        ''' FromIndex is the highest list index a 25 or 50 page starts from. Values beyond the list,
        ''' such as the sentinel 10000000, are clamped to the last index by UpateViewRunnable.
        ''' </summary>
        Dim FromIndex As Integer
        Dim FileLoaded As Boolean
    End Structure

    ''' <summary>
    ''' Filled by LoadSettings or CreateDefaultSettings before Init runs. It holds window and
    ''' detail-form bounds, filter flags, view mode, the column list and widths, the sort column and
    ''' direction, and NewestAlarmShown.
    ''' </summary>
    Private m_Settings As frmAlarmSettings
    ''' <summary>
    ''' At most one refresh worker is kept. UpdateView and AlamFileChanged cancel and join the
    ''' previous worker before touching the list again.
    ''' </summary>
    Private m_UpdateThread As System.Threading.Thread

    ''' <summary>
    ''' Polled once per alarm and again before EndUpdate in UpateViewRunnable. UpdateView,
    ''' AlamFileChanged and FormClosing set it so that a running worker returns without posting its
    ''' rows.
    ''' </summary>
    Private m_CancelUpdateThread As Boolean
    ''' <summary>
    ''' StartTime ticks of the single selected row, saved before EndUpdate clears the list and used
    ''' to select it again afterwards. -1 means nothing was selected.
    ''' </summary>
    Private m_LastSel As Long = -1
    Private printFont As Font
    ''' <summary>
    ''' While True, lwAlerts_ItemCheck neither opens the detail form nor reverts the change. It is
    ''' set around every programmatic change of the rows or their check marks.
    ''' </summary>
    Private IgnoreEvent As Boolean
    Private lwSelectedIndex As Integer
    ''' <summary>
    ''' Holds the 18 ColumnHeader objects, one per data field. The index is the field number used in
    ''' FormColumns, FormColumnsWidth and SortColumn. The same objects are inserted into lwAlerts,
    ''' so the row builders can find a column's field by reference comparison, and the header text
    ''' carries the "&lt; " or "&gt; " sort marker.
    ''' </summary>
    Private lvColumns As List(Of ColumnHeader)
    ''' <summary>
    ''' Set at the end of frmAlarm_Load. Before that, check events are ignored, and SaveSettings
    ''' clears it so that the window bounds are captured once even though it runs twice on Close.
    ''' </summary>
    Private IsLoaded As Boolean = False
    Private CurrentView As tsViewInfo
    Private AlarmFile As Alarm.AlarmFile
    ''' <summary>
    ''' Passed to frmAlarmDetails.ShowInfo for every detail window opened from this form.
    ''' </summary>
    Private m_WriteProtect As Boolean

    Public Property WriteProtect() As Boolean
        Get
            Return m_WriteProtect
        End Get
        Set(ByVal value As Boolean)
            m_WriteProtect = value
        End Set
    End Property
#End Region

#Region "Constructor"

    ''' <summary>
    ''' Localizes the captions, adds the date-range controls to the toolbar, builds lvColumns and
    ''' the visible columns, and copies the saved filters into CurrentView and the check marks.
    ''' m_Settings must already be loaded when this runs.
    ''' </summary>
    Public Sub Init()
        Dim colNames(17) As String

        Try

            ' Every caption comes from the language file section "[form.Alarm]" under a fixed key,
            ' so a missing key only changes the text shown.
            Me.Text = INI.ReadLanguageFile("[form.Alarm]", "000000")
            Me.mnuFile.Text = INI.ReadLanguageFile("[form.Alarm]", "000001")
            Me.mnuView.Text = INI.ReadLanguageFile("[form.Alarm]", "000002")

            Me.mnuPrint.Text = INI.ReadLanguageFile("[form.Alarm]", "000003")
            Me.mnuClose.Text = INI.ReadLanguageFile("[form.Alarm]", "000005")

            Me.mnuHideInactive.Text = INI.ReadLanguageFile("[form.Alarm]", "000006")
            Me.mnuHideAcknowledged.Text = INI.ReadLanguageFile("[form.Alarm]", "000007")
            Me.mnuSaveAs.Text = INI.ReadLanguageFile("[form.Alarm]", "000147")
            Me.mnuDay.Text = INI.ReadLanguageFile("[form.Alarm]", "000149")
            Me.mnuWeek.Text = INI.ReadLanguageFile("[form.Alarm]", "000150")
            Me.mnuMonth.Text = INI.ReadLanguageFile("[form.Alarm]", "000151")
            Me.mnuLowLevel.Text = INI.ReadLanguageFile("[form.Alarm]", "000152")
            Me.mnuMediumLevel.Text = INI.ReadLanguageFile("[form.Alarm]", "000153")
            Me.mnuHighLevel.Text = INI.ReadLanguageFile("[form.Alarm]", "000154")
            Me.mnuExtras.Text = INI.ReadLanguageFile("[form.Alarm]", "000155")
            Me.mnuCollumnConfig.Text = INI.ReadLanguageFile("[form.Alarm]", "000156")
            Me.mnuNavi.Text = INI.ReadLanguageFile("[form.Alarm]", "000168")
            Me.mnuFirst.Text = INI.ReadLanguageFile("[form.Alarm]", "000162")
            Me.mnuBack.Text = INI.ReadLanguageFile("[form.Alarm]", "000163")
            Me.mnuForward.Text = INI.ReadLanguageFile("[form.Alarm]", "000164")
            Me.mnuLast.Text = INI.ReadLanguageFile("[form.Alarm]", "000165")
            Me.mnuShow25.Text = INI.ReadLanguageFile("[form.Alarm]", "000250")
            Me.mnuShow50.Text = INI.ReadLanguageFile("[form.Alarm]", "000251")
            Me.mnuShowTimespan.Text = INI.ReadLanguageFile("[form.Alarm]", "000317")
            Me.mnuMarkAsRead.Text = INI.ReadLanguageFile("[form.Alarm]", "000252")
            Me.mnuLoadArchiv.Text = INI.ReadLanguageFile("[form.Alarm]", "000253")

            Me.ToolStripButton1.ToolTipText = INI.ReadLanguageFile("[form.Alarm]", "000157")
            Me.ToolStripButton2.ToolTipText = INI.ReadLanguageFile("[form.Alarm]", "000158")
            Me.ToolStripButton3.ToolTipText = INI.ReadLanguageFile("[form.Alarm]", "000159")
            Me.ToolStripButton4.ToolTipText = INI.ReadLanguageFile("[form.Alarm]", "000160")
            Me.ToolStripButton5.ToolTipText = INI.ReadLanguageFile("[form.Alarm]", "000161")
            Me.ToolStripButton8.ToolTipText = INI.ReadLanguageFile("[form.Alarm]", "000162")
            Me.ToolStripButton6.ToolTipText = INI.ReadLanguageFile("[form.Alarm]", "000163")
            Me.ToolStripButton7.ToolTipText = INI.ReadLanguageFile("[form.Alarm]", "000164")
            Me.ToolStripButton9.ToolTipText = INI.ReadLanguageFile("[form.Alarm]", "000165")
            Me.ToolStripLabel1.Text = INI.ReadLanguageFile("[form.Alarm]", "000320")
            ' Datetimepicker im Toolstrip 1 aufbauen

            Me.FromDateToolStrip = New ToolStripLabel
            Me.FromDateToolStrip.Text = INI.ReadLanguageFile("[form.Alarm]", "000318")

            Me.ToDateToolStrip = New ToolStripLabel
            Me.ToDateToolStrip.Text = INI.ReadLanguageFile("[form.Alarm]", "000319")

            ' The range defaults to the last seven days up to now. Both pickers share
            ' DateTimePicker_ValueChanged, which keeps From no later than To.
            Me.FromDateTimePicker = New System.Windows.Forms.DateTimePicker
            Me.FromDateTimePicker.Format = DateTimePickerFormat.Short
            Me.FromDateTimePicker.Size = New Size(100, Me.FromDateTimePicker.Size.Height)
            Me.FromDateTimePicker.Value = Date.Now.AddDays(-7)
            AddHandler Me.FromDateTimePicker.ValueChanged, AddressOf DateTimePicker_ValueChanged

            Me.ToDateTimePicker = New System.Windows.Forms.DateTimePicker
            Me.ToDateTimePicker.Format = DateTimePickerFormat.Short
            Me.ToDateTimePicker.Size = New Size(100, Me.ToDateTimePicker.Size.Height)
            Me.ToDateTimePicker.Value = Date.Now
            AddHandler Me.ToDateTimePicker.ValueChanged, AddressOf DateTimePicker_ValueChanged


            ' These items are appended after the designer-created toolbar items, so the range
            ' controls sit at the end of ToolStrip1.
            Me.ToolStrip1.Items.Add(Me.FromDateToolStrip)
            Me.ToolStrip1.Items.Add(New ToolStripControlHost(Me.FromDateTimePicker))
            Me.ToolStrip1.Items.Add(Me.ToDateToolStrip)
            Me.ToolStrip1.Items.Add(New ToolStripControlHost(Me.ToDateTimePicker))

            colNames(0) = INI.ReadLanguageFile("[form.Alarm]", "000105")
            colNames(1) = INI.ReadLanguageFile("[form.Alarm]", "000106")
            colNames(2) = INI.ReadLanguageFile("[form.Alarm]", "000107")
            colNames(3) = INI.ReadLanguageFile("[form.Alarm]", "000108")
            colNames(4) = INI.ReadLanguageFile("[form.Alarm]", "000109")
            colNames(5) = INI.ReadLanguageFile("[form.Alarm]", "000110")
            colNames(6) = INI.ReadLanguageFile("[form.Alarm]", "000111")
            colNames(7) = INI.ReadLanguageFile("[form.Alarm]", "000112")
            colNames(8) = INI.ReadLanguageFile("[form.Alarm]", "000113")
            colNames(9) = INI.ReadLanguageFile("[form.Alarm]", "000114")
            colNames(10) = INI.ReadLanguageFile("[form.Alarm]", "000115")
            colNames(11) = INI.ReadLanguageFile("[form.Alarm]", "000116")
            colNames(12) = INI.ReadLanguageFile("[form.Alarm]", "000117")
            colNames(13) = INI.ReadLanguageFile("[form.Alarm]", "000118")
            colNames(14) = INI.ReadLanguageFile("[form.Alarm]", "000119")
            ' New in 3.8.0
            colNames(15) = INI.ReadLanguageFile("[form.Alarm]", "000340")
            colNames(16) = INI.ReadLanguageFile("[form.Alarm]", "000341")
            colNames(17) = INI.ReadLanguageFile("[form.Alarm]", "000342")

            ' The header texts are taken from colNames, so field n gets the caption read into
            ' colNames(n). InitColumns below relies on this list being complete.
            lvColumns = New List(Of ColumnHeader)
            For i As Integer = 0 To 17
                Dim lv As New ColumnHeader
                lv.Text = colNames(i)
                lvColumns.Add(lv)
            Next

            ' Must follow the creation of lvColumns, because InitColumns looks up headers by
            ' index.
            InitColumns()

            ' Imagelist für Listview aufbauen
            Me.ImageList2 = New ImageList(components)
            ' Both icons are loaded as manifest resources next to this form type. Their order in
            ' ImageList2 gives state image indexes 0 and 1, which PrintListView maps to text.
            Dim Icon1 As System.Drawing.Icon = New Icon(Me.GetType, "Icon1.ico")
            Me.ImageList2.Images.Add(Icon1)
            Dim Icon2 As System.Drawing.Icon = New Icon(Me.GetType, "SUCCESS.ICO")
            Me.ImageList2.Images.Add(Icon2)
            Me.lwAlerts.StateImageList = ImageList2

            ' KeyPreview lets frmAlarm_KeyDown see the Left and Right keys for paging even while
            ' the list has focus.
            Me.KeyPreview = True
            Me.CurrentView.ShowLowLevel = Me.m_Settings.ShowLowPriority
            Me.CurrentView.ShowMediumLevel = Me.m_Settings.ShowMediumPriority
            Me.CurrentView.ShowHighLevel = Me.m_Settings.ShowHighPriority
            ' HideInactive is taken from ShowCurrent and HideAcknowledged from
            ' ShowNotAcknowledged. SaveSettings writes them back the same way, so both mappings
            ' must change together.
            Me.CurrentView.HideInactive = Me.m_Settings.ShowCurrent
            Me.CurrentView.HideAcknowledged = Me.m_Settings.ShowNotAcknowledged
            mnuLowLevel.Checked = Me.CurrentView.ShowLowLevel
            mnuMediumLevel.Checked = Me.CurrentView.ShowMediumLevel
            mnuHighLevel.Checked = Me.CurrentView.ShowHighLevel
            mnuHideInactive.Checked = Me.CurrentView.HideInactive
            mnuHideAcknowledged.Checked = Me.CurrentView.HideAcknowledged

            ToolStripButton1.Checked = Me.CurrentView.ShowLowLevel
            ToolStripButton2.Checked = Me.CurrentView.ShowMediumLevel
            ToolStripButton3.Checked = Me.CurrentView.ShowHighLevel
            ToolStripButton4.Checked = Me.CurrentView.HideInactive
            ToolStripButton5.Checked = Me.CurrentView.HideAcknowledged
            ' SetViewMode checks the matching menu item and shows or hides the date pickers. It
            ' also writes the mode back into m_Settings.
            Me.CurrentView.Mode = m_Settings.ViewMode
            Me.SetViewMode(CurrentView.Mode)
            Me.CurrentView.SessionStart = Now
            ' FromDate starts at today's date. FromIndex gets a sentinel larger than any list,
            ' which UpateViewRunnable clamps to the last index, so the first 25 or 50 page shows
            ' the end of the list. For example, with 300 alarms it starts at index 299.
            Me.CurrentView.FromDate = Now.Date
            Me.CurrentView.FromIndex = 10000000

            AddHandler TSTBSearch.TextChanged, AddressOf TSTBSearch_TextChanged

            UpdateStatuslabel()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' A name ending in ".alr" (any case) is treated as the older format and imported, without file
    ''' monitoring. An empty name opens Alarm.AlarmFile.DefaultFileName. Other files are loaded, and
    ''' only a successful Load starts monitoring and subscribes AlamFileChanged.
    ''' </summary>
    Private Sub LoadAlarms(Optional ByVal fileName As String = "")
        If fileName.ToLower.EndsWith(".alr") Then
            'Alte Datei umwandeln
            Me.AlarmFile = New Alarm.AlarmFile(fileName)
            Me.AlarmFile.ImportOldFileFormat()
        Else
            If String.IsNullOrEmpty(fileName) Then
                Me.AlarmFile = New Alarm.AlarmFile(Alarm.AlarmFile.DefaultFileName)
            Else
                Me.AlarmFile = New Alarm.AlarmFile(fileName)
            End If

            If Me.AlarmFile.Load() Then
                Me.AlarmFile.StartMonitoring()
                AddHandler Me.AlarmFile.FileHasChanged, AddressOf AlamFileChanged
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs when the monitored file changes. It reloads the list, re-applies the saved sort, and
    ''' asks the UI thread to refresh the view.
    ''' </summary>
    Private Sub AlamFileChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' If the 25 or 50 page was at the last entry, FromIndex goes back to the sentinel so that
        ' the page keeps following the end after the reload. For example, with 120 alarms and
        ' FromIndex 119, a file that grows to 125 entries is shown from index 124.
        If Me.CurrentView.FromIndex = Me.AlarmFile.Alarms.Count - 1 Then
            Me.CurrentView.FromIndex = 10000000
        End If
        ' The worker reads AlarmFile.Alarms, so it is stopped and joined before Load replaces the
        ' contents.
        If Not Me.m_UpdateThread Is Nothing Then
            If Me.m_UpdateThread.IsAlive Then
                Me.m_CancelUpdateThread = True
                Me.m_UpdateThread.Join()
            End If
        End If

        AlarmFile.Load()

        ' Re-sorts with the stored column and direction, the same way RestoreSort does. Reverse is
        ' applied after the sort for a descending order.
        Alarm.AlarmFileEntry.CurrentSortMode = CType(Me.m_Settings.SortColumn, Alarm.AlarmFileEntry.SortMode)
        AlarmFile.Alarms.Sort(AddressOf Alarm.AlarmFileEntry.Sort)

        If Me.m_Settings.SortReversed Then
            AlarmFile.Alarms.Reverse()
        End If

        ' UpdateView must run on the UI thread, so it goes through Invoke. It is skipped once the
        ' form is hidden or disposed, and any Invoke failure, such as one during closing, is
        ' swallowed.
        Try
            Dim Update As New System.Windows.Forms.MethodInvoker(AddressOf UpdateView)
            If Me.Visible And Not Me.IsDisposed Then Invoke(Update)
        Catch exInvoke As Exception
        End Try
    End Sub
#End Region

#Region "File"
    ''' <summary>
    ''' Appends one row for the given alarm and may be called from any thread. It fills fields 0 to
    ''' 17, one cell for each column shown.
    ''' </summary>
    Public Sub NewEntry(ByVal sAlertInfo As Alarm.AlarmFileEntry)
        Dim litAlertEntry As New ListViewItem
        Dim column As ColumnHeader
        Try
            ' When called from another thread, the call re-enters itself synchronously on the UI
            ' thread through Invoke. The ListViewItem created in the outer call is then unused.
            If Me.InvokeRequired Then
                Me.Invoke(Sub() NewEntry(sAlertInfo))
            Else
                Me.IgnoreEvent = True

                ' Each visible column adds exactly one subitem, in column order. A new
                ' ListViewItem already holds SubItems(0) for the unlabeled leading column, so the
                ' nth Add fills the nth column, and a branch that added none or two would shift
                ' every later cell.
                For Each column In lwAlerts.Columns
                    If column Is Me.lvColumns(0) Then
                        litAlertEntry.SubItems.Add(Format(sAlertInfo.StartTime, "g"))
                    ElseIf column Is Me.lvColumns(1) Then
                        If sAlertInfo.Ended Then
                            litAlertEntry.SubItems.Add(Format(sAlertInfo.EndTime, "g"))
                        Else
                            litAlertEntry.SubItems.Add("")
                        End If
                    ElseIf column Is Me.lvColumns(2) Then
                        litAlertEntry.SubItems.Add(sAlertInfo.Text)
                    ElseIf column Is Me.lvColumns(3) Then
                        ' The Canceled test is made twice with opposite results, so exactly one
                        ' cell is added whichever way it goes.
                        If sAlertInfo.Canceled Then
                            litAlertEntry.SubItems.Add(Format(sAlertInfo.CancelTime, "g"))
                        End If
                        If Not sAlertInfo.Canceled Then
                            litAlertEntry.SubItems.Add("")
                        End If
                    ElseIf column Is Me.lvColumns(4) Then
                        If sAlertInfo.Canceled Then
                            litAlertEntry.SubItems.Add(sAlertInfo.CancelName)
                        End If
                        If Not sAlertInfo.Canceled Then
                            litAlertEntry.SubItems.Add("")
                        End If
                    ElseIf column Is Me.lvColumns(5) Then
                        If sAlertInfo.CancelText Is Nothing Then litAlertEntry.SubItems.Add("") Else litAlertEntry.SubItems.Add(sAlertInfo.CancelText.Replace(vbCrLf, " "))
                    ElseIf column Is Me.lvColumns(6) Then
                        ' A DeviceID of "X" shows a fixed localized text as the name and leaves
                        ' description and address empty. Any other ID is named through
                        ' Var.GetDefaultDeviceName.
                        If sAlertInfo.DeviceID = "X" Then
                            litAlertEntry.SubItems.Add(INI.ReadLanguageFile("[form.Alarm]", "000120"))
                        Else
                            litAlertEntry.SubItems.Add(Var.GetDefaultDeviceName(sAlertInfo.DeviceID, sAlertInfo.DeviceType))
                        End If
                    ElseIf column Is Me.lvColumns(7) Then
                        If sAlertInfo.DeviceID = "X" Then
                            litAlertEntry.SubItems.Add("")
                        Else
                            litAlertEntry.SubItems.Add(sAlertInfo.DeviceDescription)
                        End If
                    ElseIf column Is Me.lvColumns(8) Then
                        If sAlertInfo.DeviceID = "X" Then
                            litAlertEntry.SubItems.Add("")
                        Else
                            litAlertEntry.SubItems.Add(Format(sAlertInfo.DeviceAddress, "0"))
                        End If
                    ElseIf column Is Me.lvColumns(9) Then
                        litAlertEntry.SubItems.Add(sAlertInfo.SerialNumber)
                    ElseIf column Is Me.lvColumns(10) Then
                        ' Probe numbers 0 to 6 are shown one-based, so probe 2 prints "3". Probe 7
                        ' shows the entry's Type plus one instead, and negative or larger numbers
                        ' leave the cell empty.
                        If sAlertInfo.ProbeNumber = 7 Then
                            litAlertEntry.SubItems.Add(Format(CInt(sAlertInfo.Type) + 1, "0"))
                        ElseIf sAlertInfo.ProbeNumber >= 0 And sAlertInfo.ProbeNumber < 7 Then
                            litAlertEntry.SubItems.Add(Format(sAlertInfo.ProbeNumber + 1, "0"))
                        Else
                            litAlertEntry.SubItems.Add("")
                        End If
                    ElseIf column Is Me.lvColumns(11) Then
                        If sAlertInfo.ProbeNumber >= 0 Then
                            litAlertEntry.SubItems.Add(sAlertInfo.ProbeDescription)
                        Else
                            litAlertEntry.SubItems.Add("")
                        End If
                    ElseIf column Is Me.lvColumns(12) Then
                        If sAlertInfo.ProbeNumber >= 0 Then
                            litAlertEntry.SubItems.Add(sAlertInfo.MeasureValue)
                        Else
                            litAlertEntry.SubItems.Add("")
                        End If
                    ElseIf column Is Me.lvColumns(13) Then
                        If sAlertInfo.ProbeNumber >= 0 Then
                            ' A NaN alarm limit prints as "--.-". Other limits use two decimals,
                            ' so 12.5 prints as "12.50".
                            If Single.IsNaN(sAlertInfo.AlarmLimit) Then
                                litAlertEntry.SubItems.Add("--.-")
                            Else
                                litAlertEntry.SubItems.Add(Format(sAlertInfo.AlarmLimit, "0.00"))
                            End If
                        Else
                            litAlertEntry.SubItems.Add("")
                        End If
                    ElseIf column Is Me.lvColumns(14) Then
                        If sAlertInfo.ProbeNumber >= 0 Then
                            litAlertEntry.SubItems.Add(sAlertInfo.ProbeSerialNumber)
                        Else
                            litAlertEntry.SubItems.Add("")
                        End If
                    ElseIf column Is Me.lvColumns(15) Then
                        If sAlertInfo.Duration <> TimeSpan.Zero Then
                            litAlertEntry.SubItems.Add(String.Format("{0}h{1:00}m{2:00}s", Math.Floor(sAlertInfo.Duration.TotalHours), sAlertInfo.Duration.Minutes, sAlertInfo.Duration.Seconds))
                        Else
                            litAlertEntry.SubItems.Add("")
                        End If
                    ElseIf column Is Me.lvColumns(16) Then
                        If sAlertInfo.MinValue <> Single.MaxValue Then
                            litAlertEntry.SubItems.Add(String.Format("{0:0.00}", sAlertInfo.MinValue))
                        Else
                            litAlertEntry.SubItems.Add("")
                        End If
                    ElseIf column Is Me.lvColumns(17) Then
                        If sAlertInfo.MaxValue <> Single.MinValue Then
                            litAlertEntry.SubItems.Add(String.Format("{0:0.00}", sAlertInfo.MaxValue))
                        Else
                            litAlertEntry.SubItems.Add("")
                        End If
                    End If
                Next

                ' The check mark mirrors the Canceled flag. lwAlerts_ItemCheck reverts user
                ' clicks, so it changes only through code such as CheckItem.
                litAlertEntry.Checked = sAlertInfo.Canceled

                ' Image indexes 0 to 2 are running alarms and 3 to 5 ended ones, each ordered low,
                ' medium, high. PrintListView and SaveToXLS read the state back from these
                ' indexes.
                If Not sAlertInfo.Ended Then
                    If sAlertInfo.Priority = Alarm.eAlarmLevel.LOW Then litAlertEntry.ImageIndex = 0
                    If sAlertInfo.Priority = Alarm.eAlarmLevel.MEDIUM Then litAlertEntry.ImageIndex = 1
                    If sAlertInfo.Priority = Alarm.eAlarmLevel.HIGH Then litAlertEntry.ImageIndex = 2
                Else
                    If sAlertInfo.Priority = Alarm.eAlarmLevel.LOW Then litAlertEntry.ImageIndex = 3
                    If sAlertInfo.Priority = Alarm.eAlarmLevel.MEDIUM Then litAlertEntry.ImageIndex = 4
                    If sAlertInfo.Priority = Alarm.eAlarmLevel.HIGH Then litAlertEntry.ImageIndex = 5
                End If
                litAlertEntry.Tag = sAlertInfo

                ' Alarms that started after NewestAlarmShown are bold. That time is set to Now by
                ' SaveSettings and by Mark as read, so bold marks alarms that are new since then.
                If sAlertInfo.StartTime > Me.m_Settings.NewestAlarmShown Then
                    litAlertEntry.Font = New Font(litAlertEntry.Font, FontStyle.Bold)
                End If
                Me.lwAlerts.Items.Add(litAlertEntry)

                Me.IgnoreEvent = False
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a row with the same cell rules as NewEntry, but touches no list and does not switch
    ''' threads, so the worker thread can call it. The result is returned through the function name,
    ''' and if an exception is logged the result stays Nothing.
    ''' </summary>
    Public Function CreateNewEntry(sAlertInfo As Alarm.AlarmFileEntry) As ListViewItem
        Try
            Dim lsitem As New ListViewItem
            Dim column As ColumnHeader
            For Each column In lwAlerts.Columns
                If column Is Me.lvColumns(0) Then
                    lsitem.SubItems.Add(Format(sAlertInfo.StartTime, "g"))
                ElseIf column Is Me.lvColumns(1) Then
                    If sAlertInfo.Ended Then
                        lsitem.SubItems.Add(Format(sAlertInfo.EndTime, "g"))
                    Else
                        lsitem.SubItems.Add("")
                    End If
                ElseIf column Is Me.lvColumns(2) Then
                    lsitem.SubItems.Add(sAlertInfo.Text)
                ElseIf column Is Me.lvColumns(3) Then
                    If sAlertInfo.Canceled Then
                        lsitem.SubItems.Add(Format(sAlertInfo.CancelTime, "g"))
                    End If
                    If Not sAlertInfo.Canceled Then
                        lsitem.SubItems.Add("")
                    End If
                ElseIf column Is Me.lvColumns(4) Then
                    If sAlertInfo.Canceled Then
                        lsitem.SubItems.Add(sAlertInfo.CancelName)
                    End If
                    If Not sAlertInfo.Canceled Then
                        lsitem.SubItems.Add("")
                    End If
                ElseIf column Is Me.lvColumns(5) Then
                    'Machen wir hier rein, weil es sehr lange Texte geben kann
                    If sAlertInfo.CancelText Is Nothing Then lsitem.SubItems.Add("") Else lsitem.SubItems.Add(sAlertInfo.CancelText.Replace(vbCrLf, " "))
                ElseIf column Is Me.lvColumns(6) Then
                    If sAlertInfo.DeviceID = "X" Then
                        lsitem.SubItems.Add(INI.ReadLanguageFile("[form.Alarm]", "000120"))
                    Else
                        lsitem.SubItems.Add(Var.GetDefaultDeviceName(sAlertInfo.DeviceID, sAlertInfo.DeviceType))
                    End If
                ElseIf column Is Me.lvColumns(7) Then
                    If sAlertInfo.DeviceID = "X" Then
                        lsitem.SubItems.Add("")
                    Else
                        lsitem.SubItems.Add(sAlertInfo.DeviceDescription)
                    End If
                ElseIf column Is Me.lvColumns(8) Then
                    If sAlertInfo.DeviceID = "X" Then
                        lsitem.SubItems.Add("")
                    Else
                        lsitem.SubItems.Add(Format(sAlertInfo.DeviceAddress, "0"))
                    End If
                ElseIf column Is Me.lvColumns(9) Then
                    lsitem.SubItems.Add(sAlertInfo.SerialNumber)
                ElseIf column Is Me.lvColumns(10) Then
                    If sAlertInfo.ProbeNumber = 7 Then
                        lsitem.SubItems.Add(Format(CInt(sAlertInfo.Type) + 1, "0"))
                    ElseIf sAlertInfo.ProbeNumber >= 0 And sAlertInfo.ProbeNumber < 7 Then
                        lsitem.SubItems.Add(Format(sAlertInfo.ProbeNumber + 1, "0"))
                    Else
                        lsitem.SubItems.Add("")
                    End If
                ElseIf column Is Me.lvColumns(11) Then
                    If sAlertInfo.ProbeNumber >= 0 Then
                        lsitem.SubItems.Add(sAlertInfo.ProbeDescription)
                    Else
                        lsitem.SubItems.Add("")
                    End If
                ElseIf column Is Me.lvColumns(12) Then
                    If sAlertInfo.ProbeNumber >= 0 Then
                        lsitem.SubItems.Add(sAlertInfo.MeasureValue)
                    Else
                        lsitem.SubItems.Add("")
                    End If
                ElseIf column Is Me.lvColumns(13) Then
                    If sAlertInfo.ProbeNumber >= 0 Then
                        If Single.IsNaN(sAlertInfo.AlarmLimit) Then
                            lsitem.SubItems.Add("--.-")
                        Else
                            lsitem.SubItems.Add(Format(sAlertInfo.AlarmLimit, "0.00"))
                        End If
                    Else
                        lsitem.SubItems.Add("")
                    End If
                ElseIf column Is Me.lvColumns(14) Then
                    If sAlertInfo.ProbeNumber >= 0 Then
                        lsitem.SubItems.Add(sAlertInfo.ProbeSerialNumber)
                    Else
                        lsitem.SubItems.Add("")
                    End If
                ElseIf column Is Me.lvColumns(15) Then
                    ' A zero duration, MinValue equal to Single.MaxValue and MaxValue equal to
                    ' Single.MinValue all mean "no value", and then an empty cell is added. Hours
                    ' are not wrapped at 24, so 26.5 hours prints as "26h30m00s".
                    If sAlertInfo.Duration <> TimeSpan.Zero Then
                        lsitem.SubItems.Add(String.Format("{0}h{1:00}m{2:00}s", Math.Floor(sAlertInfo.Duration.TotalHours), sAlertInfo.Duration.Minutes, sAlertInfo.Duration.Seconds))
                    Else
                        lsitem.SubItems.Add("")
                    End If
                ElseIf column Is Me.lvColumns(16) Then
                    If sAlertInfo.MinValue <> Single.MaxValue Then
                        lsitem.SubItems.Add(String.Format("{0:0.00}", sAlertInfo.MinValue))
                    Else
                        lsitem.SubItems.Add("")
                    End If
                ElseIf column Is Me.lvColumns(17) Then
                    If sAlertInfo.MaxValue <> Single.MinValue Then
                        lsitem.SubItems.Add(String.Format("{0:0.00}", sAlertInfo.MaxValue))
                    Else
                        lsitem.SubItems.Add("")
                    End If
                End If


            Next

            ' Check mark, image index, Tag and bold font follow the same rules as in NewEntry, so
            ' rows look the same whichever path built them.
            lsitem.Checked = sAlertInfo.Canceled

            If Not sAlertInfo.Ended Then
                If sAlertInfo.Priority = Alarm.eAlarmLevel.LOW Then lsitem.ImageIndex = 0
                If sAlertInfo.Priority = Alarm.eAlarmLevel.MEDIUM Then lsitem.ImageIndex = 1
                If sAlertInfo.Priority = Alarm.eAlarmLevel.HIGH Then lsitem.ImageIndex = 2
            Else
                If sAlertInfo.Priority = Alarm.eAlarmLevel.LOW Then lsitem.ImageIndex = 3
                If sAlertInfo.Priority = Alarm.eAlarmLevel.MEDIUM Then lsitem.ImageIndex = 4
                If sAlertInfo.Priority = Alarm.eAlarmLevel.HIGH Then lsitem.ImageIndex = 5
            End If
            lsitem.Tag = sAlertInfo
            If sAlertInfo.StartTime > Me.m_Settings.NewestAlarmShown Then
                lsitem.Font = New Font(lsitem.Font, FontStyle.Bold)
            End If

            CreateNewEntry = lsitem

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

        Return CreateNewEntry
    End Function

    ''' <summary>
    ''' Finds the row whose Tag is this same entry object and rewrites its cancel time and cancel
    ''' text cells. The cancel name cell is left as it is, and Entry.CancelText must not be Nothing
    ''' here.
    ''' </summary>
    Public Sub UpdateCancelText(ByVal Entry As Alarm.AlarmFileEntry)
        Try
            Dim ListEntry As ListViewItem
            Dim column As ColumnHeader

            For Each ListEntry In Me.lwAlerts.Items

                If ListEntry.Tag Is Entry Then
                    For Each column In lwAlerts.Columns
                        If column Is Me.lvColumns(5) Then
                            ' column.Index can be used as the subitem index because column 0
                            ' corresponds to SubItems(0).
                            ListEntry.SubItems(column.Index).Text = Entry.CancelText.Replace(vbCrLf, " ")
                        End If
                        If column Is Me.lvColumns(3) Then
                            ListEntry.SubItems(column.Index).Text = Format(Entry.CancelTime, "g")
                        End If
                        If column Is Me.lvColumns(4) Then
                            'Wird schon beim gesetzten Cancel hinzugefügt.
                        End If

                    Next

                    ' Only the first row that holds the entry is updated.
                    Exit For
                End If
            Next
            Me.Refresh()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public Sub Clear()
        Me.lwAlerts.Items.Clear()
    End Sub

    ''' <summary>
    ''' Sets the check mark of every row whose Tag is the given entry. IgnoreEvent makes
    ''' lwAlerts_ItemCheck accept the change instead of reverting it and opening the detail form.
    ''' </summary>
    Public Sub CheckItem(ByVal item As Alarm.AlarmFileEntry, ByVal Value As Boolean)
        Try
            Dim ListEntry As ListViewItem

            For Each ListEntry In Me.lwAlerts.Items
                If ListEntry.Tag Is item Then
                    Me.IgnoreEvent = True
                    ListEntry.Checked = Value
                    Me.IgnoreEvent = False
                    Me.Refresh()
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the saved bounds, falling back for values that would put the form off screen. For
    ''' example, a saved top of 2000 on a 1080-pixel-high screen becomes 0, and a width under 100
    ''' becomes 500. Only a Maximized state is restored, so a form saved minimized reopens in its
    ''' normal state.
    ''' </summary>
    Private Sub frmAlarm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Formposition restaurieren
            Me.Top = IIf(Me.m_Settings.FormTop >= 0 And Me.m_Settings.FormTop < My.Computer.Screen.Bounds.Height - 50, Me.m_Settings.FormTop, 0)
            Me.Left = IIf(Me.m_Settings.FormLeft >= 0 And Me.m_Settings.FormLeft < My.Computer.Screen.Bounds.Width - 50, Me.m_Settings.FormLeft, 0)
            Me.Width = IIf(Me.m_Settings.FormWidth >= 100 And Me.m_Settings.FormWidth < My.Computer.Screen.Bounds.Width, Me.m_Settings.FormWidth, 500)
            Me.Height = IIf(Me.m_Settings.FormHeight >= 100 And Me.m_Settings.FormHeight < My.Computer.Screen.Bounds.Height, Me.m_Settings.FormHeight, 600)
            If Me.m_Settings.WindowState = FormWindowState.Maximized Then
                Me.WindowState = Me.m_Settings.WindowState
            End If

            ' From here on, user check clicks open the detail form, and SaveSettings will capture
            ' the window bounds.
            Me.IsLoaded = True

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the settings and tells a running worker to stop. The worker is not joined here.
    ''' </summary>
    Private Sub frmAlarm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        SaveSettings()
        Me.m_CancelUpdateThread = True
    End Sub

    ''' <summary>
    ''' Clicking the column that already carries a sort marker reverses the list and flips "&lt;" to
    ''' "&gt;" or back. Clicking another column strips all markers, sorts by that field and marks it
    ''' with "&lt; ". SaveColumnSettings then reads the markers back into SortColumn and
    ''' SortReversed.
    ''' </summary>
    Private Sub lwAlerts_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lwAlerts.ColumnClick


        ' Column 0 is the unlabeled leading column, so it has no field and no FormColumns entry.
        If e.Column <> 0 Then
            Dim readColumnIndex As Integer = e.Column
            ' Visible column n shows field FormColumns(n - 1). For example, with FormColumns {0,
            ' 7, 2}, a click on column 2 sorts by field 7.
            Dim index As Integer = Me.m_Settings.FormColumns.Item(readColumnIndex - 1)
            If lvColumns.Item(index).Text.StartsWith("<") Then
                AlarmFile.Alarms.Reverse()
                lvColumns.Item(index).Text = lvColumns.Item(index).Text.Replace("<", ">")
            ElseIf lvColumns.Item(index).Text.StartsWith(">") Then
                AlarmFile.Alarms.Reverse()
                lvColumns.Item(index).Text = lvColumns.Item(index).Text.Replace(">", "<")
            Else
                For Each col As ColumnHeader In lvColumns
                    ' Remove(0, 2) drops both the marker and the space that follows it.
                    If col.Text.StartsWith("<") Or col.Text.StartsWith(">") Then col.Text = col.Text.Remove(0, 2)
                Next
                ' The field index is cast directly to SortMode, so the SortMode values have to
                ' line up with the lvColumns indexes.
                Alarm.AlarmFileEntry.CurrentSortMode = CType(index, Alarm.AlarmFileEntry.SortMode)
                Me.AlarmFile.Alarms.Sort(AddressOf Alarm.AlarmFileEntry.Sort)
                lvColumns.Item(index).Text = "< " & lvColumns.Item(index).Text
            End If
            UpdateView()
            SaveColumnSettings()
        End If
    End Sub

    ''' <summary>
    ''' A user click on a check box opens the detail form for that alarm, and the check state is
    ''' reset to its current value. The check mark changes only when code sets it with IgnoreEvent
    ''' raised.
    ''' </summary>
    Private Sub lwAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lwAlerts.ItemCheck
        Try
            If Not Me.IgnoreEvent And Me.IsLoaded Then
                ItemSelected(CType(Me.lwAlerts.Items.Item(e.Index).Tag, Alarm.AlarmFileEntry))
                e.NewValue = e.CurrentValue ' Die Änderung
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' ShowNewView reads the filters from the menu items only, so the menu check marks are the
    ''' source of truth. Each menu handler flips the matching toolbar button as well to keep the two
    ''' in step.
    ''' </summary>
    Private Sub mnuHideInactive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHideInactive.Click
        Me.mnuHideInactive.Checked = Not Me.mnuHideInactive.Checked
        Me.ToolStripButton4.Checked = Not Me.ToolStripButton4.Checked
        ShowNewView()
    End Sub

    Private Sub mnuHideAcknowledged_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHideAcknowledged.Click
        Me.mnuHideAcknowledged.Checked = Not Me.mnuHideAcknowledged.Checked
        Me.ToolStripButton5.Checked = Not Me.ToolStripButton5.Checked
        ShowNewView()
    End Sub

    Private Sub mnuLowLevel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLowLevel.Click
        Me.mnuLowLevel.Checked = Not Me.mnuLowLevel.Checked
        Me.ToolStripButton1.Checked = Not Me.ToolStripButton1.Checked
        ShowNewView()
    End Sub

    Private Sub mnuMediumLevel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMediumLevel.Click
        Me.mnuMediumLevel.Checked = Not Me.mnuMediumLevel.Checked
        Me.ToolStripButton2.Checked = Not Me.ToolStripButton2.Checked
        ShowNewView()
    End Sub

    Private Sub mnuHighLevel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHighLevel.Click
        Me.mnuHighLevel.Checked = Not Me.mnuHighLevel.Checked
        Me.ToolStripButton3.Checked = Not Me.ToolStripButton3.Checked
        ShowNewView()
    End Sub

    ''' <summary>
    ''' Checks only the menu item for the given mode. It shows the range labels and pickers only for
    ''' VIEW_TIMESPAN, where it hides the four navigation buttons, and shows them again for every
    ''' other mode.
    ''' </summary>
    Private Sub SetViewMode(ByVal mode As eViewMode)
        Me.mnuDay.Checked = False
        Me.mnuWeek.Checked = False
        Me.mnuMonth.Checked = False
        Me.mnuShow25.Checked = False
        Me.mnuShow50.Checked = False
        Me.mnuShowTimespan.Checked = False
        If mode = eViewMode.VIEW_DAY Then Me.mnuDay.Checked = True
        If mode = eViewMode.VIEW_WEEK Then Me.mnuWeek.Checked = True
        If mode = eViewMode.VIEW_MONTH Then Me.mnuMonth.Checked = True
        If mode = eViewMode.VIEW_25 Then Me.mnuShow25.Checked = True
        If mode = eViewMode.VIEW_50 Then Me.mnuShow50.Checked = True
        If mode = eViewMode.VIEW_TIMESPAN Then Me.mnuShowTimespan.Checked = True

        Me.FromDateTimePicker.Visible = (mode = eViewMode.VIEW_TIMESPAN)
        Me.ToDateTimePicker.Visible = (mode = eViewMode.VIEW_TIMESPAN)
        Me.FromDateToolStrip.Visible = (mode = eViewMode.VIEW_TIMESPAN)
        Me.ToDateToolStrip.Visible = (mode = eViewMode.VIEW_TIMESPAN)
        Me.ToolStripButton6.Visible = (Not mode = eViewMode.VIEW_TIMESPAN)
        Me.ToolStripButton7.Visible = (Not mode = eViewMode.VIEW_TIMESPAN)
        Me.ToolStripButton8.Visible = (Not mode = eViewMode.VIEW_TIMESPAN)
        Me.ToolStripButton9.Visible = (Not mode = eViewMode.VIEW_TIMESPAN)

        ' The mode is stored in the settings right away, so the next form opened starts in it even
        ' before SaveSettings runs.
        m_Settings.ViewMode = mode
    End Sub

    Private Sub mnuDay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDay.Click
        Me.SetViewMode(eViewMode.VIEW_DAY)
        ShowNewView()
    End Sub

    Private Sub mnuWeek_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWeek.Click
        Me.SetViewMode(eViewMode.VIEW_WEEK)
        ShowNewView()
    End Sub

    Private Sub mnuMonth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMonth.Click
        Me.SetViewMode(eViewMode.VIEW_MONTH)
        ShowNewView()
    End Sub
    Private Sub mnuShow25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShow25.Click
        Me.SetViewMode(eViewMode.VIEW_25)
        ShowNewView()
    End Sub
    Private Sub mnuShow50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShow50.Click
        Me.SetViewMode(eViewMode.VIEW_50)
        ShowNewView()
    End Sub

    Private Sub mnuShowTimespan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowTimespan.Click
        Me.SetViewMode(eViewMode.VIEW_TIMESPAN)
        ShowNewView()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        FirstView()
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        LastView()
    End Sub

    ''' <summary>
    ''' Only the menu flag is flipped here, because ShowNewView reads the menu items and not the
    ''' buttons.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.mnuLowLevel.Checked = Not Me.mnuLowLevel.Checked
        ShowNewView()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Me.mnuMediumLevel.Checked = Not Me.mnuMediumLevel.Checked
        ShowNewView()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Me.mnuHighLevel.Checked = Not Me.mnuHighLevel.Checked
        ShowNewView()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Me.mnuHideInactive.Checked = Not Me.mnuHideInactive.Checked
        ShowNewView()
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Me.mnuHideAcknowledged.Checked = Not Me.mnuHideAcknowledged.Checked
        ShowNewView()
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        PreviousView()
    End Sub

    ''' <summary>
    ''' Left moves to the previous page and Right to the next, in the current mode's unit.
    ''' </summary>
    Private Sub frmAlarm_KeyDown(ByVal sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Left Then
            PreviousView()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Right Then
            NextView()
        End If
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        NextView()
    End Sub

    Private Sub mnuFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFirst.Click
        FirstView()
    End Sub

    Private Sub mnuBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBack.Click
        PreviousView()
    End Sub

    Private Sub mnuForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuForward.Click
        NextView()
    End Sub

    Private Sub mnuLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLast.Click
        LastView()
    End Sub

    ''' <summary>
    ''' If From is set later than To, From is pulled back to To. That assignment raises this handler
    ''' again, and the second UpdateView cancels and joins the first.
    ''' </summary>
    Private Sub DateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.FromDateTimePicker.Value > Me.ToDateTimePicker.Value Then Me.FromDateTimePicker.Value = Me.ToDateTimePicker.Value
        UpdateView()
    End Sub

    ''' <summary>
    ''' Copies the menu check marks into CurrentView and refreshes. If no mode item is checked, the
    ''' previous Mode is kept.
    ''' </summary>
    Private Sub ShowNewView()

        Try
            Me.CurrentView.ShowLowLevel = Me.mnuLowLevel.Checked
            Me.CurrentView.ShowMediumLevel = Me.mnuMediumLevel.Checked
            Me.CurrentView.ShowHighLevel = Me.mnuHighLevel.Checked
            Me.CurrentView.HideInactive = Me.mnuHideInactive.Checked
            Me.CurrentView.HideAcknowledged = Me.mnuHideAcknowledged.Checked
            If Me.mnuDay.Checked Then
                Me.CurrentView.Mode = eViewMode.VIEW_DAY
            ElseIf Me.mnuWeek.Checked Then
                Me.CurrentView.Mode = eViewMode.VIEW_WEEK
            ElseIf Me.mnuMonth.Checked Then
                Me.CurrentView.Mode = eViewMode.VIEW_MONTH
            ElseIf Me.mnuShow25.Checked Then
                Me.CurrentView.Mode = eViewMode.VIEW_25
            ElseIf Me.mnuShow50.Checked Then
                Me.CurrentView.Mode = eViewMode.VIEW_50
            ElseIf Me.mnuShowTimespan.Checked Then
                Me.CurrentView.Mode = eViewMode.VIEW_TIMESPAN
            End If

            UpdateView()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Drucken"

    Private Sub mnuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        PrintListView()
    End Sub

    ''' <summary>
    ''' Splits InString at spaces into lines whose length stays under LineLength, growing OutStrings
    ''' by one element per new line. The first line begins with a space. For example, "aa bb" with
    ''' LineLength 4 gives " aa" and then "bb", because 3 + 2 is not below 4. A single word longer
    ''' than the limit still goes on a line of its own.
    ''' </summary>
    Private Sub StringTrennen(ByVal InString As String, ByRef OutStrings() As String, ByVal LineLength As Integer)
        Dim Teile() As String
        Dim Counter1 As Integer
        Dim Counter2 As Integer

        Try

            ReDim OutStrings(0)
            OutStrings(0) = ""
            Teile = InString.Split(New Char() {" "c})

            For Counter1 = 0 To Teile.Length - 1
                If OutStrings(Counter2).Length + Teile(Counter1).Length < LineLength Then
                    OutStrings(Counter2) &= " " & Teile(Counter1)
                Else
                    ReDim Preserve OutStrings(OutStrings.Length)
                    Counter2 += 1
                    OutStrings(Counter2) = Teile(Counter1)
                End If
            Next

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a two-column list for PrintTable. Each alarm gives a status line, then one line per
    ''' cell with the column caption and the first wrapped part of the text, then continuation lines
    ''' with a blank key, and finally a separator line of 100 underscores.
    ''' </summary>
    Private Sub PrintListView()

        Dim printList As ListView
        Dim i1, i2 As Integer

        Dim subitemtext() As String
        Dim Entry As ListViewItem
        Try

            printList = New ListView

            For Each Entry In Me.lwAlerts.Items
                Dim Status As String
                Status = ""
                ' The status text is put together from the image index pair (0 or 3, 1 or 4, 2 or
                ' 5) for priority, from the ranges 0 to 2 and 3 to 5 for running or ended, and
                ' from the state image 0 or 1.
                If Entry.ImageIndex = 0 Or Entry.ImageIndex = 3 Then Status = INI.ReadLanguageFile("[form.Alarm]", "000121") & ", "
                If Entry.ImageIndex = 1 Or Entry.ImageIndex = 4 Then Status = INI.ReadLanguageFile("[form.Alarm]", "000122") & ", "
                If Entry.ImageIndex = 2 Or Entry.ImageIndex = 5 Then Status = INI.ReadLanguageFile("[form.Alarm]", "000123") & ", "
                If Entry.ImageIndex >= 0 And Entry.ImageIndex <= 2 Then Status = Status & INI.ReadLanguageFile("[form.Alarm]", "000124") & ", "
                If Entry.ImageIndex >= 3 And Entry.ImageIndex <= 5 Then Status = Status & INI.ReadLanguageFile("[form.Alarm]", "000125") & ", "
                If Entry.StateImageIndex = 0 Then Status = Status & INI.ReadLanguageFile("[form.Alarm]", "000126")
                If Entry.StateImageIndex = 1 Then Status = Status & INI.ReadLanguageFile("[form.Alarm]", "000127")
                printList.Items.Add(Status)
                ' Subitem 0 is the empty leading cell, so the loop starts at 1, and
                ' lwAlerts.Columns(i1) gives the caption of the same column.
                For i1 = 1 To Entry.SubItems.Count - 1
                    printList.Items.Add(lwAlerts.Columns(i1).Text)
                    Call StringTrennen(Entry.SubItems(i1).Text, subitemtext, 100)
                    printList.Items(printList.Items.Count - 1).SubItems.Add(subitemtext(0))

                    For i2 = 1 To subitemtext.Length - 1
                        printList.Items.Add("         ")
                        printList.Items(printList.Items.Count - 1).SubItems.Add(subitemtext(i2))
                    Next
                Next
                printList.Items.Add("_".PadRight(100, "_"c))
            Next


            ' PrintData(True) is handed the list, a localized document name, 8-point text, a tab
            ' stop of 80 and the footer lines.
            Dim printTable As New PrintTable
            printTable.Data = printList
            printTable.Filename = INI.ReadLanguageFile("[form.Alarm]", "000128")
            printTable.FontSize = 8
            printTable.TabStop = 80
            printTable.FooterLines = GetFooterLines()
            printTable.PrintData(True)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns seven footer lines: a blank line, a separator, user and program information, the
    ''' file version of the running assembly, and the license ID as two digits and the serial as
    ''' eight, so ID 5 prints as "05". On error it returns Nothing.
    ''' </summary>
    Private Function GetFooterLines() As String()
        Dim Linien(6) As String

        Try
            Linien(0) = ""
            Linien(1) = "_".PadRight(100, "_"c)
            Linien(2) = INI.ReadLanguageFile("[form.Programming.protocol]", "000022") & sMeName
            Linien(3) = INI.ReadLanguageFile("[form.Programming.protocol]", "000023") & sMeDescript
            Linien(4) = INI.ReadLanguageFile("[form.Programming.protocol]", "000025") & sUserID
            Linien(5) = ""
            Linien(5) = INI.ReadLanguageFile("[form.Programming.protocol]", "000026") & " "
            Linien(5) &= INI.ReadLanguageFile("[form.Programming.protocol]", "000015") & System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
            Linien(6) = INI.ReadLanguageFile("[form.Programming.protocol]", "000028") & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000")
            GetFooterLines = Linien

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            GetFooterLines = Nothing
        End Try
    End Function
#End Region

#Region "Settings"

    ''' <summary>
    ''' Reads HW4AlarmForm.xml from the user's isolated storage and deserializes it into
    ''' frmAlarmSettings. If the file is absent or reading fails, the defaults from
    ''' CreateDefaultSettings are used, so m_Settings is set on both paths unless the defaults
    ''' themselves fail.
    ''' </summary>
    Private Sub LoadSettings()

        Try
            Dim serializer As System.Xml.Serialization.XmlSerializer

            Using IsoStore As System.IO.IsolatedStorage.IsolatedStorageFile = System.IO.IsolatedStorage.IsolatedStorageFile.GetUserStoreForDomain()
                ' GetFileNames with the exact name returns one match when the file exists.
                If IsoStore.GetFileNames("HW4AlarmForm.xml").Length = 1 Then

                    Using IsoStream As System.IO.IsolatedStorage.IsolatedStorageFileStream = New System.IO.IsolatedStorage.IsolatedStorageFileStream("HW4AlarmForm.xml", System.IO.FileMode.Open, System.IO.FileAccess.Read, IsoStore)
                        serializer = New System.Xml.Serialization.XmlSerializer(GetType(frmAlarmSettings))
                        Me.m_Settings = CType(serializer.Deserialize(IsoStream), frmAlarmSettings)
                    End Using
                Else
                    CreateDefaultSettings()
                End If
            End Using
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            CreateDefaultSettings()
        End Try
    End Sub

    ''' <summary>
    ''' Applies the saved sort to the loaded list and puts the direction marker back on the sort
    ''' column's header. The marker is added only when that field is still among FormColumns. A
    ''' SortColumn of -1 means no sort.
    ''' </summary>
    Private Sub RestoreSort()
        If Me.m_Settings.SortColumn > -1 Then
            Alarm.AlarmFileEntry.CurrentSortMode = CType(Me.m_Settings.SortColumn, Alarm.AlarmFileEntry.SortMode)
            Me.AlarmFile.Alarms.Sort(AddressOf Alarm.AlarmFileEntry.Sort)
            If Me.m_Settings.SortReversed Then
                Me.AlarmFile.Alarms.Reverse()
            End If

            ' writeIndex stays -1 when the sort field is no longer visible. In that case the list
            ' is sorted, but no header shows a marker.
            Dim writeIndex As Integer = -1
            For Each i As Integer In Me.m_Settings.FormColumns
                If i = Me.m_Settings.SortColumn Then
                    writeIndex = Me.m_Settings.FormColumns.IndexOf(i)
                End If
            Next

            If writeIndex > -1 Then
                If Me.m_Settings.SortReversed Then
                    Me.lvColumns(Me.m_Settings.SortColumn).Text = "> " & Me.lvColumns(Me.m_Settings.SortColumn).Text
                Else
                    Me.lvColumns(Me.m_Settings.SortColumn).Text = "< " & Me.lvColumns(Me.m_Settings.SortColumn).Text
                End If
            End If
        End If
        Me.UpdateView()
    End Sub

    ''' <summary>
    ''' Default layout: all three priorities shown, 25-entry paging, NewestAlarmShown set to now so
    ''' that nothing loads bold, six visible fields in the order 0, 7, 2, 5, 9, 10, and a width of
    ''' 120 for each of the 18 fields.
    ''' </summary>
    Private Sub CreateDefaultSettings()
        Try
            Dim settings As New frmAlarmSettings
            settings.ShowLowPriority = True
            settings.ShowMediumPriority = True
            settings.ShowHighPriority = True
            settings.ViewMode = eViewMode.VIEW_25
            settings.NewestAlarmShown = Now()
            settings.FormColumns = New List(Of Integer)
            settings.FormColumns.Add(0)
            settings.FormColumns.Add(7)
            settings.FormColumns.Add(2)
            settings.FormColumns.Add(5)
            settings.FormColumns.Add(9)
            settings.FormColumns.Add(10)
            settings.FormColumnsWidth = New List(Of Integer)
            For i As Integer = 0 To 17 'Laut Anzahl Spalten (Für alle)
                settings.FormColumnsWidth.Add(120)
            Next
            Me.m_Settings = settings

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Captures the window bounds, filters and column layout once per load, detaches
    ''' AlamFileChanged and serializes m_Settings to isolated storage, replacing the previous file.
    ''' When the window is not Normal, RestoreBounds is saved so that a maximized form comes back
    ''' with its normal size.
    ''' </summary>
    Private Sub SaveSettings()
        Dim serializer As System.Xml.Serialization.XmlSerializer


        Try
            Me.IgnoreEvent = True
            ' mnuClose_Click calls this method and then Close, which calls it again from
            ' FormClosing. IsLoaded is cleared here, so the second call only removes the handler
            ' again and rewrites the same settings.
            If Me.IsLoaded Then
                Me.IsLoaded = False
                If Me.WindowState = FormWindowState.Normal Then
                    Me.m_Settings.FormTop = Me.Top
                    Me.m_Settings.FormLeft = Me.Left
                    Me.m_Settings.FormWidth = Me.Width
                    Me.m_Settings.FormHeight = Me.Height
                Else
                    Me.m_Settings.FormTop = RestoreBounds.Top
                    Me.m_Settings.FormLeft = RestoreBounds.Left
                    Me.m_Settings.FormWidth = RestoreBounds.Width
                    Me.m_Settings.FormHeight = RestoreBounds.Height
                End If

                Me.m_Settings.WindowState = WindowState
                ' Marks everything up to now as seen, so on the next opening only alarms that
                ' start later are bold.
                Me.m_Settings.NewestAlarmShown = Now
                Me.m_Settings.ShowLowPriority = Me.CurrentView.ShowLowLevel
                Me.m_Settings.ShowMediumPriority = Me.CurrentView.ShowMediumLevel
                Me.m_Settings.ShowHighPriority = Me.CurrentView.ShowHighLevel
                Me.m_Settings.ShowCurrent = Me.CurrentView.HideInactive
                Me.m_Settings.ShowNotAcknowledged = Me.CurrentView.HideAcknowledged
                Me.SaveColumnSettings()

            End If

            RemoveHandler Me.AlarmFile.FileHasChanged, AddressOf AlamFileChanged

            Using IsoStore As System.IO.IsolatedStorage.IsolatedStorageFile = System.IO.IsolatedStorage.IsolatedStorageFile.GetUserStoreForDomain()
                Using IsoStream As System.IO.IsolatedStorage.IsolatedStorageFileStream = New System.IO.IsolatedStorage.IsolatedStorageFileStream("HW4AlarmForm.xml", System.IO.FileMode.Create, System.IO.FileAccess.Write, IsoStore)
                    serializer = New System.Xml.Serialization.XmlSerializer(Me.m_Settings.GetType)
                    serializer.Serialize(IsoStream, Me.m_Settings)
                End Using
            End Using

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        SaveSettings()
        Me.Close()
    End Sub

#End Region

#Region "Columns"

    ''' <summary>
    ''' Offers all 18 fields as check boxes, with the visible ones pre-checked. On OK, fields that
    ''' were unchecked are removed while the remaining ones keep their order, and newly checked
    ''' fields are appended in field order. For example, {0, 7, 2} with 7 unchecked and 3 checked
    ''' becomes {0, 2, 3}.
    ''' </summary>
    Private Sub mnuCollumnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCollumnConfig.Click

        Try
            Dim singleFields As New frmSingleField
            Dim i As Integer
            Dim j As Integer
            Dim Exist As Boolean

            singleFields.lvFields.Items.Clear()
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000105"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000106"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000107"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000108"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000109"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000110"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000111"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000112"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000113"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000114"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000115"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000116"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000117"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000118"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000119"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000340"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000341"))
            singleFields.lvFields.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000342"))
            singleFields.Text = INI.ReadLanguageFile("[form.Alarm]", "000166")

            If Not Me.m_Settings.FormColumns Is Nothing Then
                For i = 0 To Me.m_Settings.FormColumns.Count - 1
                    singleFields.lvFields.Items.Item(Me.m_Settings.FormColumns.Item(i)).Checked = True
                Next
            End If


            If singleFields.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The rows are cleared before the columns change, because each row's cells follow
                ' the old column order.
                Me.lwAlerts.Items.Clear()

                If Not Me.m_Settings.FormColumns Is Nothing Then
                    ' The loop runs backwards so that RemoveAt does not shift the indexes still to
                    ' be visited.
                    For i = Me.m_Settings.FormColumns.Count - 1 To 0 Step -1
                        If Not singleFields.lvFields.Items.Item(Me.m_Settings.FormColumns.Item(i)).Checked Then
                            Me.m_Settings.FormColumns.RemoveAt(i)
                        End If
                    Next
                Else
                    Me.m_Settings.FormColumns = New List(Of Integer)
                End If

                For i = 0 To singleFields.lvFields.Items.Count - 1

                    If singleFields.lvFields.Items.Item(i).Checked Then
                        Exist = False
                        For j = 0 To Me.m_Settings.FormColumns.Count - 1
                            If Me.m_Settings.FormColumns.Item(j) = i Then Exist = True
                        Next
                        If Not Exist Then
                            Me.m_Settings.FormColumns.Add(i)
                        End If
                    End If

                Next
                Me.InitColumns()
                ShowNewView()

            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the visible columns. The unlabeled leading column comes first, 49 pixels wide, and
    ''' holds the row's check box and image. The stored widths are applied to lvColumns by field
    ''' index, and the headers of FormColumns are then added in list order. Missing lists get
    ''' defaults first.
    ''' </summary>
    Private Sub InitColumns()
        Dim colNames(13) As String
        Try
            'Init Columns
            If Me.m_Settings.FormColumns Is Nothing Then
                Me.m_Settings.FormColumns = New List(Of Integer)
                Me.m_Settings.FormColumns.Add(0)
                Me.m_Settings.FormColumns.Add(7)
                Me.m_Settings.FormColumns.Add(2)
                Me.m_Settings.FormColumns.Add(5)
            End If
            If Me.m_Settings.FormColumnsWidth Is Nothing Then
                Me.m_Settings.FormColumnsWidth = New List(Of Integer)
                For i As Integer = 0 To 14
                    Me.m_Settings.FormColumnsWidth.Add(120)
                Next
            End If
            lwAlerts.Columns.Clear()
            Me.lwAlerts.Columns.Add("", 49)
            For i As Integer = 0 To (Me.m_Settings.FormColumnsWidth.Count - 1)
                Me.lvColumns.Item(i).Width = Me.m_Settings.FormColumnsWidth.Item(i)
            Next
            For i As Integer = 0 To (Me.m_Settings.FormColumns.Count - 1)
                Me.lwAlerts.Columns.Add(Me.lvColumns.Item(Me.m_Settings.FormColumns.Item(i)))
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Win32 SendMessage with an Integer array as lParam, used only to read the header display
    ''' order.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32.DLL" Alias "SendMessageA" _
   (ByVal lngHandle As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, _
   ByVal lParam() As Integer) As Boolean

    Public Const LVM_FIRST = &H1000
    ''' <summary>
    ''' LVM_FIRST + 59 is the list view message that fills an array with the column indexes in
    ''' display order.
    ''' </summary>
    Public Const LVM_GETCOLUMNORDERARRAY = (LVM_FIRST + 59)

    ''' <summary>
    ''' Returns one entry per column, including the leading column. After the user drags headers,
    ''' the array holds collection indexes in on-screen order.
    ''' </summary>
    Public Sub GetColumnOrder(ByRef ColumnOrder() As Integer)
        Try
            Dim Order() As Integer
            Dim iCount As Integer = lwAlerts.Columns.Count
            ReDim Order(iCount - 1)
            SendMessage(lwAlerts.Handle.ToInt32, LVM_GETCOLUMNORDERARRAY, iCount, Order)
            ColumnOrder = Order
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds FormColumns in the on-screen order, finds the header that carries a sort marker,
    ''' and stores all 18 widths. For example, FormColumns {0, 7, 2} with display order {0, 2, 1, 3}
    ''' becomes {7, 0, 2}.
    ''' </summary>
    Public Sub SaveColumnSettings()
        Dim i As Integer
        Try
            Dim Neu As New List(Of Integer)
            Dim ColumnOrder() As Integer
            GetColumnOrder(ColumnOrder)
            Neu = New List(Of Integer)
            Me.m_Settings.SortColumn = -1

            For i = 0 To ColumnOrder.Length - 1
                ' Entry 0 is the leading column, so it is skipped, and the other entries are
                ' shifted down by one to index FormColumns.
                If ColumnOrder(i) > 0 Then Neu.Add(Me.m_Settings.FormColumns.Item(ColumnOrder(i) - 1))
                If i < Me.m_Settings.FormColumns.Count Then
                    ' The marker is searched in the current FormColumns order. The last marked
                    ' header found sets SortColumn, and SortReversed is True for ">".
                    If lvColumns(Me.m_Settings.FormColumns.Item(i)).Text.StartsWith("<") Then
                        Me.m_Settings.SortColumn = Me.m_Settings.FormColumns.Item(i)
                        Me.m_Settings.SortReversed = False
                    ElseIf lvColumns(Me.m_Settings.FormColumns.Item(i)).Text.StartsWith(">") Then
                        Me.m_Settings.SortColumn = Me.m_Settings.FormColumns.Item(i)
                        Me.m_Settings.SortReversed = True
                    End If
                End If
            Next
            ' The new order is taken only if it covers every visible data column. An incomplete
            ' array from the message leaves FormColumns unchanged.
            If Neu.Count = lwAlerts.Columns.Count - 1 Then Me.m_Settings.FormColumns = Neu

            Me.m_Settings.FormColumnsWidth.Clear()
            ' Widths are read from all lvColumns, hidden ones included, so a hidden field keeps
            ' the width it had when last shown.
            For i = 0 To Me.lvColumns.Count - 1
                Me.m_Settings.FormColumnsWidth.Add(Me.lvColumns(i).Width)
            Next

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Export"

    ''' <summary>
    ''' Writes the visible rows as tab-separated text in the system default encoding. The header row
    ''' holds the column captions, including the empty leading one. Each row starts with a status
    ''' text chosen by the check mark and the image index, followed by the cell texts, so the
    ''' columns line up under the captions.
    ''' </summary>
    Private Sub SaveToXLS(ByVal FileName As String)
        Dim FileAus As StreamWriter
        Dim I1 As Integer
        Try
            FileAus = New StreamWriter(FileName, False, System.Text.Encoding.Default)

            For Each column As ColumnHeader In Me.lwAlerts.Columns
                FileAus.Write(column.Text & Chr(9))
            Next
            FileAus.WriteLine()

            For Each LvAlertEntry As ListViewItem In lwAlerts.Items
                If LvAlertEntry.Checked Then
                    ' Checked and unchecked rows use two separate sets of texts, and an unchecked
                    ' row without an image gets an empty first field.
                    If LvAlertEntry.ImageIndex = -1 Then
                        FileAus.Write(INI.ReadLanguageFile("[form.Alarm]", "000129") & Chr(9))
                    ElseIf LvAlertEntry.ImageIndex = 0 Then
                        FileAus.Write(INI.ReadLanguageFile("[form.Alarm]", "000130") & Chr(9))
                    ElseIf LvAlertEntry.ImageIndex = 1 Then
                        FileAus.Write(INI.ReadLanguageFile("[form.Alarm]", "000131") & Chr(9))
                    ElseIf LvAlertEntry.ImageIndex = 2 Then
                        FileAus.Write(INI.ReadLanguageFile("[form.Alarm]", "000132") & Chr(9))
                    ElseIf LvAlertEntry.ImageIndex = 3 Then
                        FileAus.Write(INI.ReadLanguageFile("[form.Alarm]", "000133") & Chr(9))
                    ElseIf LvAlertEntry.ImageIndex = 4 Then
                        FileAus.Write(INI.ReadLanguageFile("[form.Alarm]", "000134") & Chr(9))
                    ElseIf LvAlertEntry.ImageIndex = 5 Then
                        FileAus.Write(INI.ReadLanguageFile("[form.Alarm]", "000135") & Chr(9))
                    End If
                Else
                    If LvAlertEntry.ImageIndex = -1 Then
                        FileAus.Write(Chr(9))
                    ElseIf LvAlertEntry.ImageIndex = 0 Then
                        FileAus.Write(INI.ReadLanguageFile("[form.Alarm]", "0001363") & Chr(9))
                    ElseIf LvAlertEntry.ImageIndex = 1 Then
                        FileAus.Write(INI.ReadLanguageFile("[form.Alarm]", "000137") & Chr(9))
                    ElseIf LvAlertEntry.ImageIndex = 2 Then
                        FileAus.Write(INI.ReadLanguageFile("[form.Alarm]", "000138") & Chr(9))
                    ElseIf LvAlertEntry.ImageIndex = 3 Then
                        FileAus.Write(INI.ReadLanguageFile("[form.Alarm]", "000139") & Chr(9))
                    ElseIf LvAlertEntry.ImageIndex = 4 Then
                        FileAus.Write(INI.ReadLanguageFile("[form.Alarm]", "000140") & Chr(9))
                    ElseIf LvAlertEntry.ImageIndex = 5 Then
                        FileAus.Write(INI.ReadLanguageFile("[form.Alarm]", "000141") & Chr(9))
                    End If
                End If

                For I1 = 1 To LvAlertEntry.SubItems.Count - 1
                    FileAus.Write(LvAlertEntry.SubItems(I1).Text & Chr(9))
                Next
                FileAus.WriteLine()
            Next
            FileAus.Close()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a target file with the .xls extension and hands it to SaveToXLS. The content is
    ''' still plain tab-separated text.
    ''' </summary>
    Private Sub mnuSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
        Try
            Dim s As New SaveFileDialog

            s.DefaultExt = "XLS"
            s.AddExtension = True
            s.Filter = INI.ReadLanguageFile("[form.Alarm]", "000142") & " (*.xls)|*.xls"
            If s.ShowDialog() = Windows.Forms.DialogResult.OK Then
                SaveToXLS(s.FileName)
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Details"

    ''' <summary>
    ''' Closes the detail window if one is visible, then opens a new owned, non-modal one showing
    ''' the alarm with the form's write protection. The Detailform field always points at the newest
    ''' window.
    ''' </summary>
    Private Sub ItemSelected(ByVal item As Alarm.AlarmFileEntry)
        Try

            If Not Me.Detailform Is Nothing Then
                If Me.Detailform.Visible Then Me.Detailform.Close()
            End If

            Me.Detailform = New frmAlarmDetails
            Me.Detailform.Owner = Me
            Me.Detailform.ShowInfo(item, Me.WriteProtect)
            Me.Detailform.Show()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Places the detail window at the position remembered from the last one closed.
    ''' </summary>
    Private Sub Detailform_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detailform.Load
        Me.Detailform.Left = Me.m_Settings.DetailFormLeft
        Me.Detailform.Top = Me.m_Settings.DetailFormTop
    End Sub

    ''' <summary>
    ''' Stores where the detail window was closed, so that the next one opens there. SaveSettings
    ''' persists this position.
    ''' </summary>
    Private Sub Detailform_Aborted(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detailform.FormClosed
        Me.m_Settings.DetailFormLeft = Me.Detailform.Left
        Me.m_Settings.DetailFormTop = Me.Detailform.Top
    End Sub

    ''' <summary>
    ''' Writes the confirmation text to the file, prefixed with "[time / sMeName] ", for the entry
    ''' found by OrigListIndex, and raises AlarmConfirmed on success. Failed writes are retried:
    ''' odd-numbered failures wait one second, even-numbered ones ask the user, and Cancel gives up.
    ''' For example, the first failure waits, the second asks, and the third waits again.
    ''' </summary>
    Private Sub Detailform_FormClosed(ByVal item As Alarm.AlarmFileEntry, ByVal Lines As String) Handles Detailform.FormIsClosed
        Dim LineHeader As String = "[" & Format(Now, "g") & " / " & sMeName & "] "
        Dim i As Integer
        Dim IsConfirmed As Boolean

        Try
            If Not Me.AlarmFile.Alarms Is Nothing Then
                Do

                    IsConfirmed = Alarm.AlarmFile.ConfirmItemInFile(Me.AlarmFile.FileName, item.OrigListIndex, LineHeader & Lines)

                    If Not IsConfirmed Then
                        i = i + 1
                        If i Mod 2 = 0 Then
                            If MsgBox(INI.ReadLanguageFile("[form.Alarm]", "000312"), MsgBoxStyle.RetryCancel Or MsgBoxStyle.Exclamation, INI.ReadLanguageFile("[form.Alarm]", "000313")) = MsgBoxResult.Cancel Then Exit Sub
                        Else
                            System.Threading.Thread.Sleep(1000)
                        End If
                    Else
                        RaiseEvent AlarmConfirmed(Me, New Alarm.AlarmInfoEventArgs(item))
                    End If
                Loop Until IsConfirmed

            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region

#Region "Ansicht bewegen"

    ''' <summary>
    ''' Jumps to the start of the list. The date modes anchor on the first entry's start time. In 25
    ''' and 50 mode, FromIndex is set so that the page covers the first indexes, for example 24, or
    ''' 9 when only 10 alarms exist.
    ''' </summary>
    Private Sub FirstView()
        Try
            If AlarmFile.Alarms Is Nothing OrElse AlarmFile.Alarms.Count <= 0 Then Exit Sub

            Me.CurrentView.FromDate = Me.AlarmFile.Alarms(0).StartTime

            If Me.CurrentView.Mode = eViewMode.VIEW_25 Then
                Me.CurrentView.FromIndex = Math.Min(Me.AlarmFile.Alarms.Count - 1, 24)
            ElseIf Me.CurrentView.Mode = eViewMode.VIEW_50 Then
                Me.CurrentView.FromIndex = Math.Min(Me.AlarmFile.Alarms.Count - 1, 49)
            Else
                Me.CurrentView.FromIndex = 0
            End If
            UpdateView()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Jumps to the end of the list, anchoring the date modes on the last entry's start time and
    ''' setting FromIndex to the last index.
    ''' </summary>
    Private Sub LastView()
        Try
            If Not AlarmFile.Alarms Is Nothing AndAlso Me.AlarmFile.Alarms.Count > 0 Then
                Me.CurrentView.FromDate = Me.AlarmFile.Alarms(Me.AlarmFile.Alarms.Count - 1).StartTime
                Me.CurrentView.FromIndex = Math.Max(Me.AlarmFile.Alarms.Count - 1, 0)
                UpdateView()
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' In 25 or 50 mode, FromIndex moves forward one page and is clamped to the last index once it
    ''' passes the count. For example, 49 plus 25 in a list of 60 gives 59. In the date modes,
    ''' FromDate moves one day, week or month forward and then jumps to the first alarm in list
    ''' order that starts on or after it. If there is none, FromDate stays where it was.
    ''' </summary>
    Private Sub NextView()
        Dim NewDate As Date

        Try
            If AlarmFile.Alarms Is Nothing OrElse AlarmFile.Alarms.Count <= 0 Then Exit Sub

            Dim LastAlarmTime As Date = AlarmFile.LastAlarm

            If Me.CurrentView.Mode = eViewMode.VIEW_25 Then
                Me.CurrentView.FromIndex += 25
                If Me.CurrentView.FromIndex > AlarmFile.Alarms.Count Then Me.CurrentView.FromIndex = Math.Max(AlarmFile.Alarms.Count - 1, 0)
                UpdateView()
            ElseIf Me.CurrentView.Mode = eViewMode.VIEW_50 Then
                Me.CurrentView.FromIndex += 50
                If Me.CurrentView.FromIndex > AlarmFile.Alarms.Count Then Me.CurrentView.FromIndex = Math.Max(AlarmFile.Alarms.Count - 1, 0)
                UpdateView()
            Else
                NewDate = Me.CurrentView.FromDate
                If Me.CurrentView.Mode = eViewMode.VIEW_DAY Then
                    NewDate = NewDate.AddDays(1)
                ElseIf Me.CurrentView.Mode = eViewMode.VIEW_WEEK Then
                    NewDate = NewDate.AddDays(7)
                ElseIf Me.CurrentView.Mode = eViewMode.VIEW_MONTH Then
                    NewDate = NewDate.AddMonths(1)
                End If

                For Each oEntry As Alarm.AlarmFileEntry In AlarmFile.Alarms
                    If oEntry.StartTime >= NewDate Then
                        Me.CurrentView.FromDate = oEntry.StartTime
                        Exit For
                    End If
                Next

                UpdateView()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' In 25 or 50 mode, FromIndex moves back one page and stays on the first page when it would
    ''' fall below 0. For example, with 100 alarms, FromIndex 74 becomes 49, and the sentinel is
    ''' first set to 99 and then becomes 74. In the date modes, the list is searched from its end
    ''' for the first alarm whose day, week or month comes before the current one, and that alarm's
    ''' date becomes FromDate.
    ''' </summary>
    Private Sub PreviousView()
        Dim PreviousDate As Date, oAlarmDate As Date
        Try
            If AlarmFile.Alarms Is Nothing OrElse AlarmFile.Alarms.Count <= 0 Then Exit Sub
            Dim FirstAlarmDate As Date = AlarmFile.FirstAlarm

            If Me.CurrentView.Mode = eViewMode.VIEW_25 Then
                ' A FromIndex beyond the list, such as the sentinel, is first pulled down to the
                ' last index, so that one step back lands one page before the end.
                If Me.CurrentView.FromIndex > AlarmFile.Alarms.Count Then Me.CurrentView.FromIndex = Math.Max(AlarmFile.Alarms.Count - 1, 24)
                Me.CurrentView.FromIndex -= 25
                If Me.CurrentView.FromIndex < 0 Then Me.CurrentView.FromIndex = Math.Min(AlarmFile.Alarms.Count - 1, 24)
                UpdateView()
            ElseIf Me.CurrentView.Mode = eViewMode.VIEW_50 Then
                If Me.CurrentView.FromIndex > AlarmFile.Alarms.Count Then Me.CurrentView.FromIndex = Math.Max(AlarmFile.Alarms.Count - 1, 49)
                Me.CurrentView.FromIndex -= 50
                If Me.CurrentView.FromIndex < 0 Then Me.CurrentView.FromIndex = Math.Min(AlarmFile.Alarms.Count - 1, 49)
                UpdateView()
            Else

                PreviousDate = Me.CurrentView.FromDate

                For i As Integer = AlarmFile.Alarms.Count - 1 To 0 Step -1
                    oAlarmDate = New Date(AlarmFile.Alarms(i).StartTime.Year, AlarmFile.Alarms(i).StartTime.Month, AlarmFile.Alarms(i).StartTime.Day)
                    If Me.CurrentView.Mode = eViewMode.VIEW_DAY Then
                        If oAlarmDate < PreviousDate Then
                            Me.CurrentView.FromDate = oAlarmDate
                            Exit For
                        End If
                    ElseIf Me.CurrentView.Mode = eViewMode.VIEW_WEEK Then

                        ' Shifting by DayOfWeek moves both dates to the Sunday on or before them,
                        ' so the two days compare as week starts. UpateViewRunnable then moves
                        ' FromDate to the Monday of its week.
                        If oAlarmDate.AddDays(0 - oAlarmDate.DayOfWeek) < PreviousDate.AddDays(0 - PreviousDate.DayOfWeek) Then
                            Me.CurrentView.FromDate = oAlarmDate
                            Exit For
                        End If
                    ElseIf Me.CurrentView.Mode = eViewMode.VIEW_MONTH Then

                        ' Subtracting Day gives the last day of the previous month. An alarm
                        ' qualifies when its month starts before the current month.
                        If oAlarmDate.AddDays(0 - oAlarmDate.Day) < PreviousDate.AddDays(0 - PreviousDate.Day) Then
                            Me.CurrentView.FromDate = oAlarmDate
                            Exit For
                        End If
                    End If
                Next

                UpdateView()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It first normalizes FromDate for the mode, then walks the list
    ''' from the start index down to 0, keeps the alarms that pass the mode, priority, state and
    ''' search filters, and passes the built rows to EndUpdate. Rows appear from the highest index
    ''' downward.
    ''' </summary>
    Private Sub UpateViewRunnable()
        Try
            Dim skippedIndex As Integer
            Dim Filter As Boolean
            Dim Entrys As New List(Of ListViewItem)
            skippedIndex = Me.AlarmFile.Alarms.Count - 1
            Me.mnuNavi.Enabled = True
            Dim validCount As Integer

            If Me.CurrentView.Mode = eViewMode.VIEW_DAY Then
                Me.CurrentView.FromDate = Me.CurrentView.FromDate.Date
            ElseIf Me.CurrentView.Mode = eViewMode.VIEW_WEEK Then
                Me.CurrentView.FromDate = Me.CurrentView.FromDate.Date
                ' DayOfWeek counts from Sunday as 0, so subtracting one and mapping -1 to 6 gives
                ' the number of days since Monday. A Wednesday (3) moves back 2 days, and a Sunday
                ' moves back 6.
                Dim DOWMO As Integer = Me.CurrentView.FromDate.Date.DayOfWeek - 1
                If DOWMO < 0 Then DOWMO = 6
                Me.CurrentView.FromDate = Me.CurrentView.FromDate.AddDays(DOWMO * -1)
            ElseIf Me.CurrentView.Mode = eViewMode.VIEW_MONTH Then
                Me.CurrentView.FromDate = Me.CurrentView.FromDate.Date
                ' Moves FromDate back by Day - 1 days, so the 17th goes back 16 days to the 1st.
                Me.CurrentView.FromDate = Me.CurrentView.FromDate.AddDays((Me.CurrentView.FromDate.Day - 1) * -1)
            ElseIf Me.CurrentView.Mode = eViewMode.VIEW_25 Or Me.CurrentView.Mode = eViewMode.VIEW_50 Then
                ' Only the paged modes start below the last index. The other modes scan the whole
                ' list and filter by date.
                skippedIndex = Me.CurrentView.FromIndex
            ElseIf Me.CurrentView.Mode = eViewMode.VIEW_TIMESPAN Then
                Me.CurrentView.FromDate = Me.FromDateTimePicker.Value
                Me.CurrentView.ToDate = Me.ToDateTimePicker.Value
                Me.mnuNavi.Enabled = False
            End If

            validCount = 0

            If Not AlarmFile.Alarms Is Nothing Then

                ' Clamps the start index, which turns the FromIndex sentinel into the last index.
                If skippedIndex >= Me.AlarmFile.Alarms.Count Then skippedIndex = Me.AlarmFile.Alarms.Count - 1
                For i As Integer = skippedIndex To 0 Step -1

                    ' Checked on every pass, so a cancelled worker stops within one alarm.
                    If Me.m_CancelUpdateThread Then Exit Sub 'Thread beenden hier prüfen

                    Filter = True
                    Select Case Me.CurrentView.Mode
                        Case eViewMode.VIEW_DAY
                            If Me.AlarmFile.Alarms(i).StartTime.Date <> Me.CurrentView.FromDate.Date Then Filter = False
                        Case eViewMode.VIEW_WEEK
                            If Me.AlarmFile.Alarms(i).StartTime.Date < Me.CurrentView.FromDate.Date Then
                                Filter = False
                            ElseIf Me.AlarmFile.Alarms(i).StartTime.Date >= Me.CurrentView.FromDate.Date.AddDays(7) Then
                                Filter = False
                            End If
                        Case eViewMode.VIEW_MONTH
                            If Me.AlarmFile.Alarms(i).StartTime.Date < Me.CurrentView.FromDate.Date Then
                                Filter = False
                            ElseIf Me.AlarmFile.Alarms(i).StartTime.Date >= Me.CurrentView.FromDate.Date.AddMonths(1) Then
                                Filter = False
                            End If
                        Case eViewMode.VIEW_25
                            If i > Me.CurrentView.FromIndex Then Filter = False
                        Case eViewMode.VIEW_50
                            If i > Me.CurrentView.FromIndex Then Filter = False
                        Case eViewMode.VIEW_TIMESPAN
                            ' The range compares calendar dates, so both end days are included
                            ' whatever times the pickers hold.
                            If Me.AlarmFile.Alarms(i).StartTime.Date < Me.CurrentView.FromDate.Date Then Filter = False
                            If Me.AlarmFile.Alarms(i).StartTime.Date > Me.CurrentView.ToDate.Date Then Filter = False
                    End Select

                    If Not Me.CurrentView.ShowLowLevel And Me.AlarmFile.Alarms(i).Priority = Alarm.eAlarmLevel.LOW Then Filter = False
                    If Not Me.CurrentView.ShowMediumLevel And Me.AlarmFile.Alarms(i).Priority = Alarm.eAlarmLevel.MEDIUM Then Filter = False
                    If Not Me.CurrentView.ShowHighLevel And Me.AlarmFile.Alarms(i).Priority = Alarm.eAlarmLevel.HIGH Then Filter = False
                    If Me.CurrentView.HideInactive And Me.AlarmFile.Alarms(i).Ended Then Filter = False
                    If Me.CurrentView.HideAcknowledged And Me.AlarmFile.Alarms(i).Canceled Then Filter = False

                    ' FilterEntry is called only for alarms that pass the cheaper checks.
                    If (Filter) AndAlso (FilterEntry(AlarmFile.Alarms(i))) Then
                        validCount += 1
                        Entrys.Add(CreateNewEntry(AlarmFile.Alarms(i)))
                    End If

                    ' A page ends after 25 or 50 matches, counted after filtering, so a filtered
                    ' page can reach further back than 25 or 50 list indexes.
                    If Me.CurrentView.Mode = eViewMode.VIEW_25 And validCount = 25 Then
                        Exit For
                    ElseIf Me.CurrentView.Mode = eViewMode.VIEW_50 And validCount = 50 Then
                        Exit For
                    End If

                Next

                ' A worker cancelled after its loop returns without posting rows, so its stale
                ' results never replace newer ones.
                If Me.m_CancelUpdateThread Then Exit Sub 'Thread beenden hier prüfen

                EndUpdate(Entrys)

            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Applies a finished result on the UI thread. When called from the worker it posts itself
    ''' through BeginInvoke, so a worker that UpdateView joins on the UI thread never waits for it.
    ''' </summary>
    Private Sub EndUpdate(ByVal Items As List(Of ListViewItem))
        Try
            Dim i As Integer

            If Me.lwAlerts.InvokeRequired Then
                Me.lwAlerts.BeginInvoke(Sub() EndUpdate(Items))
            Else
                Me.IgnoreEvent = True
                m_LastSel = -1
                ' Selection is remembered by start time, because the row objects are replaced.
                ' With equal start times, the first matching row is selected.
                If Me.lwAlerts.SelectedItems.Count = 1 Then
                    m_LastSel = CType(Me.lwAlerts.SelectedItems(0).Tag, Alarm.AlarmFileEntry).StartTime.Ticks
                End If
                ' BeginUpdate and EndUpdate suppress redraws while the list is emptied and
                ' refilled. IgnoreEvent covers the check marks the new rows bring with them.
                Me.lwAlerts.BeginUpdate()
                Me.lwAlerts.Items.Clear()
                Me.lwAlerts.Items.AddRange(Items.ToArray)
                Me.lwAlerts.EndUpdate()
                If m_LastSel <> -1 Then
                    For i = 0 To Me.lwAlerts.Items.Count - 1
                        If CType(Me.lwAlerts.Items(i).Tag, Alarm.AlarmFileEntry).StartTime.Ticks = m_LastSel Then
                            Me.lwAlerts.Items(i).Selected = True
                            Exit For
                        End If
                    Next
                End If
                Me.IgnoreEvent = False
                Me.Cursor = System.Windows.Forms.Cursors.Default
                UpdateStatuslabel()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels and joins any running worker on the calling thread, then starts a new one. The wait
    ''' cursor shown here is reset in EndUpdate.
    ''' </summary>
    Private Sub UpdateView()
        Try

            If Me.m_UpdateThread IsNot Nothing AndAlso Me.m_UpdateThread.IsAlive Then
                Me.m_CancelUpdateThread = True
                Me.m_UpdateThread.Join()
            End If
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Me.m_CancelUpdateThread = False
            Me.m_UpdateThread = New System.Threading.Thread(AddressOf Me.UpateViewRunnable)
            Me.m_UpdateThread.Start()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the number of listed rows and the covered range: a day, FromDate to FromDate plus 6
    ''' days for a week, and the first to the last day of a month, for example the 1st to the 31st,
    ''' through AddMonths(1).AddDays(-1). VIEW_25 and VIEW_50 match no branch, so Text is left
    ''' unassigned.
    ''' </summary>
    Private Sub UpdateStatuslabel()
        Dim Text As String
        Try

            If Me.CurrentView.Mode = eViewMode.VIEW_DAY Then
                Text = lwAlerts.Items.Count & " " & INI.ReadLanguageFile("[form.Alarm]", "000094") & " " & Me.CurrentView.FromDate.ToShortDateString
            ElseIf Me.CurrentView.Mode = eViewMode.VIEW_WEEK Then
                Text = lwAlerts.Items.Count & " " & INI.ReadLanguageFile("[form.Alarm]", "000095") & " "
                Text &= Me.CurrentView.FromDate.ToShortDateString & " " &
                    INI.ReadLanguageFile("[form.Alarm]", "000096") & " " & Me.CurrentView.FromDate.AddDays(6).ToShortDateString

            ElseIf Me.CurrentView.Mode = eViewMode.VIEW_MONTH Then
                Text = String.Format("{0} {1} ", lwAlerts.Items.Count, INI.ReadLanguageFile("[form.Alarm]", "000095"))
                Text &= String.Format("{0} {1} {2}", CurrentView.FromDate.ToShortDateString, INI.ReadLanguageFile("[form.Alarm]", "000096"), CurrentView.FromDate.AddMonths(1).AddDays(-1).ToShortDateString)

            ElseIf Me.CurrentView.Mode = eViewMode.VIEW_TIMESPAN Then
                Text = String.Format("{0} {1} ", lwAlerts.Items.Count, INI.ReadLanguageFile("[form.Alarm]", "000095"))
                Text &= String.Format("{0} {1} {2}", Me.CurrentView.FromDate.ToShortDateString, INI.ReadLanguageFile("[form.Alarm]", "000096"), Me.CurrentView.ToDate.ToShortDateString)
            End If

            StatusStrip1.Items(0).Text = Text

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Archiv laden"
    ''' <summary>
    ''' Fills the archive submenu each time the File menu opens. Characters 9 to 12, 13 to 14 and 15
    ''' to 16 of each file name are read as year, month and day and shown in brackets after the
    ''' name. With no archives, a single disabled item is shown.
    ''' </summary>
    Private Sub mnuLoadArchiv_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFile.Popup
        Me.mnuLoadArchiv.MenuItems.Clear()
        Dim files As List(Of String) = Alarm.AlarmFile.GetArchivFiles()
        If Not files Is Nothing AndAlso files.Count > 0 Then
            For Each file As String In files
                Dim s As String = System.IO.Path.GetFileNameWithoutExtension(file)
                Dim displayName As String = s
                Dim d As Date = New Date(2000, 1, 1)
                d = d.AddYears(Val(s.Substring(9, 4)) - 2000)
                d = d.AddMonths(Val(s.Substring(13, 2)) - 1)
                d = d.AddDays(Val(s.Substring(15, 2)) - 1)
                displayName &= " (" & d.ToShortDateString & ")"
                Me.mnuLoadArchiv.MenuItems.Add(displayName, AddressOf Me.LoadArchiv)
            Next
        Else
            Me.mnuLoadArchiv.MenuItems.Add(INI.ReadLanguageFile("[form.Alarm]", "000314"))
            Me.mnuLoadArchiv.MenuItems(0).Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' The file name is the menu text up to its first space, with ".al2" appended in the configured
    ''' alarm folder. The archive opens in a new form instance.
    ''' </summary>
    Private Sub LoadArchiv(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim fName As String = IniFile.StrHW4Set.AlarmFilePath & "\"
        Dim item As Windows.Forms.MenuItem = CType(sender, Windows.Forms.MenuItem)
        fName &= item.Text.Substring(0, item.Text.IndexOf(" ")) & ".al2"
        Dim frm As New frmAlarm(fName)
        frm.Show()
    End Sub
#End Region

    ''' <summary>
    ''' Moves the bold threshold to now, so that after the refresh no loaded alarm is bold.
    ''' </summary>
    Private Sub mnuMarkAsRead_Click(sender As Object, e As EventArgs) Handles mnuMarkAsRead.Click
        Me.m_Settings.NewestAlarmShown = Now()
        Me.UpdateView()
    End Sub

    ''' <summary>
    ''' Every keystroke in the search box starts a new refresh, and the previous worker is cancelled
    ''' and joined first.
    ''' </summary>
    Private Sub TSTBSearch_TextChanged(sender As Object, e As EventArgs)
        Me.UpdateView()
    End Sub

    ''' <summary>
    ''' Splits the lower-cased search text into terms and returns True when every term occurs in the
    ''' text of the entry's visible columns. Empty input or no terms lets every entry through. For
    ''' example, pump "high temp" gives the terms pump and high temp.
    ''' </summary>
    Private Function FilterEntry(entry As Alarm.AlarmFileEntry) As Boolean
        Dim SearchString As String = TSTBSearch.Text.ToLower.Trim
        Dim Fields As List(Of String)

        If SearchString = "" Then
            Return True
        Else
            Fields = New List(Of String)
            ' Matches runs without spaces or quotes, double-quoted phrases, or single-quoted
            ' phrases. Only double quotes are removed from the matched value.
            Dim R As New Regex("[^\s""']+|""([^""]*)""|'([^']*)'")
            Dim matches As MatchCollection = R.Matches(SearchString)
            For Each m As Match In matches
                Fields.Add(m.Value.Replace("""", ""))
            Next
            If Fields Is Nothing OrElse Fields.Count = 0 Then
                Return True
            End If
        End If

        Dim R1 As New StringBuilder

        ' Only the visible columns among fields 0 to 14 contribute, and their texts are joined
        ' without separators, so a term can match across the boundary of two fields.
        For Each column As ColumnHeader In Me.lwAlerts.Columns
            If column Is Me.lvColumns(0) Then
                R1.Append(entry.StartTime.ToString)
            ElseIf column Is Me.lvColumns(1) Then
                If entry.Ended Then
                    R1.Append(entry.EndTime.ToString)
                End If
            ElseIf column Is Me.lvColumns(2) Then
                R1.Append(entry.Text)
            ElseIf column Is Me.lvColumns(3) Then
                If entry.Canceled Then
                    R1.Append(entry.CancelTime.ToString)
                End If
            ElseIf column Is Me.lvColumns(4) Then
                If entry.Canceled Then
                    R1.Append(entry.CancelName)
                End If
            ElseIf column Is Me.lvColumns(5) Then
                If entry.CancelText IsNot Nothing Then R1.Append(entry.CancelText)
            ElseIf column Is Me.lvColumns(6) Then
                If entry.DeviceID = "X" Then
                    R1.Append(INI.ReadLanguageFile("[form.Alarm]", "000120"))
                Else
                    R1.Append(Var.GetDefaultDeviceName(entry.DeviceID, entry.DeviceType))
                End If
            ElseIf column Is Me.lvColumns(7) Then
                If entry.DeviceID <> "X" Then
                    R1.Append(entry.DeviceDescription)
                End If
            ElseIf column Is Me.lvColumns(8) Then
                If entry.DeviceID <> "X" Then
                    R1.Append(Format(entry.DeviceAddress, "0"))
                End If
            ElseIf column Is Me.lvColumns(9) Then
                R1.Append(entry.SerialNumber)
            ElseIf column Is Me.lvColumns(10) Then
                If entry.ProbeNumber = 7 Then
                    R1.Append(Format(CInt(entry.Type) + 1, "0"))
                ElseIf entry.ProbeNumber >= 0 And entry.ProbeNumber < 7 Then
                    R1.Append(Format(entry.ProbeNumber + 1, "0"))
                End If
            ElseIf column Is Me.lvColumns(11) Then
                If entry.ProbeNumber >= 0 Then
                    R1.Append(entry.ProbeDescription)
                End If
            ElseIf column Is Me.lvColumns(12) Then
                If entry.ProbeNumber >= 0 Then
                    R1.Append(entry.MeasureValue)
                End If
            ElseIf column Is Me.lvColumns(13) Then
                If entry.ProbeNumber >= 0 AndAlso Not Single.IsNaN(entry.AlarmLimit) Then R1.Append(Format(entry.AlarmLimit, "0.00"))
            ElseIf column Is Me.lvColumns(14) Then
                If entry.ProbeNumber >= 0 Then
                    R1.Append(entry.ProbeSerialNumber)
                End If
            End If
        Next
        Return PatternFieldsContainsString(Fields.ToArray, R1.ToString)
    End Function

    ''' <summary>
    ''' Lower-cases the joined text and requires each term as a substring. The terms are already
    ''' lower case from FilterEntry.
    ''' </summary>
    Private Function PatternFieldsContainsString(fields As String(), searchString As String) As Boolean
        For Each item As String In fields
            If Not searchString.ToLower.Contains(item) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Recolours the black pixels of the two uncoloured icons with the configured low, medium and
    ''' high colours. The level icons go to the three filter buttons and to image slots 3 to 5, and
    ''' the alarm icons to slots 0 to 2, matching the running/ended image indexes used for rows.
    ''' </summary>
    Private Sub CreateColoredItems()
        Try
            Dim ImgLevelUncolored As Image = Me.ImageList1.Images.Item("Level_uncolored.ico")
            Dim ImgAlarmUncolored As Image = Me.ImageList1.Images.Item("Alarm_uncolored.ico")

            Dim tsbLowPrioImage As Bitmap = ReplaceColor(Color.Black, Color.FromArgb(Var.INI.AlarmSettings.LowPriorityColor), ImgLevelUncolored)
            Dim tsbMidPrioImage As Bitmap = ReplaceColor(Color.Black, Color.FromArgb(Var.INI.AlarmSettings.MidPriorityColor), ImgLevelUncolored)
            Dim tsbHighPrioImage As Bitmap = ReplaceColor(Color.Black, Color.FromArgb(Var.INI.AlarmSettings.HighPriorityColor), ImgLevelUncolored)
            Dim ImgIcon1 As Bitmap = ReplaceColor(Color.Black, Color.FromArgb(Var.INI.AlarmSettings.LowPriorityColor), ImgAlarmUncolored)
            Dim ImgIcon2 As Bitmap = ReplaceColor(Color.Black, Color.FromArgb(Var.INI.AlarmSettings.MidPriorityColor), ImgAlarmUncolored)
            Dim ImgIcon3 As Bitmap = ReplaceColor(Color.Black, Color.FromArgb(Var.INI.AlarmSettings.HighPriorityColor), ImgAlarmUncolored)


            Me.ToolStripButton1.Image = tsbLowPrioImage
            Me.ToolStripButton2.Image = tsbMidPrioImage
            Me.ToolStripButton3.Image = tsbHighPrioImage
            Me.ImageList1.Images.Item(0) = ImgIcon1
            Me.ImageList1.Images.Item(1) = ImgIcon2
            Me.ImageList1.Images.Item(2) = ImgIcon3
            Me.ImageList1.Images.Item(3) = tsbLowPrioImage
            Me.ImageList1.Images.Item(4) = tsbMidPrioImage
            Me.ImageList1.Images.Item(5) = tsbHighPrioImage
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a copy of the image in which every pixel whose ARGB value equals toReplace is set to
    ''' newColor. A pixel with the same colour but a different alpha is not replaced, and the source
    ''' image stays unchanged. Each pixel is read and written separately, so the cost grows with
    ''' width times height.
    ''' </summary>
    Private Function ReplaceColor(ByVal toReplace As Color, _
                                  ByVal newColor As Color, _
                                  ByVal img As Image) As Image

        Dim bmp As Bitmap = CType(img.Clone, Bitmap)

        ' Loop through the images pixels to reset color.
        For x As Integer = 0 To bmp.Width - 1

            For y As Integer = 0 To bmp.Height - 1
                Dim clr As Color = bmp.GetPixel(x, y)

                ' Make the replacement.
                If clr.ToArgb() = toReplace.ToArgb() Then
                    bmp.SetPixel(x, y, newColor)
                End If
            Next y
        Next x

        Return bmp
    End Function

End Class
