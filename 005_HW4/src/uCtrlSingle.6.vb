' Fills the ListRecord list view with localized column headers that match the probe, online-data
' view, formula or relay chosen for one unit, and opens a probe's log file when its icon is
' double-clicked. A change of the combo box selection runs fillRecord. fillRecord turns the combo
' index into a selection code stored in Var.StrMyUnitDB(myNumber).mySelectedProbOnlineEdit, then
' calls setColumns, which reads that code, and pikLoggdata. All three methods key on myNumber, the
' unit's index in both Var.StrMyUnitDB and IniFile.StrUnit. Exceptions are logged through
' Var.Event_Logg and not passed to the caller.
Partial Public Class uCtrlSingle
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Rebuilds the five column headers of ListRecord from the selection code, the probe type and
    ''' its units. For some license IDs it also syncs the OPC checkboxes in LsVOPC with the unit's
    ''' INI flags. Columns 0 and 1 always get the same two texts, while columns 2 to 4 depend on the
    ''' code. The code branches below test disjoint values, so at most one of them writes those
    ''' columns.
    ''' </summary>
    Public Sub setColumns()
        Try
            ' Does nothing while FormLoad is False, leaving both headers and rows as they are.
            If FormLoad = False Then Exit Sub

            Me.ListRecord.Columns(0).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000015")
            Me.ListRecord.Columns(1).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000016")

            ' A unit index past the end of StrMyUnitDB has no data to label, so the rows are
            ' cleared and every header blanked before any indexing into it. For example, with
            ' three units (length 3) and myNumber 3, the test 3 < 4 holds and the method exits
            ' here.
            If Var.StrMyUnitDB.Length < myNumber + 1 Then
                Me.ListRecord.Items.Clear()
                Me.ListRecord.Columns(0).Text = ""
                Me.ListRecord.Columns(1).Text = ""
                Me.ListRecord.Columns(2).Text = ""
                Me.ListRecord.Columns(3).Text = ""
                Me.ListRecord.Columns(4).Text = ""
                Exit Sub
            End If
            ' A unit with no probe array is treated the same way, because every branch below reads
            ' Probe(n).
            If Var.StrMyUnitDB(myNumber).MyData.Probe Is Nothing Then
                Me.ListRecord.Items.Clear()
                Me.ListRecord.Columns(0).Text = ""
                Me.ListRecord.Columns(1).Text = ""
                Me.ListRecord.Columns(2).Text = ""
                Me.ListRecord.Columns(3).Text = ""
                Me.ListRecord.Columns(4).Text = ""
                Exit Sub
            End If


            ' Code 0 or below, including the -1 that fillRecord stores when no entry is visible,
            ' labels the headers from the first probe. Column 4 shows a calculated-value header,
            ' with the prefix in brackets and then the unit, only when that probe's Calculation is
            ' not noCalc.
            If Var.StrMyUnitDB(myNumber).mySelectedProbOnlineEdit <= 0 Then
                'Ist keine Sonde vorhanden
                'Beste Sonde anzeigen

                myNumber = myNumber
                Me.ListRecord.Columns(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000012") & " " & "/" & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(0).Value1Unit
                Me.ListRecord.Columns(3).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000013") & " " & "/" & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(0).Value2Unit
                If Var.StrMyUnitDB(myNumber).MyData.Probe(0).Calculation <> Command.eCalculation.noCalc Then
                    Me.ListRecord.Columns(4).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000014") & " " & "[" & Var.StrMyUnitDB(myNumber).MyData.Probe(0).CalcPrefix & "]" & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(0).CalcUnit
                Else
                    Me.ListRecord.Columns(4).Text = ""
                End If
            End If

            ' Codes 1 and 2 use exactly the layout of the first probe, but read Probe(1) and
            ' Probe(2) instead.
            If Var.StrMyUnitDB(myNumber).mySelectedProbOnlineEdit = 1 Then
                'Probe 2
                Me.ListRecord.Columns(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000012") & " " & "/" & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(1).Value1Unit
                Me.ListRecord.Columns(3).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000013") & " " & "/" & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(1).Value2Unit
                If Var.StrMyUnitDB(myNumber).MyData.Probe(1).Calculation <> Command.eCalculation.noCalc Then
                    Me.ListRecord.Columns(4).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000014") & " " & "[" & Var.StrMyUnitDB(myNumber).MyData.Probe(1).CalcPrefix & "]" & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(1).CalcUnit
                Else
                    Me.ListRecord.Columns(4).Text = ""
                End If
            End If

            If Var.StrMyUnitDB(myNumber).mySelectedProbOnlineEdit = 2 Then
                'Probe 3
                Me.ListRecord.Columns(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000012") & " " & "/" & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(2).Value1Unit
                Me.ListRecord.Columns(3).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000013") & " " & "/" & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(2).Value2Unit
                If Var.StrMyUnitDB(myNumber).MyData.Probe(2).Calculation <> Command.eCalculation.noCalc Then
                    Me.ListRecord.Columns(4).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000014") & " " & "[" & Var.StrMyUnitDB(myNumber).MyData.Probe(2).CalcPrefix & "]" & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(2).CalcUnit
                Else
                    Me.ListRecord.Columns(4).Text = ""
                End If
            End If


            ' Codes 3 to 6 choose the layout by probe type. HYGROCLIP, SENSIRION or no probe gives
            ' both value columns (keys 000017 and 000018) and an optional calculation column.
            ' PT100 shows only the second value, and ANALOG or PRESSURE only the first. A type
            ' outside these lists matches no branch and leaves columns 2 to 4 as they were.
            If Var.StrMyUnitDB(myNumber).mySelectedProbOnlineEdit = 3 Then
                'Probe 4
                If Var.StrMyUnitDB(myNumber).MyData.Probe(3).Type = Command.eProbeType.HYGROCLIP Or _
                                   Var.StrMyUnitDB(myNumber).MyData.Probe(3).Type = Command.eProbeType.SENSIRION Or _
                                   Var.StrMyUnitDB(myNumber).MyData.Probe(3).Type = Command.eProbeType.NO_PROBE_CONNECTED Then

                    Me.ListRecord.Columns(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000017") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(3).Value1Unit
                    Me.ListRecord.Columns(3).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000018") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(3).Value2Unit
                    If Var.StrMyUnitDB(myNumber).MyData.Probe(3).Calculation <> Command.eCalculation.noCalc Then
                        Me.ListRecord.Columns(4).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000014") & " " & "[" & Var.StrMyUnitDB(myNumber).MyData.Probe(3).CalcPrefix & "]" & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(3).CalcUnit
                    Else
                        Me.ListRecord.Columns(4).Text = ""
                    End If

                ElseIf Var.StrMyUnitDB(myNumber).MyData.Probe(3).Type = Command.eProbeType.PT100 Then
                    Me.ListRecord.Columns(2).Text = " "
                    Me.ListRecord.Columns(3).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000018") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(3).Value2Unit
                    Me.ListRecord.Columns(4).Text = ""

                ElseIf Var.StrMyUnitDB(myNumber).MyData.Probe(3).Type = Command.eProbeType.ANALOG Or _
                                  Var.StrMyUnitDB(myNumber).MyData.Probe(3).Type = Command.eProbeType.PRESSURE Then
                    Me.ListRecord.Columns(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000012") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(3).Value1Unit
                    Me.ListRecord.Columns(3).Text = ""
                    Me.ListRecord.Columns(4).Text = ""
                End If
            End If

            ' Same type-dependent layout as the block above, applied to Probe(4); the blocks for
            ' codes 5 and 6 repeat it for Probe(5) and Probe(6).
            If Var.StrMyUnitDB(myNumber).mySelectedProbOnlineEdit = 4 Then
                'Probe 5
                If Var.StrMyUnitDB(myNumber).MyData.Probe(4).Type = Command.eProbeType.HYGROCLIP Or _
                                   Var.StrMyUnitDB(myNumber).MyData.Probe(4).Type = Command.eProbeType.SENSIRION Or _
                                   Var.StrMyUnitDB(myNumber).MyData.Probe(4).Type = Command.eProbeType.NO_PROBE_CONNECTED Then

                    Me.ListRecord.Columns(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000017") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(4).Value1Unit
                    Me.ListRecord.Columns(3).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000018") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(4).Value2Unit
                    If Var.StrMyUnitDB(myNumber).MyData.Probe(4).Calculation <> Command.eCalculation.noCalc Then
                        Me.ListRecord.Columns(4).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000014") & " " & "[" & Var.StrMyUnitDB(myNumber).MyData.Probe(4).CalcPrefix & "]" & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(4).CalcUnit
                    Else
                        Me.ListRecord.Columns(4).Text = ""
                    End If

                ElseIf Var.StrMyUnitDB(myNumber).MyData.Probe(4).Type = Command.eProbeType.PT100 Then
                    Me.ListRecord.Columns(2).Text = " "
                    Me.ListRecord.Columns(3).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000018") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(4).Value2Unit
                    Me.ListRecord.Columns(4).Text = ""

                ElseIf Var.StrMyUnitDB(myNumber).MyData.Probe(4).Type = Command.eProbeType.ANALOG Or _
                                  Var.StrMyUnitDB(myNumber).MyData.Probe(4).Type = Command.eProbeType.PRESSURE Then
                    Me.ListRecord.Columns(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000012") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(4).Value1Unit
                    Me.ListRecord.Columns(3).Text = ""
                    Me.ListRecord.Columns(4).Text = ""
                End If
            End If

            If Var.StrMyUnitDB(myNumber).mySelectedProbOnlineEdit = 5 Then
                'Probe 6
                If Var.StrMyUnitDB(myNumber).MyData.Probe(5).Type = Command.eProbeType.HYGROCLIP Or _
                                   Var.StrMyUnitDB(myNumber).MyData.Probe(5).Type = Command.eProbeType.SENSIRION Or _
                                   Var.StrMyUnitDB(myNumber).MyData.Probe(5).Type = Command.eProbeType.NO_PROBE_CONNECTED Then

                    Me.ListRecord.Columns(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000017") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(5).Value1Unit
                    Me.ListRecord.Columns(3).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000018") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(5).Value2Unit
                    If Var.StrMyUnitDB(myNumber).MyData.Probe(5).Calculation <> Command.eCalculation.noCalc Then
                        Me.ListRecord.Columns(4).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000014") & " " & "[" & Var.StrMyUnitDB(myNumber).MyData.Probe(5).CalcPrefix & "]" & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(5).CalcUnit
                    Else
                        Me.ListRecord.Columns(4).Text = ""
                    End If

                ElseIf Var.StrMyUnitDB(myNumber).MyData.Probe(5).Type = Command.eProbeType.PT100 Then
                    Me.ListRecord.Columns(2).Text = " "
                    Me.ListRecord.Columns(3).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000018") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(5).Value2Unit
                    Me.ListRecord.Columns(4).Text = ""

                ElseIf Var.StrMyUnitDB(myNumber).MyData.Probe(5).Type = Command.eProbeType.ANALOG Or _
                                  Var.StrMyUnitDB(myNumber).MyData.Probe(5).Type = Command.eProbeType.PRESSURE Then
                    Me.ListRecord.Columns(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000012") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(5).Value1Unit
                    Me.ListRecord.Columns(3).Text = ""
                    Me.ListRecord.Columns(4).Text = ""
                End If
            End If

            If Var.StrMyUnitDB(myNumber).mySelectedProbOnlineEdit = 6 Then
                'Probe 7
                If Var.StrMyUnitDB(myNumber).MyData.Probe(6).Type = Command.eProbeType.HYGROCLIP Or _
                                   Var.StrMyUnitDB(myNumber).MyData.Probe(6).Type = Command.eProbeType.SENSIRION Or _
                                   Var.StrMyUnitDB(myNumber).MyData.Probe(6).Type = Command.eProbeType.NO_PROBE_CONNECTED Then

                    Me.ListRecord.Columns(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000017") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(6).Value1Unit
                    Me.ListRecord.Columns(3).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000018") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(6).Value2Unit
                    If Var.StrMyUnitDB(myNumber).MyData.Probe(6).Calculation <> Command.eCalculation.noCalc Then
                        Me.ListRecord.Columns(4).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000014") & " " & "[" & Var.StrMyUnitDB(myNumber).MyData.Probe(6).CalcPrefix & "]" & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(6).CalcUnit
                    Else
                        Me.ListRecord.Columns(4).Text = ""
                    End If

                ElseIf Var.StrMyUnitDB(myNumber).MyData.Probe(6).Type = Command.eProbeType.PT100 Then
                    Me.ListRecord.Columns(2).Text = " "
                    Me.ListRecord.Columns(3).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000018") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(6).Value2Unit
                    Me.ListRecord.Columns(4).Text = ""

                ElseIf Var.StrMyUnitDB(myNumber).MyData.Probe(6).Type = Command.eProbeType.ANALOG Or _
                     Var.StrMyUnitDB(myNumber).MyData.Probe(6).Type = Command.eProbeType.PRESSURE Then
                    Me.ListRecord.Columns(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000012") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(6).Value1Unit
                    Me.ListRecord.Columns(3).Text = ""
                    Me.ListRecord.Columns(4).Text = ""
                End If
            End If

            ' Code 7 is the online-data entry, whose headers are fixed texts with no probe unit.
            If Var.StrMyUnitDB(myNumber).mySelectedProbOnlineEdit = 7 Then
                'OnlineData
                Me.ListRecord.Columns(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000066")
                Me.ListRecord.Columns(3).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000067")
                Me.ListRecord.Columns(4).Text = ""
            End If

            ' Code 8 is the formula entry. Its unit comes from Probe(8), so the probe array needs
            ' at least nine entries when this code is selected.
            If Var.StrMyUnitDB(myNumber).mySelectedProbOnlineEdit = 8 Then
                'Formular 1 (Sonde wird noch gesucht)
                Me.ListRecord.Columns(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000050") & " " & Var.StrMyUnitDB(myNumber).MyData.Probe(8).Value1Unit
                Me.ListRecord.Columns(3).Text = ""
                Me.ListRecord.Columns(4).Text = ""
            End If


            ' Codes above 8 are the relay entries that fillRecord produces (9 to 14). The header
            ' shows key 000510 followed by the code minus 8, so code 9 reads as 1 and code 14 as
            ' 6.
            If Var.StrMyUnitDB(myNumber).mySelectedProbOnlineEdit > 8 Then
                'Analogwerkte 0 - 6
                Me.ListRecord.Columns(2).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000510") & " " & Var.StrMyUnitDB(myNumber).mySelectedProbOnlineEdit - 8
                Me.ListRecord.Columns(3).Text = ""
                Me.ListRecord.Columns(4).Text = ""
            End If

            ' LsVOPC is synced only for the six license IDs listed here; for any other ID it is
            ' left untouched.
            If (IniFile.StrLiscense.ByLiscenseID = 88 Or IniFile.StrLiscense.ByLiscenseID = 99 Or IniFile.StrLiscense.ByLiscenseID = 98 Or _
               IniFile.StrLiscense.ByLiscenseID = 1 Or IniFile.StrLiscense.ByLiscenseID = 5 Or IniFile.StrLiscense.ByLiscenseID = 12) Then
                ' Items 0 to 2 mirror the unit's bOpcInfo, bOpcMeasure and bOpcAlert flags, so
                ' LsVOPC must hold at least three items at this point.
                LsVOPC.Items(0).Checked = IniFile.StrUnit(myNumber).bOpcInfo
                LsVOPC.Items(1).Checked = IniFile.StrUnit(myNumber).bOpcMeasure
                LsVOPC.Items(2).Checked = IniFile.StrUnit(myNumber).bOpcAlert
                ' Only units whose ID is "L" or "K" get a fourth OPC item. For other units that
                ' item is removed if an earlier call for such a unit added it, which brings the
                ' list back to three items.
                If (IniFile.StrUnit(myNumber).sUnitID <> "L" And IniFile.StrUnit(myNumber).sUnitID <> "K") Then
                    If (LsVOPC.Items.Count > 3) Then
                        LsVOPC.Items.Item(3).Remove()
                    End If
                End If
                If (IniFile.StrUnit(myNumber).sUnitID = "L" Or IniFile.StrUnit(myNumber).sUnitID = "K") Then

                    ' The fourth item is added only when the count is not already 4, so repeated
                    ' calls do not stack duplicates. Its three empty subitems give it the same
                    ' shape as the other rows, and UseItemStyleForSubItems False lets those
                    ' subitems be styled apart from the item.
                    If (LsVOPC.Items.Count <> 4) Then
                        Dim tLstViTmp As ListViewItem
                        tLstViTmp = LsVOPC.Items.Add("4", 3)
                        tLstViTmp.UseItemStyleForSubItems = False
                        tLstViTmp.SubItems.Add("")
                        tLstViTmp.SubItems.Add("")
                        tLstViTmp.SubItems.Add("")
                    End If
                    ' UpdateOpcLanguage runs once the fourth item exists, and Items(3) is indexed
                    ' only after this block has made sure the count is 4.
                    UpdateOpcLanguage()
                    LsVOPC.Items(3).Checked = IniFile.StrUnit(myNumber).bOpcFile
                End If
            End If

        Catch ex As Exception
            ' Any failure above is logged and the list is left blank, so no headers from a
            ' previous selection remain.
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Me.ListRecord.Items.Clear()
            Me.ListRecord.Columns(0).Text = ""
            Me.ListRecord.Columns(1).Text = ""
            Me.ListRecord.Columns(2).Text = ""
            Me.ListRecord.Columns(3).Text = ""
            Me.ListRecord.Columns(4).Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Each selection change rebuilds the rows and headers for the newly chosen entry.
    ''' </summary>
    Private Sub CmBxOnlineProb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmBxOnlineProb.SelectedIndexChanged
        Try
            Call fillRecord()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Maps the combo box index to a selection code: 0 to 6 for the probes, 7 for online data, 8
    ''' for the formula and 9 to 14 for the relays, as the inline comments mark. Only entries whose
    ''' visibility flag is set are packed into TmpArray, in this fixed order. SelectedIndex picks
    ''' the right code only if the combo box lists the same visible entries in the same order.
    ''' </summary>
    Public Sub fillRecord()
        ' The array has fifteen slots, one per possible code, so even with every flag set Anzahl
        ' ends at 15 and no write goes past index 14.
        Dim TmpArray(14) As Integer
        Dim Anzahl As Integer
        Try
            ' Rows are cleared first so entries from the previous selection never mix with the new
            ' one.
            Me.ListRecord.Items.Clear()
            '----------------------------------------
            If IniFile.StrUnit(myNumber).bSeeF1FormProgNT = True Then
                ' Example: with only the second probe and Relais1 visible, TmpArray starts {1, 9}
                ' and Anzahl is 2, so SelectedIndex 1 stores code 9.
                TmpArray(Anzahl) = 0 'Probe1
                Anzahl = Anzahl + 1
            End If
            If IniFile.StrUnit(myNumber).bSeeF2FormProgNT = True Then
                TmpArray(Anzahl) = 1 'Probe2
                Anzahl = Anzahl + 1
            End If
            If IniFile.StrUnit(myNumber).bSeeF3FormProgNT = True Then
                TmpArray(Anzahl) = 2 'Probe3
                Anzahl = Anzahl + 1
            End If
            If IniFile.StrUnit(myNumber).bSeeOF4FormProgNT = True Then
                TmpArray(Anzahl) = 3 'Probe4
                Anzahl = Anzahl + 1
            End If
            If IniFile.StrUnit(myNumber).bSeeOF5FormProgNT = True Then
                TmpArray(Anzahl) = 4 'Probe5
                Anzahl = Anzahl + 1
            End If
            If IniFile.StrUnit(myNumber).bSeeOF6FormProgNT = True Then
                TmpArray(Anzahl) = 5 'Probe6
                Anzahl = Anzahl + 1
            End If
            If IniFile.StrUnit(myNumber).bSeeOF7FormProgNT = True Then
                TmpArray(Anzahl) = 6 'Probe7
                Anzahl = Anzahl + 1
            End If
            If IniFile.StrUnit(myNumber).bSeeODFormProgNT = True Then
                TmpArray(Anzahl) = 7 'OnlineData
                Anzahl = Anzahl + 1
            End If
            If IniFile.StrUnit(myNumber).bSeeFormula = True Then
                TmpArray(Anzahl) = 8 'Formel1
                Anzahl = Anzahl + 1
            End If

            '**************************


            If IniFile.StrUnit(myNumber).bSeeRelais1 = True Then
                TmpArray(Anzahl) = 9 'Relais1
                Anzahl = Anzahl + 1
            End If
            If IniFile.StrUnit(myNumber).bSeeRelais2 = True Then
                TmpArray(Anzahl) = 10 'Relais2
                Anzahl = Anzahl + 1
            End If
            If IniFile.StrUnit(myNumber).bSeeRelais3 = True Then
                TmpArray(Anzahl) = 11 'Relais3
                Anzahl = Anzahl + 1
            End If
            If IniFile.StrUnit(myNumber).bSeeRelais4 = True Then
                TmpArray(Anzahl) = 12 'Relais4
                Anzahl = Anzahl + 1
            End If
            If IniFile.StrUnit(myNumber).bSeeRelais5 = True Then
                TmpArray(Anzahl) = 13 'Relais5
                Anzahl = Anzahl + 1
            End If
            If IniFile.StrUnit(myNumber).bSeeRelais6 = True Then
                TmpArray(Anzahl) = 14 'Relais6
                Anzahl = Anzahl + 1
            End If

            ' With no visible entries the code is -1, which setColumns handles like the first
            ' probe. Otherwise a SelectedIndex of -1 or of 15 and above throws, and the Catch logs
            ' it. An index from Anzahl up to 14 reads an unfilled slot, which holds 0.
            If Anzahl = 0 Then
                Var.StrMyUnitDB(myNumber).mySelectedProbOnlineEdit = -1
            Else
                ' The code must be stored before setColumns, because that method reads it back
                ' from StrMyUnitDB rather than taking it as an argument.
                Var.StrMyUnitDB(myNumber).mySelectedProbOnlineEdit = TmpArray(Me.CmBxOnlineProb.SelectedIndex)
            End If


            '-----------------------------------
            Call setColumns()

            '-----------------------------------------------
            'Logg infos
            Call pikLoggdata(myNumber)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Zeile counts rows of visible probes only, so it is mapped back to a sensor number by
    ''' collecting, in ascending order, the indices whose ProbeVisible is True. Example: if probes
    ''' 0, 2 and 5 are visible, row 2 maps to sensor 5.
    ''' </summary>
    Private Sub IconSelected(ByVal Zeile As Integer) Handles LsVOnlineData.IconDoubleClicked
        Try
            Dim sFileName As String
            Dim i As Integer

            Dim aOppList As List(Of Integer)
            aOppList = New List(Of Integer)
            For i = 0 To IniFile.StrUnit(myNumber).DeviceMaxProbeCount() - 1
                If (IniFile.StrUnit(myNumber).ProbeVisible(i) = True) Then
                    aOppList.Add(i)
                End If
            Next i
            ' A row at or past the number of visible probes does nothing.
            If (Zeile >= aOppList.Count) Then
                'Out of Range
            Else
                Dim OppSensorNumber As Integer = aOppList(Zeile)
                ' Only a probe that is logging has a file to open. Its path is the save directory,
                ' a backslash and the file name from its record settings.
                If IniFile.StrUnit(myNumber).ProbeIsLogging(OppSensorNumber) Then
                    sFileName = IniFile.StrUnit(myNumber).RecordSettings(OppSensorNumber).SaveDirectory & "\"
                    sFileName = sFileName & IniFile.StrUnit(myNumber).RecordSettings(OppSensorNumber).FileName
                    If sFileName <> "" Then
                        ' A viewer opens only if the file exists and its name ends in XLS or LOG.
                        ' The name is upper-cased first, so the case of the extension does not
                        ' matter. Either kind opens in a new frmViewData2, which is shown before
                        ' LoadFiles receives the single path.
                        If System.IO.File.Exists(sFileName) Then
                            If sFileName.ToUpper.EndsWith("XLS") = True Then           'Excel File
                                Dim NewChildForm As New frmViewData2
                                NewChildForm.Show()
                                NewChildForm.LoadFiles(New String() {sFileName})
                            ElseIf sFileName.ToUpper.EndsWith("LOG") = True Then
                                Dim NewChildForm3 As New frmViewData2
                                NewChildForm3.Show()       'Log File
                                NewChildForm3.LoadFiles(New String() {sFileName})
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
