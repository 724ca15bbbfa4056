' Adjusts a measuring device's differential pressure (zero and gain) and temperature offset, and
' can restore its original adjustment. Each adjustment puts the test and its parameter into the
' shared Device.TestData and sends it with TestCommand. On success it stamps the FDA record with
' the time and adjuster ID, writes it back to the device, refreshes the display and snapshots it
' into OldFDAInfo; either way it logs a user event. Separately, reference and measured value pairs
' are collected into DiffPressureCalibPoints and TempCalibPoints, shown in list views, and turned
' into a PDF calibration report built from those list views.
Option Explicit On

Imports IxlaVia

Partial Public Class frmAdjustPF4
    Inherits MyBaseForm


#Region "Definitions"
    'Variablen fpr's Device deklariert
#End Region

#Region "Variables"

    ' Variables required by the generic adjust form


    'Variablen für die Anzeige

#End Region

#Region "Controls"
#End Region

#Region "Click Events"
    ' ----------------------------------------------- '
    '   DIFFERENCIAL PRESSURE ADJUST CLICK EVENTS     '
    ' ----------------------------------------------- '
    Private Sub btnAdjustPressureNull_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjustPressureNull.Click
        ' Nothing is sent unless CheckWriteProtection passes. The zero adjust sends no parameter,
        ' so it depends only on the Test value set here.
        If (CheckWriteProtection()) Then
            Me.Device.TestData.Test = PF4.DeviceTest.eTest.OffsetAdjustPressureUser
            ' On success the order matters: the FDA fields are set before Write sends them,
            ' ShowFDAInfo shows the written values, and CopyFDA comes last so OldFDAInfo matches
            ' what the device now holds.
            If (Me.Device.TestCommand(Device.TestData, 0) = AsciiProtocol.eCODE.SUCCESS) Then
                Var.INI.WriteUserEvt(Now, 270, IniFile.StrUnit(Me.INI_Index).UnitTypeName + " " + Me.Device.Measure.Serialnumber)
                Me.Device.FDA.PressureAdjustDate = Now()
                ' The adjuster ID recorded in the FDA record is the licence serial number. The
                ' reset handlers store 0 here instead.
                Me.Device.FDA.PressureAdjustID = IniFile.StrLiscense.lLiscenseSNR
                Me.Device.Write(Me.Device.FDA, -1)
                Me.ShowFDAInfo()
                Me.CheckMakeAdjustProtokoll(AdjustMode.PressureNull)
                Me.lblStatus.Text = LNG("$002OK")
                Me.StatusStrip1.Refresh()
                Me.CopyFDA()
            Else
                ' A failed command changes no FDA data. It only logs the failure event and shows
                ' the error text in the status label.
                Var.INI.WriteUserEvt(Now, 269, IniFile.StrUnit(Me.INI_Index).UnitTypeName + " " + Me.Device.Measure.Serialnumber)
                Me.lblStatus.Text = LNG("$006Fehler")
            End If
        End If
    End Sub

    Private Sub btnAdjustPressureGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjustPressureGain.Click
        If (CheckWriteProtection()) Then
            ' Empty input is caught before CheckFloat so the user gets the "enter value" hint
            ' rather than the "invalid" hint.
            If (Me.txbPressureRefGain.Text = "") Then
                Me.ShowToolTip(LNG("$150Hier Referenzwert eingeben"), Me.txbPressureRefGain)
                Exit Sub
            End If

            If (Me.CheckFloat(Me.txbPressureRefGain.Text) = False) Then
                Me.ShowToolTip(LNG("$151Referenzwert ungültig"), Me.txbPressureRefGain)
                Exit Sub
            End If

            Me.Device.TestData.Test = PF4.DeviceTest.eTest.GainAdjustPressureUser
            ' The reference is sent as the user typed it, followed by a ';' terminator. For
            ' example, "100.5" becomes "100.5;". A comma decimal passes CheckFloat and is sent
            ' unchanged.
            Me.Device.TestData.Parameter = Me.txbPressureRefGain.Text + ";"
            If (Me.Device.TestCommand(Device.TestData, 0) = AsciiProtocol.eCODE.SUCCESS) Then
                Var.INI.WriteUserEvt(Now, 270, IniFile.StrUnit(Me.INI_Index).UnitTypeName + " " + Me.Device.Measure.Serialnumber)
                Me.Device.FDA.PressureAdjustDate = Now()
                Me.Device.FDA.PressureAdjustID = IniFile.StrLiscense.lLiscenseSNR
                Me.Device.Write(Me.Device.FDA, -1)
                Me.ShowFDAInfo()
                Me.CheckMakeAdjustProtokoll(AdjustMode.PressureGain)
                Me.lblStatus.Text = LNG("$002OK")
                Me.StatusStrip1.Refresh()
                Me.CopyFDA()
            Else
                Var.INI.WriteUserEvt(Now, 269, IniFile.StrUnit(Me.INI_Index).UnitTypeName + " " + Me.Device.Measure.Serialnumber)
                Me.lblStatus.Text = LNG("$006Fehler")
            End If
        End If
    End Sub


    Private Sub llResetPressure_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llResetPressure.LinkClicked
        If (CheckWriteProtection()) Then
            ' Only a dialog result of Yes leads to the reset. Any other result leaves the device
            ' and the FDA record untouched.
            If (MsgBox(LNG("$160Soll die Originaljustierung wiederhergestellt werden?"), CType((MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question), MsgBoxStyle)) = MsgBoxResult.Yes) Then
                'Alle Calibrierpunkte löschen 
                'delete all calib points 
                Me.Device.TestData.Test = PF4.DeviceTest.eTest.ResetPressureUserAdjust
                If (Me.Device.TestCommand(Device.TestData, 0) = AsciiProtocol.eCODE.SUCCESS) Then
                    Var.INI.WriteUserEvt(Now, 346, IniFile.StrUnit(Me.INI_Index).UnitTypeName + " " + Me.Device.Measure.Serialnumber)
                    Me.Device.FDA.PressureAdjustDate = Now()
                    ' The reset stores ID 0, unlike a user adjustment, which stores the licence
                    ' serial number. It also creates no adjustment protocol.
                    Me.Device.FDA.PressureAdjustID = 0
                    Me.Device.Write(Me.Device.FDA, -1)
                    Me.ShowFDAInfo()
                    Me.CopyFDA()
                    Me.lblStatus.Text = LNG("$002ok")
                    Me.StatusStrip1.Refresh()
                Else
                    Var.INI.WriteUserEvt(Now, 269, IniFile.StrUnit(Me.INI_Index).UnitTypeName + " " + Me.Device.Measure.Serialnumber)
                    Me.lblStatus.Text = LNG("$006Fehler")
                End If
            End If
        End If

    End Sub
    ' ------------------------------------------------- '
    '       TEMPERATURE ADJUST CLICK EVENTS             '
    ' ------------------------------------------------- '
    Private Sub btnAdjustTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjustTemp.Click
        If (CheckWriteProtection()) Then
            If (Me.txbTempRef.Text = "") Then
                Me.ShowToolTip(LNG("$150Hier Referenzwert eingeben"), Me.txbTempRef)
                Exit Sub
            End If

            If (Me.CheckFloat(Me.txbTempRef.Text) = False) Then
                Me.ShowToolTip(LNG("$151Referenzwert ungültig"), Me.txbTempRef)
                Exit Sub
            End If

            ' Besides the number format, the temperature reference must lie between -100 and 200
            ' inclusive. For example, "-100" passes and "200.5" is rejected with the same tooltip
            ' as a malformed value.
            If (Var.RoVal(Me.txbTempRef.Text) < -100.0F) Or (Var.RoVal(Me.txbTempRef.Text) > 200.0F) Then
                Me.ShowToolTip(LNG("$151Referenzwert ungültig"), Me.txbTempRef)
                Exit Sub
            End If

            Me.Device.TestData.Test = PF4.DeviceTest.eTest.OffsetAdjustTempUser
            Me.Device.TestData.Parameter = Me.txbTempRef.Text + ";"
            If (Me.Device.TestCommand(Device.TestData, 0) = AsciiProtocol.eCODE.SUCCESS) Then
                Var.INI.WriteUserEvt(Now, 270, IniFile.StrUnit(Me.INI_Index).UnitTypeName + " " + Me.Device.Measure.Serialnumber)
                Me.Device.FDA.PT100AdjustDate = Now()
                Me.Device.FDA.PT100AdjustID = IniFile.StrLiscense.lLiscenseSNR
                Me.Device.Write(Me.Device.FDA, -1)
                Me.ShowFDAInfo()
                Me.CheckMakeAdjustProtokoll(AdjustMode.TempOffset)
                Me.lblStatus.Text = LNG("$002OK")
                Me.StatusStrip1.Refresh()
                Me.CopyFDA()
            Else
                Var.INI.WriteUserEvt(Now, 269, IniFile.StrUnit(Me.INI_Index).UnitTypeName + " " + Me.Device.Measure.Serialnumber)
                Me.lblStatus.Text = LNG("$006Fehler")
            End If
        End If
    End Sub

    Private Sub llResetTemp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llResetTemp.LinkClicked
        If (CheckWriteProtection()) Then
            If (MsgBox(LNG("$160Soll die Originaljustierung wiederhergestellt werden?"), CType((MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question), MsgBoxStyle)) = MsgBoxResult.Yes) Then
                'Alle Calibrierpunkte löschen 
                'delete all calibration points 
                Me.Device.TestData.Test = PF4.DeviceTest.eTest.ResetTempUserAdjust
                If (Me.Device.TestCommand(Device.TestData, 0) = AsciiProtocol.eCODE.SUCCESS) Then
                    ' The reset logs its own event number, distinct from the pressure reset's. A
                    ' failure falls back to the shared failure event.
                    Var.INI.WriteUserEvt(Now, 334, IniFile.StrUnit(Me.INI_Index).UnitTypeName + " " + Me.Device.Measure.Serialnumber)
                    Me.Device.FDA.PT100AdjustDate = Now()
                    Me.Device.FDA.PT100AdjustID = 0
                    Me.Device.Write(Me.Device.FDA, -1)
                    Me.ShowFDAInfo()
                    Me.CopyFDA()
                    Me.lblStatus.Text = LNG("$002ok")
                    Me.StatusStrip1.Refresh()
                Else
                    Var.INI.WriteUserEvt(Now, 269, IniFile.StrUnit(Me.INI_Index).UnitTypeName + " " + Me.Device.Measure.Serialnumber)
                    Me.lblStatus.Text = LNG("$006Fehler")
                End If
            End If
        End If
    End Sub

    ' ----------------------------------------------------------- '
    '           GENERIC ADJUST FORM RELATED CLICK EVENTS
    ' ----------------------------------------------------------- '

    '--------------------------------------------------^
    ' Name:          Click - HW4 Beenden Menu
    ' Beschreibung:  Schliesst das  Formular ADJUST DEVICE
    ' 
    '_______________________________________________
    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        ' Close only the form. Device settings already written stay on the device.
        Me.Close()
    End Sub

    '--------------------------------------------------
    ' Name:          Click - HW4 Menu Hilfe
    ' Beschreibung:  öffnet die Hilfedatei AdjustDevice

    '
    '_______________________________________________
    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Hw4Help.ShowDocument(Hw4Help.Category.AdjustPF4)
    End Sub



    '---------------------------------------------------
    ' Name:          Click- HW4 Menu Über HW4
    ' Beschreibung:  Startet das About HW4 Menu
    '
    '_______________________________________________
    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        ' The dialog is modal and is disposed explicitly once it returns.
        Dim fh As frmabout
        fh = New frmabout
        fh.ShowDialog()
        fh.Dispose()
    End Sub

