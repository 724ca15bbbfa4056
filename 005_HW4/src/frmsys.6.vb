' Rebuilds the system-configuration dialog's content in one pass. SetSys empties the navigation
' tree and, if a setting allows it, paints a bitmap from the program's picture folder onto each
' settings panel. It then takes every caption, menu text, tree node and combo-box entry from the
' language file by section and key, and blanks the address and result fields. It shows Panel1a and
' hides the other settings panels and pnlInfo. One Try covers the whole sequence, so an error logs
' an event and leaves the rest of the form unset.
Partial Public Class frmsys
    Inherits MyBaseForm

    ''' <summary>
    ''' Call this again whenever the dialog must be reset or re-localized. It clears and rebuilds
    ''' the tree instead of adding to it, and it rewrites every text it touches, so a second call
    ''' gives the same state as the first. Settings values, such as selected combo indices or slider
    ''' positions, are not set here; only captions, list entries and a few blanked fields are.
    ''' </summary>
    Private Sub SetSys()
        ' Every step shares this one Try. If one step throws, for example a missing picture file
        ' or a combo box with fewer designer items than an index below, control jumps to the
        ' Catch. Everything after that step is then skipped for this call.
        Try

            ' Clearing first matters for more than tidiness. The child nodes further down are
            ' attached through the fixed indices Nodes(4) and Nodes(11), which are only correct
            ' when the collection starts empty.
            Me.TrvSYS.Nodes.Clear()

#Region "Set Backgroud Pictures"
            ' With this setting off, the painting block is skipped completely and every panel
            ' keeps whatever background it already has.
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then

                ' Each panel gets a fresh 680 x 360 bitmap in premultiplied 32-bit ARGB, and the
                ' picture file is drawn into it. This decouples the panel from the file: the file
                ' image can be released while the panel keeps its own copy.
                Dim bmp1a As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                ' The Graphics object draws onto bmp1a only. It is disposed once the bitmap has
                ' been handed to the panel, because the bitmap, not the Graphics, is what must
                ' stay alive.
                Dim gr1a As Graphics = Graphics.FromImage(bmp1a)
                ' Image.FromFile keeps the file open until the image is disposed. The Using block
                ' releases it straight after drawing, so the picture file is not held locked while
                ' the dialog is open.
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1a0.bmp")
                    ' Drawing into a destination rectangle scales the source to exactly 680 x 360.
                    ' A smaller or larger file is stretched or shrunk, never cropped.
                    gr1a.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                ' The panel now references bmp1a and goes on showing it after this method returns,
                ' so the bitmap itself is not disposed here.
                Me.Panel1a.BackgroundImage = bmp1a
                gr1a.Dispose()

                ' Panels 1b to 1L repeat the same load, scale, assign and dispose pattern, each
                ' with its own file from the picture folder.
                Dim bmp1b As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim gr1b As Graphics = Graphics.FromImage(bmp1b)
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1b0.bmp")
                    gr1b.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1b.BackgroundImage = bmp1b
                gr1b.Dispose()

                Dim bmp1c As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim gr1c As Graphics = Graphics.FromImage(bmp1c)
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1c0.bmp")
                    gr1c.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1c.BackgroundImage = bmp1c
                gr1c.Dispose()

                Dim bmp1d As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim gr1d As Graphics = Graphics.FromImage(bmp1d)
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1d0.bmp")
                    gr1d.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1d.BackgroundImage = bmp1d
                gr1d.Dispose()

                Dim bmp1e As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim gr1e As Graphics = Graphics.FromImage(bmp1e)
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1e0.bmp")
                    gr1e.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1e.BackgroundImage = bmp1e
                gr1e.Dispose()

                Dim bmp1f As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim gr1f As Graphics = Graphics.FromImage(bmp1f)
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1f0.bmp")
                    gr1f.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1f.BackgroundImage = bmp1f
                gr1f.Dispose()

                Dim bmp1g As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim gr1g As Graphics = Graphics.FromImage(bmp1g)
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1g0.bmp")
                    gr1g.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1g.BackgroundImage = bmp1g
                gr1g.Dispose()

                ' Panel1h0 takes the picture file ending in h0.
                Dim bmp1h0 As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim gr1h0 As Graphics = Graphics.FromImage(bmp1h0)
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1h0.bmp")
                    gr1h0.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1h0.BackgroundImage = bmp1h0
                gr1h0.Dispose()

                ' Panel1h is the one panel here painted from a file ending in 1 rather than 0
                ' (picSYS1h1.bmp). Renaming either h file affects only its own panel.
                Dim bmp1h1 As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim gr1h1 As Graphics = Graphics.FromImage(bmp1h1)
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1h1.bmp")
                    gr1h1.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1h.BackgroundImage = bmp1h1
                gr1h1.Dispose()

                Dim bmp1i As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim gr1i As Graphics = Graphics.FromImage(bmp1i)
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1i0.bmp")
                    gr1i.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1i.BackgroundImage = bmp1i
                gr1i.Dispose()

                Dim bmp1j As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim gr1j As Graphics = Graphics.FromImage(bmp1j)
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1j0.bmp")
                    gr1j.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1j.BackgroundImage = bmp1j
                gr1j.Dispose()

                Dim bmp1k As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim gr1k As Graphics = Graphics.FromImage(bmp1k)
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1k0.bmp")
                    gr1k.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1k.BackgroundImage = bmp1k
                gr1k.Dispose()

                Dim bmp1l As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim gr1l As Graphics = Graphics.FromImage(bmp1l)
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1l0.bmp")
                    gr1l.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1L.BackgroundImage = bmp1l
                gr1l.Dispose()

                ' pnlInfo reuses the same picture file as Panel1a, so both show an identical
                ' background. The file is read a second time rather than sharing bmp1a, which
                ' gives each panel its own bitmap.
                Dim bmpInfo As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim grInfo As Graphics = Graphics.FromImage(bmpInfo)
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1a0.bmp")
                    grInfo.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.pnlInfo.BackgroundImage = bmpInfo
                grInfo.Dispose()

            End If
