' Writes the adjustment report for the current unit to a numbered text file, then checksums it,
' logs it, marks it read-only and optionally shows or deletes it. makeJusProtokoll builds the name
' from the unit serial number and writes a header with device and dock data, one section per
' checked probe checkbox, and a footer with computer, user, version and license data. Every
' caption is looked up with Var.INI.ReadLanguageFile, so the report follows the loaded language.
' Probe values come from the class arrays JusValOldT, JusValOldH, JusValOldDp and JusResult at
' indexes 0 to 6, and the visible group boxes decide which kind of section is written. Exceptions
' are logged and swallowed, so callers get no sign of failure.
#Region " Imports "

Imports System.IO
Imports System.Threading

#End Region

Partial Public Class frmAdjust
    Inherits MyBaseForm
#Region "Sub= MakeProtokoll"

    ''' <summary>
    ''' Produces one report file per call and returns nothing. Each checkbox CkBx1 to CkBx7 maps to
    ''' one array index (CkBx1 to 0, CkBx7 to 6). The arrays JusValOldT, JusValOldH, JusValOldDp and
    ''' JusResult must therefore hold entries up to the highest checked index before this runs.
    ''' Inside each checked block, GroupBoxH, GroupBoxDP and GroupBoxT are tested separately. If
    ''' more than one is visible, several sections are written for the same probe.
    ''' </summary>
    Private Sub makeJusProtokoll()
        ' Declared before the Try so the Catch block can still reach the writer and release the
        ' file handle when a later step throws.
        Dim TestSW As System.IO.StreamWriter = Nothing
        Try
            Dim i As Integer
            Dim FName As String
            ' The file name starts with the serial number of the selected unit entry followed by
            ' "_ADJ". For example, serial "X1" gives names such as "X1_ADJ_0.txt".
            Dim FNamepart1 As String = StrUnit(INI_Index).sUnitSerialNumber & "_ADJ"
            Dim DspExtent As String
            Dim FileCount As String
            ' The configured report folder is joined with a single backslash, so the setting is
            ' expected to carry no trailing separator of its own.
            Dim logPath As String = StrHW4Set.sDefaultPathProtokollFile & "\"

            ' Only the extension changes. The content is the same plain text either way, and the
            ' extension decides which program the shell uses to open the file. Any setting other
            ' than exactly "DOC" gives ".txt".
            If StrHW4Set.sNewProtocoOpenWith = "DOC" Then DspExtent = ".doc" Else DspExtent = ".txt"

            ' Searches for the lowest unused report number, so earlier reports for the same unit
            ' are never overwritten. If files _0 to _2 exist, the loop stops at i = 3 and FName
            ' ends in "_3". If every number up to 99999 is taken, the loop runs to its end and
            ' FName keeps the name built for 99999, which already exists.
            For i = 0 To 99999
                ' Str puts a leading space before a non-negative number (Str(3) gives " 3"), and
                ' Trim removes it so the name has no blank before the counter.
                FileCount = Str(i).Trim

                FName = logPath & FNamepart1 & "_" & FileCount & DspExtent

                ' The empty Then branch keeps searching while the name is taken. The first free
                ' name leaves the loop with FName still set to that name.
                If File.Exists(FName) = True Then
                Else
                    Exit For
                End If
            Next

            ' Passing False creates a new file or truncates an existing one. Encoding.Default is
            ' the system's ANSI code page, so any reader of the report has to use the same code
            ' page to show localized characters correctly.
            TestSW = New StreamWriter(FName, False, System.Text.Encoding.Default)

            ' The header starts with the language entries for the leading blank line, a separator
            ' and the report title.
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000000")) 'Über 1 Zeile springen
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000009")) 'Trennzeile
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000010")) 'Titel: Adjust Report
            ' The date and time use the "Long date" and "Long time" named formats, which follow
            ' the current culture. Their exact text therefore depends on the machine's regional
            ' settings.
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000011") & Format(Now, "Long date")) 'Tag
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000012") & Format(Now, "Long time")) 'Uhrzeit
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000009")) 'Trennzeile

            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000040")) 'Device under test
            ' Each device line has the form caption, ": ", value. The release line uses a single
            ' space instead of a colon.
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000041") & ": " & DeviceInfo.Typ)
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000042") & ": " & DeviceInfo.Description)
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000043") & ": " & DeviceInfo.Serial)
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000027") & " " & DeviceInfo.Release)
            ' A dock block is written only when a dock is reported, and a blank line separates it
            ' from the device data.
            If DeviceInfo.DockAvailable = True Then
                TestSW.WriteLine("")
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000045"))
                ' A type line is printed only for the PT100 option. Any other dock type gets its
                ' serial and release lines with no type line.
                If DeviceInfo.DockType = Command.eOptionType.OPTION_PT100 Then
                    TestSW.WriteLine("PT100")
                End If
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000043") & ": " & DeviceInfo.DockSerial)
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000027") & " " & DeviceInfo.DockRelease)
            End If


            ' Section for the first probe checkbox, which reads array index 0. If the box is
            ' unchecked, nothing about this probe appears in the report.
            If CkBx1.Checked = True Then
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000009")) 'Trennzeile
                ' Caption 000016 is followed by the fixed section number, here " 1". Blocks 2 to 7
                ' append " 2" to " 7".
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000016") & " 1")
                ' The checkbox caption is copied as shown on the form, so it is written in the
                ' current UI language.
                TestSW.WriteLine(CkBx1.Text)
                ' Humidity section, written when the humidity group box is visible.
                If GroupBoxH.Visible = True Then
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007")) 'RH
                    ' In this block the unit label follows the reference value directly. Blocks 2
                    ' to 7 put a space between value and unit on the same line.
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefH.Text & LblUnitH.Text) 'Reference RH="TxtRefH.Text + LblUnitH.Text
                    ' ChkRHS is tested twice with opposite conditions, so exactly one of the two
                    ' sensor state lines (000029 or 000030) is written.
                    If ChkRHS.Checked = True Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000019") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000029")) 'Humidity sensor on Page %s%s%
                    End If
                    If ChkRHS.Checked = False Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000019") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000030")) 'Humidity sensor off Page %s%s%
                    End If
                    ' The text of whichever adjust-mode radio button is checked is written. If
                    ' neither is checked, no mode line appears.
                    If RBGain_H.Checked = True Then TestSW.WriteLine(RBGain_H.Text)
                    If RBOffset_H.Checked = True Then TestSW.WriteLine(RBOffset_H.Text)
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                    ' The values stored for probe 0 are written as "caption: value". Caption
                    ' 000008 labels temperature and 000007 labels humidity.
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(0))
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(0))
                    ' JusResult holds display text, and it is compared with the language entry
                    ' 000104 of the adjust form. The match only works if the result was stored in
                    ' the same language. After a language switch the comparison fails and the
                    ' reference block is skipped.
                    If JusResult(0) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(0))
                        ' When 000104 matches, the reference humidity typed on the form is written
                        ' in place of the stored humidity value. The temperature line still shows
                        ' the stored value.
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & TxtRefH.Text & LblUnitH.Text)
                    End If
                    TestSW.WriteLine(" ")
                    ' The result text closes the section whether or not it matched 000104.
                    TestSW.WriteLine(JusResult(0))
                End If
                ' Dew point section. It reuses the same heading as the humidity section (000017
                ' plus 000007), so both sections begin with an identical line.
                If GroupBoxDP.Visible = True Then
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007")) 'RH
                    ' RB_ICE picks between caption 000046 when not checked and 000047 when
                    ' checked.
                    If RB_ICE.Checked = False Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000046"))
                    Else
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000047"))
                    End If
                    ' The dew point reference is written with its unit label and no separating
                    ' space.
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefDp.Text & LblUnitDP.Text)
                    If RBtGain_DP.Checked = True Then TestSW.WriteLine(RBtGain_DP.Text)
                    If RBtOffset_DP.Checked = True Then TestSW.WriteLine(RBtOffset_DP.Text)
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(0))
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(0))
                    ' RB_Water picks the caption for the stored dew value: 000048 when checked,
                    ' 000049 otherwise. The same choice is repeated in the reference block below.
                    If RB_Water.Checked = True Then 'Water
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000048") & ": " & JusValOldDp(0))
                    Else
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000049") & ": " & JusValOldDp(0))
                    End If
                    ' Same result test as the humidity section. Only on a match is the reference
                    ' block with the converted and typed values added.
                    If JusResult(0) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(0))
                        ' The humidity line of the reference block joins DPtoRH with the first
                        ' unit of probe 0 from the unit database entry at INI_Index. Blocks 2 to 7
                        ' use Probe(1) to Probe(6).
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & DPtoRH & StrMyUnitDB(INI_Index).MyData.Probe(0).Value1Unit)
                        If RB_Water.Checked = True Then 'Water
                            ' The dew point typed on the form, with its unit label, is written
                            ' under the same water or ice caption chosen above.
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000048") & ": " & TxtRefDp.Text & LblUnitDP.Text)
                        Else
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000049") & ": " & TxtRefDp.Text & LblUnitDP.Text)
                        End If
                    End If
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(JusResult(0))
                End If
                ' Temperature section, written when the temperature group box is visible.
                If GroupBoxT.Visible = True Then
                    If GroupBoxT.Visible = True Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008")) 'T
                        ' The reference temperature and its unit label are joined with no space
                        ' here. Blocks 2 to 7 insert a space.
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefT.Text & LblUnitT.Text) 'Reference T=
                        ' The temperature mode line copies the checked radio button's caption. No
                        ' line is written when neither is checked.
                        If RBGain_T.Checked = True Then TestSW.WriteLine(RBGain_T.Text)
                        If RBOffset_T.Checked = True Then TestSW.WriteLine(RBOffset_T.Text)
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(0))
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(0))
                        ' On a match with 000104, the reference block shows the typed reference
                        ' temperature and the stored humidity for probe 0.
                        If JusResult(0) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                            TestSW.WriteLine(" ")
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & TxtRefT.Text & LblUnitT.Text)
                            ' The humidity line of this block is written with the separator ": :
                            ' ", which differs from the ": " used elsewhere.
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": : " & JusValOldH(0))
                        End If
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(JusResult(0))
                    End If
                End If
            End If

            ' Section for the second checkbox. It has the same layout as the first but reads array
            ' index 1 throughout.
            If CkBx2.Checked = True Then
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000009")) 'Trennzeile
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000016") & " 2")
                TestSW.WriteLine(CkBx2.Text)
                If GroupBoxH.Visible = True Then
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007")) 'RH
                    ' From this block on, the reference line puts a space between value and unit,
                    ' giving lines such as "value %".
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefH.Text & " " & LblUnitH.Text) 'Reference RH=+ LblUnitRH
                    If ChkRHS.Checked = True Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000019") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000029")) 'Humidity sensor on Page %s%s%
                    End If
                    If ChkRHS.Checked = False Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000019") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000030")) 'Humidity sensor off Page %s%s%
                    End If
                    If RBGain_H.Checked = True Then TestSW.WriteLine(RBGain_H.Text)
                    If RBOffset_H.Checked = True Then TestSW.WriteLine(RBOffset_H.Text)
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                    ' The stored temperature and humidity for probe 1 are written under the
                    ' "Adjust values" caption.
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(1))
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(1))
                    ' The reference block appears only when the stored result text equals language
                    ' entry 000104.
                    If JusResult(1) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(1))
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & TxtRefH.Text & LblUnitH.Text)
                    End If
                    TestSW.WriteLine(" ")
                    ' Ends the humidity part of section 2 with the result text stored at index 1.
                    TestSW.WriteLine(JusResult(1))
                End If

                ' Dew point part of section 2. The ice or water choice and the gain or offset
                ' choice come from the same form controls as section 1, so every section shares
                ' them.
                If GroupBoxDP.Visible = True Then
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007")) 'RH
                    If RB_ICE.Checked = False Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000046"))
                    Else
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000047"))
                    End If
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefDp.Text & LblUnitDP.Text)
                    If RBtGain_DP.Checked = True Then TestSW.WriteLine(RBtGain_DP.Text)
                    If RBtOffset_DP.Checked = True Then TestSW.WriteLine(RBtOffset_DP.Text)
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(1))
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(1))
                    If RB_Water.Checked = True Then 'Water
                        ' The stored dew value for probe 1 is labelled as water or ice according
                        ' to RB_Water.
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000048") & ": " & JusValOldDp(1))
                    Else
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000049") & ": " & JusValOldDp(1))
                    End If
                    If JusResult(1) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(1))
                        ' The converted humidity line takes its unit from Probe(1) of the current
                        ' unit database entry.
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & DPtoRH & StrMyUnitDB(INI_Index).MyData.Probe(1).Value1Unit)
                        If RB_Water.Checked = True Then 'Water
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000048") & ": " & TxtRefDp.Text & LblUnitDP.Text)
                        Else
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000049") & ": " & TxtRefDp.Text & LblUnitDP.Text)
                        End If
                    End If
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(JusResult(1))
                End If
                ' Temperature part of section 2, with the same layout as in section 1.
                If GroupBoxT.Visible = True Then
                    If GroupBoxT.Visible = True Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008")) 'T
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefT.Text & " " & LblUnitT.Text) 'Reference T=
                        If RBGain_T.Checked = True Then TestSW.WriteLine(RBGain_T.Text)
                        If RBOffset_T.Checked = True Then TestSW.WriteLine(RBOffset_T.Text)
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(1))
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(1))
                        ' On a match, the reference block shows the typed reference temperature
                        ' and the stored humidity at index 1.
                        If JusResult(1) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                            TestSW.WriteLine(" ")
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & TxtRefT.Text & LblUnitT.Text)
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": : " & JusValOldH(1))
                        End If
                        TestSW.WriteLine(" ")
                        ' Closes section 2 with the result text stored at index 1.
                        TestSW.WriteLine(JusResult(1))
                    End If
                End If
            End If

            ' Section for the third checkbox, which reads array index 2.
            If CkBx3.Checked = True Then
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000009")) 'Trennzeile
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000016") & " 3")
                TestSW.WriteLine(CkBx3.Text)
                If GroupBoxH.Visible = True Then
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007")) 'RH
                    ' The reference humidity comes from TxtRefH, which is shared by all probes.
                    ' Every checked section shows the same reference value.
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefH.Text & " " & LblUnitH.Text) 'Reference RH=+ LblUnitRH
                    If ChkRHS.Checked = True Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000019") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000029")) 'Humidity sensor on Page %s%s%
                    End If
                    If ChkRHS.Checked = False Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000019") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000030")) 'Humidity sensor off Page %s%s%
                    End If
                    If RBGain_H.Checked = True Then TestSW.WriteLine(RBGain_H.Text)
                    If RBOffset_H.Checked = True Then TestSW.WriteLine(RBOffset_H.Text)
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(2))
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(2))
                    ' Result test for index 2 against language entry 000104.
                    If JusResult(2) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(2))
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & TxtRefH.Text & LblUnitH.Text)
                    End If
                    TestSW.WriteLine(" ")
                    ' Ends the humidity part of section 3 with the stored result text.
                    TestSW.WriteLine(JusResult(2))
                End If

                ' Dew point part of section 3. Apart from the index, its content matches sections
                ' 1 and 2.
                If GroupBoxDP.Visible = True Then
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007")) 'RH
                    If RB_ICE.Checked = False Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000046"))
                    Else
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000047"))
                    End If
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefDp.Text & LblUnitDP.Text)
                    If RBtGain_DP.Checked = True Then TestSW.WriteLine(RBtGain_DP.Text)
                    If RBtOffset_DP.Checked = True Then TestSW.WriteLine(RBtOffset_DP.Text)
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(2))
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(2))
                    If RB_Water.Checked = True Then 'Water
                        ' The stored dew value for probe 2 gets the water or ice caption.
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000048") & ": " & JusValOldDp(2))
                    Else
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000049") & ": " & JusValOldDp(2))
                    End If
                    If JusResult(2) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(2))
                        ' The unit for the converted humidity is taken from Probe(2).
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & DPtoRH & StrMyUnitDB(INI_Index).MyData.Probe(2).Value1Unit)
                        If RB_Water.Checked = True Then 'Water
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000048") & ": " & TxtRefDp.Text & LblUnitDP.Text)
                        Else
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000049") & ": " & TxtRefDp.Text & LblUnitDP.Text)
                        End If
                    End If
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(JusResult(2))
                End If

                ' Temperature part of section 3.
                If GroupBoxT.Visible = True Then
                    If GroupBoxT.Visible = True Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008")) 'T
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefT.Text & " " & LblUnitT.Text) 'Reference T=
                        If RBGain_T.Checked = True Then TestSW.WriteLine(RBGain_T.Text)
                        If RBOffset_T.Checked = True Then TestSW.WriteLine(RBOffset_T.Text)
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(2))
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(2))
                        ' On a match for index 2, the typed temperature reference and the stored
                        ' humidity are written.
                        If JusResult(2) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                            TestSW.WriteLine(" ")
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & TxtRefT.Text & LblUnitT.Text)
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": : " & JusValOldH(2))
                        End If
                        TestSW.WriteLine(" ")
                        ' Closes section 3 with the result text stored at index 2.
                        TestSW.WriteLine(JusResult(2))
                    End If
                End If
            End If

            ' Section for the fourth checkbox, which reads array index 3.
            If CkBx4.Checked = True Then
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000009")) 'Trennzeile
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000016") & " 4")
                TestSW.WriteLine(CkBx4.Text)
                ' The humidity part is written only if GroupBoxH is visible when the report is
                ' created, so what the form shows at that moment decides the layout.
                If GroupBoxH.Visible = True Then
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007")) 'RH
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefH.Text & " " & LblUnitH.Text) 'Reference RH=+ LblUnitRH
                    If ChkRHS.Checked = True Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000019") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000029")) 'Humidity sensor on Page %s%s%
                    End If
                    If ChkRHS.Checked = False Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000019") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000030")) 'Humidity sensor off Page %s%s%
                    End If
                    If RBGain_H.Checked = True Then TestSW.WriteLine(RBGain_H.Text)
                    If RBOffset_H.Checked = True Then TestSW.WriteLine(RBOffset_H.Text)
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(3))
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(3))
                    ' Result test for index 3 against language entry 000104.
                    If JusResult(3) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(3))
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & TxtRefH.Text & LblUnitH.Text)
                    End If
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(JusResult(3))
                End If

                ' Dew point part of section 4.
                If GroupBoxDP.Visible = True Then
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007")) 'RH
                    If RB_ICE.Checked = False Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000046"))
                    Else
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000047"))
                    End If
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefDp.Text & LblUnitDP.Text)
                    If RBtGain_DP.Checked = True Then TestSW.WriteLine(RBtGain_DP.Text)
                    If RBtOffset_DP.Checked = True Then TestSW.WriteLine(RBtOffset_DP.Text)
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(3))
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(3))
                    If RB_Water.Checked = True Then 'Water
                        ' The stored dew value for probe 3 gets the water or ice caption.
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000048") & ": " & JusValOldDp(3))
                    Else
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000049") & ": " & JusValOldDp(3))
                    End If
                    If JusResult(3) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(3))
                        ' The unit for the converted humidity is taken from Probe(3).
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & DPtoRH & StrMyUnitDB(INI_Index).MyData.Probe(3).Value1Unit)
                        If RB_Water.Checked = True Then 'Water
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000048") & ": " & TxtRefDp.Text & LblUnitDP.Text)
                        Else
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000049") & ": " & TxtRefDp.Text & LblUnitDP.Text)
                        End If
                    End If
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(JusResult(3))
                End If

                ' Temperature part of section 4.
                If GroupBoxT.Visible = True Then
                    If GroupBoxT.Visible = True Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008")) 'T
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefT.Text & " " & LblUnitT.Text) 'Reference T=
                        If RBGain_T.Checked = True Then TestSW.WriteLine(RBGain_T.Text)
                        If RBOffset_T.Checked = True Then TestSW.WriteLine(RBOffset_T.Text)
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(3))
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(3))
                        ' On a match for index 3, the typed temperature reference and the stored
                        ' humidity are written.
                        If JusResult(3) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                            TestSW.WriteLine(" ")
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & TxtRefT.Text & LblUnitT.Text)
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": : " & JusValOldH(3))
                        End If
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(JusResult(3))
                    End If
                End If
            End If

            ' Section for the fifth checkbox, which reads array index 4.
            If CkBx5.Checked = True Then
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000009")) 'Trennzeile
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000016") & " 5")
                TestSW.WriteLine(CkBx5.Text)
                If GroupBoxH.Visible = True Then
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007")) 'RH
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefH.Text & " " & LblUnitH.Text) 'Reference RH=+ LblUnitRH
                    If ChkRHS.Checked = True Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000019") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000029")) 'Humidity sensor on Page %s%s%
                    End If
                    If ChkRHS.Checked = False Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000019") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000030")) 'Humidity sensor off Page %s%s%
                    End If
                    If RBGain_H.Checked = True Then TestSW.WriteLine(RBGain_H.Text)
                    If RBOffset_H.Checked = True Then TestSW.WriteLine(RBOffset_H.Text)
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(4))
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(4))
                    ' Result test for index 4 against language entry 000104.
                    If JusResult(4) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(4))
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & TxtRefH.Text & LblUnitH.Text)
                    End If
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(JusResult(4))
                End If

                ' Dew point part of section 5.
                If GroupBoxDP.Visible = True Then
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007")) 'RH
                    If RB_ICE.Checked = False Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000046"))
                    Else
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000047"))
                    End If
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefDp.Text & LblUnitDP.Text)
                    If RBtGain_DP.Checked = True Then TestSW.WriteLine(RBtGain_DP.Text)
                    If RBtOffset_DP.Checked = True Then TestSW.WriteLine(RBtOffset_DP.Text)
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(4))
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(4))
                    If RB_Water.Checked = True Then 'Water
                        ' The stored dew value for probe 4 gets the water or ice caption.
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000048") & ": " & JusValOldDp(4))
                    Else
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000049") & ": " & JusValOldDp(4))
                    End If
                    If JusResult(4) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(4))
                        ' The unit for the converted humidity is taken from Probe(4).
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & DPtoRH & StrMyUnitDB(INI_Index).MyData.Probe(4).Value1Unit)
                        If RB_Water.Checked = True Then 'Water
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000048") & ": " & TxtRefDp.Text & LblUnitDP.Text)
                        Else
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000049") & ": " & TxtRefDp.Text & LblUnitDP.Text)
                        End If
                    End If
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(JusResult(4))
                End If

                ' Temperature part of section 5.
                If GroupBoxT.Visible = True Then
                    If GroupBoxT.Visible = True Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008")) 'T
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefT.Text & " " & LblUnitT.Text) 'Reference T=
                        If RBGain_T.Checked = True Then TestSW.WriteLine(RBGain_T.Text)
                        If RBOffset_T.Checked = True Then TestSW.WriteLine(RBOffset_T.Text)
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(4))
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(4))
                        ' On a match for index 4, the typed temperature reference and the stored
                        ' humidity are written.
                        If JusResult(4) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                            TestSW.WriteLine(" ")
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & TxtRefT.Text & LblUnitT.Text)
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": : " & JusValOldH(4))
                        End If
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(JusResult(4))
                    End If
                End If
            End If

            ' Section for the sixth checkbox, which reads array index 5.
            If CkBx6.Checked = True Then
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000009")) 'Trennzeile
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000016") & " 6")
                TestSW.WriteLine(CkBx6.Text)
                If GroupBoxH.Visible = True Then
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007")) 'RH
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefH.Text & " " & LblUnitH.Text) 'Reference RH=+ LblUnitRH
                    If ChkRHS.Checked = True Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000019") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000029")) 'Humidity sensor on Page %s%s%
                    End If
                    If ChkRHS.Checked = False Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000019") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000030")) 'Humidity sensor off Page %s%s%
                    End If
                    If RBGain_H.Checked = True Then TestSW.WriteLine(RBGain_H.Text)
                    If RBOffset_H.Checked = True Then TestSW.WriteLine(RBOffset_H.Text)
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(5))
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(5))
                    ' Result test for index 5 against language entry 000104.
                    If JusResult(5) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(5))
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & TxtRefH.Text & LblUnitH.Text)
                    End If
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(JusResult(5))
                End If

                ' Dew point part of section 6.
                If GroupBoxDP.Visible = True Then
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007")) 'RH
                    If RB_ICE.Checked = False Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000046"))
                    Else
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000047"))
                    End If
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefDp.Text & LblUnitDP.Text)
                    If RBtGain_DP.Checked = True Then TestSW.WriteLine(RBtGain_DP.Text)
                    If RBtOffset_DP.Checked = True Then TestSW.WriteLine(RBtOffset_DP.Text)
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(5))
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(5))
                    If RB_Water.Checked = True Then 'Water
                        ' The stored dew value for probe 5 gets the water or ice caption.
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000048") & ": " & JusValOldDp(5))
                    Else
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000049") & ": " & JusValOldDp(5))
                    End If
                    If JusResult(5) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(5))
                        ' The unit for the converted humidity is taken from Probe(5).
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & DPtoRH & StrMyUnitDB(INI_Index).MyData.Probe(5).Value1Unit)
                        If RB_Water.Checked = True Then 'Water
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000048") & ": " & TxtRefDp.Text & LblUnitDP.Text)
                        Else
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000049") & ": " & TxtRefDp.Text & LblUnitDP.Text)
                        End If
                    End If
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(JusResult(5))
                End If

                ' Temperature part of section 6.
                If GroupBoxT.Visible = True Then
                    If GroupBoxT.Visible = True Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008")) 'T
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefT.Text & " " & LblUnitT.Text) 'Reference T=
                        If RBGain_T.Checked = True Then TestSW.WriteLine(RBGain_T.Text)
                        If RBOffset_T.Checked = True Then TestSW.WriteLine(RBOffset_T.Text)
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(5))
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(5))
                        ' On a match for index 5, the typed temperature reference and the stored
                        ' humidity are written.
                        If JusResult(5) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                            TestSW.WriteLine(" ")
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & TxtRefT.Text & LblUnitT.Text)
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": : " & JusValOldH(5))
                        End If
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(JusResult(5))
                    End If
                End If
            End If

            ' Section for the seventh and last checkbox, which reads array index 6. The arrays
            ' must therefore hold at least seven entries when this box is checked, or the access
            ' throws and the Catch ends the report early.
            If CkBx7.Checked = True Then
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000009")) 'Trennzeile
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000016") & " 7")
                TestSW.WriteLine(CkBx7.Text)
                If GroupBoxH.Visible = True Then
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007")) 'RH
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefH.Text & " " & LblUnitH.Text) 'Reference RH=+ LblUnitRH
                    If ChkRHS.Checked = True Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000019") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000029")) 'Humidity sensor on Page %s%s%
                    End If
                    If ChkRHS.Checked = False Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000019") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000030")) 'Humidity sensor off Page %s%s%
                    End If
                    If RBGain_H.Checked = True Then TestSW.WriteLine(RBGain_H.Text)
                    If RBOffset_H.Checked = True Then TestSW.WriteLine(RBOffset_H.Text)
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(6))
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(6))
                    ' Result test for index 6 against language entry 000104.
                    If JusResult(6) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(6))
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & TxtRefH.Text & LblUnitH.Text)
                    End If
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(JusResult(6))
                End If

                ' Dew point part of section 7.
                If GroupBoxDP.Visible = True Then
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007")) 'RH
                    If RB_ICE.Checked = False Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000046"))
                    Else
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000047"))
                    End If
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefDp.Text & LblUnitDP.Text)
                    If RBtGain_DP.Checked = True Then TestSW.WriteLine(RBtGain_DP.Text)
                    If RBtOffset_DP.Checked = True Then TestSW.WriteLine(RBtOffset_DP.Text)
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(6))
                    TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(6))
                    If RB_Water.Checked = True Then 'Water
                        ' The stored dew value for probe 6 gets the water or ice caption.
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000048") & ": " & JusValOldDp(6))
                    Else
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000049") & ": " & JusValOldDp(6))
                    End If
                    If JusResult(6) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(6))
                        ' The unit for the converted humidity is taken from Probe(6).
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & DPtoRH & StrMyUnitDB(INI_Index).MyData.Probe(6).Value1Unit)
                        If RB_Water.Checked = True Then 'Water
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000048") & ": " & TxtRefDp.Text & LblUnitDP.Text)
                        Else
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000049") & ": " & TxtRefDp.Text & LblUnitDP.Text)
                        End If
                    End If
                    TestSW.WriteLine(" ")
                    TestSW.WriteLine(JusResult(6))
                End If

                ' Temperature part of section 7.
                If GroupBoxT.Visible = True Then
                    If GroupBoxT.Visible = True Then
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000017") & " " & Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008")) 'T
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000018") & " " & TxtRefT.Text & " " & LblUnitT.Text) 'Reference T=
                        If RBGain_T.Checked = True Then TestSW.WriteLine(RBGain_T.Text)
                        If RBOffset_T.Checked = True Then TestSW.WriteLine(RBOffset_T.Text)
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000020")) 'Adjust values:
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & JusValOldT(6))
                        TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": " & JusValOldH(6))
                        ' On a match for index 6, the typed temperature reference and the stored
                        ' humidity are written.
                        If JusResult(6) = Var.INI.ReadLanguageFile("[form.Adjust]", "000104") Then
                            TestSW.WriteLine(" ")
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000044")) 'Reference=
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000008") & ": " & TxtRefT.Text & LblUnitT.Text)
                            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000007") & ": : " & JusValOldH(6))
                        End If
                        TestSW.WriteLine(" ")
                        TestSW.WriteLine(JusResult(6))
                    End If
                End If
            End If

            ' The footer is always written, even when no probe checkbox is checked. In that case
            ' the report holds only the header, device data and footer.
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000009")) 'Trennzeile
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000021")) 'Adjust environment
            ' The computer name, its description and the user ID are appended directly to their
            ' captions with no separator added here.
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000022") & sMeName) 'Computerdaten
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000023") & sMeDescript)
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000025") & sUserID)
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000009")) 'Trennzeile
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000026")) 'Programmversion
            ' The program version string is appended to caption 000015.
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000015") & GetHW4Version()) 'Version=
            ' The license values are zero-padded: an ID of 5 becomes "05" and a serial number of
            ' 1234 becomes "00001234", separated by one space.
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000028") & Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000")) 'License=
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000009")) 'Trennzeile
            ' With user control enabled, the report names the user event file for the current
            ' year. The path is the event folder, "\HW4USER_", the year padded to four digits and
            ' ".evt".
            If StrHW4Set.bUserControl = True Then
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.optionHW4]", "000319")) 'User reporting-> Provides a report of all users who have logged into HW4 at any time
                TestSW.WriteLine(StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
                TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000009"))
            End If

            ' The closing line marks the end of the report. Close then flushes the buffered text
            ' to disk and releases the file.
            TestSW.WriteLine(Var.INI.ReadLanguageFile("[form.Adjust.protocol]", "000032")) 'Ende ....
            TestSW.Close()
            ' The checksum is taken only after Close, so it covers the complete file content
            ' rather than a partly flushed buffer. The returned checksum text is kept for the
            ' event log.
            Dim sChk As String = INI.AddChkSum(FName, False)
            ' Two user events record the report: one with the full file path and one with its
            ' checksum, both stamped with the current time.
            INI.WriteUserEvt(Now, Command.eFormsName.EXPORT_ADJ_PROTOCOOL, FName)
            INI.WriteUserEvt(Now, Command.eFormsName.EXPORT_ADJ_PROTOCOOL_CHK, sChk)

            ' After logging, the file is marked read-only, so the next report for this unit moves
            ' on to a new number instead of reusing this name.
            Dim dFile As New FileInfo(FName)
            If dFile.Exists = True Then dFile.Attributes = FileAttributes.ReadOnly


            ' When viewing is enabled, the report opens in a text viewer window whose owner is set
            ' to the main form after it is shown.
            If StrHW4Set.bNewUnitProcollOpen = True Then
                Dim myfrm As New frmShowTextFile(FName)
                myfrm.Show()
                myfrm.Owner = frmMain.GetMainRef
            End If

            ' When reports are not to be kept, the file is deleted after a one-second pause. The
            ' read-only flag is cleared first, because File.Delete refuses read-only files. The
            ' checksum and path events have already been logged by this point.
            If StrHW4Set.bNewUnitProcoll = False Then
                Thread.Sleep(1000)
                If dFile.Exists = True Then dFile.Attributes = FileAttributes.Normal
                System.IO.File.Delete(FName)
            End If


        Catch ex As System.Exception
            ' On any failure the writer is disposed to release the file handle. Disposing a writer
            ' that was already closed has no further effect. A partly written file stays on disk.
            If TestSW IsNot Nothing Then TestSW.Dispose()
            ' The error text and stack trace go to the program's event log, and the caller is not
            ' told that the report failed.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region
End Class