#End Region

#Region "Help methods"
    ''' <summary>
    ''' Shows a hint next to the control that failed validation.
    ''' </summary>
    Protected Sub ShowToolTip(ByVal Text As String, ByVal Position As Control)
        ' The Static flag lives for the lifetime of this form instance. Only the very first hint
        ' is shown once briefly for 10 ms and then again for 3000 ms; later hints go straight to
        ' the 3000 ms display.
        Static ShowBeginHint As Boolean = False

        Try
            If (ShowBeginHint = False) Then
                Me.ToolTip1.Show(Text, Position, 10)
                ShowBeginHint = True
            End If

            Me.ToolTip1.Show(Text, Position, 3000)
        Catch ex As Exception
            ' Tooltip errors are logged and swallowed so that a validation hint can never abort
            ' the calling handler.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts an optional leading '-', one or more digits, and optionally a '.' or ',' followed by
    ''' at least one digit, after trimming. For example, " -12,5 " and "3" pass, while "1.", ".5"
    ''' and "1e3" fail.
    ''' </summary>
    Protected Function CheckFloat(ByVal Konst As String) As Boolean
        Dim Check As Boolean
        ' Check starts as False, so a Nothing argument makes Trim throw, which is logged, and the
        ' function returns False.
        Try
            Check = System.Text.RegularExpressions.Regex.IsMatch(Konst.Trim, "^-?[\d]+([\.,][\d]+)?$")
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Return Check
    End Function

    ''' <summary>
    ''' Deep-copies the current FDA record by binary serializing it into memory and deserializing
    ''' it. OldFDAInfo therefore shares no references with Device.FDA and is unaffected by later
    ''' edits to it.
    ''' </summary>
    Protected Sub CopyFDA()
        Dim FDAMEMORY As New System.IO.MemoryStream(5000)
        Dim FDAFORMATER As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        Try
            'FDAInfo kopieren 
            FDAFORMATER.Serialize(FDAMEMORY, Me.Device.FDA)
            ' The stream must be rewound after Serialize, otherwise Deserialize would start
            ' reading at the end of the data.
            FDAMEMORY.Seek(0, System.IO.SeekOrigin.Begin)
            Me.OldFDAInfo = New PF4.DeviceFDAInfo
            OldFDAInfo = CType(FDAFORMATER.Deserialize(FDAMEMORY), PF4.DeviceFDAInfo)
            FDAMEMORY.Close()
        Catch ex As Exception
            ' If copying fails, the error is logged and OldFDAInfo may hold a fresh empty record
            ' or its previous value.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Selects which adjustment CheckMakeAdjustProtokoll documents. Each of the three adjust
    ''' handlers passes its own value.
    ''' </summary>
    Protected Enum AdjustMode
        PressureNull = 0
        PressureGain = 1
        TempOffset = 2
    End Enum
#End Region

#Region "Generic Adjust form properties"
#End Region

#Region "Generic Adjust form events"
    ''' <summary>
    ''' Records one calibration point: the typed reference value and the value currently shown in
    ''' the live pressure label.
    ''' </summary>
    Private Sub llDiffPressAquire_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llDiffPressAquire.LinkClicked
        Dim RefValue As Single
        Dim AquiredValue As Single

        ' The list is created lazily, so it can be Nothing until the first acquisition. The
        ' display and delete-all code check for that.
        If Me.DiffPressureCalibPoints Is Nothing Then
            Me.DiffPressureCalibPoints = New List(Of Single())
        End If

        If (Me.tbDpRef.Text = "") Then
            Me.ShowToolTip(LNG("$150Hier Referenzwert eingeben"), Me.tbDpRef)
            Exit Sub
        ElseIf (Me.CheckFloat(Me.tbDpRef.Text) = False) Then
            Me.ShowToolTip(LNG("$151Referenzwert ungültig"), Me.tbDpRef)
            Exit Sub
        End If

        RefValue = Var.RoVal(Me.tbDpRef.Text)
        ' The measured value is whatever text the display label holds at the moment of the click,
        ' parsed with the same RoVal as the reference.
        AquiredValue = Var.RoVal(Me.lblPressureValue2.Text)
        Dim NewPoint() As Single = {RefValue, AquiredValue}
        ' Each point is a two-element array, with index 0 as the reference and index 1 as the
        ' measured value. The list views and the report rely on this order.
        Me.DiffPressureCalibPoints.Add(NewPoint)

        'Anzeige updaten
        Me.ShowDpCalibrationPoints()
        'Wert im textfeld löschen 
        Me.tbDpRef.Text = ""
    End Sub

    Private Sub llTempAquire_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llTempAquire.LinkClicked
        Dim RefValue As Single
        Dim AquiredValue As Single

        ' Same lazy creation as for the pressure points. Until the first acquisition the list is
        ' Nothing.
        If Me.TempCalibPoints Is Nothing Then
            Me.TempCalibPoints = New List(Of Single())
        End If

        If (Me.tbTempRef.Text = "") Then
            Me.ShowToolTip(LNG("$150Hier Referenzwert eingeben"), Me.tbTempRef)
            Exit Sub
        ElseIf (Me.CheckFloat(Me.tbTempRef.Text) = False) Then
            Me.ShowToolTip(LNG("$151Referenzwert ungültig"), Me.tbTempRef)
            Exit Sub
        End If

        RefValue = Var.RoVal(Me.tbTempRef.Text)
        ' The measured temperature is taken from the live temperature label text at the moment of
        ' the click.
        AquiredValue = Var.RoVal(Me.lblTempValue2.Text)

        Dim NewPoint() As Single = {RefValue, AquiredValue}
        Me.TempCalibPoints.Add(NewPoint)

        'Anzeige updaten
        Me.ShowTempCalibrationPoints()
        'Wert im textfeld löschen 
        Me.tbTempRef.Text = ""
    End Sub

    ''' <summary>
    ''' Builds the pressure report from the list view, saves it as a PDF under a new protocol file
    ''' name, optionally logs the file name, and opens it.
    ''' </summary>
    Private Sub llDiffPressCreateCalibReport_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llDiffPressCreateCalibReport.LinkClicked
        Dim Filename As String
        Dim ReportContent As String
        Dim DpReport As PDFCalibrationReport

        Try
            Filename = Me.CreateProtocollFileName()
            ' The report reads the already formatted list view rows, not DiffPressureCalibPoints,
            ' so the list view must be current, which ShowDpCalibrationPoints ensures.
            ReportContent = Me.CreateCalibReportContent(True)
            DpReport = New PDFCalibrationReport(ReportContent)
            DpReport.CreateTo(Filename)

            If (IniFile.StrHW4Set.bNewUnitProcoll = True) Then
                Var.INI.WriteUserEvt(Now, 264, Filename)
            End If

            ' Process.Start opens the PDF with the application associated with the file type.
            System.Diagnostics.Process.Start(Filename)

            ' The points are cleared only after the report was written and opened. If any step
            ' throws, the catch leaves the collected points in place.
            Me.DiffPressureCalibPoints.Clear()
            Me.ShowDpCalibrationPoints()
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the pressure report, but passing False so the temperature list view is used.
    ''' </summary>
    Private Sub llTempCreateCalibReport_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llTempCreateCalibReport.LinkClicked
        Dim Filename As String
        Dim ReportContent As String
        Dim TempReport As PDFCalibrationReport

        Try
            Filename = Me.CreateProtocollFileName()
            ReportContent = Me.CreateCalibReportContent(False)
            TempReport = New PDFCalibrationReport(ReportContent)
            TempReport.CreateTo(Filename)

            If (IniFile.StrHW4Set.bNewUnitProcoll = True) Then
                Var.INI.WriteUserEvt(Now, 264, Filename)
            End If

            System.Diagnostics.Process.Start(Filename)

            ' As with pressure, the temperature points survive if creating or opening the report
            ' fails.
            Me.TempCalibPoints.Clear()
            Me.ShowTempCalibrationPoints()
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list view from DiffPressureCalibPoints. List view row i therefore always
    ''' corresponds to list index i, which the single-row delete depends on.
    ''' </summary>
    Private Sub ShowDpCalibrationPoints()
        Me.lvDiffPressCalib.BeginUpdate()
        Me.lvDiffPressCalib.Items.Clear()

        If (Me.DiffPressureCalibPoints IsNot Nothing) AndAlso (Me.DiffPressureCalibPoints.Count > 0) Then
            ' The pressure unit comes from the first probe's Value1Unit and is appended without a
            ' space.
            Dim Unit As String = Var.StrMyUnitDB(Me.INI_Index).MyData.Probe(0).Value1Unit

            For i As Integer = 0 To Me.DiffPressureCalibPoints.Count - 1
                Dim row As ListViewItem

                ' For example, the third point {1.5, 1.478} with unit "mbar" gives the row "3",
                ' "1.50mbar", "1.48mbar", using the current culture's decimal separator.
                row = Me.lvDiffPressCalib.Items.Add(CType((i + 1), String))
                row.SubItems.Add(Format(Me.DiffPressureCalibPoints(i)(0), "0.00") + Unit)
                row.SubItems.Add(Format(Me.DiffPressureCalibPoints(i)(1), "0.00") + Unit)
            Next
        End If

        Me.lvDiffPressCalib.EndUpdate()
        ' The report link is enabled only while at least one point exists, so an empty report
        ' cannot be requested.
        Me.llDiffPressCreateCalibReport.Enabled = (Me.DiffPressureCalibPoints IsNot Nothing) AndAlso (Me.DiffPressureCalibPoints.Count > 0)
    End Sub

    Private Sub ShowTempCalibrationPoints()
        Me.lvTempCalib.BeginUpdate()
        Me.lvTempCalib.Items.Clear()

        If (Me.TempCalibPoints IsNot Nothing) AndAlso (Me.TempCalibPoints.Count > 0) Then
            ' The temperature unit comes from the second probe's Value2Unit, not from the first
            ' probe as for pressure.
            Dim Unit As String = Var.StrMyUnitDB(Me.INI_Index).MyData.Probe(1).Value2Unit

            For i As Integer = 0 To Me.TempCalibPoints.Count - 1
                Dim row As ListViewItem
                row = Me.lvTempCalib.Items.Add(CType((i + 1), String))
                row.SubItems.Add(Format(Me.TempCalibPoints(i)(0), "0.00") + Unit)
                row.SubItems.Add(Format(Me.TempCalibPoints(i)(1), "0.00") + Unit)
            Next
        End If

        Me.lvTempCalib.EndUpdate()
        ' As for pressure, the report link is enabled only while the list holds at least one
        ' point.
        Me.llTempCreateCalibReport.Enabled = (Me.TempCalibPoints IsNot Nothing) AndAlso (Me.TempCalibPoints.Count > 0)
    End Sub

    Private Sub cmsDiffPressCalibTable_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsDiffPressCalibTable.Opening
        ' Delete is offered only when exactly one row is selected, which guarantees
        ' SelectedIndices(0) exists in the delete handler.
        Me.cmDeleteDiffPressCalib.Enabled = (Me.lvDiffPressCalib.SelectedItems.Count = 1)
    End Sub

    Private Sub cmDeleteDiffPressCalib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeleteDiffPressCalib.Click
        ' The selected row index is used directly as the list index. This relies on the list view
        ' having been rebuilt from the list in the same order.
        Me.DiffPressureCalibPoints.RemoveAt(Me.lvDiffPressCalib.SelectedIndices(0))
        Me.ShowDpCalibrationPoints()
    End Sub

    Private Sub cmDeleteAllDiffPressCalib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeleteAllDiffPressCalib.Click
        ' Clearing is skipped while the list is still Nothing. The refresh then disables the
        ' report link.
        If (Me.DiffPressureCalibPoints IsNot Nothing) Then Me.DiffPressureCalibPoints.Clear()
        Me.ShowDpCalibrationPoints()
    End Sub

    Private Sub cmsTempCalibTable_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsTempCalibTable.Opening
        ' Single-row delete for temperature is likewise enabled only with exactly one selection.
        Me.cmDeleteTempCalib.Enabled = (Me.lvTempCalib.SelectedItems.Count = 1)
    End Sub

    Private Sub cmDeleteTempCalib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeleteTempCalib.Click
        ' The row index maps one to one onto TempCalibPoints because ShowTempCalibrationPoints
        ' rebuilds rows in list order.
        Me.TempCalibPoints.RemoveAt(Me.lvTempCalib.SelectedIndices(0))
        Me.ShowTempCalibrationPoints()
    End Sub
    Private Sub cmDeleteAllTempCalib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeleteAllTempCalib.Click
        ' Clearing is guarded for a list that was never created.
        If (Me.TempCalibPoints IsNot Nothing) Then Me.TempCalibPoints.Clear()
        Me.ShowTempCalibrationPoints()
    End Sub
