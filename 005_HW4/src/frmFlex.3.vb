' Builds and fills a settings form for a device whose data is either read live over the com port
' or loaded from a data file. InitForm creates four probe controls and three output controls,
' gives the panels pre-scaled background bitmaps when the INI setting asks for it, and loads every
' caption, tree node and list entry from the language file. The Load handler picks the source by
' Mode: in device mode it retries ReadProperties, which claims the com-port flag, reads Data,
' FlexStatus and ProbeStatus, and calls SetDeviceParameter to prune tree nodes and probe options
' the hardware lacks. Either source shows its data through ShowProperties only when reading
' succeeded.
Imports System.Threading

Partial Public Class frmFlex
    Inherits MyBaseForm

    ''' <summary>
    ''' Must run before SetDeviceParameter, because that method removes tree nodes by fixed index
    ''' and expects exactly the layout built here. Any exception is logged and swallowed, so every
    ''' step after the failing line is skipped and the form stays half initialised.
    ''' </summary>
    Private Sub InitForm()
        Try
            ' doublebuffered = flicker free
            Me.SetStyle(ControlStyles.DoubleBuffer, True)
            ' UserPaint and AllPaintingInWmPaint go with DoubleBuffer; without them the buffered
            ' painting does not take effect and the panels flicker on redraw.
            Me.SetStyle(ControlStyles.UserPaint, True)
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)


            ' User controls zuweisen
            ReDim FlexProbe(3)
            ' The four probe controls all go onto Panel1h, one per probe index 0..3;
            ' SetDeviceParameter later addresses them as FlexProbe(0) to FlexProbe(3).
            Dim i As Integer
            For i = 0 To 3
                FlexProbe(i) = New uCtrlFlexProbe
                Panel1h.Controls.Add(FlexProbe(i))

                ' Hintergrundbild
                If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
                    ' Each control gets its own bitmap; sharing one bitmap between controls would
                    ' let one control's disposal or change affect the others.
                    Dim bmp As New Bitmap(408, 272, Imaging.PixelFormat.Format32bppPArgb)

                    ' The source file is drawn scaled into a new premultiplied-ARGB bitmap. The
                    ' Using block disposes the file image right away, which releases the lock
                    ' Image.FromFile holds on the file, while the copy stays alive as the
                    ' background.
                    Dim gr As Graphics = Graphics.FromImage(bmp)

                    Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1h1_2.bmp")
                        gr.DrawImage(Img, New Rectangle(0, 0, 408, 272))
                    End Using
                    ' The bitmap is now owned by the control's BackgroundImage and must not be
                    ' disposed here; only the Graphics object is released.
                    FlexProbe(i).BackgroundImage = bmp
                    gr.Dispose()
                End If
            Next

            ' Versuch das neue UserControl auszugeben
            ReDim Output(2)
            ' Three output controls go onto pnlOut, which stays hidden until selected.
            For i = 0 To 2
                Output(i) = New uCtrlOutput
                pnlOut.Controls.Add(Output(i))

                ' Hintergrundbild

                If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
                    ' Same copy-and-scale pattern as the probe controls, with a 408 x 272 size
                    ' matching the probe background.
                    Dim bmp As New Bitmap(408, 272, Imaging.PixelFormat.Format32bppPArgb)
                    Dim gr As Graphics = Graphics.FromImage(bmp)

                    Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1a0_2.bmp")
                        gr.DrawImage(Img, New Rectangle(0, 0, 408, 272))
                    End Using
                    Output(i).BackgroundImage = bmp
                    gr.Dispose()
                End If
            Next

            '----------------
            ' Hintergrund
            '----------------
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
                ' Each panel below gets a separate 680 x 360 bitmap drawn from its own file. The
                ' variables bmp and gr are reused, and each gr is disposed before being reassigned
                ' so no Graphics handle is left open.
                Dim bmp As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim gr As Graphics = Graphics.FromImage(bmp)
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1b0.bmp")
                    gr.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Panel1b.BackgroundImage = bmp
                gr.Dispose()

                bmp = New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                gr = Graphics.FromImage(bmp)
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1d0.bmp")
                    gr.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Panel1d.BackgroundImage = bmp
                gr.Dispose()

                bmp = New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                gr = Graphics.FromImage(bmp)
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1f0.bmp")
                    gr.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Panel1f.BackgroundImage = bmp
                gr.Dispose()

                bmp = New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                gr = Graphics.FromImage(bmp)
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1g0.bmp")
                    gr.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Panel1g.BackgroundImage = bmp
                gr.Dispose()

                bmp = New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                gr = Graphics.FromImage(bmp)
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1h1.bmp")
                    gr.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Panel1h.BackgroundImage = bmp
                gr.Dispose()

                bmp = New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                gr = Graphics.FromImage(bmp)
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1j0.bmp")
                    gr.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Panel1j.BackgroundImage = bmp
                gr.Dispose()

                bmp = New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                gr = Graphics.FromImage(bmp)
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1k0.bmp")
                    gr.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Panel1k.BackgroundImage = bmp
                gr.Dispose()

                ' pnlFomula and pnlOut are both drawn from the same source file, but each still
                ' receives its own bitmap instance.
                bmp = New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb) ' formular
                gr = Graphics.FromImage(bmp)
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1a0.bmp")
                    gr.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                pnlFomula.BackgroundImage = bmp
                gr.Dispose()

                bmp = New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb) ' Output
                gr = Graphics.FromImage(bmp)
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1a0.bmp")
                    gr.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                pnlOut.BackgroundImage = bmp
                gr.Dispose()
            End If

            '--------------------------------
            ' Load language-dependent texts
            '--------------------------------
            ' Baumstruktur erzeugen

            MenuItem100.Text = INI.ReadLanguageFile("[form.sys]", "000027")
            MenuItem110.Text = INI.ReadLanguageFile("[form.sys]", "000028")
            MenuItem111.Text = INI.ReadLanguageFile("[form.sys]", "000029")
            MenuItem120.Text = INI.ReadLanguageFile("[form.sys]", "000030")
            MenuItem600.Text = INI.ReadLanguageFile("[form.sys]", "000034")
            MenuItem610.Text = INI.ReadLanguageFile("[form.sys]", "000035")
            MenuItem650.Text = INI.ReadLanguageFile("[form.sys]", "000036")

            ' OEM installations hide this menu entry; its text is still loaded above.
            If IniFile.StrHW4Set.OEM Then
                MenuItem600.Visible = False
            End If

            ' Clearing first makes the top-level indices start at 0. The resulting order is 0 =
            ' 000001, 1 = 000002, 2 = 000003 with four children, 3 = 000005 with three children,
            ' 4..8 = 000007..000011. SetDeviceParameter depends on these exact positions.
            TrvSYS.Nodes.Clear()
            TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "000001"))
            TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "000002"))


            TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "000003"))
            ' Child texts share one language entry plus a numeric suffix, so the four children
            ' read as the entry followed by " 1" to " 4".
            TrvSYS.Nodes(2).Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "00004") + " 1")
            TrvSYS.Nodes(2).Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "00004") + " 2")
            TrvSYS.Nodes(2).Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "00004") + " 3")
            TrvSYS.Nodes(2).Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "00004") + " 4")

            TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "000005"))
            TrvSYS.Nodes(3).Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "00006") + " 1")
            TrvSYS.Nodes(3).Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "00006") + " 2")
            TrvSYS.Nodes(3).Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "00006") + " 3")

            TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "000007"))
            TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "000008"))
            TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "000009"))
            TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "000010"))
            TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "000011"))

            Me.Text = INI.ReadLanguageFile("[form.sys]", "000015")


            ' Only Panel1b starts visible; the other panels are shown later when their tree entry
            ' is chosen.
            pnlOut.Visible = False
            Panel1b.Visible = True
            Panel1d.Visible = False
            Panel1f.Visible = False
            Panel1g.Visible = False
            Panel1h.Visible = False
            Panel1j.Visible = False
            Panel1k.Visible = False

            StatusBarPanel1.Text = ""

            BtnOK.Text = INI.ReadLanguageFile("[form.sys]", "000013")
            BtnCancel.Text = INI.ReadLanguageFile("[form.sys]", "000014")

            lblHeader1b.Text = INI.ReadLanguageFile("[form.sys1b]", "000001")
            lblGName.Text = INI.ReadLanguageFile("[form.sys1b]", "000002")
            lblRelease.Text = INI.ReadLanguageFile("[form.sys1b]", "000003")
            lblSnr.Text = INI.ReadLanguageFile("[form.sys1b]", "000004")
            lblBText.Text = INI.ReadLanguageFile("[form.sys1b]", "000005")
            lblMaxZ.Text = INI.ReadLanguageFile("[form.sys1b]", "000006")
            lblConnectNr.Text = INI.ReadLanguageFile("[form.sys1b]", "000007")
            LLbl_newAdr.Text = INI.ReadLanguageFile("[form.sys1b]", "000011")
            lblPressConst.Text = INI.ReadLanguageFile("[form.Flex]", "000026")


            lblBG.Text = INI.ReadLanguageFile("[form.Flex]", "000027") 'background
            ' cbBG is cleared before it is filled, whereas the combo boxes below only append to
            ' whatever items they already hold.
            cbBG.Items.Clear()
            cbBG.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000051"))
            cbBG.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000052"))

            lblDeviceLock.Text = INI.ReadLanguageFile("[form.sys1b]", "000024")

            Lbl1High2.Text = INI.ReadLanguageFile("[form.Flex]", "000012")
            CBx1dHigh2.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000014"))
            CBx1dHigh2.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000015"))
            CBx1dHigh2.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000016"))

            Lbl1High.Text = INI.ReadLanguageFile("[form.Flex]", "000013")
            CBx1dHigh.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000014"))
            CBx1dHigh.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000015"))
            CBx1dHigh.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000016"))
            CBx1dHigh.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000017"))

            Lbl1dVis.Text = INI.ReadLanguageFile("[form.sys1d]", "000017")
            CBx1dVis.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000018"))
            CBx1dVis.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000019"))
            CBx1dVis.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000020"))
            CBx1dVis.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000021"))

            CBx1dTrend.Text = INI.ReadLanguageFile("[form.sys1d]", "000021")
            CBx1dAutoChange.Text = INI.ReadLanguageFile("[form.sys1d]", "000022")
            lbl1dInfo.Text = INI.ReadLanguageFile("[form.sys1d]", "000023")

            lbl1fTitle.Text = INI.ReadLanguageFile("[form.sys1f]", "000001")
            ChkBx1fclose2.Text = INI.ReadLanguageFile("[form.Flex]", "000070")
            lbl1fhelp2.Text = INI.ReadLanguageFile("[form.Flex]", "000071")


            Lbl1gTitle.Text = INI.ReadLanguageFile("[form.sys1g]", "000001")
            Lbl1gRS.Text = INI.ReadLanguageFile("[form.sys1g]", "000002")
            lbl1g_protocol.Text = INI.ReadLanguageFile("[form.sys1g]", "000009")
            lbl1gBaud.Text = INI.ReadLanguageFile("[form.sys1g]", "000010")
            lbl1gDBit.Text = INI.ReadLanguageFile("[form.sys1g]", "000011")
            lbl1gSBit.Text = INI.ReadLanguageFile("[form.sys1g]", "000012")
            lbl1gPar.Text = INI.ReadLanguageFile("[form.sys1g]", "000013")

            lbl1jTitle.Text = INI.ReadLanguageFile("[form.sys1j]", "000001")
            lbl1jPower.Text = INI.ReadLanguageFile("[form.sys1j]", "000002")
            ' These lines overwrite existing items by index instead of adding, so CBx1j must
            ' already hold at least two items and cmbUnitHumidity at least one.
            CBx1j.Items(0) = INI.ReadLanguageFile("[form.sys1j]", "000004")
            CBx1j.Items(1) = INI.ReadLanguageFile("[form.sys1j]", "000005")

            ' Shows the progress bar position as a percentage of its range. Example: Minimum 0,
            ' Maximum 200, Value 50 gives 100 * 50 / 200 = 25, displayed as "25 %".
            lblVis1j.Text = INI.ReadLanguageFile("[form.sys1j]", "000009") & " " & _
                Format(100 * (PBar1j.Value - PBar1j.Minimum) / (PBar1j.Maximum - PBar1j.Minimum), "0") & " %"
            lbl1j0.Text = INI.ReadLanguageFile("[form.sys1j]", "000010")
            lbl1j100.Text = INI.ReadLanguageFile("[form.sys1j]", "000011")
            lbl1jExPower.Text = INI.ReadLanguageFile("[form.sys1j]", "000013")

            Lbl1kHaeder.Text = INI.ReadLanguageFile("[form.sys1k]", "000001")
            lbl1klanquage.Text = INI.ReadLanguageFile("[form.sys1k]", "000002")
            LLbl1kLanguage.Text = INI.ReadLanguageFile("[form.sys1k]", "000003")
            lbl1kUnits.Text = INI.ReadLanguageFile("[form.sys1k]", "000012")
            lbl1k_H.Text = INI.ReadLanguageFile("[form.sys1k]", "000013")
            lbl1k_T.Text = INI.ReadLanguageFile("[form.sys1k]", "000014")
            lbl1k_P.Text = INI.ReadLanguageFile("[form.sys1k]", "000015")
            lbl1k_E.Text = INI.ReadLanguageFile("[form.sys1k]", "000016")
            lbl1k_DV.Text = INI.ReadLanguageFile("[form.sys1k]", "000017")
            lbl1k_DG.Text = INI.ReadLanguageFile("[form.sys1k]", "000018")

            cmbUnitHumidity.Items(0) = INI.ReadLanguageFile("[form.Flex]", "000025")

            LLbl1kUnitMetrish.Text = INI.ReadLanguageFile("[form.sys1k]", "000032")
            LLbl1kUnitEnglish.Text = INI.ReadLanguageFile("[form.sys1k]", "000033")


            rbLanguageIntern.Text = INI.ReadLanguageFile("[form.Flex]", "000053")
            rbLanguageExtern.Text = INI.ReadLanguageFile("[form.Flex]", "000054")

            lblFormulaTitle.Text = INI.ReadLanguageFile("[form.Flex]", "000011")
            ckbFormulaEnable.Text = INI.ReadLanguageFile("[form.Flex]", "000033")
            ' Builds a multi-line help text. Each line joins a translated label with a fixed list
            ' of the operators or variable names the formula accepts; every line but the last ends
            ' with vbNewLine.
            lblFormulaHelp.Text = INI.ReadLanguageFile("[form.Flex]", "000028") + ": + - * / ( )" + vbNewLine
            lblFormulaHelp.Text &= INI.ReadLanguageFile("[form.Flex]", "000029") + ": HUMI1 .. HUMI4" + vbNewLine
            lblFormulaHelp.Text &= INI.ReadLanguageFile("[form.Flex]", "000030") + ": TEMP1 .. TEMP4" + vbNewLine
            lblFormulaHelp.Text &= INI.ReadLanguageFile("[form.Flex]", "000031") + ": ANALOG1 .. ANALOG4" + vbNewLine
            lblFormulaHelp.Text &= INI.ReadLanguageFile("[form.Flex]", "000032") + ": CALC1 .. CALC4"
            lblFormulaUnit.Text = INI.ReadLanguageFile("[form.Flex]", "000034")

            ckbAlertF.Text = INI.ReadLanguageFile("[form.Flex]", "000035")
            lblAlertLow.Text = INI.ReadLanguageFile("[form.Flex]", "000036")
            lblAlertHigh.Text = INI.ReadLanguageFile("[form.Flex]", "000037")
            lblAlertHyst.Text = INI.ReadLanguageFile("[form.Flex]", "000038")


            ' Buttons sperren für User- und Service-Mode
            If meRight(eUserRights.WriteToDevice) = False Then
                ' Without the WriteToDevice right, the user cannot send settings with OK, and the
                ' link labels that would start device-changing actions are hidden.
                BtnOK.Enabled = False
                LLbl1kLanguage.Visible = False
                LLbl_newAdr.Visible = False
                llDeviceLock.Visible = False
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' In device mode the loop repeats until a read succeeds or the user picks Cancel. Ret keeps
    ''' its default value until a failure prompt sets it, so a first-try success leaves Ret unequal
    ''' to Cancel and the form stays open.
    ''' </summary>
    Private Sub frmsys_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Mode = eMode.IsDeviceSettings Then
                Dim Result As Boolean
                Dim Ret As MsgBoxResult
                Do
                    ' The wait cursor covers the blocking read, which includes the wait for the
                    ' com port inside ReadProperties.
                    Me.Cursor = Cursors.WaitCursor
                    Result = ReadProperties(INI_Index)
                    Me.Cursor = Cursors.Default
                    If Result Then
                        ShowProperties()
                    Else
                        ' error while reading
                        Ret = MsgBox(INI.ReadLanguageFile("[form.Flex]", "000066"), MsgBoxStyle.RetryCancel, INI.ReadLanguageFile("[form.Flex]", "000067"))
                    End If
                Loop Until Ret = MsgBoxResult.Cancel Or Result = True
                ' Cancel is the only way out of the loop without a successful read, and it closes
                ' the form without showing any data.
                If Ret = MsgBoxResult.Cancel Then Me.Close()
            Else
                Dim Result As Boolean
                ' In file mode the data comes from Data_Filename into the same Data structure the
                ' device read fills, so ShowProperties works the same for both sources.
                Result = Flex.LoadProperties(Data_Filename, Data)
                If Result Then
                    ' File lesen
                    ' add the filename to the caption
                    Dim filename = IO.Path.GetFileName(Data_Filename)
                    ' Only the file name, without its folder, is appended to the caption, for
                    ' example "<caption> / settings.dat".
                    Me.Text = INI.ReadLanguageFile("[form.sys]", "000015") & " / " & filename


                    ShowProperties()
                Else
                    MsgBox(INI.ReadLanguageFile("[form.Flex]", "000068"), MsgBoxStyle.OkOnly, INI.ReadLanguageFile("[form.Flex]", "000067"))
                    ' A failed file load shows a single OK message and closes the form; unlike
                    ' device mode there is no retry.
                    Me.Close()
                End If
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the device read finished without a protocol error. A busy port after
    ''' the wait, a protocol error or an exception all leave the function at its default False,
    ''' which makes the Load handler offer a retry.
    ''' </summary>
    Public Function ReadProperties(ByVal Index As Integer) As Boolean
        Try
            ' Device automatisch lesen und Daten anzeigen
            Dim Comm As Protocol.tsCommSettings

            'Com-Port lesen
            Dim PortTimeout As New Timeout(8000)

            ' Polls until the port flag is free or the timeout expires. Application.DoEvents keeps
            ' the UI responsive while waiting, so other handlers can run during this loop.
            Do Until Var.ComportIsUsed = False
                If PortTimeout.Expired Then Exit Do
                Application.DoEvents()
            Loop


            Dim Used As Boolean
            ' Test and set happen inside one lock, so of two callers that see the flag free, only
            ' the first claims the port; the second sees Used = True and skips the read.
            SyncLock Me
                Used = ComportIsUsed
                If ComportIsUsed = False Then ComportIsUsed = True
            End SyncLock

            If Used = False Then

                Comm = INI.GetComSettings(Index)
                ' Sends the read request with the unit ID's first character and the bus address
                ' taken from the INI entry at Index, filling Data and FlexStatus in place.
                If Protocol.Flex.ReadProperties(Comm, CChar(IniFile.StrUnit(Index).sUnitID), IniFile.StrUnit(Index).byUnitAddress, Data, FlexStatus) = Protocol.eError.NONE Then
                    ' A unit with an empty interface address is reported as RS485, overriding
                    ' whatever interface type the device read put into FlexStatus.
                    If IniFile.StrUnit(Index).sUnitInterfaceAdr = "" Then
                        FlexStatus.InterfaceType = "RS485"
                    End If
                    ReadProperties = True
                    ' Called only after a successful read, so the tree is pruned once against the
                    ' configuration the device just reported.
                    SetDeviceParameter(CChar(Data.sSys.sSysConf.RS_ID), Data.sSys.sSysConf) 'Device Parameter für die Visualisierung und die zu verwendenden Module laden

                    ' Probe version
                    Dim i As Integer
                    For i = 0 To 3
                        ' Every probe first gets "??" placeholders, so probes whose status is not
                        ' read below still show a defined value.
                        ProbeStatus(i).Version = "??"
                        ProbeStatus(i).SerialNumber = "??"
                        ' Status is read only for probes of type 0 that have at least one VALID
                        ' value in the measurement database; the return code of ReadProbeStatus is
                        ' not checked.
                        If Data.sADC(i).ProbeTyp = 0 Then

                            ' Read the probe status only if a value is in the measure database
                            Dim lExistingGin1 As Boolean
                            lExistingGin1 = StrMyUnitDB(Index).MyData.Probe(i).Value1Status.Value = Command.eValueStatus.VALID

                            Dim lExistingGin2 As Boolean
                            lExistingGin2 = StrMyUnitDB(Index).MyData.Probe(i).Value2Status.Value = Command.eValueStatus.VALID

                            If lExistingGin1 = True Or lExistingGin2 = True Then
                                Protocol.Flex.ReadProbeStatus(Comm, CChar(IniFile.StrUnit(Index).sUnitID), IniFile.StrUnit(Index).byUnitAddress, i, ProbeStatus(i))
                            End If
                        End If

                    Next
                End If

                ' Releases the flag claimed under the lock, which lets other com-port users
                ' proceed.
                ComportIsUsed = False    'freigeben

            End If


        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' Removes tree nodes and probe options for hardware the device reports as absent. Nodes are
    ''' removed by fixed index from the highest to the lowest, at top level 8, then 6, then 3, and
    ''' among children 2, 1, 0, so each removal leaves the lower indices still pointing at the nodes
    ''' they had in InitForm's layout.
    ''' </summary>
    Public Sub SetDeviceParameter(ByVal Id As Char, ByVal SysData As Protocol.Flex.tsSysConf)
        Try

            ' Removing top-level node 8 first keeps indices 6 and 3 valid for the checks that
            ' follow.
            If (SysData.Bits2 And &H20) = 0 Then
                ' kein 5V Output vorhanden
                TrvSYS.Nodes(8).Remove()    '5V Output entfernen
            End If

            If (SysData.Bits1 And &H80) = 0 Then
                ' kein Range switcher vorhanden
                TrvSYS.Nodes(6).Remove()    'Range entfernen
            End If

            If SysData.DAC = 0 Then
                ' kein DAC-Ausgang vorhanden
                TrvSYS.Nodes(3).Remove()    'DAC entfernen
            Else
                ' Node entfernen, wenn Modul nicht vorhanden ist
                If (SysData.DAC And 4) = 0 Then TrvSYS.Nodes(3).Nodes.RemoveAt(2)
                ' Each of the three low DAC bits keeps one child of node 3. Example: DAC = 5 (bits
                ' 1 and 4 set) clears bit 2, so only child 1 is removed and children 0 and 2
                ' remain.
                If (SysData.DAC And 2) = 0 Then TrvSYS.Nodes(3).Nodes.RemoveAt(1)
                If (SysData.DAC And 1) = 0 Then TrvSYS.Nodes(3).Nodes.RemoveAt(0)
            End If

            ' not installed options

            If ((SysData.DIO Or SysData.ADC) And 8) = 0 Then TrvSYS.Nodes(2).Nodes.RemoveAt(3)
            ' DIO and ADC are ORed, so a slot is kept if either field has its bit. Child 0 is
            ' never removed. Example: DIO = 1, ADC = 2 gives 3; bits 8 and 4 are clear, so
            ' children 3 and 2 go and two children remain.
            If ((SysData.DIO Or SysData.ADC) And 4) = 0 Then TrvSYS.Nodes(2).Nodes.RemoveAt(2)
            If ((SysData.DIO Or SysData.ADC) And 2) = 0 Then TrvSYS.Nodes(2).Nodes.RemoveAt(1)

            ' For Calc values below 2, that value is passed unchanged to all four probe controls.
            If SysData.Calc < 2 Then
                FlexProbe(0).NoCalculation(SysData.Calc)
                FlexProbe(1).NoCalculation(SysData.Calc)
                FlexProbe(2).NoCalculation(SysData.Calc)
                FlexProbe(3).NoCalculation(SysData.Calc)
            End If

            If (SysData.Bits1 And &H4) = 0 Then
                ' Index 5 of the humidity unit list is removed when bit &H4 of Bits1 is clear, so
                ' the list must hold at least six items at that point.
                cmbUnitHumidity.Items.RemoveAt(5)
            End If


            ' Each listed device ID calls NoAnalogProbes with 1 or 0 on every probe control; IDs
            ' not listed leave the analog probe options untouched.
            For i = 0 To 3

                ' remove analog probes of the probe if not possible
                If CStr(Id) = "2" Then FlexProbe(i).NoAnalogProbes(1)
                If CStr(Id) = "0" Then FlexProbe(i).NoAnalogProbes(0)
                If CStr(Id) = "u" Then FlexProbe(i).NoAnalogProbes(0)
                If CStr(Id) = "1" Then FlexProbe(i).NoAnalogProbes(1)
                If CStr(Id) = "5" Then FlexProbe(i).NoAnalogProbes(0)
                If CStr(Id) = "R" Then FlexProbe(i).NoAnalogProbes(0)
                If CStr(Id) = "6" Then FlexProbe(i).NoAnalogProbes(0)
                If CStr(Id) = "i" Then FlexProbe(i).NoAnalogProbes(0)
                If CStr(Id) = "I" Then FlexProbe(i).NoAnalogProbes(0)


            Next

        Catch ex As Exception
            ' A failed removal is logged and aborts the rest of the pruning, but ReadProperties
            ' still returns True.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
