' Loads translated texts into the HygroLab form, tracks edits in its input controls, and reads or
' clears the data batches stored on the device. Texts come from the [form.HygroLab] section of the
' language file, looked up by a six-digit key built from a control's Tag or from the three digits
' after the first character of an inline constant; the rest of the constant is the fallback.
' AddHandlerToControls routes every edit to HandleControlChange, which sets DataIsChanged.
' DownloadBatch and ClearBatch talk to the device on the UI thread while a BackgroundWorker moves
' the progress bar, then pump DoEvents until the worker ends. A download writes a tab-separated
' text file through AppendHeader and AppendBatchData, adds a checksum and opens it in a viewer.
Imports IxlaVia
Imports IxlaVia.HygroLab
Imports System.ComponentModel

Partial Public Class frmHygroLab
    Inherits MyBaseForm


    ''' <summary>
    ''' Klasse zum Anzeigen Temperatureinheit
    ''' </summary>
    Private Class Unit
        ''' <summary>
        ''' Pairs a display text with a temperature-unit value. Both are set only in the constructor
        ''' and exposed read-only, so an instance never changes after creation. The nested classes
        ''' below follow the same pattern for other value types.
        ''' </summary>
        Private myName As String
        Private myValue As HygroLabProperties.eUnit
        Public Sub New(ByVal Name As String, ByVal Value As HygroLabProperties.eUnit)
            myName = Name
            myValue = Value
        End Sub
        ''' <summary>
        ''' Name
        ''' </summary>
        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ''' <summary>
        ''' Wert
        ''' </summary>
        Public ReadOnly Property Value() As HygroLabProperties.eUnit
            Get
                Return myValue
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Klasse zum Anzeigen Berechnung
    ''' </summary>
    Private Class Calc
        ''' <summary>
        ''' Same fixed text/value pairing as Unit, here for a probe calculation value.
        ''' </summary>
        Private myName As String
        Private myValue As ProbeSettings.eCalculation
        Public Sub New(ByVal Name As String, ByVal Value As ProbeSettings.eCalculation)
            myName = Name
            myValue = Value
        End Sub
        ''' <summary>
        ''' Name
        ''' </summary>
        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ''' <summary>
        ''' Wert
        ''' </summary>
        Public ReadOnly Property Value() As ProbeSettings.eCalculation
            Get
                Return myValue
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Klasse zum Anzeigen Backlight Mode
    ''' </summary>
    Private Class BackLightMode
        ''' <summary>
        ''' Text/value pair for a backlight mode, read-only after construction.
        ''' </summary>
        Private myName As String
        Private myValue As HygroLabProperties.eBacklightMode
        Public Sub New(ByVal Name As String, ByVal Value As HygroLabProperties.eBacklightMode)
            myName = Name
            myValue = Value
        End Sub
        ''' <summary>
        ''' Name
        ''' </summary>
        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ''' <summary>
        ''' Wert
        ''' </summary>
        Public ReadOnly Property Value() As HygroLabProperties.eBacklightMode
            Get
                Return myValue
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Klasse zum Anzeigen Info Intervall
    ''' </summary>
    Private Class IntervallClass
        ''' <summary>
        ''' Text/value pair for an interval setting, read-only after construction.
        ''' </summary>
        Private myName As String
        Private myValue As HygroLabProperties.eIntervall
        Public Sub New(ByVal Name As String, ByVal Value As HygroLabProperties.eIntervall)
            myName = Name
            myValue = Value
        End Sub
        ''' <summary>
        ''' Name
        ''' </summary>
        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ''' <summary>
        ''' Wert
        ''' </summary>
        Public ReadOnly Property Value() As HygroLabProperties.eIntervall
            Get
                Return myValue
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Klasse zum Anzeigen Bytes
    ''' </summary>
    Private Class ByteClass
        ''' <summary>
        ''' Text/value pair for a plain Byte, for settings that are numbers rather than enum
        ''' members.
        ''' </summary>
        Private myName As String
        Private myValue As Byte
        Public Sub New(ByVal Name As String, ByVal Value As Byte)
            myName = Name
            myValue = Value
        End Sub
        ''' <summary>
        ''' Name
        ''' </summary>
        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ''' <summary>
        ''' Wert
        ''' </summary>
        Public ReadOnly Property Value() As Byte
            Get
                Return myValue
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Klasse zum Anzeigen Date Format
    ''' </summary>
    Private Class DateFormat
        ''' <summary>
        ''' Text/value pair for a date format, read-only after construction.
        ''' </summary>
        Private myName As String
        Private myValue As HygroLabProperties.eDateFormat
        Public Sub New(ByVal Name As String, ByVal Value As HygroLabProperties.eDateFormat)
            myName = Name
            myValue = Value
        End Sub
        ''' <summary>
        ''' Name
        ''' </summary>
        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ''' <summary>
        ''' Wert
        ''' </summary>
        Public ReadOnly Property Value() As HygroLabProperties.eDateFormat
            Get
                Return myValue
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Klasse zum Anzeigen Time Format
    ''' </summary>
    Private Class TimeFormat
        ''' <summary>
        ''' Text/value pair for a time format, read-only after construction.
        ''' </summary>
        Private myName As String
        Private myValue As HygroLabProperties.eTimeFormat
        Public Sub New(ByVal Name As String, ByVal Value As HygroLabProperties.eTimeFormat)
            myName = Name
            myValue = Value
        End Sub
        ''' <summary>
        ''' Name
        ''' </summary>
        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ''' <summary>
        ''' Wert
        ''' </summary>
        Public ReadOnly Property Value() As HygroLabProperties.eTimeFormat
            Get
                Return myValue
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Klasse zum Anzeigen LCDFont
    ''' </summary>
    Private Class LCDFont
        ''' <summary>
        ''' Text/value pair for a display view value, read-only after construction.
        ''' </summary>
        Private myName As String
        Private myValue As HygroLabProperties.eView
        Public Sub New(ByVal Name As String, ByVal Value As HygroLabProperties.eView)
            myName = Name
            myValue = Value
        End Sub
        ''' <summary>
        ''' Name
        ''' </summary>
        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        ''' <summary>
        ''' Wert
        ''' </summary>
        Public ReadOnly Property Value() As HygroLabProperties.eView
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Writes one "Text : state" line. The state word is the translated off text from page 4 or the
    ''' on text from page 5, with "Aus" or "Ein" as the fallback.
    ''' </summary>
    Private Sub WriteBool(ByVal Writer As IO.StreamWriter, ByVal Text As String, ByVal Status As Boolean)
        Try
            ' The two If statements are mutually exclusive, so exactly one line is written for
            ' each call.
            If Not Status Then Writer.WriteLine(Text & " : " & LNG("$004Aus"))
            If Status Then Writer.WriteLine(Text & " : " & LNG("$005Ein"))
        Catch ex As Exception
            ' As in most methods here, the error is logged and swallowed, so callers see no
            ' exception.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Sprache laden
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As System.Windows.Forms.Control)
        ' Walks the control tree from Contr down. A control whose Tag has a positive numeric value
        ' gets its Text from the language file, under that number zero-padded to six digits. A Tag
        ' of "12" gives the key "000012".
        Try
            Dim tmp As String
            ' ========================================================
            If Val(Contr.Tag) > 0 Then
                tmp = INI.ReadLanguageFile("[form.HygroLab]", Format(Val(Contr.Tag), "000000"))
                ' The existing Text is replaced only when the lookup returns a non-empty string,
                ' so a missing entry keeps the text set in the designer.
                If tmp > "" Then Contr.Text = tmp
            End If
            ' ========================================================
            If Contr.Controls.Count > 0 Then
                ' Recurses into every child before the menu and tree checks, so nested containers
                ' are translated at any depth.
                For Each ctl As Windows.Forms.Control In Contr.Controls
                    InitLanguage(ctl)
                Next
            End If
            ' The comparison is on the exact runtime type, so a class derived from MenuStrip or
            ' TreeView does not match and its items or nodes are not translated here.
            If Contr.GetType Is GetType(System.Windows.Forms.MenuStrip) Then
                Dim ctl As System.Windows.Forms.MenuStrip = Contr
                For Each menu As System.Windows.Forms.ToolStripMenuItem In ctl.Items
                    InitMenu(menu)
                Next
            End If
            If Contr.GetType Is GetType(System.Windows.Forms.TreeView) Then
                Dim ctl As System.Windows.Forms.TreeView = Contr
                For Each n As System.Windows.Forms.TreeNode In ctl.Nodes
                    InitTreeNode(n)
                Next
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Translates a tree node from its numeric Tag the same way InitLanguage does, then recurses
    ''' into all child nodes.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As System.Windows.Forms.TreeNode)
        Try
            Dim Temp As String

            If Val(Node.Tag) > 0 Then
                Temp = INI.ReadLanguageFile("[form.HygroLab]", Format(Val(Node.Tag), "000000"))
                If Temp > "" Then Node.Text = Temp
            End If

            For Each NodeCH As System.Windows.Forms.TreeNode In Node.Nodes
                InitTreeNode(NodeCH)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Translates a menu item from its Tag, then recurses through its drop-down items.
    ''' </summary>
    Private Sub InitMenu(ByVal Menu As System.Windows.Forms.ToolStripMenuItem)
        Try
            Dim Temp As String

            If Val(Menu.Tag) > 0 Then
                Temp = INI.ReadLanguageFile("[form.HygroLab]", Format(Val(Menu.Tag), "000000"))
                If Temp > "" Then Menu.Text = Temp
            End If

            For Each MNUCH As System.Windows.Forms.ToolStripItem In Menu.DropDownItems
                ' Only exact ToolStripMenuItem children are recursed into. Separators and other
                ' ToolStrip item types are skipped.
                If MNUCH.GetType Is GetType(System.Windows.Forms.ToolStripMenuItem) Then
                    InitMenu(CType(MNUCH, System.Windows.Forms.ToolStripMenuItem))
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Resolves an inline text constant of the form "$NNNText". The three characters after the
    ''' first give the page number, so "$506Feuchte" looks up key "000506" and falls back to
    ''' "Feuchte".
    ''' </summary>
    Private Function LNG(ByVal TextConst As String) As String
        Dim Temp As String
        Dim PageNo As Integer
        Try
            ' Val reads only the leading digits. A constant shorter than four characters makes
            ' Substring throw, and the caller then gets "???".
            PageNo = Val(TextConst.Substring(1, 3))
            If PageNo > 0 Then
                Temp = INI.ReadLanguageFile("[form.HygroLab]", Format(PageNo, "000000"))
            End If
            If Temp = "" Then
                ' Drops the leading character and the three digits, so "$004Aus" falls back
                ' to "Aus". This branch is also reached when the page is 0, because an unset
                ' string equals "" in Visual Basic.
                Temp = TextConst.Remove(0, 4)
            End If
            Return Temp
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function
    ''' <summary>
    ''' Fügt jedem Control für den Ablauf einer bestimmteen Zeit 
    ''' ein Handler hinzu
    ''' </summary>
    ''' <param name="TempControl">das ursprüngliche Control</param>
    Private Sub AddHandlerToControls(ByVal TempControl As Control)

        ' The loop variable reuses the parameter name, so each child is examined in turn. Only the
        ' listed input types get a handler. Only the listed container types are searched further,
        ' so inputs inside any other container type stay unwired.
        For Each TempControl In TempControl.Controls

            If TypeOf (TempControl) Is TextBox _
            Or TypeOf (TempControl) Is MaskedTextBox _
            Or TypeOf (TempControl) Is RichTextBox Then

                ' All three text-input types report edits through TextChanged.
                AddHandler TempControl.TextChanged, AddressOf Me.HandleControlChange

            ElseIf TypeOf (TempControl) Is ComboBox Then

                AddSpecialHandlerComboBox(TempControl)

            ElseIf TypeOf (TempControl) Is CheckBox Then

                AddSpecialHandlerCheckBox(TempControl)

            ElseIf TypeOf (TempControl) Is RadioButton Then

                AddSpecialHandlerRadioButton(TempControl)

            ElseIf TypeOf (TempControl) Is NumericUpDown Then

                AddSpecialHandlerNumericUpDown(TempControl)
            ElseIf TypeOf (TempControl) Is DateTimePicker Then

                AddSpecialHandlerDateTimePicker(TempControl)

            ElseIf TypeOf TempControl Is Panel _
            Or TypeOf TempControl Is GroupBox _
            Or TypeOf TempControl Is TabControl _
            Or TypeOf TempControl Is TabPage _
            Or TypeOf TempControl Is SplitContainer _
            Or TypeOf TempControl Is FlowLayoutPanel _
            Or TypeOf TempControl Is TableLayoutPanel Then

                ' ist ein Container --> Rekursion
                AddHandlerToControls(TempControl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fügt ein Object (ComboBox etc.) für den 
    ''' Ablauf einer Zeit einen Handler hinzu
    ''' </summary>
    ''' <param name="TempControl">das ursprüngliche Control</param>
    Private Sub AddSpecialHandlerComboBox(ByVal TempControl As ComboBox)
        ' The combo box is tracked through SelectedValueChanged, not SelectedIndexChanged.
        AddHandler TempControl.SelectedValueChanged, AddressOf HandleControlChange
    End Sub

    Private Sub AddSpecialHandlerNumericUpDown(ByVal TempControl As NumericUpDown)
        AddHandler TempControl.ValueChanged, AddressOf HandleControlChange
    End Sub
    Private Sub AddSpecialHandlerDateTimePicker(ByVal TempControl As DateTimePicker)
        AddHandler TempControl.ValueChanged, AddressOf HandleControlChange
    End Sub

    Private Sub AddSpecialHandlerCheckBox(ByVal TempControl As CheckBox)
        AddHandler TempControl.CheckedChanged, AddressOf HandleControlChange
    End Sub

    Private Sub AddSpecialHandlerRadioButton(ByVal TempControl As RadioButton)
        AddHandler TempControl.CheckedChanged, AddressOf HandleControlChange
    End Sub

    ''' <summary>
    ''' The shared handler for every wired control. Any edit marks the form data as changed. The
    ''' adopt button becomes enabled only when the current user holds the WriteToDevice right;
    ''' otherwise it is disabled.
    ''' </summary>
    Private Sub HandleControlChange(ByVal sender As Object, ByVal e As System.EventArgs)
        DataIsChanged = True
        btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
    End Sub

    ''' <summary>
    ''' Reads batch Number (0 to 3) from the device and saves it as a text file. Nothing happens
    ''' when the device reports the batch size as 0.
    ''' </summary>
    Public Sub DownloadBatch(ByVal Number As Integer)
        Dim errcode As AsciiProtocol.eCODE
        Dim FN As String
        Dim File As New IxlaVia.HygroLab.DeviceBatchFile

        ' Datenexportverzeichnis
        Try
            If Device.StatusInfo.GetBatchSize(Number) = 0 Then Exit Sub
            ' The file name is the batch name from GetBatchName, then "_" and the date as
            ' yyyyMMdd, then "_" and the time as HHmmss, then ".txt", all inside the configured
            ' log-file folder.
            FN = IniFile.StrHW4Set.sDefaultPathSaveLogFile & "\" & GetBatchName(Number) & "_"
            FN &= Format(Now.Year, "0000") & Format(Now.Month, "00") & Format(Now.Day, "00") & "_"
            FN &= Format(Now.Hour, "00") & Format(Now.Minute, "00") & Format(Now.Second, "00")
            FN &= ".txt"
            ' Progress Bar
            pbProgress.Maximum = 3
            ' Assigning a new worker to the WithEvents field moves the DoWork and ProgressChanged
            ' handlers onto it. The worker only simulates progress; the real device reads below
            ' run on the UI thread.
            ProgressWorker = New BackgroundWorker
            ProgressWorker.WorkerReportsProgress = True
            ProgressWorker.RunWorkerAsync(3)


            File.StatusInfo = Device.StatusInfo

            File.BatchNumber = Number
            ' The device properties are read only if the batch read succeeded, so errcode holds
            ' the first failing result.
            errcode = Device.Read(File)
            If errcode = AsciiProtocol.eCODE.SUCCESS Then
                errcode = Device.Read(Device.Properties)
            End If

            ' Progress events queued during the blocking reads are processed here. The bar is
            ' hidden only after the worker has finished, so a late ProgressChanged cannot show it
            ' again.
            While ProgressWorker.IsBusy
                Application.DoEvents()
            End While
            pbProgress.Visible = False
            If errcode = AsciiProtocol.eCODE.SUCCESS Then
                ' Datei aufbereiten
                GenerateBatchXLSFile(FN, File)
                lblStatus.Text = LNG("$002OK")
                ' User event 342 records the device name, serial number, batch name and full file
                ' path.
                INI.WriteUserEvt(Now, 342, _
                 Device.MFG.DeviceName & "/" & Device.MFG.SerialNumber & " " & GetBatchName(Number) & " " & FN)
                Dim view As New frmShowTextFile(FN) With {.Owner = frmMain.GetMainRef}
                view.Show()
            Else
                lblStatus.Text = LNG("$006Error")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            lblStatus.Text = LNG("$006Error")
        End Try
    End Sub
    ''' <summary>
    ''' Generiert die File mit den Daten
    ''' </summary>
    ''' <param name="FileName">Name der Datei</param>
    ''' <param name="batchFile">DeviceBatchFile</param>
    Private Sub GenerateBatchXLSFile(ByVal FileName As String, ByVal batchFile As IxlaVia.HygroLab.DeviceBatchFile)
        Try
            ' Only the file name, without its folder, goes into the header.
            Dim sFileName As String = IO.Path.GetFileName(FileName)
            ' FileStream
            Using s As New System.IO.StreamWriter(FileName, False, System.Text.Encoding.Default)

            ' Append
            AppendHeader(sFileName, s, batchFile.BatchNumber)
            ' Unlike this method, AppendHeader and AppendBatchData only log their own errors. A
            ' failure inside them can therefore leave a partial file that is still checksummed and
            ' reported as OK.
            AppendBatchData(s, batchFile)

            s.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000009"))
            s.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000032"))
            s.Flush()
            s.Close()
            End Using
            ' The Using block has closed the writer by this point, so AddChkSum runs on the
            ' complete file.
            INI.AddChkSum(FileName, False)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ' The error is rethrown after logging so that DownloadBatch reports it to the user.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the sections [#I] description, [#P] batch name, [#S] device info, [#1] humidity and
    ''' [#2] temperature settings, and [#H] column titles, and ends with the [#D] marker that the
    ''' data rows follow. Probe is the batch number. It is used both for the batch name and as the
    ''' index into the probe settings and the measurement data.
    ''' </summary>
    Private Sub AppendHeader(ByVal FileName As String, ByVal Writer As System.IO.StreamWriter, ByVal Probe As Integer)
        Try
            Writer.WriteLine("[#I]" & LNG("$500Gerätebeschreibung"))
            Writer.WriteLine(Device.Properties.Description)
            Writer.WriteLine()
            Writer.WriteLine("[#P]" & LNG("$514Prozess"))
            Writer.WriteLine(GetBatchName(Probe))
            Writer.WriteLine()
            Writer.WriteLine("[#S]" & LNG("$501Geräte Info"))
            Writer.WriteLine(LNG("$502Version") & " = " & Device.Measure.Version)
            Writer.WriteLine(LNG("$503Serienummmer") & " = " & Device.Measure.Serialnumber)
            Writer.WriteLine(LNG("$504Dateiname") & " = " & FileName)
            Writer.WriteLine()
            Writer.WriteLine("[#1]")
            ' In Aw mode the unit is "Aw"; otherwise "%" is prefixed to the device's humidity unit
            ' text.
            Writer.WriteLine(LNG("$506Feuchte") & " = " & IIf(Device.Properties.AWQEnable, "Aw", "%" & Device.Properties.UnitHumiString))
            ' Alarm?
            If Device.Properties.Probes(Probe).Alarm1Enable Then
                Writer.WriteLine(LNG("$507Alarm unten") & " = " & Device.Properties.Probes(Probe).Alarm1Low.ToString)
                Writer.WriteLine(LNG("$508Alarm oben") & " = " & Device.Properties.Probes(Probe).Alarm1Hi.ToString)
            Else
                Writer.WriteLine(LNG("$507Alarm unten") & " = -.-")
                Writer.WriteLine(LNG("$508Alarm oben") & " = -.-")
            End If
            Writer.WriteLine("[#2]")
            Writer.WriteLine(LNG("$509Temperatur") & " = " & Device.Measure.Probe(Probe).TempUnit)
            ' Alarm?
            If Device.Properties.Probes(Probe).Alarm2Enable Then
                Writer.WriteLine(LNG("$507Alarm unten") & " = " & Device.Properties.Probes(Probe).Alarm2Low.ToString)
                Writer.WriteLine(LNG("$508Alarn oben") & " = " & Device.Properties.Probes(Probe).Alarm2Hi.ToString)
            Else
                Writer.WriteLine(LNG("$507Alarm unten") & " = -.-")
                Writer.WriteLine(LNG("$508Alarm oben") & " = -.-")
            End If
            Writer.WriteLine()
            Writer.WriteLine("[#H]")
            ' The column titles are date, time, humidity and temperature, separated by tabs. Data
            ' rows also add a fifth mode column after them.
            Dim Temp = LNG("$510Datum") & vbTab & LNG("$511Zeit")
            Temp &= vbTab & LNG("$506Feuchte")
            Temp &= vbTab & LNG("$509Temperatur")
            Writer.WriteLine(Temp)
            Writer.WriteLine()
            Writer.WriteLine("[#D]")

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one tab-separated row per log entry: date, time, humidity, temperature and mode. The
    ''' date and time use the named Short Date and Long Time formats, so the output follows the
    ''' current culture.
    ''' </summary>
    Private Sub AppendBatchData(ByRef sw As System.IO.StreamWriter, ByVal batchFile As IxlaVia.HygroLab.DeviceBatchFile)
        Try
            Dim line As String
            For Each entry In batchFile.LoggData
                line = Format(entry.Time, "Short Date")
                line &= vbTab
                line &= Format(entry.Time, "Long Time")
                line &= vbTab
                ' A NaN reading is written as "--.-" so that the row keeps all of its columns.
                If Single.IsNaN(entry.Humi) Then
                    line &= "--.-"
                Else
                    ' The stored humidity is divided by 1000 and shown with three decimals, so 753
                    ' becomes "0.753".
                    line &= Format(entry.Humi / 1000, "0.000")
                End If
                line &= vbTab
                If Single.IsNaN(entry.Temp) Then
                    line &= "--.-"
                Else
                    ' Temperature is written as stored with two decimals, so 21.5 becomes "21.50".
                    line &= Format(entry.Temp, "0.00")
                End If
                line &= vbTab
                ' Only the AWE and AWQ modes get a label. Any other mode leaves the last column
                ' empty after the final tab.
                If entry.Mode = IxlaVia.HygroLab.DeviceBatchFile.LoggEntry.AwMode.AWE Then line &= LNG("$521AWE")
                If entry.Mode = IxlaVia.HygroLab.DeviceBatchFile.LoggEntry.AwMode.AWQ Then line &= LNG("$522AWQ")
                sw.WriteLine(line)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' With the argument 3, it reports the steps 0, 1, 2 and 3, with a 200 ms pause after each one.
    ''' That is about 0.8 s of visible progress, no matter how long the device call takes.
    ''' </summary>
    Private Sub ProgressWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ProgressWorker.DoWork
        Try
            Dim countMax As Integer = CType(e.Argument, Integer)
            ' Simulation
            For index As Integer = 0 To countMax
                ProgressWorker.ReportProgress(index)
                Threading.Thread.Sleep(200)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Step 0 shows the sending text and resets the bar. Later values are clamped to the bar's
    ''' Maximum, so a value of 3 or more fills the bar completely.
    ''' </summary>
    Private Sub ProgressWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ProgressWorker.ProgressChanged
        Try
            If e.ProgressPercentage = 0 Then
                lblStatus.Text = LNG("$520Daten senden")
                pbProgress.Visible = True
                pbProgress.Value = 0
            End If
            If e.ProgressPercentage < pbProgress.Maximum Then
                pbProgress.Value = e.ProgressPercentage
            Else
                pbProgress.Value = pbProgress.Maximum
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Maps a zero-based batch index to the name stored in the device properties: 0 gives Batch1
    ''' and 3 gives Batch4. Any other index returns Nothing, which concatenates as an empty string.
    ''' </summary>
    Private Function GetBatchName(ByVal index As Integer) As String
        Dim name As String
        If index = 0 Then
            name = Device.Properties.Batch1
        ElseIf index = 1 Then
            name = Device.Properties.Batch2
        ElseIf index = 2 Then
            name = Device.Properties.Batch3
        ElseIf index = 3 Then
            name = Device.Properties.Batch4
        End If
        Return name
    End Function

    ''' <summary>
    ''' Deletes batch Number on the device. It returns early when the batch is already empty or
    ''' CheckWriteProtection returns False.
    ''' </summary>
    Public Sub ClearBatch(ByVal Number As Integer)
        Dim errcode As AsciiProtocol.eCODE
        Try
            If Device.StatusInfo.GetBatchSize(Number) = 0 Then Exit Sub
            If Not CheckWriteProtection() Then Exit Sub

            ' Progress Bar
            pbProgress.Maximum = 3
            ProgressWorker = New BackgroundWorker
            ProgressWorker.WorkerReportsProgress = True
            ProgressWorker.RunWorkerAsync(3)

            ' The clear is sent as a device test command, with the batch number passed as a string
            ' parameter.
            Device.TestData.Test = IxlaVia.HygroLab.DeviceTest.eTest.ClearBatch
            Device.TestData.Parameter = CStr(Number)
            errcode = Device.TestCommand(Device.TestData, 0)
            ' Progress Bar wartet bis zum Schluss, dann weiter
            While ProgressWorker.IsBusy
                Application.DoEvents()
            End While
            pbProgress.Visible = False
            ' Batch gelöscht, jetzt noch Status aktualisieren
            If errcode = AsciiProtocol.eCODE.SUCCESS Then
                ' The status is re-read only after a successful clear, so the batch sizes shown
                ' through StatusInfoBinding reflect the deletion.
                errcode = Device.Read(Device.StatusInfo)
            End If
            If errcode = AsciiProtocol.eCODE.SUCCESS Then
                lblStatus.Text = LNG("$002OK")
                StatusInfoBinding.DataSource = Device.StatusInfo
                ' Rebinding the source and resetting the bindings refreshes the bound controls
                ' with the new status object. User event 343 then records the cleared batch.
                StatusInfoBinding.ResetBindings(False)
                INI.WriteUserEvt(Now, 343,
                Device.MFG.DeviceName & "/" & Device.MFG.SerialNumber & " " & GetBatchName(Number))
            Else
                lblStatus.Text = LNG("$006Error")
            End If
        Catch ex As Exception
            ' Here an exception is only logged, and the status label is left as it was.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' The four read links map to the zero-based batch indexes 0 to 3.
    ''' </summary>
    Private Sub llRead1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llRead1.LinkClicked
        DownloadBatch(0)
    End Sub
    Private Sub llRead2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llRead2.LinkClicked
        DownloadBatch(1)
    End Sub
    Private Sub llRead3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llRead3.LinkClicked
        DownloadBatch(2)
    End Sub
    Private Sub llRead4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llRead4.LinkClicked
        DownloadBatch(3)
    End Sub
    ''' <summary>
    ''' The four clear links use the same 0 to 3 batch indexes as the read links.
    ''' </summary>
    Private Sub llClear1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llClear1.LinkClicked
        ClearBatch(0)
    End Sub
    Private Sub llClear2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llClear2.LinkClicked
        ClearBatch(1)
    End Sub
    Private Sub llClear3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llClear3.LinkClicked
        ClearBatch(2)
    End Sub
    Private Sub llClear4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llClear4.LinkClicked
        ClearBatch(3)
    End Sub

End Class