#End Region

#Region "Generic form methods"
    ''' <summary>
    ''' Builds the plain-text report as separator-delimited sections: header with date and time,
    ''' device info and protection state, measurement points taken from the chosen list view, and
    ''' user and licence info.
    ''' </summary>
    Private Function CreateCalibReportContent(ByVal isDiffPress As Boolean) As String
        ' ReportString is never assigned before the Try, so if an exception occurs the function
        ' returns Nothing.
        Dim ReportString As String, i As Integer, ReportSeperator = "______________________________________________________________________"

        Try
            Dim ReportStream As New System.IO.StringWriter

            'Report Header
            ReportStream.WriteLine(LNG("$400Kalibrierprotokoll"))
            ReportStream.WriteLine(ReportSeperator)
            ReportStream.WriteLine(String.Format("{0}: {1}", LNG("$107Datum"), Now().ToLongDateString))
            ReportStream.WriteLine(String.Format("{0}: {1}", LNG("$108Zeit"), Now().ToLongTimeString))

            ReportStream.WriteLine(ReportSeperator)

            'Device Infos writing
            ReportStream.WriteLine(LNG("$109SystemInfo"))
            ReportStream.WriteLine(String.Format("{0}: {1}", LNG("$111Version"), Me.Device.Measure.Version))
            ReportStream.WriteLine(String.Format("{0}: {1}", LNG("$112Serienummer"), Me.Device.Measure.Serialnumber))
            ReportStream.WriteLine(String.Format("{0}: {1}", LNG("$113Beschreibung"), Me.Device.Measure.Description))
            ReportStream.WriteLine(String.Format("{0}: {1}", LNG("$114Adresse"), Me.Device.Address))

            ' Only one of the two protection lines is written, because Protection is either False
            ' or True.
            If (Me.Device.Properties.Protection = False) Then
                ReportStream.WriteLine(String.Format("{0}: {1}", LNG("$115Schutz"), LNG("$004Aus")))
            End If

            If (Me.Device.Properties.Protection = True) Then
                ReportStream.WriteLine(String.Format("{0}: {1}", LNG("$115Schutz"), LNG("$005Ein")))
            End If

            ReportStream.WriteLine(ReportSeperator)
            ReportStream.WriteLine("")

            If (isDiffPress = True) Then
                ReportStream.WriteLine(LNG("$401Differenzdruck kalibrierung"))
                ' Point numbers start at 1. Sub-item 1 is the reference and sub-item 2 the
                ' measured value, both already formatted with their unit.
                For i = 0 To Me.lvDiffPressCalib.Items.Count - 1
                    ReportStream.WriteLine(String.Format("{0} {1}", LNG("$402Messpunkt"), i + 1))
                    ReportStream.WriteLine(String.Format("{0}: {1}", LNG("$119Referenzwert"), Me.lvDiffPressCalib.Items(i).SubItems(1).Text))
                    ReportStream.WriteLine(String.Format("{0}: {1}", LNG("$118Erfasster Messwert"), Me.lvDiffPressCalib.Items(i).SubItems(2).Text))
                Next
            Else
                ReportStream.WriteLine(LNG("$403Temperatur kalibrierung"))
                For i = 0 To Me.lvTempCalib.Items.Count - 1
                    ReportStream.WriteLine(String.Format("{0} {1}", LNG("$402Messpunkt"), i + 1))
                    ReportStream.WriteLine(String.Format("{0}: {1}", LNG("$119Referenzwert"), Me.lvTempCalib.Items(i).SubItems(1).Text))
                    ReportStream.WriteLine(String.Format("{0}: {1}", LNG("$118Erfasster Messwert"), Me.lvTempCalib.Items(i).SubItems(2).Text))
                Next
            End If

            ReportStream.WriteLine(ReportSeperator)

            ReportStream.WriteLine(LNG("$130User") + ": " + Var.sMeName)
            ReportStream.WriteLine(LNG("$131Beschreibung") + ": " + Var.sMeDescript)
            ReportStream.WriteLine("")
            ReportStream.WriteLine(LNG("$133HW4Version") + ": " + Var.GetHW4Version())
            ' The licence ID is padded to two digits and the serial number to eight. For example,
            ' 5 and 1234 give "05 00001234".
            ReportStream.WriteLine(LNG("$134HW4ID") + ": " + Format(IniFile.StrLiscense.ByLiscenseID, "00") + " " + Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))

            If (IniFile.StrHW4Set.bUserControl = True) Then
                ReportStream.WriteLine(ReportSeperator)
                ReportStream.WriteLine(LNG("$135DateiBenutzerüberwachung"))
                ' Prints the path of the user-monitoring event file for the current four-digit
                ' year, built from the configured default directory.
                ReportStream.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile + "\HW4USER_" + Format(Now.Year, "0000") + ".evt")
            End If

            ReportString = ReportStream.ToString()
            ' The writer is disposed only on the success path. Its text has already been copied
            ' into ReportString by then.
            ReportStream.Dispose()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

        Return ReportString
    End Function
#End Region

End Class
