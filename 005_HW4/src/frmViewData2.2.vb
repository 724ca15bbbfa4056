' Shows opened log files as tab pages beside a fixed chart page, keeping a dictionary from each
' log page to its log file. LoadFiles picks a reader by extension, adds every log file that reader
' returns, and then refreshes the chart, signature and notices pages. Closing a page whose tag is
' a LogFile drops it from the dictionary and runs the same three refreshes. Closing the
' statistics, signature or notices page clears that page's text box reference. Window bounds are
' restored from settings on load and saved on close, and File menu items are enabled by how many
' log files are open.
Imports System.IO

Partial Public Class frmViewData2
    Inherits System.Windows.Forms.Form

    '##########################################################################################################################
#Region "FIELDS"
#End Region
    '##########################################################################################################################

    Public Sub New()
        InitializeComponent()
        ' The dictionary must exist before LoadFiles or the close handler run, since both read or
        ' change it.
        TabPagesLogFileDict = New Dictionary(Of TabPage, LogFile)
        ' The chart page gets a string tag, so the close handler never treats it as a log file
        ' page.
        tabCtrl.TabPages(0).Tag = STR_TAG_CHART  'TABCOLLECTION CHART

        ' Called after InitializeComponent, so every control it receives through Me already
        ' exists.
        InitLanguage(Me)
    End Sub

    'LOAD FILES BY FILENAME
    Public Sub LoadFiles(ByVal ParamArray filenames() As String)
        For Each fn In filenames
            Dim already As Boolean = False
            ' The duplicate check is an ordinal, case-sensitive string comparison, so the same
            ' file given with different casing or a relative path is opened again.
            For Each lf In TabPagesLogFileDict.Values
                If lf.FullPath.Equals(fn) Then
                    already = True
                    Exit For
                End If
            Next
            ' Missing files, files already open and extensions other than .log or .xls are skipped
            ' without any message; a file the reader refuses shows the reader's message.
            If Not already AndAlso System.IO.File.Exists(fn) Then
                Dim result As OpenLogfileResult = Nothing

                'HW3
                'OPEN BY EXTENSION
                If Path.GetExtension(fn).ToLower.Equals(".log") Then
                    result = OpenBinaryFile(fn)
                ElseIf Path.GetExtension(fn).ToLower.Equals(".xls") Then
                    result = OpenXLSCSVFile(fn)
                End If


                ' One file can yield several log files in result.Data, and each is added
                ' separately.
                If result IsNot Nothing AndAlso result.OpenOkay Then
                    For Each lfold In result.Data
                        AddLogFile(lfold)
                    Next

                ElseIf result IsNot Nothing Then
                    MsgBox(result.ErrorMsg)
                End If
            End If
        Next
        ' These refreshes run once after the whole batch, even when no file was added.
        RebuildChart()
        AddUpdateSignaturePage()
        AddUpdateNoticesPage()
    End Sub

    Private Sub tabFiles_TabClosedEvent(sender As Object, e As ClosableTabControl.TabClosedEventArgs) Handles tabCtrl.TabClosedEvent
        If e.Page.Tag IsNot Nothing Then
            If TypeOf e.Page.Tag Is LogFile Then
                'NORMAL LOG FILE PAGE CLOSED

                TabPagesLogFileDict.Remove(e.Page)
                RebuildChart()
                AddUpdateSignaturePage()
                AddUpdateNoticesPage()
            ElseIf TypeOf e.Page.Tag Is String AndAlso CStr(e.Page.Tag).Equals(STR_TAG_STATISTICS) Then
                'STATISTICS PAGE CLOSED
                StatisticsTextBox = Nothing
            ElseIf TypeOf e.Page.Tag Is String AndAlso CStr(e.Page.Tag).Equals(STR_TAG_SIGNATURE) Then
                'SIGNATURE PAGE CLOSED
                SignatureTextBox = Nothing
            ElseIf TypeOf e.Page.Tag Is String AndAlso CStr(e.Page.Tag).Equals(STR_TAG_NOTICES) Then
                'NOTICE PAGE CLOSED
                NoticesTextBox = Nothing
                'UNCHECK NOTICE BUTTON
                NotizenToolStripMenuItem.Checked = False
            End If
        End If
        ' The page is disposed after any close, whatever its tag.
        e.Page.Dispose() 'DISPOSE TABPAGE
    End Sub

    Private Sub frmViewData2_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Zero or negative positions keep the designer's placement, and a stored width or height
        ' of 100 or less is ignored, so a width of 80 leaves the default.
        If IniFile.StrHW4Set.ChartFormTop > 0 Then
            Me.Top = IniFile.StrHW4Set.ChartFormTop
        End If
        If IniFile.StrHW4Set.ChartFormLeft > 0 Then
            Me.Left = IniFile.StrHW4Set.ChartFormLeft
        End If
        If IniFile.StrHW4Set.ChartFormWidth > 100 Then
            Me.Width = IniFile.StrHW4Set.ChartFormWidth
        End If
        If IniFile.StrHW4Set.ChartFormHeight > 100 Then
            Me.Height = IniFile.StrHW4Set.ChartFormHeight
        End If
        If IniFile.StrHW4Set.ChartFormMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If

        'HW5
        AddHandler mChart.LabelsChanged, AddressOf Chart_LabelsChanged
        mChart.CombinedMode = IniFile.StrViewData.ChartData.CombinedMode
        mChart.ScaleManual = IniFile.StrViewData.ChartData.ManualScale
        '---------------------------------
    End Sub

    Private Sub frmViewData2_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' When the window is maximized, the last normal bounds stay in settings, so the next load
        ' maximizes over that earlier size.
        IniFile.StrHW4Set.ChartFormMaximized = IIf(Me.WindowState = FormWindowState.Maximized, True, False)
        If Not IniFile.StrHW4Set.ChartFormMaximized Then
            IniFile.StrHW4Set.ChartFormTop = Me.Top
            IniFile.StrHW4Set.ChartFormLeft = Me.Left
            IniFile.StrHW4Set.ChartFormWidth = Me.Width
            IniFile.StrHW4Set.ChartFormHeight = Me.Height
        End If
    End Sub

    'KEYS CTRL+A, CTRL+C
    Private Sub tabCtrl_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles tabCtrl.KeyDown
        Try
            ' Only the first control on the selected tab is checked, and shortcuts act only when
            ' it is a ListView.
            Dim tb As TabPage = tabCtrl.SelectedTab
            If tb.Controls.Count > 0 Then
                If TypeOf tb.Controls(0) Is ListView Then
                    Dim lv As ListView = tb.Controls(0)
                    If e.Control AndAlso Not e.Shift AndAlso Not e.Alt AndAlso e.KeyCode = Keys.A Then
                        'CTRL+A
                        Me.Cursor = Cursors.WaitCursor
                        ' BeginUpdate suppresses a redraw for each item while every row is
                        ' selected.
                        lv.BeginUpdate()
                        For i As Integer = 0 To lv.Items.Count - 1
                            lv.Items(i).Selected = True
                        Next
                        lv.EndUpdate()
                        Me.Cursor = Cursors.Default
                    ElseIf e.Control AndAlso Not e.Shift AndAlso Not e.Alt AndAlso e.KeyCode = Keys.C Then
                        'CTRL+C
                        Me.Cursor = Cursors.WaitCursor
                        ' Copying is delegated to ExportFileData for the list view's contents.
                        ExportFileData(lv, True)
                        Me.Cursor = Cursors.Default
                    End If
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    Private Sub DateiToolStripMenuItem_DropDownOpening(sender As Object, e As System.EventArgs) Handles DateiToolStripMenuItem.DropDownOpening
        Try
            Dim bHasLogFiles As Boolean = False
            Dim bHasSaveableLogfiles As Boolean = False
            Dim bHasOnlyOneLogFile As Boolean = False
            Dim Logfiles As List(Of LogFile) = Me.GetAllLogFiles

            ' With two files open, Save and Sign are disabled and Save As stays enabled. Save also
            ' needs the single file's AskSave flag.
            bHasSaveableLogfiles = (Logfiles.Count = 1 AndAlso Logfiles(0).AskSave)
            bHasOnlyOneLogFile = (Logfiles.Count = 1)
            bHasLogFiles = (Logfiles.Count >= 1)

            Me.SpeichernToolStripMenuItem.Enabled = bHasSaveableLogfiles
            Me.SpeichernUnternToolStripMenuItem.Enabled = bHasLogFiles
            Me.SignierenToolStripMenuItem.Enabled = bHasOnlyOneLogFile
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    Private Sub DateiHinzufügenToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles DateiHinzufügenToolStripMenuItem.Click
        Try

            Dim opener As New OpenFileDialog
            ' The filter has one entry that matches both extensions. LoadFiles still checks the
            ' extension itself, so other files picked here are skipped.
            opener.Filter = "*.XLS; *.LOG|*.XLS;*.LOG"
            opener.Multiselect = True
            If opener.ShowDialog = Windows.Forms.DialogResult.OK Then
                LoadFiles(opener.FileNames)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    '#################################################################################################HW5
End Class
