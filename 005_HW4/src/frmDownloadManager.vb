' Lets the user pick configured data loggers, download their logged records into files in a chosen
' folder, and optionally clear the device memory, restart logging, and create and mail PDFs. The
' constructor fills the grid from the unit table, and Load restores the last options from a
' Base64, compressed-XML string in the settings object. StartDownload checks the selection and the
' folder, disables the form, copies the options into _DlOptions and starts DownloadRunnable on a
' background thread. That thread waits for the shared port flag, starts one worker per selected
' device, polls a counter until every worker has finished, builds PDFs, and then queues
' EndDownload on the UI thread. Workers report status, progress and the created file through the
' Update...BySerial helpers, which find grid rows by serial.
Imports HW4.Var
Imports System.IO
Imports System.Xml.Serialization
Imports System.Threading
Imports IxlaVia.AsciiProtocol

Public Class frmDownloadManager

  ''' <summary>
  ''' Devices are listed here, before Load runs, so restored settings never meet an empty grid.
  ''' </summary>
  Public Sub New()
    ' Dieser Aufruf ist für den Designer erforderlich.
    InitializeComponent()

    ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    InitForm()
    InitDevices()
  End Sub

  ''' <summary>
  ''' Translates the controls, then the grid headers and the two mode entries. The order of the mode
  ''' entries matters: index 0 is read as .xls and index 1 as .log elsewhere in this form.
  ''' </summary>
  Private Sub InitForm()
    InitLanguage(Me)

    NameDataGridViewTextBoxColumn.HeaderText = LNG(11, "Name")
    SerialDataGridViewTextBoxColumn.HeaderText = LNG(12, "Serial")
    StatusDataGridViewTextBoxColumn.HeaderText = LNG(13, "Status")
    ProgressDataGridViewTextBoxColumn.HeaderText = LNG(14, "Progress")

    cbMode.Items.Clear()
    cbMode.Items.Add(LNG(30, ".XLS"))
    cbMode.Items.Add(LNG(31, ".LOG"))
    cbMode.SelectedIndex = 0
  End Sub

  ''' <summary>
  ''' Builds one grid row per unit-table entry from index 1 upward, so entry 0 is never listed.
  ''' IniIdx keeps the table index so the worker threads can read the unit settings again.
  ''' </summary>
  Private Sub InitDevices()
    For i As Integer = 1 To StrUnit.Length - 1
      Dim dev As DeviceSettings = StrUnit(i)
      Dim item As New DownloadManagerSelectItem
      item.IniIdx = i
      item.Serial = dev.sUnitSerialNumber
      item.Name = dev.sUnitsName

      ' The kind is chosen from the unit ID and, for ID "F", from the unit type. For example, ID
      ' "F" with type "121" gives HL20, while ID "F" with type "130" matches no branch and stays
      ' Unkown.
      If dev.sUnitID = "F" AndAlso (dev.sUnitType = "120" _
          Or dev.sUnitType = "121") Then 'HL20
        item.DownloadType = EDownloadType.HL20

      ElseIf dev.sUnitID = "a" Then 'AZHL
        item.DownloadType = EDownloadType.AZHL

      ElseIf dev.sUnitID = "G" Then 'DalreFen (Old Device without LCD)
        item.DownloadType = EDownloadType.DalreFen

      ElseIf dev.sUnitID = "g" Then 'DalreFenFG2
        item.DownloadType = EDownloadType.DalreFenFG2
      End If

      ' Rows that keep the enum default are left out, so the dispatcher in DownloadRunnable only
      ' ever sees kinds that have a worker.
      If item.DownloadType <> EDownloadType.Unkown Then
        DownloadManagerSelectItemBindingSource.Add(item)
      End If
    Next
  End Sub

  ''' <summary>
  ''' Keeps the PDF options consistent: mailing needs PDF creation, and the address box needs
  ''' mailing. Unchecking PDF also unchecks mailing, which raises its CheckedChanged and runs this
  ''' method again, so the address box is disabled as well.
  ''' </summary>
  Private Sub UpdatePDFControls()
    cbMailPDF.Enabled = cbCreatePDF.Checked
    tbMailAddresses.Enabled = cbMailPDF.Checked
    If Not cbCreatePDF.Checked Then cbMailPDF.Checked = False
  End Sub

  ''' <summary>
  ''' Restores the controls from the stored string by Base64-decoding it and then deserializing it
  ''' from compressed XML. On any failure the stored string is cleared so the same value is not read
  ''' again, and the error is logged.
  ''' </summary>
  Private Sub LoadSettingsFromINI()
    Try
      If Not String.IsNullOrEmpty(StrHW4Set.DownloadManagerLastSettings) Then
        Dim dlOpts As DlOptions = Tools.DeSerializeFromCompressedXML(Of DlOptions)(Tools.DecoceBase64StringAsByteArray(StrHW4Set.DownloadManagerLastSettings), New DlOptions)
        tbDownloadPath.Text = dlOpts.DownloadFolder
        ' Only an exact, case-sensitive ".xls" selects the first mode; any other text, including
        ' ".XLS", selects .log. A missing extension throws and is handled by the Catch block
        ' below.
        cbMode.SelectedIndex = IIf(dlOpts.FileExtension.Equals(".xls"), 0, 1)
        cbDelAfter.Checked = dlOpts.DeleteAfter
        cbRestartAfter.Checked = dlOpts.RestartAfter
        cbCreatePDF.Checked = dlOpts.CreatePDF
        cbMailPDF.Checked = dlOpts.MailPDF
        tbMailAddresses.Text = dlOpts.MailAddresses
      End If
    Catch ex As Exception
      StrHW4Set.DownloadManagerLastSettings = ""
      Event_Logg(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Stores the options of the last started download, not the current control values. Nothing is
  ''' written until a download has been started from this form instance.
  ''' </summary>
  Private Sub SaveSettingsToINI()
    Try
      If _DlOptions IsNot Nothing Then
        Dim dlOptsString As String = Tools.EncodeBase64String(Tools.SerializeToCompressedXML(Of DlOptions)(_DlOptions))
        StrHW4Set.DownloadManagerLastSettings = dlOptsString
      End If
    Catch ex As Exception
      Event_Logg(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Runs after the constructor, so stored values override the mode that InitForm selected.
  ''' </summary>
  Private Sub frmDownloadManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    LoadSettingsFromINI()
  End Sub

  Private Sub btStartDl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStartDl.Click
    StartDownload()
  End Sub

  ''' <summary>
  ''' The path is changed only through the folder picker, which opens at the current path.
  ''' </summary>
  Private Sub tbDownloadPath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDownloadPath.Click
    Dim dlg As New FolderBrowserDialog
    dlg.SelectedPath = tbDownloadPath.Text
    If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
      tbDownloadPath.Text = dlg.SelectedPath
    End If
  End Sub

  Private Sub tbDownloadPath_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDownloadPath.Enter
    ' Removing focus on entry keeps the user from typing into the box; the path and the mail
    ' addresses change only through their dialogs.
    ActiveControl = Nothing
  End Sub

  Private Sub tbMailAddresses_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMailAddresses.Click
    Using mailEdit As New frm5MailEdit
      mailEdit.SetAddresses(tbMailAddresses.Text)
      If mailEdit.ShowDialog() = DialogResult.OK Then
        ' Addresses are kept as one semicolon-joined string, and the tooltip shows them one per
        ' line.
        tbMailAddresses.Text = String.Join(";", mailEdit.GetAddresses().ToArray)

        ToolTip1.SetToolTip(tbMailAddresses, tbMailAddresses.Text.Replace(";", vbNewLine))
      End If
    End Using
  End Sub

  Private Sub tbMailAddresses_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMailAddresses.Enter
    ActiveControl = Nothing
  End Sub


  Private Sub cbCreatePDF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCreatePDF.CheckedChanged
    UpdatePDFControls()
  End Sub

  Private Sub cbMailPDF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMailPDF.CheckedChanged
    UpdatePDFControls()
  End Sub

  ''' <summary>
  ''' Each check that fails shows a message and returns while the form is still enabled. Only after
  ''' all checks pass is the form locked and the background download started.
  ''' </summary>
  Private Sub StartDownload()
    Dim selected As Boolean = False
    For Each item As DownloadManagerSelectItem In DownloadManagerSelectItemBindingSource
      If item.Selected Then
        selected = True
        Exit For
      End If
    Next
    If Not selected Then
      MsgBox(LNG(100, "no device"), vbExclamation)
      Exit Sub
    End If

    If Not Directory.Exists(tbDownloadPath.Text) Then
      MsgBox(LNG(101, "invalid path"), vbExclamation)
      Exit Sub
    End If
    ' A throwaway file is written and deleted to prove write access. A folder that exists but
    ' cannot be written fails here with the same message as a missing one.
    Try
      Dim tmpFile = Path.Combine(tbDownloadPath.Text, "tmp.test")
      File.WriteAllText(tmpFile, "tmp")
      File.Delete(tmpFile)
    Catch ex As Exception
      MsgBox(LNG(101, "invalid path"), vbExclamation)
      Exit Sub
    End Try

    ' The form stays disabled until EndDownload, so the options and the selection cannot change
    ' while the worker threads are running.
    Enabled = False
    UseWaitCursor = True

    ' Workers read this snapshot instead of the controls; it is also the object that
    ' SaveSettingsToINI stores.
    _DlOptions = New DlOptions
    _DlOptions.DownloadFolder = tbDownloadPath.Text
    _DlOptions.FileExtension = IIf(cbMode.SelectedIndex = 0, ".xls", ".log").ToString
    _DlOptions.DeleteAfter = cbDelAfter.Checked
    _DlOptions.RestartAfter = cbRestartAfter.Checked
    _DlOptions.CreatePDF = cbCreatePDF.Checked
    _DlOptions.MailPDF = cbMailPDF.Checked
    _DlOptions.MailAddresses = tbMailAddresses.Text

    _DlThread = New Thread(AddressOf DownloadRunnable)
    _DlThread.Start()

    SaveSettingsToINI()
  End Sub

#Region "Download"

  ''' <summary>
  ''' Raised on the download thread before it waits for the port flag, so its handlers run on that
  ''' thread.
  ''' </summary>
  Public Event ComPortRequest()
  Private _DlThread As Thread
  Private _DlOptions As DlOptions
  ''' <summary>
  ''' Number of device workers still running. It is set to the selection count, and each worker
  ''' lowers it once in its Finally block.
  ''' </summary>
  Private _DlCount As Integer

  ''' <summary>
  ''' Coordinates one batch on a background thread. It resets the per-row results, starts the
  ''' workers, waits for all of them, builds PDFs, and deselects rows that produced a file. The port
  ''' flag is released in Finally on both the normal and the error path.
  ''' </summary>
  Private Sub DownloadRunnable()
    Try
      RaiseEvent ComPortRequest()
      ' Polls every 100 ms until another user of the port clears the shared flag; there is no time
      ' limit on this wait.
      While ComportIsUsed = True 'Wait until free
        Thread.Sleep(100)
      End While
      ComportIsUsed = True

      Dim selected As New List(Of DownloadManagerSelectItem)
      For Each item As DownloadManagerSelectItem In DownloadManagerSelectItemBindingSource
        ' The files of an earlier batch are no result of this one.
        item.CreatedLogFile = Nothing
        item.CreatedPDF = Nothing
        If item.Selected Then
          selected.Add(item)
          ' Progress is reset only for selected rows; the status text keeps its value from an
          ' earlier batch until a worker overwrites it.
          item.Progress = 0
        End If
      Next
      ' The counter is set before any worker starts, so a worker that finishes at once cannot
      ' bring it to zero too early.
      _DlCount = selected.Count

      For Each item In selected
        Dim dlThread As Thread
        ' Each kind has its own worker method, and every worker receives the unit-table index as
        ' its state argument.
        Select Case item.DownloadType
          Case EDownloadType.HL20
            dlThread = New Thread(AddressOf DlHL20Runnable)
          Case EDownloadType.AZHL
            dlThread = New Thread(AddressOf DlAZHLRunnable)
          Case EDownloadType.DalreFen
            dlThread = New Thread(AddressOf DlGeoPrecisonRunnable)
          Case EDownloadType.DalreFenFG2
            dlThread = New Thread(AddressOf DlGeoPrecisonFG2Runnable)
        End Select
        If dlThread IsNot Nothing Then
          dlThread.Start(item.IniIdx)
        Else
          ' When no worker exists for a row, the counter is lowered here so the wait below still
          ' ends.
          Interlocked.Decrement(_DlCount)
        End If
      Next

      ' The loop sleeps before testing, so it always waits at least 250 ms, even if every worker
      ' has already finished.
      Do
        Thread.Sleep(250)
      Loop While Interlocked.Read(_DlCount) > 0

      For Each item In selected
        ' PDFs are built one after another, only when requested and only for rows whose worker
        ' recorded a log file. The PDF reuses the log file's folder and base name:
        ' folder\1234_Room.xls gives folder\1234_Room.pdf.
        If _DlOptions.CreatePDF AndAlso Not String.IsNullOrEmpty(item.CreatedLogFile) Then
          item.CreatedPDF = Path.Combine(Path.GetDirectoryName(item.CreatedLogFile), Path.GetFileNameWithoutExtension(item.CreatedLogFile) & ".pdf")
          OnlineRecording.CreatePDF(item.CreatedLogFile, _DlOptions.MailPDF, _DlOptions.MailAddresses, item.CreatedPDF)
        End If
      Next

      ' Rows that produced a file are deselected, so starting again retries only the devices that
      ' produced nothing.
      For Each item In selected
        If Not String.IsNullOrEmpty(item.CreatedLogFile) Then
          UpdateSelectedBySerial(item.Serial, False)
        End If
      Next

      ' EndDownload changes form state, so it is queued onto the UI thread. The error path queues
      ' it too, so the form is enabled again after a failure as well.
      Me.BeginInvoke(Sub() EndDownload())

    Catch ex As Exception
      Event_Logg(ex)
      Me.BeginInvoke(Sub() EndDownload())
    Finally
      ComportIsUsed = False
    End Try
  End Sub

  ''' <summary>
  ''' Worker for one FG2 unit. It reads parameters, downloads the log, and writes a header and the
  ''' data to a new file; it can then stop logging, clear the memory and enable logging again. Every
  ''' failure sets a fail status and returns, and Finally lowers the shared counter on every exit,
  ''' including exceptions.
  ''' </summary>
  Private Sub DlGeoPrecisonFG2Runnable(ByVal state As Object)
    Try
      Dim idx As Integer = CInt(state)
      Dim dev As DeviceSettings = StrUnit(idx)

      ' A serial that is not numeric throws here; the exception is logged, and the row's status is
      ' left unchanged.
      Dim serial As UInt32 = UInt32.Parse(dev.sUnitSerialNumber)
      Const status1 As Integer = 200 'Initialise
      Const status2 As Integer = 201 'Download
      Const status3 As Integer = 202 'Save
      Const status4 As Integer = 203 'Done
      Const statusFail As Integer = 300 'Failed

      Dim first As Boolean = True
      ' The first callback switches the status to downloading; every callback then passes its
      ' value straight through as the percentage.
      Dim progressHandler = Sub(prog As Integer)
                              If first Then
                                first = False
                                UpdateStatusBySerial(serial.ToString, LNG(status2, "dl"))
                              End If
                              UpdateProgressBySerial(serial.ToString, prog)
                            End Sub

      UpdateStatusBySerial(serial.ToString, LNG(status1, "init"))
      Dim success As Boolean = DalreFenFG2.ReadParameters(serial)
      If Not success Then
        UpdateStatusBySerial(serial.ToString, LNG(statusFail, "communication failed"))
        Exit Sub
      End If

      Dim logFile As JaldaTro.Model.LogFile = DalreFenFG2.DownloadData(serial, progressHandler)
      If logFile Is Nothing Then
        UpdateStatusBySerial(serial.ToString, LNG(statusFail, "communication failed"))
        Exit Sub
      End If

      UpdateStatusBySerial(serial.ToString, LNG(status3, "save"))

      Dim filename As String = GetLogFileName(idx)
      ' AndAlso skips writing the data when writing the header fails.
      Dim saved As Boolean = frmGplLogFG2.GenerateHeader(serial, filename) AndAlso frmGplLogFG2.GenerateData(serial, filename, logFile)
      ' The file is recorded before the check below, which clears it again on failure, so no PDF
      ' is made from a broken file.
      UpdateCreatedFileBySerial(serial.ToString, filename)

      If Not saved OrElse Not File.Exists(filename) Then
        UpdateCreatedFileBySerial(serial, Nothing)
        UpdateStatusBySerial(serial, "Saving file failed")
        Exit Sub
      End If

      ' The logging state is read before it is changed, so the restart step knows whether to turn
      ' logging back on.
      Dim wasEnabled As Boolean = DalreFenFG2.Devices.Item(serial).LogginEnabled
      ' With delete selected, logging is switched off first. The memory is cleared only if that
      ' programming step succeeded, or right away if logging was already off.
      If _DlOptions.DeleteAfter Then
        If wasEnabled Then
          DalreFenFG2.Devices.Item(serial).LogginEnabled = False
          success = DalreFenFG2.ProgramParameters(serial)
        End If

        If success Then
          success = DalreFenFG2.ClearFlash(serial)
        End If
      End If

      ' Restart needs all three conditions: logging was on, the memory was deleted, and restart
      ' was requested. AndAlso runs the programming call first, so logging is enabled again even
      ' after a failed clear, and that earlier failure still counts.
      If wasEnabled And _DlOptions.DeleteAfter And _DlOptions.RestartAfter Then
        DalreFenFG2.Devices.Item(serial).LogginEnabled = True
        success = DalreFenFG2.ProgramParameters(serial) AndAlso success
      End If

      If Not success Then
        UpdateStatusBySerial(serial.ToString, LNG(statusFail, "communication failed"))
        Exit Sub
      End If

      UpdateStatusBySerial(serial.ToString, LNG(status4, "done"))
      UpdateProgressBySerial(serial.ToString, 100)

    Catch ex As Exception
      Event_Logg(ex)
    Finally
      Interlocked.Decrement(_DlCount)
    End Try
  End Sub

  ''' <summary>
  ''' Same sequence as the FG2 worker for the older kind, without progress reporting.
  ''' </summary>
  Private Sub DlGeoPrecisonRunnable(ByVal state As Object)
    Try
      Dim idx As Integer = CInt(state)
      Dim dev As DeviceSettings = StrUnit(idx)

      Dim serial As UInt32 = UInt32.Parse(dev.sUnitSerialNumber)
      Const status1 As Integer = 200 'Initialise
      Const status3 As Integer = 202 'Save
      Const status4 As Integer = 203 'Done
      Const statusFail As Integer = 300 'Failed

      Dim first As Boolean = True

      UpdateStatusBySerial(serial.ToString, LNG(status1, "init"))
      Dim success As Boolean = DalreFen.ReadParameter(serial)
      If Not success Then
        UpdateStatusBySerial(serial.ToString, LNG(statusFail, "communication failed"))
        Exit Sub
      End If

      Dim data As List(Of DalreFen.DateHumiTempCO2) = DalreFen.DownloadData(serial)
      If data Is Nothing Then
        UpdateStatusBySerial(serial.ToString, LNG(statusFail, "communication failed"))
        Exit Sub
      End If

      UpdateStatusBySerial(serial.ToString, LNG(status3, "save"))

      Dim filename As String = GetLogFileName(idx)
      Dim saved As Boolean = frmGplLog.GenerateHeader(serial, filename) AndAlso frmGplLog.GenerateData(serial, filename, data)
      UpdateCreatedFileBySerial(serial.ToString, filename)

      If Not saved OrElse Not File.Exists(filename) Then
        UpdateCreatedFileBySerial(serial, Nothing)
        UpdateStatusBySerial(serial, "Saving file failed")
        Exit Sub
      End If

      ' Any StopMode other than 123 counts as logging enabled; 123 is written to stop logging and
      ' 0 to restart it.
      Dim wasEnabled As Boolean = DalreFen.Devices.Item(serial).StopMode <> 123
      If _DlOptions.DeleteAfter Then
        If wasEnabled Then
          DalreFen.Devices.Item(serial).StopMode = 123
          success = DalreFen.ProgramParameter(serial)
        End If

        If success Then
          success = DalreFen.ClearFlash(serial)
        End If
      End If

      If wasEnabled And _DlOptions.DeleteAfter And _DlOptions.RestartAfter Then
        DalreFen.Devices.Item(serial).StopMode = 0
        success = DalreFen.ProgramParameter(serial) AndAlso success
      End If

      If Not success Then
        UpdateStatusBySerial(serial.ToString, LNG(statusFail, "communication failed"))
        Exit Sub
      End If

      UpdateStatusBySerial(serial.ToString, LNG(status4, "done"))
      UpdateProgressBySerial(serial.ToString, 100)

    Catch ex As Exception
      Event_Logg(ex)
    Finally
      Interlocked.Decrement(_DlCount)
    End Try
  End Sub

  ''' <summary>
  ''' Worker for one AZHL unit. Log configuration, measurement and properties are read first because
  ''' the file header uses all three. Logging is stopped before the log is read and written back on
  ''' the failure paths after that point.
  ''' </summary>
  Private Sub DlAZHLRunnable(ByVal state As Object)
    Try
      Dim idx As Integer = CInt(state)
      Dim dev As DeviceSettings = StrUnit(idx)

      Dim serial As String = dev.sUnitSerialNumber
      Const status1 As Integer = 200 'Initialise
      Const status2 As Integer = 201 'Download
      Const status3 As Integer = 202 'Save
      Const status4 As Integer = 203 'Done
      Const statusFail As Integer = 300 'Failed

      Dim hl1 As New IxlaVia.HL1.HL1Device(IxlaVia.Communication.ePortType.USB, "0")
      ' The unit's port settings are applied right after construction, before any read.
      frmAZHL.SetAZHLPortSettings(idx, hl1)

      UpdateStatusBySerial(serial, LNG(status1, "init"))

      Dim log As New IxlaVia.HL1.HL1DeviceLogConfig
      Dim measure As New IxlaVia.HL1.HL1DeviceMeasurement
      Dim properties As New IxlaVia.HL1.HL1DeviceProperties
      Dim code As eCODE
      code = hl1.Read(log)
      If code <> eCODE.SUCCESS Then
        UpdateStatusBySerial(serial, LNG(statusFail, "communication failed"))
        Exit Sub
      End If

      code = hl1.Read(measure)
      If code <> eCODE.SUCCESS Then
        UpdateStatusBySerial(serial, LNG(statusFail, "communication failed"))
        Exit Sub
      End If

      code = hl1.Read(properties)
      If code <> eCODE.SUCCESS Then
        UpdateStatusBySerial(serial, LNG(statusFail, "communication failed"))
        Exit Sub
      End If

      ' Logging is turned off before the read whatever the delete option is, so the restart step
      ' below depends on RestartAfter but not on DeleteAfter.
      Dim wasEnabled As Boolean = log.LoggingEnabled
      If wasEnabled Then
        log.LoggingEnabled = False
        code = hl1.Write(log, -1)
        If code <> eCODE.SUCCESS Then
          UpdateStatusBySerial(serial, LNG(statusFail, "communication failed"))
          Exit Sub
        End If
      End If

      Dim first As Boolean = True
      Dim progressHandler = Sub(count As Integer, max As Integer)
                              If first Then
                                first = False
                                UpdateStatusBySerial(serial, LNG(status2, "dl"))
                              End If
                              ' For example, 50 of 200 records gives 25. A max of 0 gives NaN or
                              ' infinity, which UpdateProgressBySerial turns into 0.
                              Dim progress As Double = count / max * 100
                              UpdateProgressBySerial(serial, progress)
                            End Sub
      AddHandler hl1.ReadLogDataProgress, progressHandler
      Dim logFile As New IxlaVia.HL1.HL1DeviceLogFile
      If hl1.ReadLogFile(logFile) <> eCODE.SUCCESS Then
        ' Both statements after Then are conditional: if logging was on, it is switched on again,
        ' and the result of that write is ignored.
        If wasEnabled Then log.LoggingEnabled = True : hl1.Write(log, -1)
        UpdateStatusBySerial(serial, LNG(statusFail, "communication failed"))
        Exit Sub
      End If

      UpdateStatusBySerial(serial, LNG(status3, "save"))

      Dim filename As String = GetLogFileName(idx)
      ' The unit type is converted with Val, so a type that is not numeric becomes 0.
      frmAZHLLog.GenerateHeader(filename, Val(StrUnit(idx).sUnitType), measure, properties, log)
      frmAZHLLog.GenerateData(filename, properties.UnitTemp = IxlaVia.HL1.HL1DeviceProperties.eTempUnit.Fahrenheit, Val(StrUnit(idx).sUnitType), logFile)
      UpdateCreatedFileBySerial(serial, filename)

      ' The generators' results are not checked, so success is judged only by whether the file
      ' exists.
      If Not File.Exists(filename) Then
        UpdateCreatedFileBySerial(serial, Nothing)
        If wasEnabled Then log.LoggingEnabled = True : hl1.Write(log, -1)
        UpdateStatusBySerial(serial, "Saving file failed")
        Exit Sub
      End If

      If _DlOptions.DeleteAfter Then
        ' The clear result goes into code, and a failed restart replaces it, so the final check
        ' sees a failure from either step.
        code = hl1.Write(New IxlaVia.HL1.HL1DeviceClearLog, -1)
      End If

      If wasEnabled And _DlOptions.RestartAfter Then
        log.LoggingEnabled = True
        Dim restarted As eCODE = hl1.Write(log, -1)
        If restarted <> eCODE.SUCCESS Then code = restarted
      End If

      If code <> eCODE.SUCCESS Then
        UpdateStatusBySerial(serial, LNG(statusFail, "communication failed"))
        Exit Sub
      End If

      UpdateStatusBySerial(serial, LNG(status4, "done"))
      UpdateProgressBySerial(serial, 100)

    Catch ex As Exception
      Event_Logg(ex)
    Finally
      Interlocked.Decrement(_DlCount)
    End Try
  End Sub

  ''' <summary>
  ''' Worker for one HL20 unit. It reads settings, measurement and properties into the device
  ''' object, downloads the log, writes the file, and then changes the logging status according to
  ''' the options.
  ''' </summary>
  Private Sub DlHL20Runnable(ByVal state As Object)
    Try
      Dim idx As Integer = CInt(state)
      Dim dev As DeviceSettings = StrUnit(idx)

      Dim serial As String = dev.sUnitSerialNumber

      Const status1 As Integer = 200 'Initialise
      Const status2 As Integer = 201 'Download
      Const status3 As Integer = 202 'Save
      Const status4 As Integer = 203 'Done
      Const statusFail As Integer = 300 'Failed

      Dim hl20 As New IxlaVia.HL20(dev.sUnitID)
      frmHL20.SetRoPcbPortSettings(idx, hl20)

      UpdateStatusBySerial(serial, LNG(status1, "init"))

      Dim code As eCODE = hl20.Read(hl20.LoggSettings)
      If code <> eCODE.SUCCESS Then
        UpdateStatusBySerial(serial, LNG(statusFail, "communication failed"))
        Exit Sub
      End If

      If hl20.Read(hl20.Measure) <> eCODE.SUCCESS Then
        UpdateStatusBySerial(serial, LNG(statusFail, "communication failed"))
        Exit Sub
      End If

      code = hl20.Read(hl20.Properties)
      If code <> eCODE.SUCCESS Then
        UpdateStatusBySerial(serial, LNG(statusFail, "communication failed"))
        Exit Sub
      End If

      Dim first As Boolean = True
      ' Expected callback count derived from the log size: Size 100 gives 610, so a count of 305
      ' reports 50 percent.
      Dim recordCount As Integer = hl20.LoggSettings.Size * 6 + 10
      Dim progressHandler = Sub(count As Integer)
                              If first Then
                                first = False
                                UpdateStatusBySerial(serial, LNG(status2, "dl"))
                              End If
                              Dim progress As Double = count / recordCount * 100
                              UpdateProgressBySerial(serial, progress)
                            End Sub
      AddHandler hl20.ReadDataProgress, progressHandler
      ' The log file object is given the settings read above before it is read.
      hl20.LoggFile.StatusInfo = hl20.LoggSettings
      code = hl20.Read(hl20.LoggFile)
      If code <> eCODE.SUCCESS Then
        UpdateStatusBySerial(serial, LNG(statusFail, "communication failed"))
        Exit Sub
      End If

      UpdateStatusBySerial(serial, LNG(status3, "save"))

      Dim filename As String = GetLogFileName(idx)

      frmHL20Log.GenerateHeader(filename, hl20)
      frmHL20Log.GenerateData(filename, hl20.Properties.UnitTemp = 1, hl20)
      UpdateCreatedFileBySerial(serial, filename)

      If Not File.Exists(filename) Then
        UpdateCreatedFileBySerial(serial, Nothing)
        UpdateStatusBySerial(serial, "Saving file failed")
        Exit Sub
      End If

      ' Only Started and StoppedAndOverflow are acted on. With delete set, both are written back
      ' as Stopped with the current time as start time; any other status leaves the device
      ' untouched.
      Dim wasStatus As IxlaVia.HygroClip.DeviceLogSettings.eLogStatus = hl20.LoggSettings.Status
      If _DlOptions.DeleteAfter Then
        If wasStatus = IxlaVia.HygroClip.DeviceLogSettings.eLogStatus.Started Then
          hl20.LoggSettings.Status = IxlaVia.HygroClip.DeviceLogSettings.eLogStatus.Stopped
          hl20.LoggSettings.StartTime = Now
          code = hl20.Write(hl20.LoggSettings, -1)
        ElseIf wasStatus = IxlaVia.HygroClip.DeviceLogSettings.eLogStatus.StoppedAndOverflow Then
          hl20.LoggSettings.Status = IxlaVia.HygroClip.DeviceLogSettings.eLogStatus.Stopped
          hl20.LoggSettings.StartTime = Now
          code = hl20.Write(hl20.LoggSettings, -1)
        End If
      End If

      ' Restart needs delete as well and one of the two statuses above. It writes Started with a
      ' new start time, and its failure overrides code.
      If _DlOptions.RestartAfter And _DlOptions.DeleteAfter And (wasStatus = IxlaVia.HygroClip.DeviceLogSettings.eLogStatus.Started Or wasStatus = IxlaVia.HygroClip.DeviceLogSettings.eLogStatus.StoppedAndOverflow) Then
        hl20.LoggSettings.Status = IxlaVia.HygroClip.DeviceLogSettings.eLogStatus.Started
        hl20.LoggSettings.StartTime = Now
        Dim restarted As eCODE = hl20.Write(hl20.LoggSettings, -1)
        If restarted <> eCODE.SUCCESS Then code = restarted
      End If

      If code <> eCODE.SUCCESS Then
        UpdateStatusBySerial(serial, LNG(statusFail, "communication failed"))
        Exit Sub
      End If

      UpdateStatusBySerial(serial, LNG(status4, "done"))
      UpdateProgressBySerial(serial, 100)

    Catch ex As Exception
      Event_Logg(ex)
    Finally
      Interlocked.Decrement(_DlCount)
    End Try
  End Sub

  ''' <summary>
  ''' Builds folder\serial_name plus the extension. While that file exists, it appends a counter
  ''' that starts at 2, giving 1234_Room.xls, then 1234_Room_2.xls, then 1234_Room_3.xls.
  ''' </summary>
  Private Function GetLogFileName(ByVal idx As Integer) As String
    Dim outputPath As String = _DlOptions.DownloadFolder
    Dim baseName As String = String.Format("{0}_{1}", StrUnit(idx).sUnitSerialNumber, StrUnit(idx).sUnitsName)
    Dim Extension As String = _DlOptions.FileExtension
    Dim filename As String = String.Format("{0}{1}", Path.Combine(outputPath, baseName), Extension)
    Dim cnt As Integer = 1
    Do While System.IO.File.Exists(filename)
      cnt = cnt + 1
      filename = String.Format("{0}_{2}{1}", Path.Combine(outputPath, baseName), Extension, cnt)
    Loop
    Return filename
  End Function

  ''' <summary>
  ''' Runs on the UI thread and enables the form again without waiting for the result files. A
  ''' separate thread queues the opening onto the main form: each row's PDF opens in its associated
  ''' program, and otherwise its log file opens in a new viewer window.
  ''' </summary>
  Private Sub EndDownload()
    Dim dlFilesThread As New Thread(
    Sub()
      frmMain.GetMainRef.BeginInvoke(Sub()
                                       For Each item As DownloadManagerSelectItem In DownloadManagerSelectItemBindingSource
                                         If Not String.IsNullOrEmpty(item.CreatedPDF) Then
                                           Process.Start(item.CreatedPDF)
                                         ElseIf Not String.IsNullOrEmpty(item.CreatedLogFile) Then
                                           Dim v As New frmViewData2
                                           v.Show()
                                           v.LoadFiles(New String() {item.CreatedLogFile})
                                         End If
                                       Next
                                     End Sub)
    End Sub)
    dlFilesThread.Start()

    Enabled = True
    UseWaitCursor = False
  End Sub

  ''' <summary>
  ''' Called from workers, this helper re-posts itself to the UI thread and returns at once without
  ''' waiting. It then changes only the first row whose serial matches exactly and refreshes the
  ''' grid bindings.
  ''' </summary>
  Private Sub UpdateSelectedBySerial(ByVal serial As String, ByVal sel As Boolean)
    If Me.InvokeRequired Then
      Me.BeginInvoke(Sub() UpdateSelectedBySerial(serial, sel))
      Return
    End If

    For Each item As DownloadManagerSelectItem In DownloadManagerSelectItemBindingSource
      If String.Equals(item.Serial, serial) Then
        item.Selected = sel
        DownloadManagerSelectItemBindingSource.ResetBindings(False)
        Exit For
      End If
    Next
  End Sub

  Private Sub UpdateStatusBySerial(ByVal serial As String, ByVal status As String)
    If Me.InvokeRequired Then
      Me.BeginInvoke(Sub() UpdateStatusBySerial(serial, status))
      Return
    End If

    For Each item As DownloadManagerSelectItem In DownloadManagerSelectItemBindingSource
      If String.Equals(item.Serial, serial) Then
        item.Status = status
        DownloadManagerSelectItemBindingSource.ResetBindings(False)
        Exit For
      End If
    Next
  End Sub

  Private Sub UpdateProgressBySerial(ByVal serial As String, ByVal progress As Double)
    If Me.InvokeRequired Then
      Me.BeginInvoke(Sub() UpdateProgressBySerial(serial, progress))
      Return
    End If

    ' A division by zero in a progress handler gives NaN or infinity, and both are shown as 0.
    If Double.IsInfinity(progress) Or Double.IsNaN(progress) Then
      progress = 0
    End If

    For Each item As DownloadManagerSelectItem In DownloadManagerSelectItemBindingSource
      If String.Equals(item.Serial, serial) Then
        item.Progress = progress
        DownloadManagerSelectItemBindingSource.ResetBindings(False)
        Exit For
      End If
    Next
  End Sub

  ''' <summary>
  ''' This helper writes the row on the calling thread and does not refresh the grid. CreatedLogFile
  ''' is read only after all workers have finished.
  ''' </summary>
  Private Sub UpdateCreatedFileBySerial(ByVal serial As String, ByVal fileName As String)
    For Each item As DownloadManagerSelectItem In DownloadManagerSelectItemBindingSource
      If String.Equals(item.Serial, serial) Then
        item.CreatedLogFile = fileName
        Exit For
      End If
    Next
  End Sub

  ''' <summary>
  ''' The first member is the default for new rows; InitDevices relies on it to skip units it does
  ''' not recognise.
  ''' </summary>
  Public Enum EDownloadType
    Unkown
    HL20
    AZHL
    DalreFen
    DalreFenFG2
  End Enum

  ''' <summary>
  ''' Snapshot of the options taken at download start; it is also serialized as compressed XML to
  ''' keep the last settings.
  ''' </summary>
  Public Class DlOptions
    Public Property FileExtension As String
    Public Property DownloadFolder As String
    Public Property DeleteAfter As Boolean
    Public Property RestartAfter As Boolean
    Public Property CreatePDF As Boolean
    Public Property MailPDF As Boolean
    Public Property MailAddresses As String
  End Class

  ''' <summary>
  ''' One grid row. IniIdx points back into the unit table, and Serial is the key used by every
  ''' update helper.
  ''' </summary>
  Public Class DownloadManagerSelectItem
    Public Property IniIdx As Integer
    Public Property DownloadType As EDownloadType
    Public Property Name As String
    Public Property Serial As String
    Public Property Selected As Boolean
    Public Property Status As String
    Public Property Progress As Double
    Public Property CreatedLogFile As String
    Public Property CreatedPDF As String
  End Class

#End Region

#Region "INIT_LANG"

  ''' <summary>
  ''' Walks a control tree recursively. Any control whose Tag Val reads as a positive number gets
  ''' its text from LNG, with the current text passed as the default.
  ''' </summary>
  Private Sub InitLanguage(ByVal Contr As Control)
    Dim result As String
    Try
      If Val(Contr.Tag) > 0 Then
        result = LNG(Val(Contr.Tag), Contr.Text)
        If result > "" Then Contr.Text = result
      End If

      If Contr.Controls.Count > 0 Then
        For Each Ctrl As Control In Contr.Controls
          InitLanguage(Ctrl)
        Next
      End If

      ' The type comparison is exact, so a subclass of MenuStrip or TreeView is not walked here.
      If Contr.GetType Is GetType(MenuStrip) Then
        Dim LangMenu As MenuStrip = Contr
        For Each item As ToolStripMenuItem In LangMenu.Items
          InitMenu(item)
        Next
      End If

      If Contr.GetType Is GetType(TreeView) Then
        Dim LangTree As TreeView = Contr
        For Each item As TreeNode In LangTree.Nodes
          InitTreeNode(item)
        Next
      End If
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  Private Sub InitTreeNode(ByVal Node As TreeNode)
    Dim result As String
    Try
      If Val(Node.Tag) > 0 Then
        result = LNG(Val(Node.Tag), Node.Text)
        If result > "" Then Node.Text = result
      End If
      For Each tmpNode As TreeNode In Node.Nodes
        InitTreeNode(tmpNode)
      Next
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
    Dim result As String
    Try
      If Val(Menu.Tag) > 0 Then
        result = LNG(Val(Menu.Tag), Menu.Text)
        If result > "" Then Menu.Text = result
      End If
      For Each tmpMenu As ToolStripItem In Menu.DropDownItems
        ' Separators and other non-menu items are skipped; only exact ToolStripMenuItem entries
        ' are walked.
        If tmpMenu.GetType Is GetType(ToolStripMenuItem) Then
          InitMenu(tmpMenu)
        End If
      Next
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Looks the index up in this form's language section under a six-digit key; for example, 11
  ''' becomes 000011. A blank entry returns the default wrapped in exclamation marks, such as
  ''' !Name!. A negative index or a lookup error returns ???.
  ''' </summary>
  Private Function LNG(ByVal index As Integer, ByVal defString As String) As String
    Try
      If index >= 0 Then
        Dim result As String = INI.ReadLanguageFile("[form.frmDownloadManager]", String.Format("{0:000000}", index)).Trim
        If result = "" Then
          Return String.Format("!{0}!", defString)
        Else
          Return result
        End If
      End If
    Catch ex As Exception
      Event_Logg(ex)
    End Try
    Return "???"
  End Function

#End Region

End Class
