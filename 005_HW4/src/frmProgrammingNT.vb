Imports IxlaVia

''' <summary>
''' Logging programme of a HygroLog NT: the eight logging records (probes F1-F3, option probes
''' OF4-OF7 and the digital input OD) with start, stop, interval, stored values, new-file mode and
''' text. Read from and written to the device, or loaded from and saved to a *.PRG file.
''' </summary>
Partial Public Class frmProgrammingNT

    ''' <summary>
    ''' Stays -1 when the form is opened with a file. ShowConfig then skips the per-unit row
    ''' visibility, and read and write stay disabled.
    ''' </summary>
    Private INI_Index As Integer = -1
    Private Device As HygroLogNT
    ''' <summary>
    ''' The eight logging records, indexed like RowNames and the grid rows. The device read or the
    ''' file load fills them; GetConfig overwrites them from the grid before a write or save.
    ''' </summary>
    Private Config() As HygroLogNT.tsLoggConfig
    ''' <summary>
    ''' Path of the last opened or saved *.PRG file, offered as the default name in the Save dialog.
    ''' </summary>
    Private Data_Filename As String = ""

    ''' <summary>
    ''' The order must match the record order in Config, because row i shows Config(i).
    ''' </summary>
    Private Shared ReadOnly RowNames() As String = {"F1", "F2", "F3", "OF4", "OF5", "OF6", "OF7", "OD"}
    ''' <summary>
    ''' An interval is stored as a Date whose distance from this base is the interval. For example,
    ''' 1980-01-01 00:15:00 means 15 minutes and shows as "00:15:00".
    ''' </summary>
    Private Shared ReadOnly IntervalBase As New Date(1980, 1, 1)

#Region "Constructor"
    ''' <summary>
    ''' Opened from the device tree: the unit is the selected tree entry.
    ''' </summary>
    Public Sub New()
        ' The unit index comes from the entry currently selected in the device tree.
        Me.New(StrTrv_.iMem)
    End Sub

    Public Sub New(ByVal index As Integer)
        MyBase.New()
        InitializeComponent()
        ' Set before InitForm so that later title and visibility lookups into IniFile.StrUnit use
        ' this unit.
        INI_Index = index
        InitForm()
        Device = New HygroLogNT
        ' The port settings of this unit must be applied before DoRetry talks to the device.
        frmsys.SetHygroLogNTPortSettings(INI_Index, Device)
        DoRetry()
    End Sub

    ''' <summary>
    ''' Opened with a programming file (*.PRG): the records are loaded from the file.
    ''' </summary>
    Public Sub New(ByVal FileName As String)
        MyBase.New()
        InitializeComponent()
        InitForm()
        Device = New HygroLogNT
        btnRead.Enabled = False
        btnWrite.Enabled = False
        Data_Filename = FileName
        ' File mode does no device communication, so the retry status is marked unused.
        CommunicationStatus = eStatus.Unused
        ' If loading fails, the grid keeps the empty rows that InitForm created.
        If Device.ReadLoggConfigFromFile(FileName, Config) Then
            ShowConfig()
            lblStatus.Text = FileName
        Else
            lblStatus.Text = LNG("$030Fehler")
        End If
    End Sub

    Private Sub InitForm()
        InitLanguage()
        ' A Date value type makes the grid parse typed start and stop entries. Text that is no
        ' date raises dgvLogg_DataError.
        colStart.ValueType = GetType(Date)
        colStart.DefaultCellStyle.Format = "g"
        colStop.ValueType = GetType(Date)
        colStop.DefaultCellStyle.Format = "g"
        ' The item index equals the eNewFileIntervall value (Max 0 up to Month 4). ShowConfig and
        ' GetConfig convert by index, so this order must not change.
        colNewFile.Items.AddRange(New Object() {LNG("$020Max"), LNG("$021Stunde"), LNG("$022Tag"), LNG("$023Woche"), LNG("$024Monat")})
        dgvLogg.Rows.Clear()
        ' Exactly eight rows are created here. ShowConfig and GetConfig address rows 0 to 7
        ' directly, so this must run before either of them.
        For i As Integer = 0 To 7
            dgvLogg.Rows.Add(RowNames(i))
        Next
        If Not Var.meRight(Var.eUserRights.WriteToDevice) Then btnWrite.Enabled = False
    End Sub

    ''' <summary>
    ''' Reads the logging records from the device; the result decides CommunicationStatus.
    ''' </summary>
    Public Overrides Sub DoRetry()
        ' A thrown exception counts as a failed read, just like an error code.
        CommunicationStatus = eStatus.InProgress
        Cursor = Cursors.WaitCursor
        Try
            If ReadDevice() Then
                CommunicationStatus = eStatus.Success
            Else
                CommunicationStatus = eStatus.Failed
            End If
        Catch ex As Exception
            CommunicationStatus = eStatus.Failed
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Language"
    Private Sub InitLanguage()
        Me.Text = LNG("$000Programmieren")
        tsmFile.Text = LNG("$001Datei")
        tsmOpen.Text = LNG("$002Öffnen")
        tsmSave.Text = LNG("$003Speichern")
        tsmClose.Text = LNG("$004Schliessen")
        colProbe.HeaderText = LNG("$005Fühler")
        colStart.HeaderText = LNG("$006Start")
        colStop.HeaderText = LNG("$007Stop")
        colInterval.HeaderText = LNG("$008Intervall")
        colHumi.HeaderText = LNG("$009Feuchte")
        colTemp.HeaderText = LNG("$010Temperatur")
        colCalc.HeaderText = LNG("$011Berechnung")
        colNewFile.HeaderText = LNG("$012Neue Datei")
        colText.HeaderText = LNG("$013Beschreibung")
        btnRead.Text = LNG("$014Lesen")
        btnWrite.Text = LNG("$015Programmieren")
        btnCancel.Text = LNG("$016Abbrechen")
    End Sub

    ''' <summary>
    ''' "$005Fühler" reads key 000005 of [form.ProgrammingNT]; a missing entry gives the text after
    ''' the number, without the "$".
    ''' </summary>
    Private Function LNG(ByVal TextConst As String) As String
        Try
            ' "$005Fühler" gives Substring(1, 3) = "005", then 5, then key "000005". Remove(0, 4)
            ' leaves "Fühler" as the fallback. A string shorter than four characters ends in
            ' "???".
            Dim LNG_NR As Integer = CInt(Val(TextConst.Substring(1, 3)))
            LNG = Var.INI.ReadLanguageFile("[form.ProgrammingNT]", Format(LNG_NR, "000000"))
            If LNG = "" Then LNG = TextConst.Remove(0, 4)
        Catch Ex As Exception
            Var.Event_Logg(Ex.Message, Ex.StackTrace)
            LNG = "???"
        End Try
    End Function
#End Region

#Region "Device"
    Private Function ReadDevice() As Boolean
        Dim SysStatus As HygroLogNT.tsStatus = Nothing
        lblStatus.Text = LNG("$031Lesen...")
        ' On success ReadLoggConfig replaces Config. The title gets the unit name and serial only
        ' then.
        If Device.ReadLoggConfig(Config, SysStatus) = HygroLogNT.eCode.SUCCESS Then
            Me.Text = LNG("$000Programmieren") & " " & IniFile.StrUnit(INI_Index).sUnitsName & " " & IniFile.StrUnit(INI_Index).sUnitSerialNumber
            ShowConfig()
            lblStatus.Text = LNG("$032OK")
            Return True
        End If
        lblStatus.Text = LNG("$030Fehler")
        Return False
    End Function

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Try
            Cursor = Cursors.WaitCursor
            ' A manual read updates only the status label; unlike DoRetry, it does not change
            ' CommunicationStatus.
            ReadDevice()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Writes the shown records with the current user, licence ID and time stamped in; user event
    ''' 337 (logging started) is written on success.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Try
            ' The right is checked again here, although InitForm already disables the button
            ' without it.
            If Not Var.meRight(Var.eUserRights.WriteToDevice) Then Exit Sub
            ' GetConfig runs first, so an invalid interval stops the write before anything is
            ' stamped or sent.
            If Not GetConfig() Then Exit Sub
            For i As Integer = 0 To 7
                Config(i).HW4UserName = Var.sMeName
                ' Licence ID 3, serial 1234 and user 7 give "03 00001234 00007".
                Config(i).HW4ID = Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000") & " " & Format(IniFile.StrHW4Set.iUserNr, "00000")
                ' Now is read on each pass, so every record gets the time of its own pass.
                Config(i).ConfigDate = Now
            Next
            Cursor = Cursors.WaitCursor
            lblStatus.Text = LNG("$033Schreiben...")
            If Device.WriteLoggConfig(Config) = HygroLogNT.eCode.SUCCESS Then
                ' Event 337 is passed as a number, not through an enum.
                Var.INI.WriteUserEvt(Now, 337, IniFile.StrUnit(INI_Index).sUnitsName & " " & IniFile.StrUnit(INI_Index).sUnitSerialNumber)
                lblStatus.Text = LNG("$032OK")
            Else
                lblStatus.Text = LNG("$030Fehler")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Grid"
    ''' <summary>
    ''' Fills the grid from Config. Rows whose bSee…FormProgNT flag is off for this unit are
    ''' hidden; in file mode all rows are shown.
    ''' </summary>
    Private Sub ShowConfig()
        ' If nothing has been read or loaded yet, the grid is left as it is.
        If Config Is Nothing Then Exit Sub
        ' Math.Min handles arrays with fewer than eight records. Rows without a record, and
        ' Nothing entries, keep their previous cell values.
        For i As Integer = 0 To Math.Min(7, Config.Length - 1)
            Dim c As HygroLogNT.tsLoggConfig = Config(i)
            If c Is Nothing Then Continue For
            Dim r As DataGridViewRow = dgvLogg.Rows(i)
            r.Cells(colStart.Index).Value = c.StartTime
            r.Cells(colStop.Index).Value = c.StopTime
            ' The span is shown in TimeSpan text form, e.g. "00:10:00". One day or more shows as
            ' "1.00:00:00", which TimeSpan.TryParse in GetConfig reads back.
            r.Cells(colInterval.Index).Value = (c.Interval - IntervalBase).ToString
            r.Cells(colHumi.Index).Value = c.SaveHumi
            r.Cells(colTemp.Index).Value = c.SaveTemp
            r.Cells(colCalc.Index).Value = c.SaveCalc
            Dim mode As Integer = CInt(c.NewFileIntervall)
            ' A mode outside the combo items falls back to item 0, so the cell always holds a
            ' valid item.
            If mode < 0 Or mode >= colNewFile.Items.Count Then mode = 0
            r.Cells(colNewFile.Index).Value = colNewFile.Items(mode)
            r.Cells(colText.Index).Value = c.UserText
        Next
        ' In file mode this is skipped, and all eight rows stay visible.
        If INI_Index >= 0 Then
            With IniFile.StrUnit(INI_Index)
                Dim visible() As Boolean = {.bSeeF1FormProgNT, .bSeeF2FormProgNT, .bSeeF3FormProgNT, .bSeeOF4FormProgNT, _
                                            .bSeeOF5FormProgNT, .bSeeOF6FormProgNT, .bSeeOF7FormProgNT, .bSeeODFormProgNT}
                For i As Integer = 0 To 7
                    dgvLogg.Rows(i).Visible = visible(i)
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Takes the grid back into Config. An interval that is no time span marks its cell and
    ''' returns False.
    ''' </summary>
    Private Function GetConfig() As Boolean
        ' EndEdit commits the cell still being edited, so that its value is read below.
        dgvLogg.EndEdit()
        ' ReDim Preserve keeps the existing records. A file with five records grows to eight, and
        ' the three new slots are created on the next line.
        If Config Is Nothing OrElse Config.Length <> 8 Then ReDim Preserve Config(7)
        For i As Integer = 0 To 7
            If Config(i) Is Nothing Then Config(i) = New HygroLogNT.tsLoggConfig
            ' ReDim without Preserve replaces a missing or shorter Reserve array with four empty
            ' elements.
            If Config(i).Reserve Is Nothing OrElse Config(i).Reserve.Length < 4 Then ReDim Config(i).Reserve(3)
            Dim r As DataGridViewRow = dgvLogg.Rows(i)
            Dim ts As TimeSpan
            ' An interval must parse and be at least one second, so "00:00:00" and "abc" are
            ' rejected. Records of earlier rows have already been updated in Config when this
            ' returns False.
            If Not TimeSpan.TryParse(CStr(r.Cells(colInterval.Index).Value), ts) OrElse ts.TotalSeconds < 1 Then
                dgvLogg.CurrentCell = r.Cells(colInterval.Index)
                lblStatus.Text = LNG("$034Ungültiges Intervall")
                Return False
            End If
            ' An empty start or stop cell keeps the record's previous value.
            If r.Cells(colStart.Index).Value IsNot Nothing Then Config(i).StartTime = CDate(r.Cells(colStart.Index).Value)
            If r.Cells(colStop.Index).Value IsNot Nothing Then Config(i).StopTime = CDate(r.Cells(colStop.Index).Value)
            Config(i).Interval = IntervalBase.Add(ts)
            Config(i).SaveHumi = CBool(r.Cells(colHumi.Index).Value)
            Config(i).SaveTemp = CBool(r.Cells(colTemp.Index).Value)
            Config(i).SaveCalc = CBool(r.Cells(colCalc.Index).Value)
            ' The shown text is mapped back to its item index. Text that is not found becomes 0
            ' (Max).
            Dim mode As Integer = colNewFile.Items.IndexOf(r.Cells(colNewFile.Index).Value)
            If mode < 0 Then mode = 0
            Config(i).NewFileIntervall = CType(mode, HygroLogNT.eNewFileIntervall)
            ' Appending "" turns an empty cell's Nothing into an empty string.
            Config(i).UserText = CStr(r.Cells(colText.Index).Value) & ""
        Next
        Return True
    End Function

    Private Sub dgvLogg_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvLogg.DataError
        ' A start or stop entry that is no date keeps the cell in edit mode until it is corrected.
        lblStatus.Text = LNG("$035Ungültige Eingabe")
        e.Cancel = True
    End Sub
#End Region

#Region "File"
    Private Sub tsmOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpen.Click
        Try
            OpenFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                ' Data_Filename changes only when the file loaded successfully.
                If Device.ReadLoggConfigFromFile(OpenFileDialog1.FileName, Config) Then
                    Data_Filename = OpenFileDialog1.FileName
                    ShowConfig()
                    lblStatus.Text = Data_Filename
                Else
                    lblStatus.Text = LNG("$030Fehler")
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub tsmSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSave.Click
        Try
            ' An invalid interval stops the save before the dialog opens.
            If Not GetConfig() Then Exit Sub
            SaveFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            ' The last opened or saved file is proposed as the name.
            SaveFileDialog1.FileName = Data_Filename
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                If Device.WriteLogConfigToFile(SaveFileDialog1.FileName, Config) Then
                    Data_Filename = SaveFileDialog1.FileName
                    lblStatus.Text = Data_Filename
                Else
                    lblStatus.Text = LNG("$030Fehler")
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The Close menu entry and the Cancel button share this handler. Neither writes to the device
    ''' nor saves anything.
    ''' </summary>
    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click, btnCancel.Click
        Me.Close()
    End Sub
#End Region

End Class