#End Region

            ' Menu captions come from the [form.sys] section. Each text is looked up by a
            ' six-digit key, and the keys need not follow the menu order.
            Me.MenuItem100.Text = Var.INI.ReadLanguageFile("[form.sys]", "000027")
            Me.MenuItem110.Text = Var.INI.ReadLanguageFile("[form.sys]", "000028")
            Me.MenuItem111.Text = Var.INI.ReadLanguageFile("[form.sys]", "000029")
            Me.MenuItem120.Text = Var.INI.ReadLanguageFile("[form.sys]", "000030")
            Me.MenuItem400.Text = Var.INI.ReadLanguageFile("[form.sys]", "000031")
            Me.MenuItem430.Text = Var.INI.ReadLanguageFile("[form.sys]", "000048")

            Me.MenuItem600.Text = Var.INI.ReadLanguageFile("[form.sys]", "000034")
            Me.MenuItem610.Text = Var.INI.ReadLanguageFile("[form.sys]", "000035")
            Me.MenuItem650.Text = Var.INI.ReadLanguageFile("[form.sys]", "000036")
            ' In OEM mode MenuItem600 is hidden after its text has been set. Its caption is still
            ' filled, so switching the flag needs no further localization.
            If IniFile.StrHW4Set.OEM = True Then
                Me.MenuItem600.Visible = False
            End If

            ' Starting state: the info panel is hidden and, of the twelve settings panels listed
            ' below, only Panel1a is visible.
            Me.pnlInfo.Visible = False

            ' A caller that later shows a different panel must hide Panel1a itself; nothing here
            ' records which panel is current.
            Me.Panel1a.Visible = True
            Me.Panel1b.Visible = False
            Me.Panel1c.Visible = False
            Me.Panel1d.Visible = False
            Me.Panel1e.Visible = False
            Me.Panel1f.Visible = False
            Me.Panel1g.Visible = False
            Me.Panel1h.Visible = False
            Me.Panel1i.Visible = False
            Me.Panel1j.Visible = False
            Me.Panel1k.Visible = False
            Me.Panel1L.Visible = False

            ' Top-level nodes are added in a fixed order, and later code reaches some of them by
            ' position. Example: the five Adds from here through key 000049 put that node at index
            ' 4, and the Add with key 000012 becomes index 11. Inserting another top-level Add
            ' above either would shift that index and attach the children to the wrong parent.
            TrvSYS.Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000001"))        'Geraet
            TrvSYS.Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000002"))        'Grundfunktionen
            TrvSYS.Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000003"))        'Werte
            TrvSYS.Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000004"))
            ' This is index 4, the parent for the three child nodes added right after it.
            TrvSYS.Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000049"))
            ' The children go under Nodes(4) in order, so within that branch they sit at indices
            ' 0, 1 and 2.
            TrvSYS.Nodes(4).Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000016"))   'Out1
            TrvSYS.Nodes(4).Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000017"))   'Out2
            TrvSYS.Nodes(4).Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000018"))   'Out3
            ' Adding top-level nodes resumes here at index 5, after the branch for index 4 is
            ' complete.
            TrvSYS.Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000006"))        'LEDs
            TrvSYS.Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000007"))        'Tasten
            TrvSYS.Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000008"))        'Stromsparen
            TrvSYS.Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000009"))        'LogBuch
            TrvSYS.Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000010"))        'Schnittstellen
            TrvSYS.Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000011"))        'Alarme
            ' This is the twelfth top-level node, index 11. The five Adds below attach its
            ' children, which get indices 0 to 4 inside that branch.
            TrvSYS.Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000012"))        'Module
            TrvSYS.Nodes(11).Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000019")) 'Modul 1
            TrvSYS.Nodes(11).Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000020")) 'Modul 2
            TrvSYS.Nodes(11).Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000021")) 'Modul 3
            TrvSYS.Nodes(11).Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000022")) 'Modul 4
            TrvSYS.Nodes(11).Nodes.Add(Var.INI.ReadLanguageFile("[form.sys]", "000023")) 'Modul 5

            ' The window caption also comes from [form.sys], so the title changes with the chosen
            ' language like every other text.
            Me.Text = Var.INI.ReadLanguageFile("[form.sys]", "000015")                'Konfiguration Angaben
            ' All three lblFName labels take the same text from section [form.sys1h], key 000033,
            ' so they always read alike.
            Me.lblFName_1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000033")
            Me.lblFName_2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000033")
            Me.lblFName_3.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000033")
            ' The address-entry text boxes and the three result labels are blanked so that no
            ' earlier data survives a rebuild. They stay empty until other code fills them.
            Me.TxBAdr.Text = ""
            Me.TxBCip.Text = ""
            Me.TxBCompany.Text = ""
            Me.TxBCountry.Text = ""
            Me.TxBName.Text = ""
            Me.TxBTel.Text = ""
            Me.TxBTown.Text = ""
            Me.LblResultGName.Text = ""
            Me.LblResultRelease.Text = ""
            Me.LblResultSnr.Text = ""

            ' The OK, adopt and cancel button texts share the [form.sys] section with the menu and
            ' tree texts.
            Me.BtnOK.Text = Var.INI.ReadLanguageFile("[form.sys]", "000013")         'Ok
            Me.btAdopt.Text = Var.INI.ReadLanguageFile("[form.sys]", "000050") ' Übernehmen
            Me.BtnCancel.Text = Var.INI.ReadLanguageFile("[form.sys]", "000014")     'Abbruch
            ' The status bar starts empty on each rebuild, so no message from earlier use of the
            ' dialog remains.
            Me.StatusBarPanel1.Text = ""

            ' From here on, each settings panel draws its texts from its own section, whose name
            ' matches the panel suffix: [form.sys1a] for panel 1a, [form.sys1b] for 1b, and so on.
            Me.LblHeader1a.Text = Var.INI.ReadLanguageFile("[form.sys1a]", "000001")
            Me.lblName.Text = Var.INI.ReadLanguageFile("[form.sys1a]", "000002")
            Me.LblCompany.Text = Var.INI.ReadLanguageFile("[form.sys1a]", "000003")
            Me.LblAdr.Text = Var.INI.ReadLanguageFile("[form.sys1a]", "000004")
            Me.LblCip.Text = Var.INI.ReadLanguageFile("[form.sys1a]", "000005")
            Me.LblCountry.Text = Var.INI.ReadLanguageFile("[form.sys1a]", "000006")
            Me.LblTel.Text = Var.INI.ReadLanguageFile("[form.sys1a]", "000007")

            Me.ChBx2.Text = Var.INI.ReadLanguageFile("[form.sys1a]", "000010")
            Me.LkLLoadLogo.Text = Var.INI.ReadLanguageFile("[form.sys1a]", "000013")
            Me.LkLShowLogo.Text = Var.INI.ReadLanguageFile("[form.sys1a]", "000011")
            Me.lblInfo.Text = Var.INI.ReadLanguageFile("[form.sys1a]", "000012")

            Me.lblHeader1b.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000001")
            Me.lblGName.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000002")
            Me.lblRelease.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000003")
            Me.lblSnr.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000004")
            Me.lblBText.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000005")
            Me.lblMaxZ.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000006")
            Me.lblConnectNr.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000007")

            Me.LblNow.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000010")
            Me.LLbl_newAdr.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000011")
            Me.LLblsendNew.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000012")

            ' This label has no Me. prefix but refers to the same form member as the others.
            lblDeviceLock.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000024")

            ' The panel 1c captions, including the check-box texts, come from section
            ' [form.sys1c].
            Me.lbl1cTitle.Text = Var.INI.ReadLanguageFile("[form.sys1c]", "000001")
            Me.lbl1cTon.Text = Var.INI.ReadLanguageFile("[form.sys1c]", "000002")
            Me.CBx1cTaste.Text = Var.INI.ReadLanguageFile("[form.sys1c]", "000003")
            Me.LLblSim.Text = Var.INI.ReadLanguageFile("[form.sys1c]", "000004")
            Me.CBx1cSys.Text = Var.INI.ReadLanguageFile("[form.sys1c]", "000005")
            Me.CBxAl.Text = Var.INI.ReadLanguageFile("[form.sys1c]", "000006")
            Me.lbl1cInfo.Text = Var.INI.ReadLanguageFile("[form.sys1c]", "000007")
            Me.lbl1cFrequenz.Text = Var.INI.ReadLanguageFile("[form.sys1c]", "000011")

            ' Assigning Items(n) replaces an existing entry and does not add one. CBx1c must
            ' therefore already hold at least three items from the designer; otherwise the
            ' assignment throws and the Catch skips everything below.
            Me.CBx1c.Items(0) = Var.INI.ReadLanguageFile("[form.sys1c]", "000008")
            Me.CBx1c.Items(1) = Var.INI.ReadLanguageFile("[form.sys1c]", "000009")
            Me.CBx1c.Items(2) = Var.INI.ReadLanguageFile("[form.sys1c]", "000010")

            Me.Lbl1dIntervall.Text = Var.INI.ReadLanguageFile("[form.sys1d]", "000003")
            ' CBx1dDisp needs nine designer items, indices 0 to 8, matching keys 000004 to 000012
            ' in order.
            Me.CBx1dDisp.Items(0) = Var.INI.ReadLanguageFile("[form.sys1d]", "000004")
            Me.CBx1dDisp.Items(1) = Var.INI.ReadLanguageFile("[form.sys1d]", "000005")
            Me.CBx1dDisp.Items(2) = Var.INI.ReadLanguageFile("[form.sys1d]", "000006")
            Me.CBx1dDisp.Items(3) = Var.INI.ReadLanguageFile("[form.sys1d]", "000007")
            Me.CBx1dDisp.Items(4) = Var.INI.ReadLanguageFile("[form.sys1d]", "000008")
            Me.CBx1dDisp.Items(5) = Var.INI.ReadLanguageFile("[form.sys1d]", "000009")
            Me.CBx1dDisp.Items(6) = Var.INI.ReadLanguageFile("[form.sys1d]", "000010")
            Me.CBx1dDisp.Items(7) = Var.INI.ReadLanguageFile("[form.sys1d]", "000011")
            Me.CBx1dDisp.Items(8) = Var.INI.ReadLanguageFile("[form.sys1d]", "000012")

            Me.Lbl1dAutoOff.Text = Var.INI.ReadLanguageFile("[form.sys1d]", "000028")
            ' CBx1dAutoOff needs six designer items. Its keys do not run in sequence because some
            ' entries borrow texts from the display-interval list above.
            Me.CBx1dAutoOff.Items(0) = Var.INI.ReadLanguageFile("[form.sys1d]", "000029")
            ' This entry reuses key 000007, the same text as CBx1dDisp item 3. Changing that
            ' language entry changes both lists.
            Me.CBx1dAutoOff.Items(1) = Var.INI.ReadLanguageFile("[form.sys1d]", "000007")    '1min
            Me.CBx1dAutoOff.Items(2) = Var.INI.ReadLanguageFile("[form.sys1d]", "000030")
            ' This entry reuses key 000009, shared with CBx1dDisp item 5.
            Me.CBx1dAutoOff.Items(3) = Var.INI.ReadLanguageFile("[form.sys1d]", "000009")    '10min
            Me.CBx1dAutoOff.Items(4) = Var.INI.ReadLanguageFile("[form.sys1d]", "000031")
            Me.CBx1dAutoOff.Items(5) = Var.INI.ReadLanguageFile("[form.sys1d]", "000032")    'never

            Me.Lbl1High.Text = Var.INI.ReadLanguageFile("[form.sys1d]", "000013")
            ' CBx1dHigh needs three designer items, CBx1dVis two and cbBacklight three, filled in
            ' key order.
            Me.CBx1dHigh.Items(0) = Var.INI.ReadLanguageFile("[form.sys1d]", "000014")
            Me.CBx1dHigh.Items(1) = Var.INI.ReadLanguageFile("[form.sys1d]", "000015")
            Me.CBx1dHigh.Items(2) = Var.INI.ReadLanguageFile("[form.sys1d]", "000016")

            Me.Lbl1dVis.Text = Var.INI.ReadLanguageFile("[form.sys1d]", "000017")
            Me.CBx1dVis.Items(0) = Var.INI.ReadLanguageFile("[form.sys1d]", "000018")
            Me.CBx1dVis.Items(1) = Var.INI.ReadLanguageFile("[form.sys1d]", "000019")

            Me.lblBacklight.Text = Var.INI.ReadLanguageFile("[form.sys1d]", "000035")
            Me.cbBacklight.Items(0) = Var.INI.ReadLanguageFile("[form.sys1d]", "000036")
            Me.cbBacklight.Items(1) = Var.INI.ReadLanguageFile("[form.sys1d]", "000037")
            Me.cbBacklight.Items(2) = Var.INI.ReadLanguageFile("[form.sys1d]", "000038")

            ' CBx1dTrend and CBx1dAutoChange get caption text only; their checked state is left as
            ' it is.
            Me.CBx1dTrend.Text = Var.INI.ReadLanguageFile("[form.sys1d]", "000021")
            Me.CBx1dAutoChange.Text = Var.INI.ReadLanguageFile("[form.sys1d]", "000022")
            Me.lbl1dInfo.Text = Var.INI.ReadLanguageFile("[form.sys1d]", "000023")
            ' The contrast caption appends the slider's current position as a percentage: 100 *
            ' (Value - Minimum) / (Maximum - Minimum), rounded to a whole number by the "0"
            ' format. Example: Minimum 0, Maximum 20, Value 15 gives 75, shown as "[75 %]". VB's /
            ' operator divides in floating point, so 1 of 3 steps becomes 33.33 and shows as 33.
            ' The figure reflects the slider at the moment SetSys runs.
            Me.lbl1dKontrast.Text = Var.INI.ReadLanguageFile("[form.sys1d]", "000024") & " [" & Format(100 * (Me.TrackBar1d.Value - Me.TrackBar1d.Minimum) / (Me.TrackBar1d.Maximum - Me.TrackBar1d.Minimum), "0") & " %]"
            Me.Lbl1d0.Text = Var.INI.ReadLanguageFile("[form.sys1d]", "000025")
            Me.Lbl1d100.Text = Var.INI.ReadLanguageFile("[form.sys1d]", "000026")
            Me.LLbl1d.Text = Var.INI.ReadLanguageFile("[form.sys1d]", "000027")

            ' The LED panel texts come from [form.sys1e]. The two radio buttons get their captions
            ' here, but their checked state is left unchanged.
            Me.Lbl1eTitle.Text = Var.INI.ReadLanguageFile("[form.sys1e]", "000001")
            Me.ChkBx1eLedGreen.Text = Var.INI.ReadLanguageFile("[form.sys1e]", "000003")
            Me.Lbl1egr2.Text = Var.INI.ReadLanguageFile("[form.sys1e]", "000004")
            Me.ChkBx1eLedRed.Text = Var.INI.ReadLanguageFile("[form.sys1e]", "000005")
            Me.Lbl1erot2.Text = Var.INI.ReadLanguageFile("[form.sys1e]", "000006")
            Me.Lbl1eInfo.Text = Var.INI.ReadLanguageFile("[form.sys1e]", "000007")
            Me.LLbl1egr.Text = Var.INI.ReadLanguageFile("[form.sys1e]", "000008")
            Me.LLbl1erot.Text = Var.INI.ReadLanguageFile("[form.sys1e]", "000009")
            Me.rb1eHoldAlertOff.Text = Var.INI.ReadLanguageFile("[form.sys1e]", "000010")
            Me.rb1eHoldAlertOn.Text = Var.INI.ReadLanguageFile("[form.sys1e]", "000011")
            Me.LLbl1eConfirmAlert.Text = Var.INI.ReadLanguageFile("[form.sys1e]", "000012")

            ' The panel 1f check boxes and their help labels are filled in pairs from consecutive
            ' keys, 000003 to 000006.
            Me.lbl1fTitle.Text = Var.INI.ReadLanguageFile("[form.sys1f]", "000001")
            Me.ChkBx1fclose1.Text = Var.INI.ReadLanguageFile("[form.sys1f]", "000003")
            Me.lbl1fhelp1.Text = Var.INI.ReadLanguageFile("[form.sys1f]", "000004")
            Me.ChkBx1fclose2.Text = Var.INI.ReadLanguageFile("[form.sys1f]", "000005")
            Me.lbl1fhelp2.Text = Var.INI.ReadLanguageFile("[form.sys1f]", "000006")

            ' The panel 1g interface texts come from [form.sys1g]. Only captions are set; the
            ' protocol and line-setting values are left to other code.
            Me.Lbl1gTitle.Text = Var.INI.ReadLanguageFile("[form.sys1g]", "000001")
            Me.Lbl1gRS.Text = Var.INI.ReadLanguageFile("[form.sys1g]", "000002")

            Me.lbl1g_protocol.Text = Var.INI.ReadLanguageFile("[form.sys1g]", "000009")
            Me.lbl1gBaud.Text = Var.INI.ReadLanguageFile("[form.sys1g]", "000010")
            Me.lbl1gDBit.Text = Var.INI.ReadLanguageFile("[form.sys1g]", "000011")
            Me.lbl1gSBit.Text = Var.INI.ReadLanguageFile("[form.sys1g]", "000012")
            Me.lbl1gPar.Text = Var.INI.ReadLanguageFile("[form.sys1g]", "000013")

            ' The first of three identical groups of controls, suffixes _1, _2 and _3. Each group
            ' reads exactly the same [form.sys1h] keys, so a wording change in the language file
            ' reaches all three at once.
            Me.lblFtype_1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000005")
            Me.lblFSnr_1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000006")
            Me.lblFjus_1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000007")
            Me.lblFCalc_1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000008")
            Me.lblFPress_1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000009")
            Me.lblFConst_1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000010")
            Me.CBxH_1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000011")
            Me.CBxT_1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000012")
            Me.CBxC_1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000013")
            Me.LblLo_1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000014")
            Me.lbl_Hi_1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000015")
            Me.lblHy_1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000016")
            ' CBxCalc_1 needs eleven designer items, indices 0 to 10, for keys 000017 to 000027.
            Me.CBxCalc_1.Items(0) = Var.INI.ReadLanguageFile("[form.sys1h]", "000017")
            Me.CBxCalc_1.Items(1) = Var.INI.ReadLanguageFile("[form.sys1h]", "000018")
            Me.CBxCalc_1.Items(2) = Var.INI.ReadLanguageFile("[form.sys1h]", "000019")
            Me.CBxCalc_1.Items(3) = Var.INI.ReadLanguageFile("[form.sys1h]", "000020")
            Me.CBxCalc_1.Items(4) = Var.INI.ReadLanguageFile("[form.sys1h]", "000021")
            Me.CBxCalc_1.Items(5) = Var.INI.ReadLanguageFile("[form.sys1h]", "000022")
            Me.CBxCalc_1.Items(6) = Var.INI.ReadLanguageFile("[form.sys1h]", "000023")
            Me.CBxCalc_1.Items(7) = Var.INI.ReadLanguageFile("[form.sys1h]", "000024")
            Me.CBxCalc_1.Items(8) = Var.INI.ReadLanguageFile("[form.sys1h]", "000025")
            Me.CBxCalc_1.Items(9) = Var.INI.ReadLanguageFile("[form.sys1h]", "000026")
            Me.CBxCalc_1.Items(10) = Var.INI.ReadLanguageFile("[form.sys1h]", "000027")
            ' CBxPress_1 needs five designer items, indices 0 to 4, for keys 000028 to 000032.
            Me.CBxPress_1.Items(0) = Var.INI.ReadLanguageFile("[form.sys1h]", "000028")
            Me.CBxPress_1.Items(1) = Var.INI.ReadLanguageFile("[form.sys1h]", "000029")
            Me.CBxPress_1.Items(2) = Var.INI.ReadLanguageFile("[form.sys1h]", "000030")
            Me.CBxPress_1.Items(3) = Var.INI.ReadLanguageFile("[form.sys1h]", "000031")
            Me.CBxPress_1.Items(4) = Var.INI.ReadLanguageFile("[form.sys1h]", "000032")

            ' This second group mirrors the first key for key. When a control is added to one
            ' group, the matching lines must be added to the other two.
            Me.lblFtype_2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000005")
            Me.lblFSnr_2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000006")
            Me.lblFjus_2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000007")
            Me.lblFCalc_2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000008")
            Me.lblFPress_2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000009")
            Me.lblFConst_2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000010")
            Me.CBxH_2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000011")
            Me.CBxT_2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000012")
            Me.CBxC_2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000013")
            Me.LblLo_2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000014")
            Me.lbl_Hi_2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000015")
            Me.lblHy_2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000016")
            Me.CBxCalc_2.Items(0) = Var.INI.ReadLanguageFile("[form.sys1h]", "000017")
            Me.CBxCalc_2.Items(1) = Var.INI.ReadLanguageFile("[form.sys1h]", "000018")
            Me.CBxCalc_2.Items(2) = Var.INI.ReadLanguageFile("[form.sys1h]", "000019")
            Me.CBxCalc_2.Items(3) = Var.INI.ReadLanguageFile("[form.sys1h]", "000020")
            Me.CBxCalc_2.Items(4) = Var.INI.ReadLanguageFile("[form.sys1h]", "000021")
            Me.CBxCalc_2.Items(5) = Var.INI.ReadLanguageFile("[form.sys1h]", "000022")
            Me.CBxCalc_2.Items(6) = Var.INI.ReadLanguageFile("[form.sys1h]", "000023")
            Me.CBxCalc_2.Items(7) = Var.INI.ReadLanguageFile("[form.sys1h]", "000024")
            Me.CBxCalc_2.Items(8) = Var.INI.ReadLanguageFile("[form.sys1h]", "000025")
            Me.CBxCalc_2.Items(9) = Var.INI.ReadLanguageFile("[form.sys1h]", "000026")
            Me.CBxCalc_2.Items(10) = Var.INI.ReadLanguageFile("[form.sys1h]", "000027")
            Me.CBxPress_2.Items(0) = Var.INI.ReadLanguageFile("[form.sys1h]", "000028")
            Me.CBxPress_2.Items(1) = Var.INI.ReadLanguageFile("[form.sys1h]", "000029")
            Me.CBxPress_2.Items(2) = Var.INI.ReadLanguageFile("[form.sys1h]", "000030")
            Me.CBxPress_2.Items(3) = Var.INI.ReadLanguageFile("[form.sys1h]", "000031")
            Me.CBxPress_2.Items(4) = Var.INI.ReadLanguageFile("[form.sys1h]", "000032")

            'Drehflügel
            Me.lblFtype_3.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000005")
            ' The third group repeats the same keys. Its CBxCalc_3 and CBxPress_3 lists also need
            ' eleven and five designer items.
            Me.lblFSnr_3.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000006")
            Me.lblFjus_3.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000007")
            Me.lblFCalc_3.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000008")
            Me.lblFPress_3.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000009")
            Me.lblFConst_3.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000010")
            Me.CBxH_3.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000011")
            Me.CBxT_3.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000012")
            Me.CBxC_3.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000013")
            Me.LblLo_3.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000014")
            Me.lbl_Hi_3.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000015")
            Me.lblHy_3.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000016")
            Me.CBxCalc_3.Items(0) = Var.INI.ReadLanguageFile("[form.sys1h]", "000017")
            Me.CBxCalc_3.Items(1) = Var.INI.ReadLanguageFile("[form.sys1h]", "000018")
            Me.CBxCalc_3.Items(2) = Var.INI.ReadLanguageFile("[form.sys1h]", "000019")
            Me.CBxCalc_3.Items(3) = Var.INI.ReadLanguageFile("[form.sys1h]", "000020")
            Me.CBxCalc_3.Items(4) = Var.INI.ReadLanguageFile("[form.sys1h]", "000021")
            Me.CBxCalc_3.Items(5) = Var.INI.ReadLanguageFile("[form.sys1h]", "000022")
            Me.CBxCalc_3.Items(6) = Var.INI.ReadLanguageFile("[form.sys1h]", "000023")
            Me.CBxCalc_3.Items(7) = Var.INI.ReadLanguageFile("[form.sys1h]", "000024")
            Me.CBxCalc_3.Items(8) = Var.INI.ReadLanguageFile("[form.sys1h]", "000025")
            Me.CBxCalc_3.Items(9) = Var.INI.ReadLanguageFile("[form.sys1h]", "000026")
            Me.CBxCalc_3.Items(10) = Var.INI.ReadLanguageFile("[form.sys1h]", "000027")
            Me.CBxPress_3.Items(0) = Var.INI.ReadLanguageFile("[form.sys1h]", "000028")
            Me.CBxPress_3.Items(1) = Var.INI.ReadLanguageFile("[form.sys1h]", "000029")
            Me.CBxPress_3.Items(2) = Var.INI.ReadLanguageFile("[form.sys1h]", "000030")
            Me.CBxPress_3.Items(3) = Var.INI.ReadLanguageFile("[form.sys1h]", "000031")
            Me.CBxPress_3.Items(4) = Var.INI.ReadLanguageFile("[form.sys1h]", "000032")

            ' The panel 1i texts for memory, module options and the log-file settings come from
            ' section [form.sys1i].
            Me.lbl1iName_SerieNr.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000004")
            Me.lbl1iMemMAX.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000005")
            Me.lbl1iMem.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000006")
            Me.lbl1iMem_rest.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000007")
            Me.lblMem0.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000009")
            Me.lblMem100.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000010")
            Me.lbl1iModTitle.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000011")
            ' Each of the two radio buttons is paired with an info label from the next key: 000012
            ' with 000013, and 000014 with 000015.
            Me.RBt1i1.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000012")
            Me.lbl_InfoRBt1i1.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000013")
            Me.RBt1i2.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000014")
            Me.lbl_InfoRBt1i2.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000015")

            ' Only the texts of these check boxes and the label are set. Whether the flash alert
            ' or old-file deletion is enabled is not changed here.
            Me.ckbEnableFlashAlert.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000020")
            Me.ckbDeleteOldFiles.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000021")
            Me.lblMaxLogFiles.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000022")

            ' The panel 1j power texts come from [form.sys1j]. CBx1j needs at least two designer
            ' items.
            Me.lbl1jTitle.Text = Var.INI.ReadLanguageFile("[form.sys1j]", "000001")
            Me.lbl1jPower.Text = Var.INI.ReadLanguageFile("[form.sys1j]", "000002")
            Me.CBx1j.Items(0) = Var.INI.ReadLanguageFile("[form.sys1j]", "000004")
            Me.CBx1j.Items(1) = Var.INI.ReadLanguageFile("[form.sys1j]", "000005")
            ' The same percentage formula as the contrast caption, applied to PBar1j but shown
            ' without brackets. Example: Minimum 0, Maximum 100, Value 42 gives "42 %" after the
            ' label text and a space.
            Me.lblVis1j.Text = Var.INI.ReadLanguageFile("[form.sys1j]", "000009") & " " & Format(100 * (Me.PBar1j.Value - Me.PBar1j.Minimum) / (Me.PBar1j.Maximum - Me.PBar1j.Minimum), "0") & " %"
            Me.lbl1j0.Text = Var.INI.ReadLanguageFile("[form.sys1j]", "000010")
            Me.lbl1j100.Text = Var.INI.ReadLanguageFile("[form.sys1j]", "000011")
            Me.lbl1jExPower.Text = Var.INI.ReadLanguageFile("[form.sys1j]", "000013")
            ' These two alert check boxes get caption text only, like the flash-alert box in panel
            ' 1i.
            Me.ckbEnableLowBattAlert.Text = Var.INI.ReadLanguageFile("[form.sys1j]", "000020")
            Me.ckbEnablePowerSupplyAlert.Text = Var.INI.ReadLanguageFile("[form.sys1j]", "000021")

            ' The panel 1k regional texts come from [form.sys1k]. The trailing notes give the
            ' meaning of each key.
            Me.Lbl1kHaeder.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000001")                            'Kopfdaten
            Me.lbl1klanquage.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000002")                          'Language
            Me.LLbl1kLanguage.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000003")                         'Here you can select the Language
            Me.lbl1kData.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000004")                              'Datum
            ' cmb1kData needs three designer items for the three date-order texts. Which format is
            ' selected is not changed here.
            Me.cmb1kData.Items(0) = Var.INI.ReadLanguageFile("[form.sys1k]", "000005")                          'tt.mm.jjjj
            Me.cmb1kData.Items(1) = Var.INI.ReadLanguageFile("[form.sys1k]", "000006")                          'mm/dd/yyyy
            Me.cmb1kData.Items(2) = Var.INI.ReadLanguageFile("[form.sys1k]", "000007")                          'yyyy-mm-dd
            Me.lbl1kchardata.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000008")
            Me.lbl1kTime.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000009")                              'Zeit
            Me.lbl1kchartime.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000011")
            Me.lbl1kUnits.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000012")                             'Physikalische Einheiten
            Me.lbl1k_H.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000013")                                'H
            Me.lbl1k_T.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000014")                                'T
            Me.lbl1k_P.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000015")                                'P
            Me.lbl1k_E.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000016")                                'E
            Me.lbl1k_DV.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000017")                               'Dv
            Me.lbl1k_DG.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000018")                               'DG
            ' Each unit combo is filled separately and needs its own number of designer items: two
            ' for humidity, temperature, enthalpy, concentration and absolute humidity, and three
            ' for pressure.
            Me.cmbUnitHumidity.Items(0) = Var.INI.ReadLanguageFile("[form.sys1k]", "000019")                    '%
            Me.cmbUnitHumidity.Items(1) = Var.INI.ReadLanguageFile("[form.sys1k]", "000020")                    'g/kg
            Me.cmbUnitTemperature.Items(0) = Var.INI.ReadLanguageFile("[form.sys1k]", "000021")
            Me.cmbUnitTemperature.Items(1) = Var.INI.ReadLanguageFile("[form.sys1k]", "000022")
            Me.cmbUnitPressure.Items(0) = Var.INI.ReadLanguageFile("[form.sys1k]", "000023")                      'hPa
            Me.cmbUnitPressure.Items(1) = Var.INI.ReadLanguageFile("[form.sys1k]", "000024")                      'mbar
            Me.cmbUnitPressure.Items(2) = Var.INI.ReadLanguageFile("[form.sys1k]", "000025")
            Me.cmbUnitEnthalpie.Items(0) = Var.INI.ReadLanguageFile("[form.sys1k]", "000026")                   'J/kg
            Me.cmbUnitEnthalpie.Items(1) = Var.INI.ReadLanguageFile("[form.sys1k]", "000027")                   'kcal/kg
            Me.cmbUnitConcentration.Items(0) = Var.INI.ReadLanguageFile("[form.sys1k]", "000028")
            Me.cmbUnitConcentration.Items(1) = Var.INI.ReadLanguageFile("[form.sys1k]", "000029")
            Me.cmbUnitAbsHumi.Items(0) = Var.INI.ReadLanguageFile("[form.sys1k]", "000030")                     'kg/m^3
            Me.cmbUnitAbsHumi.Items(1) = Var.INI.ReadLanguageFile("[form.sys1k]", "000031")                     'gr/rf^3
            ' These two link-label captions are set here; what clicking them does is handled
            ' elsewhere.
            Me.LLbl1kUnitMetrish.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000032")                      'Metrish
            Me.LLbl1kUnitEnglish.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000033")                      'English
            Me.lbl1kDecimalSeparator.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000034")                  'Decimal separator

            ' The panel 1l input texts come from [form.sys1l]. This is the last group, so an
            ' exception above leaves this panel without its captions.
            Me.lblInputDescription.Text = Var.INI.ReadLanguageFile("[form.sys1l]", "000001")
            Me.ckbInput1Enable.Text = Var.INI.ReadLanguageFile("[form.sys1l]", "000002")
            Me.ckbInput2Enable.Text = Var.INI.ReadLanguageFile("[form.sys1l]", "000003")
            Me.lblDIAlert1.Text = Var.INI.ReadLanguageFile("[form.sys1l]", "000004")

        Catch ex As Exception
            ' The exception's message and stack trace go to the event log, and the exception goes
            ' no further. The caller carries on as though SetSys had finished, with every control
            ' after the failing step still holding its previous or designer text.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub 'method SetSYS

End Class 'class SYS
