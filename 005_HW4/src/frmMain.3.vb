' Sets up the main form and later picks tree node icons from live probe data. setMain runs once
' during setup: it sizes panels from saved settings, shows or enables menu items by licence id and
' read-only mode, and hosts two new user controls in the top panel. It also fills ImageListTrv,
' configures the tree view, its menus and the tab control, and aligns a timestamp to five seconds.
' SetProbeImage depends on the image list built there, because it picks icons by fixed position.
' Shared state comes from StrHW4Set, StrLiscense, StrMyUnitDB and the form's controls.
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports System.Resources
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports CSharpClasses
Imports HW4.IniFile

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' TreeView einrichten
    ''' </summary>
    Private Sub setMain()
        ' Any exception in the steps below jumps to the Catch, which logs it and skips every
        ' remaining step. For example, if one icon fails to load, the tree view, menus and tab
        ' control are never configured.
        Try
            ToolStripStatusLabel1.Text = INI.ReadLanguageFile("[StatusBar.Messages]", "000001")
            PanelMainL.Size = New Size(StrHW4Set.iSplitterY_Y, StrHW4Set.iSplitterY_X)
            ' Or does not short-circuit, so both comparisons are always evaluated. For any other
            ' licence id, the three items keep their designer visibility, because nothing here
            ' hides them.
            If StrLiscense.ByLiscenseID = 99 Or StrLiscense.ByLiscenseID = 98 Then
                MenuItem1.Visible = True
                mnuGenerateCRC.Visible = True
                MenuItem480.Visible = True
            End If
            ' Licence id 1 shows only MenuItem480. The two other items keep their designer state.
            If StrLiscense.ByLiscenseID = 1 Then
                MenuItem480.Visible = True
            End If
            'Benutzerverwaltung
            If StrHW4Set.bUserControl = False Then
                ' MenuItem455 ends up enabled only when bUserControl is True and the licence id is
                ' not 24. Every other combination disables it.
                MenuItem455.Enabled = False
            ElseIf StrLiscense.ByLiscenseID = 24 Then
                MenuItem455.Enabled = False
            Else
                MenuItem455.Enabled = True
            End If
            ' Licence id 24 also disables MenuItem500. Read-only mode below does not touch
            ' MenuItem500, but it disables the same two other items.
            If StrLiscense.ByLiscenseID = 24 Then
                MenuItem450.Enabled = False
                OpenUser.Enabled = False

                MenuItem500.Enabled = False
            End If
            If INI.ReadOnlyMode = True Then 'ReadOnlyMode
                MenuItem450.Enabled = False
                OpenUser.Enabled = False
            End If

            uCtrlSingle = New uCtrlSingle
            uCtrlNet = New UCtrlNet

            Me.FormBorderStyle = FormBorderStyle.Sizable

            'Tabellenblatt oben links kreieren
            Dim PB As New PictureBox

            uCtrlSingle.Left = 0
            uCtrlSingle.Top = 0

            ' This inner panel is sized before the control is resized to PanelMainT and before it
            ' is added to PanelMainT.
            uCtrlSingle.PnlValues.Size = New Size(StrHW4Set.iSplitter_uCtrlSingle_Y, StrHW4Set.iSplitter_uCtrlSingle_X)

            If uCtrlSingle IsNot Nothing Then
                uCtrlSingle.MakeResize(PanelMainT.Size)             'Damit Grafik oben auf Tabcontrol Splitter nicht rutscht
            End If
            If uCtrlNet IsNot Nothing Then
                uCtrlNet.MakeResize(PanelMainT.Size)
            End If
            PanelMainT.Controls.Add(uCtrlSingle)
            PanelMainT.Controls.Add(uCtrlNet)

            NewText()

            ' The picture box fills the whole panel. It is added after the two user controls, so
            ' it is the third child of PanelMainT.
            PB.Dock = DockStyle.Fill
            PanelMainT.Visible = False
            PanelMainT.Controls.Add(PB)
            PanelMainT.Visible = True
            'neue Images
            Dim Icn1 As New System.Drawing.Icon(Me.GetType(), "Gruppe.ico")
            ImageListTrv.Images.Add(Icn1)
            ' This icon is read from the picture folder under AppDirectory at run time. The other
            ' icons come from resources embedded with the form's type. If the file is missing,
            ' Bitmap.FromFile throws, and the rest of setMain is skipped.
            ImageListTrv.Images.Add(System.Drawing.Bitmap.FromFile(AppDirectory & "/picture/netf.ico"))
            Dim Icn1a As New System.Drawing.Icon(Me.GetType(), "HygroLogNT.ico")
            ImageListTrv.Images.Add(Icn1a)
            Dim Icn2 As New System.Drawing.Icon(Me.GetType(), "Zahnrad.ico")
            ImageListTrv.Images.Add(Icn2)
            Dim IC3 As New System.Drawing.Icon(Me.GetType(), "SaveToDisk.ico")
            ImageListTrv.Images.Add(IC3)
            Dim Icn4 As New System.Drawing.Icon(Me.GetType(), "Diskette.ico")
            ImageListTrv.Images.Add(Icn4)
            Dim Icn5 As New System.Drawing.Icon(Me.GetType(), "Hygroclip.ico")
            ImageListTrv.Images.Add(Icn5)
            Dim Icn6 As New System.Drawing.Icon(Me.GetType(), "HygroLogNT_off.ico")
            ImageListTrv.Images.Add(Icn6)
            Dim Icn7 As New System.Drawing.Icon(Me.GetType(), "HygroLab.ico")
            ImageListTrv.Images.Add(Icn7)
            Dim Icn8 As New System.Drawing.Icon(Me.GetType(), "HygroLab_off.ico")
            ImageListTrv.Images.Add(Icn8)
            Dim Icn9 As New System.Drawing.Icon(Me.GetType(), "HygroFlex.ico")
            ImageListTrv.Images.Add(Icn9)
            Dim Icn9a As New System.Drawing.Icon(Me.GetType(), "HygroFlex_off.ico")
            ImageListTrv.Images.Add(Icn9a)
            Dim Icn10 As New System.Drawing.Icon(Me.GetType(), "Alarmkarte.ico")
            ImageListTrv.Images.Add(Icn10)
            Dim Icn10a As New System.Drawing.Icon(Me.GetType(), "Alarmkarte_off.ico")
            ImageListTrv.Images.Add(Icn10a)
            Dim Icn11 As New System.Drawing.Icon(Me.GetType(), "Digi.ico")
            ImageListTrv.Images.Add(Icn11)
            Dim Icn11a As New System.Drawing.Icon(Me.GetType(), "Digi_off.ico")
            ImageListTrv.Images.Add(Icn11a)
            Dim Icn12 As New System.Drawing.Icon(Me.GetType(), "Device.ico")
            ImageListTrv.Images.Add(Icn12)
            Dim Icn12a As New System.Drawing.Icon(Me.GetType(), "Device_off.ico")
            ImageListTrv.Images.Add(Icn12a)
            Dim Icn13 As New System.Drawing.Icon(Me.GetType(), "HygroPalm.ico")
            ImageListTrv.Images.Add(Icn13)
            Dim Icn13a As New System.Drawing.Icon(Me.GetType(), "HygroPalm_off.ico")
            ImageListTrv.Images.Add(Icn13a)

            Dim Icn14 As New System.Drawing.Icon(Me.GetType(), "HygroStat.ico")
            ImageListTrv.Images.Add(Icn14)
            Dim Icn14a As New System.Drawing.Icon(Me.GetType(), "HygroStat_off.ico")
            ImageListTrv.Images.Add(Icn14a)

            Dim Icn15 As New System.Drawing.Icon(Me.GetType(), "Hygroclip2.ico")
            ImageListTrv.Images.Add(Icn15)
            Dim Icn15a As New System.Drawing.Icon(Me.GetType(), "Hygroclip_off.ico")
            ImageListTrv.Images.Add(Icn15a)

            Dim Icn16 As New System.Drawing.Icon(Me.GetType(), "HP21.ico")
            ImageListTrv.Images.Add(Icn16)
            Dim Icn16a As New System.Drawing.Icon(Me.GetType(), "HP21_off.ico")
            ImageListTrv.Images.Add(Icn16a)

            Dim Icn17 As New System.Drawing.Icon(Me.GetType(), "HF3.ico")
            ImageListTrv.Images.Add(Icn17)
            Dim Icn17a As New System.Drawing.Icon(Me.GetType(), "HF3_off.ico")
            ImageListTrv.Images.Add(Icn17a)

            Dim Icn18 As New System.Drawing.Icon(Me.GetType(), "HF4.ico")
            ImageListTrv.Images.Add(Icn18)
            Dim Icn18a As New System.Drawing.Icon(Me.GetType(), "HF4_off.ico")
            ImageListTrv.Images.Add(Icn18a)

            Dim Icn19 As New System.Drawing.Icon(Me.GetType(), "Meteo.ico")
            ImageListTrv.Images.Add(Icn19)
            Dim Icn19a As New System.Drawing.Icon(Me.GetType(), "Meteo_off.ico")
            ImageListTrv.Images.Add(Icn19a)

            Dim Icn20 As New System.Drawing.Icon(Me.GetType(), "HL20.ico")
            ImageListTrv.Images.Add(Icn20)
            Dim Icn21 As New System.Drawing.Icon(Me.GetType(), "HL20_off.ico")
            ImageListTrv.Images.Add(Icn21)

            Dim Icn23 As New System.Drawing.Icon(Me.GetType(), "HM77.ico")
            ImageListTrv.Images.Add(Icn23)
            Dim Icn22 As New System.Drawing.Icon(Me.GetType(), "HM77_off.ico")
            ImageListTrv.Images.Add(Icn22)

            Dim Icn24 As New System.Drawing.Icon(Me.GetType(), "HC2-Wireless.ico")
            ImageListTrv.Images.Add(Icn24)
            Dim Icn25 As New System.Drawing.Icon(Me.GetType(), "HC2-Wireless_off.ico")
            ImageListTrv.Images.Add(Icn25)

            Dim Icn26 As New System.Drawing.Icon(Me.GetType(), "AW-UART.ico")
            ImageListTrv.Images.Add(Icn26)
            Dim Icn27 As New System.Drawing.Icon(Me.GetType(), "AW-UART_off.ico")
            ImageListTrv.Images.Add(Icn27)

            Dim Icn28 As New System.Drawing.Icon(Me.GetType(), "LOG_GPRS_RC.ico")
            ImageListTrv.Images.Add(Icn28)
            Dim Icn29 As New System.Drawing.Icon(Me.GetType(), "LOG_GPRS_RC_off.ico")
            ImageListTrv.Images.Add(Icn29)

            Dim Icn30 As New System.Drawing.Icon(Me.GetType(), "LowDewpoint.ico")
            ImageListTrv.Images.Add(Icn30)
            Dim Icn31 As New System.Drawing.Icon(Me.GetType(), "LowDewpoint_off.ico")
            ImageListTrv.Images.Add(Icn31)

            Dim Icn32 As New System.Drawing.Icon(Me.GetType(), "HC2-S-New.ico")
            ImageListTrv.Images.Add(Icn32)
            Dim Icn33 As New System.Drawing.Icon(Me.GetType(), "HC2-S-New_off.ico")
            ImageListTrv.Images.Add(Icn33)

            Dim Icn34 As New System.Drawing.Icon(Me.GetType(), "HF52-Ex.ico")
            ImageListTrv.Images.Add(Icn34)
            Dim Icn35 As New System.Drawing.Icon(Me.GetType(), "HF52-Ex_off.ico")
            ImageListTrv.Images.Add(Icn35)

            Dim Icn36 As New System.Drawing.Icon(Me.GetType(), "AZHL.ico")
            ImageListTrv.Images.Add(Icn36)
            Dim Icn37 As New System.Drawing.Icon(Me.GetType(), "AZHL_off.ico")
            ImageListTrv.Images.Add(Icn37)

            Dim Icn38 As New System.Drawing.Icon(Me.GetType(), "CRP.ico")
            ImageListTrv.Images.Add(Icn38)
            Dim Icn39 As New System.Drawing.Icon(Me.GetType(), "CRP_off.ico")
            ImageListTrv.Images.Add(Icn39)

            Dim Icn40 As New System.Drawing.Icon(Me.GetType(), "AwTherm.ico")
            ImageListTrv.Images.Add(Icn40)
            Dim Icn41 As New System.Drawing.Icon(Me.GetType(), "AwTherm_off.ico")
            ImageListTrv.Images.Add(Icn41)

            Dim Icn42 As New System.Drawing.Icon(Me.GetType(), "CRP1.ico")
            ImageListTrv.Images.Add(Icn42)
            Dim Icn43 As New System.Drawing.Icon(Me.GetType(), "CRP1_off.ico")
            ImageListTrv.Images.Add(Icn43)

            Dim Icn44 As New System.Drawing.Icon(Me.GetType(), "lightning.ico")
            ImageListTrv.Images.Add(Icn44)

            ' UncoloredAlertIcon gets a bitmap copy of this icon for use elsewhere on the form.
            ' Icn45 is then added six times under string keys, at positions 57 to 62, so each key
            ' can be looked up by name.
            UncoloredAlertIcon = New System.Drawing.Icon(Me.GetType(), "Level_uncolored.ico").ToBitmap
            Dim Icn45 As New System.Drawing.Icon(Me.GetType(), "Level_uncolored.ico")
            ImageListTrv.Images.Add("alarm_lp", Icn45)
            ImageListTrv.Images.Add("alarm_mp", Icn45)
            ImageListTrv.Images.Add("alarm_hp", Icn45)
            ImageListTrv.Images.Add("g_alarm_lp", Icn45)
            ImageListTrv.Images.Add("g_alarm_mp", Icn45)
            ImageListTrv.Images.Add("g_alarm_hp", Icn45)

            trvMenu.LabelEdit = False
            trvMenu.TabIndex = 0
            trvMenu.Enabled = True
            trvMenu.ImageList = ImageListTrv
            trvMenu.HideSelection = False
            ' Dropping onto the tree is allowed. The context menu set next is also used for the
            ' view and sort choices checked below.
            trvMenu.AllowDrop = True
            trvMenu.ContextMenuStrip = ContextMenu1
            trvMenu.LabelEdit = True

            If StrHW4Set.iTreeViewMode = eTreeViewMode.UnitAddress Then cmViewAddress.Checked = True
            If StrHW4Set.iTreeViewMode = eTreeViewMode.UnitName Then cmViewName.Checked = True
            If StrHW4Set.iTreeViewMode = eTreeViewMode.UnitSerialNumber Then cmViewSerialnumber.Checked = True
            If StrHW4Set.iTreeViewMode = eTreeViewMode.UnitType Then cmViewType.Checked = True

            If StrHW4Set.iTreeSortMode = eTreeSortMode.UnitAddress Then cmSortAdress.Checked = True
            If StrHW4Set.iTreeSortMode = eTreeSortMode.UnitName Then cmSortName.Checked = True
            If StrHW4Set.iTreeSortMode = eTreeSortMode.UnitSerialNumber Then cmSortSerial.Checked = True
            If StrHW4Set.iTreeSortMode = eTreeSortMode.UnitType Then cmSortType.Checked = True

            If StrHW4Set.iTreeViewMode = eTreeViewMode.UnitName Then MenuItem340.Checked = True
            If StrHW4Set.iTreeViewMode = eTreeViewMode.UnitType Then MenuItem350.Checked = True
            If StrHW4Set.iTreeViewMode = eTreeViewMode.UnitAddress Then MenuItem360.Checked = True
            If StrHW4Set.iTreeViewMode = eTreeViewMode.UnitSerialNumber Then MenuItem370.Checked = True

            If StrHW4Set.iTreeSortMode = eTreeSortMode.UnitAddress Then mmSortAdress.Checked = True
            If StrHW4Set.iTreeSortMode = eTreeSortMode.UnitName Then mmSortName.Checked = True
            If StrHW4Set.iTreeSortMode = eTreeSortMode.UnitSerialNumber Then mmSortSerial.Checked = True
            If StrHW4Set.iTreeSortMode = eTreeSortMode.UnitType Then mmSortType.Checked = True

            ' The toolbar's alarm-zone button starts as the views draw the zones.
            tbbChartShowAlarmZone.Checked = StrViewData.ShowAlarmZone

            TabControlTrv.ImeMode = System.Windows.Forms.ImeMode.Alpha
            TabControlTrv.Name = "TabControl1"
            TabControlTrv.Dock = DockStyle.Fill
            TabControlTrv.Alignment = Windows.Forms.TabAlignment.Bottom
            TabControlTrv.Controls.AddRange(New System.Windows.Forms.Control() {TabMainPage1})
            PanelMainL.Controls.Add(TabControlTrv)

            Dim tmpTime As DateTime = Now
            ' The time is rebuilt from its date, hour, minute and second, which drops the
            ' fractional second, and the seconds are rounded down to a multiple of five. For
            ' example, 14:07:23.640 becomes 14:07:20.000, and 14:07:25.100 becomes 14:07:25.000.
            Intervall5s = tmpTime.Date.AddHours(tmpTime.Hour).AddMinutes(tmpTime.Minute).AddSeconds(tmpTime.Second - (tmpTime.Second Mod 5))

            'Aktualisierungszyklus kleiner 5 wird geshiftet
            If StrHW4Set.UpdateIntervall < 5 Then StrHW4Set.UpdateIntervall = 5

        Catch ex As Exception
            ' Only the message and stack trace are logged. The form stays open, with whatever
            ' setup finished before the exception.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Warnsymbole setzen
    ''' </summary>
    Private Sub SetProbeImage(ByRef Node As TreeNode, ByVal Index As Integer)
        ' Node is the unit's tree node and Index is its slot in StrMyUnitDB. Only the direct
        ' children of Node are given icons.
        Try
            Dim Pnum As Integer

            ' An index past the last entry returns at once and leaves every icon unchanged.
            If Index > StrMyUnitDB.Length - 1 Then Exit Sub

            Dim SelNode As TreeNode

            ' Tag is read late-bound, so any object that has a FormTypeName member works here.
            ' Children of any other form type keep their current icons.
            For Each SelNode In Node.Nodes
                If SelNode.Tag.FormTypeName = "HW4.uCtrlSingle" Then
                    ' The probe number comes from the first grandchild's Tag, cast to MyNewChild.
                    ' If that cast or lookup throws, the loop stops, and the remaining children
                    ' keep their old icons.
                    Pnum = CType(SelNode.Nodes(0).Tag, MyNewChild).ProbeNumber
                    ' The off icon is used only when both values are at or above ALERT, or when
                    ' the probe has no serial number. One value in alarm alone falls through to
                    ' the normal icon. This test runs before the ProbeId check, so an 'f' probe
                    ' that is offline still gets the off icon.
                    If ((StrMyUnitDB(Index).MyData.Probe(Pnum).Value1Status.Value >= Command.eValueStatus.ALERT) And (StrMyUnitDB(Index).MyData.Probe(Pnum).Value2Status.Value >= Command.eValueStatus.ALERT)) Or (StrMyUnitDB(Index).MyData.Probe(Pnum).SerialNumber = "") Then
                        ' 23 is the position of Icn15a in the list built by setMain.
                        SelNode.ImageIndex = 23
                        SelNode.SelectedImageIndex = 23
                    ElseIf StrMyUnitDB(Index).MyData.Probe(Pnum).ProbeId = "f"c Then
                        ' 42 is the position of Icn30 in the list built by setMain.
                        SelNode.ImageIndex = 42
                        SelNode.SelectedImageIndex = 42
                    Else
                        ' 22 is the position of Icn15, the icon used for a probe that is online
                        ' and not of the f kind.
                        SelNode.ImageIndex = 22
                        SelNode.SelectedImageIndex = 22
                    End If
                End If
            Next

        Catch ex As Exception
            ' Logging here means a failure leaves earlier children already updated and later ones
            ' unchanged.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
