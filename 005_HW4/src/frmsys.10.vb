#Region " Imports "

Imports System.IO

#End Region

Partial Public Class frmsys
    Inherits MyBaseForm

#Region " Private Methods "

    ''' <summary>
    ''' Writes a text protocol of the configuration as currently shown in this form. Each line is
    ''' built from control captions and control contents, so the file follows the UI language and
    ''' records unsaved edits as they stand. Any exception is logged and not rethrown, so the caller
    ''' cannot tell from this method whether a file was written.
    ''' </summary>
    Private Sub makeSysProtokoll()
        Dim swProtokollFile As StreamWriter = Nothing
        ' Every step from choosing the file name to opening the viewer runs inside this one Try. A
        ' failure at any step therefore skips all the steps after it, and control goes to the
        ' Catch block at the end.
        Try
            ' num is the suffix counter for the file name search. It is not read again after the
            ' loop.
            Dim num As Integer
            ' sFile holds the full protocol path that the loop below chooses. Every later step
            ' uses this same path: the writer, the checksum, both audit entries, the read-only
            ' attribute and the viewer.
            Dim sFile As String
            Dim sSuffix As String
            ' The base name is the unit serial number plus "_CNF"; the numbered suffix and the
            ' extension are added in the loop below.
            Dim sFileName As String = IniFile.StrUnit(INI_Index).sUnitSerialNumber & "_" & "CNF"
            ' Both branches of the If below assign sExtension, so it always has a value before the
            ' name search starts.
            Dim sExtension As String
            ' Only the extension changes; the content is always plain text from the StreamWriter.
            ' The match is against "DOC" exactly, and any other setting value gives ".txt".
            If (IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC") Then
                sExtension = ".doc"
            Else
                sExtension = ".txt"
            End If

            ' The directory setting is joined to the file name with a backslash added here. If
            ' that directory does not exist, File.Exists reports False for the first candidate, so
            ' the loop stops at suffix 0. The StreamWriter constructor then throws, and the Catch
            ' logs the error without writing a file.
            Dim sPathProtFile As String = IniFile.StrHW4Set.sDefaultPathProtokollFile & "\"
            ' Try suffixes from 0 upward and take the first name that does not exist yet, so
            ' earlier protocols of the same unit are never overwritten. Str returns a leading
            ' space for numbers that are not negative, and Trim removes it: Str(7) is " 7", which
            ' gives "12345_CNF_7.txt" for serial 12345. The numbers are not zero-padded, so in a
            ' name-sorted listing _10 comes before _2.
            For num = 0 To 99999
                'If system file exist create new 
                sSuffix = Str(num).Trim
                ' With serial 12345 and the DOC setting, the candidates are 12345_CNF_0.doc,
                ' 12345_CNF_1.doc and so on. If _0 and _1 exist but _2 does not, num stops at 2.
                ' Existence is checked per extension, so .doc and .txt protocols of one unit are
                ' numbered independently of each other.
                sFile = sPathProtFile & sFileName & "_" & sSuffix & sExtension
                ' File.Exists also returns False for a path that is malformed or cannot be checked
                ' for lack of permission. The loop stops at such a name, and the failure only
                ' shows when the writer is created.
                If Not (File.Exists(sFile)) Then
                    ' Leaves the loop with sFile holding the first free name.
                    GoTo Jump1
                End If
            Next
' Control reaches this label from the GoTo, with sFile holding the first name that did not exist
' when it was checked.
Jump1:
            ' False creates the file, or truncates it if it exists. Encoding.Default is the
            ' machine's ANSI code page, so characters outside that code page in captions or
            ' entered text do not survive in the file.
            swProtokollFile = New StreamWriter(sFile, False, System.Text.Encoding.Default)
            ' The 000009 text is the line written between sections throughout the file.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000000"))
            ' The header is a fixed sequence of language entries: the 000000 text, a separator,
            ' the 000010 text, the date line, the time line and another separator. A translation
            ' can change the wording but not this order.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000010"))
            ' Date and time come from the local clock. The named formats "Long date" and "Long
            ' time" follow the current culture settings.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format(Now, "Long date"))
            ' The date and time lines join their language prefix straight to the formatted value
            ' with no separator. Any colon or space between prefix and value must therefore be
            ' part of the language text.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format(Now, "Long time"))
            ' This separator closes the header before the owner block.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
            ' Device owner block. Lines have the form "caption : value", taken from the form's
            ' controls.
            swProtokollFile.WriteLine(Me.LblHeader1a.Text)
            ' TxB text boxes hold what the user typed, so unsaved changes are written exactly as
            ' entered. An empty box leaves the line ending in " : ".
            swProtokollFile.WriteLine(Me.lblName.Text & " : " & Me.TxBName.Text)
            swProtokollFile.WriteLine(Me.LblCompany.Text & " : " & Me.TxBCompany.Text)
            swProtokollFile.WriteLine(Me.LblAdr.Text & " : " & Me.TxBAdr.Text)
            ' Two text boxes share one line: TxBCip, a space, then TxBTown. If both are empty, the
            ' line ends in " : " followed by one space.
            swProtokollFile.WriteLine(Me.LblCip.Text & " : " & Me.TxBCip.Text & " " & Me.TxBTown.Text)
            swProtokollFile.WriteLine(Me.LblCountry.Text & " : " & Me.TxBCountry.Text)
            swProtokollFile.WriteLine(Me.LblTel.Text & " : " & Me.TxBTel.Text)
            ' The two single-line Ifs test opposite conditions, so exactly one line is written:
            ' the 000029 text when checked and the 000030 text when not. The same pair is used for
            ' every checkbox below, and 000030 also stands for a disabled alarm limit.
            If ChBx2.Checked Then swProtokollFile.WriteLine(ChBx2.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            If Not ChBx2.Checked Then swProtokollFile.WriteLine(ChBx2.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            ' This separator closes the owner block before the device block.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
            swProtokollFile.WriteLine(Me.lblHeader1b.Text)
            ' The values in this block come from result labels, not from input controls. They
            ' repeat whatever text those labels show at the moment the protocol is written.
            swProtokollFile.WriteLine(Me.lblGName.Text & " : " & Me.LblResultGName.Text)
            swProtokollFile.WriteLine(Me.lblRelease.Text & " : " & Me.LblResultRelease.Text)
            swProtokollFile.WriteLine(Me.lblSnr.Text & " : " & Me.LblResultSnr.Text)
            ' txbUsertext is the one editable field in this block, and it is written as typed.
            swProtokollFile.WriteLine(Me.lblBText.Text & " : " & Me.txbUsertext.Text)
            swProtokollFile.WriteLine(Me.lblConnectNr.Text & " : " & Me.lblConnectNr_result.Text)
            'optional fw and serial nr
            If Me.lblOptFwTxt.Text > "" Then
                ' The empty line and the 000032 heading set the optional part apart from the lines
                ' above it.
                swProtokollFile.WriteLine()
                swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000032"))
                swProtokollFile.WriteLine(Me.lblOptFwTxt.Text & " : " & Me.lblOptFw.Text)
                swProtokollFile.WriteLine(Me.lblOptSerTxt.Text & " : " & Me.lblOptSer.Text)
            End If
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
            ' This block is read from the controls whose names contain 1k, starting with their
            ' heading label.
            swProtokollFile.WriteLine(Me.Lbl1kHaeder.Text)
            ' For a combo box, Text is the text it currently shows. The protocol therefore records
            ' the displayed wording, not a list index.
            swProtokollFile.WriteLine(Me.lbl1kData.Text & " : " & Me.cmb1kData.Text)
            swProtokollFile.WriteLine(Me.lbl1kTime.Text & " : " & Me.lbl1kTime_result.Text)
            ' The separator characters are written in double quotes so that a space or other blank
            ' character stays visible in the file.
            swProtokollFile.WriteLine((Me.lbl1kchardata.Text & " : " & Chr(34)) + Me.cb1kchardata_result.SelectedItem & Chr(34))

            ' Here + binds tighter than &, so the two quote characters are joined to the label
            ' text first. All parts are strings, so the result equals plain concatenation. An
            ' empty label gives two adjacent quote characters after " : ".
            swProtokollFile.WriteLine(Me.lbl1kchartime.Text & " : " & Chr(34) + Me.lbl1kcharTime_result.Text + Chr(34))
            ' The decimal separator is quoted the same way as the data separator above, and it is
            ' taken from the selected list item.
            swProtokollFile.WriteLine((Me.lbl1kDecimalSeparator.Text & " : " & Chr(34)) + Me.cb1kDecimalSeparator.SelectedItem & Chr(34))
            ' This line holds a single space, not an empty line.
            swProtokollFile.WriteLine(" ")
            ' This caption line ends in a colon with no value after it. The six unit lines below
            ' follow it.
            swProtokollFile.WriteLine(Me.lbl1kUnits.Text & ":")
            ' The humidity line carries the selected unit followed by the text of an extra result
            ' label.
            swProtokollFile.WriteLine(Me.lbl1k_H.Text & " : " & Me.cmbUnitHumidity.Text + " " + Me.lbl1kUnitH_result.Text)
            ' Each remaining unit line pairs a caption label with the text of its unit combo box,
            ' with no second value.
            swProtokollFile.WriteLine(Me.lbl1k_T.Text & " : " & Me.cmbUnitTemperature.Text)
            swProtokollFile.WriteLine(Me.lbl1k_P.Text & " : " & Me.cmbUnitPressure.Text)
            swProtokollFile.WriteLine(Me.lbl1k_E.Text & " : " & Me.cmbUnitEnthalpie.Text)
            swProtokollFile.WriteLine(Me.lbl1k_DV.Text & " : " & Me.cmbUnitConcentration.Text)
            swProtokollFile.WriteLine(Me.lbl1k_DG.Text & " : " & Me.cmbUnitAbsHumi.Text)
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
            ' This block is read from the controls whose names contain 1i, starting with their
            ' title label.
            swProtokollFile.WriteLine(Me.lbl1iTitle.Text)
            swProtokollFile.WriteLine(Me.lbl1iName_SerieNr.Text & " : " & Me.lbl1iSerieNr_Answere.Text)
            ' The memory figures are copied from result labels. They show what the form last
            ' displayed, not values computed here.
            swProtokollFile.WriteLine(Me.lbl1iMem.Text & " : " & Me.lbl1iMem_result.Text)
            swProtokollFile.WriteLine(Me.lbl1iMemMAX.Text & " : " & Me.lbl1iMemMAX_result.Text)
            swProtokollFile.WriteLine(Me.lbl1iMem_rest.Text & " : " & Me.lbl1iMem_rest_result.Text)
            ' Only the checked mode button is written. If neither is checked, no mode line
            ' appears.
            If Me.RBt1i1.Checked = True Then swProtokollFile.WriteLine(Me.lbl1iModTitle.Text & " : " & Me.RBt1i1.Text)
            If Me.RBt1i2.Checked = True Then swProtokollFile.WriteLine(Me.lbl1iModTitle.Text & " : " & Me.RBt1i2.Text)

            ' The flash alert state is written as one line using the same two language texts as
            ' every other checkbox line.
            If Me.ckbEnableFlashAlert.Checked Then swProtokollFile.WriteLine(Me.ckbEnableFlashAlert.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            If Not Me.ckbEnableFlashAlert.Checked Then swProtokollFile.WriteLine(Me.ckbEnableFlashAlert.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))

            ' The maximum file count is written only when deleting old files is enabled, right
            ' after the enabled line.
            If Not Me.ckbDeleteOldFiles.Checked Then swProtokollFile.WriteLine(Me.ckbDeleteOldFiles.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            If Me.ckbDeleteOldFiles.Checked Then
                swProtokollFile.WriteLine(Me.ckbDeleteOldFiles.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
                ' txtMaxLogFiles is written as typed. It is not parsed or range-checked here.
                swProtokollFile.WriteLine(Me.lblMaxLogFiles.Text & " : " & Me.txtMaxLogFiles.Text)
            End If
            ' This separator comes before the three fixed input tabs.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
            '1 h
            'tab1
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys1h]", "000002"))
            ' Type, serial and adjustment come from result labels. Name, calculation, pressure and
            ' constant come from input controls.
            swProtokollFile.WriteLine(Me.lblFtype_1.Text & " : " & Me.lblFtype_1_Answere.Text)
            swProtokollFile.WriteLine(Me.lblFSnr_1.Text & " : " & Me.lblFSnr_1_Answere.Text)
            swProtokollFile.WriteLine(Me.lblFjus_1.Text & " : " & Me.lblFjus_1_Answere.Text)
            swProtokollFile.WriteLine(Me.lblFName_1.Text & " : " & Me.TxFName_1.Text)
            ' CBxCalc_1 and CBxPress_1 are written by their displayed Text, not their index. The
            ' protocol therefore follows the UI language of the list entries.
            swProtokollFile.WriteLine(Me.lblFCalc_1.Text & " : " & Me.CBxCalc_1.Text)
            swProtokollFile.WriteLine(Me.lblFPress_1.Text & " : " & Me.CBxPress_1.Text)
            ' TxBKonst_1 is written as typed, without conversion.
            swProtokollFile.WriteLine(Me.lblFConst_1.Text & " : " & Me.TxBKonst_1.Text)
            ' Each of the three alarm groups writes exactly three lines in either branch: low,
            ' high, then hysteresis. A tab therefore always has seven field lines and nine alarm
            ' lines. The Lo, Hi and Hy captions are shared by all three groups of a tab.
            If Me.CBxH_1.Checked Then
                ' Value lines have the form group caption, " : ", limit caption, a space, then the
                ' value. For example, with captions H and Lo and a typed 20, the line reads "H :
                ' Lo 20".
                swProtokollFile.WriteLine(Me.CBxH_1.Text & " : " & Me.LblLo_1.Text & " " & Me.TxBLH_1.Text)
                swProtokollFile.WriteLine(Me.CBxH_1.Text & " : " & Me.lbl_Hi_1.Text & " " & Me.TxBHH_1.Text)
                swProtokollFile.WriteLine(Me.CBxH_1.Text & " : " & Me.lblHy_1.Text & " " & Me.TxBHyH_1.Text)
            Else
                ' A disabled group keeps the same captions and writes the 000030 text where the
                ' typed value would be. The typed limits are left out of the file.
                swProtokollFile.WriteLine(Me.CBxH_1.Text & " : " & Me.LblLo_1.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxH_1.Text & " : " & Me.lbl_Hi_1.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxH_1.Text & " : " & Me.lblHy_1.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If
            If Me.CBxT_1.Checked Then
                swProtokollFile.WriteLine(Me.CBxT_1.Text & " : " & Me.LblLo_1.Text & " " & Me.TxBLT_1.Text)
                swProtokollFile.WriteLine(Me.CBxT_1.Text & " : " & Me.lbl_Hi_1.Text & " " & Me.TxBHT_1.Text)
                swProtokollFile.WriteLine(Me.CBxT_1.Text & " : " & Me.lblHy_1.Text & " " & Me.TxBHyT_1.Text)
            Else
                swProtokollFile.WriteLine(Me.CBxT_1.Text & " : " & Me.LblLo_1.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxT_1.Text & " : " & Me.lbl_Hi_1.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxT_1.Text & " : " & Me.lblHy_1.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If
            If Me.CBxC_1.Checked Then
                swProtokollFile.WriteLine(Me.CBxC_1.Text & " : " & Me.LblLo_1.Text & " " & Me.TxBLC_1.Text)
                swProtokollFile.WriteLine(Me.CBxC_1.Text & " : " & Me.lbl_Hi_1.Text & " " & Me.TxBHC_1.Text)
                swProtokollFile.WriteLine(Me.CBxC_1.Text & " : " & Me.lblHy_1.Text & " " & Me.TxBHyC_1.Text)
            Else
                swProtokollFile.WriteLine(Me.CBxC_1.Text & " : " & Me.LblLo_1.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxC_1.Text & " : " & Me.lbl_Hi_1.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxC_1.Text & " : " & Me.lblHy_1.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If
            ' This separator comes between tab 1 and tab 2.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
            'tab2
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys1h]", "000003"))
            ' Tab 2 repeats tab 1 line for line, using the controls ending in _2. A change to one
            ' tab block needs the same change in the other two.
            swProtokollFile.WriteLine(Me.lblFtype_2.Text & " : " & Me.lblFtype_2_Answere.Text)
            swProtokollFile.WriteLine(Me.lblFSnr_2.Text & " : " & Me.lblFSnr_2_Answere.Text)
            swProtokollFile.WriteLine(Me.lblFjus_2.Text & " : " & Me.lblFjus_2_Answere.Text)
            swProtokollFile.WriteLine(Me.lblFName_2.Text & " : " & Me.TxFName_2.Text)
            swProtokollFile.WriteLine(Me.lblFCalc_2.Text & " : " & Me.CBxCalc_2.Text)
            swProtokollFile.WriteLine(Me.lblFPress_2.Text & " : " & Me.CBxPress_2.Text)
            swProtokollFile.WriteLine(Me.lblFConst_2.Text & " : " & Me.TxBKonst_2.Text)

            'h
            If Me.CBxH_2.Checked Then
                swProtokollFile.WriteLine(Me.CBxH_2.Text & " : " & Me.LblLo_2.Text & " " & Me.TxBLH_2.Text)
                swProtokollFile.WriteLine(Me.CBxH_2.Text & " : " & Me.lbl_Hi_2.Text & " " & Me.TxBHH_2.Text)
                swProtokollFile.WriteLine(Me.CBxH_2.Text & " : " & Me.lblHy_2.Text & " " & Me.TxBHyH_2.Text)
            Else
                swProtokollFile.WriteLine(Me.CBxH_2.Text & " : " & Me.LblLo_2.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxH_2.Text & " : " & Me.lbl_Hi_2.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxH_2.Text & " : " & Me.lblHy_2.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If
            If Me.CBxT_2.Checked Then
                swProtokollFile.WriteLine(Me.CBxT_2.Text & " : " & Me.LblLo_2.Text & " " & Me.TxBLT_2.Text)
                swProtokollFile.WriteLine(Me.CBxT_2.Text & " : " & Me.lbl_Hi_2.Text & " " & Me.TxBHT_2.Text)
                swProtokollFile.WriteLine(Me.CBxT_2.Text & " : " & Me.lblHy_2.Text & " " & Me.TxBHyT_2.Text)
            Else
                swProtokollFile.WriteLine(Me.CBxT_2.Text & " : " & Me.LblLo_2.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxT_2.Text & " : " & Me.lbl_Hi_2.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxT_2.Text & " : " & Me.lblHy_2.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If

            If Me.CBxC_2.Checked Then
                swProtokollFile.WriteLine(Me.CBxC_2.Text & " : " & Me.LblLo_2.Text & " " & Me.TxBLC_2.Text)
                swProtokollFile.WriteLine(Me.CBxC_2.Text & " : " & Me.lbl_Hi_2.Text & " " & Me.TxBHC_2.Text)
                swProtokollFile.WriteLine(Me.CBxC_2.Text & " : " & Me.lblHy_2.Text & " " & Me.TxBHyC_2.Text)
            Else
                swProtokollFile.WriteLine(Me.CBxC_2.Text & " : " & Me.LblLo_2.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxC_2.Text & " : " & Me.lbl_Hi_2.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxC_2.Text & " : " & Me.lblHy_2.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If
            ' This separator comes between tab 2 and tab 3.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
            'tab3
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys1h]", "000004"))
            ' Tab 3 repeats the same layout again, using the controls ending in _3.
            swProtokollFile.WriteLine(Me.lblFtype_3.Text & " : " & Me.lblFtype_3_Answere.Text)
            swProtokollFile.WriteLine(Me.lblFSnr_3.Text & " : " & Me.lblFSnr_3_Answere.Text)
            swProtokollFile.WriteLine(Me.lblFjus_3.Text & " : " & Me.lblFjus_3_Answere.Text)
            swProtokollFile.WriteLine(Me.lblFName_3.Text & " : " & Me.TxFName_3.Text)
            swProtokollFile.WriteLine(Me.lblFCalc_3.Text & " : " & Me.CBxCalc_3.Text)
            swProtokollFile.WriteLine(Me.lblFPress_3.Text & " : " & Me.CBxPress_3.Text)
            swProtokollFile.WriteLine(Me.lblFConst_3.Text & " : " & Me.TxBKonst_3.Text)
            'h
            If Me.CBxH_3.Checked Then
                swProtokollFile.WriteLine(Me.CBxH_3.Text & " : " & Me.LblLo_3.Text & " " & Me.TxBLH_3.Text)
                swProtokollFile.WriteLine(Me.CBxH_3.Text & " : " & Me.lbl_Hi_3.Text & " " & Me.TxBHH_3.Text)
                swProtokollFile.WriteLine(Me.CBxH_3.Text & " : " & Me.lblHy_3.Text & " " & Me.TxBHyH_3.Text)
            Else
                swProtokollFile.WriteLine(Me.CBxH_3.Text & " : " & Me.LblLo_3.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxH_3.Text & " : " & Me.lbl_Hi_3.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxH_3.Text & " : " & Me.lblHy_3.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If
            If Me.CBxT_3.Checked Then
                swProtokollFile.WriteLine(Me.CBxT_3.Text & " : " & Me.LblLo_3.Text & " " & Me.TxBLT_3.Text)
                swProtokollFile.WriteLine(Me.CBxT_3.Text & " : " & Me.lbl_Hi_3.Text & " " & Me.TxBHT_3.Text)
                swProtokollFile.WriteLine(Me.CBxT_3.Text & " : " & Me.lblHy_3.Text & " " & Me.TxBHyT_3.Text)
            Else
                swProtokollFile.WriteLine(Me.CBxT_3.Text & " : " & Me.LblLo_3.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxT_3.Text & " : " & Me.lbl_Hi_3.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxT_3.Text & " : " & Me.lblHy_3.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If

            If Me.CBxC_3.Checked Then
                swProtokollFile.WriteLine(Me.CBxC_3.Text & " : " & Me.LblLo_3.Text & " " & Me.TxBLC_3.Text)
                swProtokollFile.WriteLine(Me.CBxC_3.Text & " : " & Me.lbl_Hi_3.Text & " " & Me.TxBHC_3.Text)
                swProtokollFile.WriteLine(Me.CBxC_3.Text & " : " & Me.lblHy_3.Text & " " & Me.TxBHyC_3.Text)
            Else
                swProtokollFile.WriteLine(Me.CBxC_3.Text & " : " & Me.LblLo_3.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxC_3.Text & " : " & Me.lbl_Hi_3.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                swProtokollFile.WriteLine(Me.CBxC_3.Text & " : " & Me.lblHy_3.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            End If
            'probes
            Dim iProbeIndex As Integer
            ' No separator follows tab 3, because each pass of this loop starts with one. The loop
            ' reads OptionProbe(0) to OptionProbe(3), so OptionProbe must provide at least four
            ' entries.
            For iProbeIndex = 0 To 3
                swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
                ' The four optional probes are labelled 4 to 7, after the three fixed inputs.
                ' Arithmetic + binds tighter than &, so the number is added before concatenation:
                ' index 0 gives the caption followed by " 4", not " 04".
                swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys]", "000005") & " " & iProbeIndex + 4)
                ' The type line is written for every probe, whatever is selected. It shows the
                ' text the type combo box displays.
                swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblProbeType.Text & " : " & Me.OptionProbe(iProbeIndex).cbProbeType.Text)
                ' The lines after the type line depend on the selected probe type. Index 0 writes
                ' the name and calculation fields with three alarm groups, index 1 writes the
                ' fields ending in A, and index 2 writes the fields ending in P. Any other index,
                ' including -1 when nothing is selected, writes only the type line.
                If (Me.OptionProbe(iProbeIndex).cbProbeType.SelectedIndex = 0) Then
                    ' For type 0 the block has six field lines and then three alarm groups of
                    ' three lines each, fifteen lines in all. All three groups share the low, high
                    ' and hysteresis captions.
                    swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblSnrVersionTxt.Text & " : " & Me.OptionProbe(iProbeIndex).lblSnrVersion.Text)
                    swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblAdjustTxt.Text & " : " & Me.OptionProbe(iProbeIndex).lblAdjust.Text)
                    swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblProbeNameD.Text & " : " & Me.OptionProbe(iProbeIndex).txtProbeName.Text)
                    swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblCalc.Text & " : " & Me.OptionProbe(iProbeIndex).cbCalc.Text)
                    swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblPressureSource.Text & " : " & Me.OptionProbe(iProbeIndex).cbPressureSource.Text)
                    swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblPressureConst.Text & " : " & Me.OptionProbe(iProbeIndex).txtPressureConst.Text)
                    ' Each alarm group writes three lines whether it is checked or not. A disabled
                    ' group puts the 000030 text where the limit would be.
                    If Me.OptionProbe(iProbeIndex).ckbAlertHumi.Checked Then
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertHumi.Text & " : " & Me.OptionProbe(iProbeIndex).lblLowAlert.Text & " " & Me.OptionProbe(iProbeIndex).txtHumiLow.Text)
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertHumi.Text & " : " & Me.OptionProbe(iProbeIndex).lblHighAlert.Text & " " & Me.OptionProbe(iProbeIndex).txtHumiHigh.Text)
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertHumi.Text & " : " & Me.OptionProbe(iProbeIndex).lblHysterese.Text & " " & Me.OptionProbe(iProbeIndex).txtHumiHysterese.Text)
                    Else
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertHumi.Text & " : " & Me.OptionProbe(iProbeIndex).lblLowAlert.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertHumi.Text & " : " & Me.OptionProbe(iProbeIndex).lblHighAlert.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertHumi.Text & " : " & Me.OptionProbe(iProbeIndex).lblHysterese.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                    End If
                    If Me.OptionProbe(iProbeIndex).ckbAlertTemp.Checked Then
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertTemp.Text & " : " & Me.OptionProbe(iProbeIndex).lblLowAlert.Text & " " & Me.OptionProbe(iProbeIndex).txtTempLow.Text)
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertTemp.Text & " : " & Me.OptionProbe(iProbeIndex).lblHighAlert.Text & " " & Me.OptionProbe(iProbeIndex).txtTempHigh.Text)
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertTemp.Text & " : " & Me.OptionProbe(iProbeIndex).lblHysterese.Text & " " & Me.OptionProbe(iProbeIndex).txtTempHysterese.Text)
                    Else
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertTemp.Text & " : " & Me.OptionProbe(iProbeIndex).lblLowAlert.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertTemp.Text & " : " & Me.OptionProbe(iProbeIndex).lblHighAlert.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertTemp.Text & " : " & Me.OptionProbe(iProbeIndex).lblHysterese.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                    End If
                    If Me.OptionProbe(iProbeIndex).ckbAlertCalc.Checked Then
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertCalc.Text & " : " & Me.OptionProbe(iProbeIndex).lblLowAlert.Text & " " & Me.OptionProbe(iProbeIndex).txtCalcLow.Text)
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertCalc.Text & " : " & Me.OptionProbe(iProbeIndex).lblHighAlert.Text & " " & Me.OptionProbe(iProbeIndex).txtCalcHigh.Text)
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertCalc.Text & " : " & Me.OptionProbe(iProbeIndex).lblHysterese.Text & " " & Me.OptionProbe(iProbeIndex).txtCalcHysterese.Text)
                    Else
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertCalc.Text & " : " & Me.OptionProbe(iProbeIndex).lblLowAlert.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertCalc.Text & " : " & Me.OptionProbe(iProbeIndex).lblHighAlert.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertCalc.Text & " : " & Me.OptionProbe(iProbeIndex).lblHysterese.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                    End If
                ElseIf (Me.OptionProbe(iProbeIndex).cbProbeType.SelectedIndex = 1) Then
                    ' Type 1 writes five field lines and one alarm group of three lines, eight
                    ' lines in all after the type line.
                    swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblProbeNameA.Text & " : " & Me.OptionProbe(iProbeIndex).txtProbeNameA.Text)
                    ' Ranges are written as "low - high" from the two text boxes.
                    swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblVoltageRangeA.Text & " : " & Me.OptionProbe(iProbeIndex).txtVoltageRangeLowA.Text & " - " & Me.OptionProbe(iProbeIndex).txtVoltageRangeHighA.Text)
                    ' Both range boxes are written as typed. The order low then high is fixed by
                    ' the code, not by the values the boxes hold.
                    swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblUnitRangeA.Text & " : " & Me.OptionProbe(iProbeIndex).txtUnitRangeLowA.Text & " - " & Me.OptionProbe(iProbeIndex).txtUnitRangeHighA.Text)
                    swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblUnitA.Text & " : " & Me.OptionProbe(iProbeIndex).txtUnitA.Text)
                    swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblSetupTimeA.Text & " : " & Me.OptionProbe(iProbeIndex).cbSetupTimeA.Text)
                    ' A disabled analog alarm still writes its three lines, each with the 000030
                    ' text, so the length of the block does not depend on the checkbox.
                    If Me.OptionProbe(iProbeIndex).ckbAlertA.Checked Then
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertA.Text & " : " & Me.OptionProbe(iProbeIndex).lblAnalogLow.Text & " " & Me.OptionProbe(iProbeIndex).txtAnalogLow.Text)
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertA.Text & " : " & Me.OptionProbe(iProbeIndex).lblAnalogHigh.Text & " " & Me.OptionProbe(iProbeIndex).txtAnalogHigh.Text)
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertA.Text & " : " & Me.OptionProbe(iProbeIndex).lblAnalogHysterese.Text & " " & Me.OptionProbe(iProbeIndex).txtAnalogHysterese.Text)
                    Else
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertA.Text & " : " & Me.OptionProbe(iProbeIndex).lblAnalogLow.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertA.Text & " : " & Me.OptionProbe(iProbeIndex).lblAnalogHigh.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertA.Text & " : " & Me.OptionProbe(iProbeIndex).lblAnalogHysterese.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                    End If
                ElseIf (Me.OptionProbe(iProbeIndex).cbProbeType.SelectedIndex = 2) Then
                    ' Type 2 has the same layout as type 1: five field lines and one alarm group.
                    ' It reads the controls ending in P and takes its unit from a combo box, not a
                    ' text box.
                    swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblProbeNameP.Text & " : " & Me.OptionProbe(iProbeIndex).txtProbeNameP.Text)
                    swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblVoltageRangeP.Text & " : " & Me.OptionProbe(iProbeIndex).txtVoltageRangeLowP.Text & " - " & Me.OptionProbe(iProbeIndex).txtVoltageRangeHighP.Text)
                    swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblUniRangeP.Text & " : " & Me.OptionProbe(iProbeIndex).txtUnitRangeLowP.Text & " - " & Me.OptionProbe(iProbeIndex).txtUnitRangeHighP.Text)
                    swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblPressureUnit.Text & " : " & Me.OptionProbe(iProbeIndex).cbUnitPressure.Text)
                    swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).lblSetupTimeP.Text & " : " & Me.OptionProbe(iProbeIndex).cbSetupTimeP.Text)
                    ' The pressure alarm follows the same rule: three lines either way, with the
                    ' 000030 text in place of the values when it is disabled.
                    If Me.OptionProbe(iProbeIndex).ckbAlertP.Checked Then
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertP.Text & " : " & Me.OptionProbe(iProbeIndex).lblPressureLow.Text & " " & Me.OptionProbe(iProbeIndex).txtPressureLow.Text)
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertP.Text & " : " & Me.OptionProbe(iProbeIndex).lblPressureHigh.Text & " " & Me.OptionProbe(iProbeIndex).txtPressureHigh.Text)
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertP.Text & " : " & Me.OptionProbe(iProbeIndex).lblPressureHysterese.Text & " " & Me.OptionProbe(iProbeIndex).txtPressureHysterese.Text)
                    Else
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertP.Text & " : " & Me.OptionProbe(iProbeIndex).lblPressureLow.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertP.Text & " : " & Me.OptionProbe(iProbeIndex).lblPressureHigh.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                        swProtokollFile.WriteLine(Me.OptionProbe(iProbeIndex).ckbAlertP.Text & " : " & Me.OptionProbe(iProbeIndex).lblPressureHysterese.Text & " " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
                    End If
                End If
            Next iProbeIndex
            'digital input
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
            ' The digital input heading comes from the [form.sys] section, key 000023.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys]", "000023"))
            ' One description line is written for the whole section, and it takes its value from
            ' txtInput1.
            swProtokollFile.WriteLine(Me.lblInputDescription.Text & " : " & Me.txtInput1.Text)
            ' Each input writes exactly one line, enabled or not. Its caption comes from the
            ' [form.sys1l] section: 000002 for input 1 and 000003 for input 2.
            If Me.ckbInput1Enable.Checked Then
                ' An enabled input writes its caption, the 000004 text, "=" and the selected alert
                ' item. A disabled input writes its caption and the 000005 text.
                swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys1l]", "000002") & ": " & Var.INI.ReadLanguageFile("[form.sys1l]", "000004") & "=" & Me.cbDIAlert1.SelectedItem)
            Else
                swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys1l]", "000002") & ": " & Var.INI.ReadLanguageFile("[form.sys1l]", "000005"))
            End If
            If Me.ckbInput2Enable.Checked Then
                ' SelectedItem is joined with &, which turns it into text. When no item is
                ' selected, & treats Nothing as an empty string, so the line ends at "=".
                swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys1l]", "000003") & ": " & Var.INI.ReadLanguageFile("[form.sys1l]", "000004") & "=" & Me.cbDIAlert2.SelectedItem)
            Else
                swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys1l]", "000003") & ": " & Var.INI.ReadLanguageFile("[form.sys1l]", "000005"))
            End If


            ' This separator comes before the two relay blocks.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
            ' Both relay blocks write the same items in the same order, so a change to one block
            ' needs the same change in the other. BoolString turns each checkbox state into the
            ' text written after the caption.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys]", "000041") & " 1")
            ' Eight source checkboxes follow, each giving one line with its caption and the
            ' BoolString text. The on-delay value comes after them.
            swProtokollFile.WriteLine(Me.Relais1.ckbProbe1.Text & " : " & Me.BoolString(Me.Relais1.ckbProbe1.Checked))
            swProtokollFile.WriteLine(Me.Relais1.ckbProbe2.Text & " : " & Me.BoolString(Me.Relais1.ckbProbe2.Checked))
            swProtokollFile.WriteLine(Me.Relais1.ckbProbe3.Text & " : " & Me.BoolString(Me.Relais1.ckbProbe3.Checked))
            swProtokollFile.WriteLine(Me.Relais1.ckbDigInp1.Text & " : " & Me.BoolString(Me.Relais1.ckbDigInp1.Checked))
            swProtokollFile.WriteLine(Me.Relais1.ckbDigInp2.Text & " : " & Me.BoolString(Me.Relais1.ckbDigInp2.Checked))
            swProtokollFile.WriteLine(Me.Relais1.ckbFlash.Text & " : " & Me.BoolString(Me.Relais1.ckbFlash.Checked))
            swProtokollFile.WriteLine(Me.Relais1.ckbBatt.Text & " : " & Me.BoolString(Me.Relais1.ckbBatt.Checked))
            swProtokollFile.WriteLine(Me.Relais1.ckbSupply.Text & " : " & Me.BoolString(Me.Relais1.ckbSupply.Checked))
            ' The on-delay text box is written as typed, with no conversion and no unit added.
            swProtokollFile.WriteLine(Me.Relais1.lblOnDelay.Text & " : " & Me.Relais1.txtOnDelay.Text)
            swProtokollFile.WriteLine(Me.Relais1.ckbAlertEnd.Text & " : " & Me.BoolString(Me.Relais1.ckbAlertEnd.Checked))
            ' This first timeout line writes the checkbox state through BoolString.
            swProtokollFile.WriteLine(Me.Relais1.ckbTimeout.Text & " : " & Me.BoolString(Me.Relais1.ckbTimeout.Checked))
            ' The timeout caption is used twice: the line above holds the enabled state, and this
            ' line holds the entered timeout value.
            swProtokollFile.WriteLine(Me.Relais1.ckbTimeout.Text & " : " & Me.Relais1.txtTimeout.Text)
            swProtokollFile.WriteLine(Me.Relais1.ckbUseActivetime.Text & " : " & Me.BoolString(Me.Relais1.ckbUseActivetime.Checked))
            ' TimeOfDay drops the date part of the picker value and prints the time as hh:mm:ss,
            ' for example 07:30:00. A fractional seconds part appears only when the value carries
            ' one.
            swProtokollFile.WriteLine(Me.Relais1.lblStart.Text & " : " & Me.Relais1.dtpStart.Value.TimeOfDay.ToString)
            ' The stop time uses the same TimeOfDay form as the start time above, so only the time
            ' part appears.
            swProtokollFile.WriteLine(Me.Relais1.lblStop.Text & " : " & Me.Relais1.dtpStop.Value.TimeOfDay.ToString)
            ' The seven checkboxes from ckbMo to ckbSo each give one line in the BoolString form,
            ' in this fixed order.
            swProtokollFile.WriteLine(Me.Relais1.ckbMo.Text & " : " & Me.BoolString(Me.Relais1.ckbMo.Checked))
            swProtokollFile.WriteLine(Me.Relais1.ckbDi.Text & " : " & Me.BoolString(Me.Relais1.ckbDi.Checked))
            swProtokollFile.WriteLine(Me.Relais1.ckbMi.Text & " : " & Me.BoolString(Me.Relais1.ckbMi.Checked))
            swProtokollFile.WriteLine(Me.Relais1.ckbDo.Text & " : " & Me.BoolString(Me.Relais1.ckbDo.Checked))
            swProtokollFile.WriteLine(Me.Relais1.ckbFr.Text & " : " & Me.BoolString(Me.Relais1.ckbFr.Checked))
            swProtokollFile.WriteLine(Me.Relais1.ckbSa.Text & " : " & Me.BoolString(Me.Relais1.ckbSa.Checked))
            swProtokollFile.WriteLine(Me.Relais1.ckbSo.Text & " : " & Me.BoolString(Me.Relais1.ckbSo.Checked))
            ' An empty line closes the relay block before the next separator.
            swProtokollFile.WriteLine()
            'relay 2
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys]", "000041") & " 2")
            swProtokollFile.WriteLine(Me.Relais2.ckbProbe1.Text & " : " & Me.BoolString(Me.Relais2.ckbProbe1.Checked))
            swProtokollFile.WriteLine(Me.Relais2.ckbProbe2.Text & " : " & Me.BoolString(Me.Relais2.ckbProbe2.Checked))
            swProtokollFile.WriteLine(Me.Relais2.ckbProbe3.Text & " : " & Me.BoolString(Me.Relais2.ckbProbe3.Checked))
            swProtokollFile.WriteLine(Me.Relais2.ckbDigInp1.Text & " : " & Me.BoolString(Me.Relais2.ckbDigInp1.Checked))
            swProtokollFile.WriteLine(Me.Relais2.ckbDigInp2.Text & " : " & Me.BoolString(Me.Relais2.ckbDigInp2.Checked))
            swProtokollFile.WriteLine(Me.Relais2.ckbFlash.Text & " : " & Me.BoolString(Me.Relais2.ckbFlash.Checked))
            swProtokollFile.WriteLine(Me.Relais2.ckbBatt.Text & " : " & Me.BoolString(Me.Relais2.ckbBatt.Checked))
            swProtokollFile.WriteLine(Me.Relais2.ckbSupply.Text & " : " & Me.BoolString(Me.Relais2.ckbSupply.Checked))
            swProtokollFile.WriteLine(Me.Relais2.lblOnDelay.Text & " : " & Me.Relais2.txtOnDelay.Text)
            swProtokollFile.WriteLine(Me.Relais2.ckbAlertEnd.Text & " : " & Me.BoolString(Me.Relais2.ckbAlertEnd.Checked))
            swProtokollFile.WriteLine(Me.Relais2.ckbTimeout.Text & " : " & Me.BoolString(Me.Relais2.ckbTimeout.Checked))
            ' As in relay 1, the timeout caption appears twice: first with the state, then with
            ' the entered value.
            swProtokollFile.WriteLine(Me.Relais2.ckbTimeout.Text & " : " & Me.Relais2.txtTimeout.Text)
            swProtokollFile.WriteLine(Me.Relais2.ckbUseActivetime.Text & " : " & Me.BoolString(Me.Relais2.ckbUseActivetime.Checked))
            ' As for relay 1, start and stop are written through TimeOfDay, so the date part of
            ' the pickers does not appear.
            swProtokollFile.WriteLine(Me.Relais2.lblStart.Text & " : " & Me.Relais2.dtpStart.Value.TimeOfDay.ToString)
            swProtokollFile.WriteLine(Me.Relais2.lblStop.Text & " : " & Me.Relais2.dtpStop.Value.TimeOfDay.ToString)
            swProtokollFile.WriteLine(Me.Relais2.ckbMo.Text & " : " & Me.BoolString(Me.Relais2.ckbMo.Checked))
            swProtokollFile.WriteLine(Me.Relais2.ckbDi.Text & " : " & Me.BoolString(Me.Relais2.ckbDi.Checked))
            swProtokollFile.WriteLine(Me.Relais2.ckbMi.Text & " : " & Me.BoolString(Me.Relais2.ckbMi.Checked))
            swProtokollFile.WriteLine(Me.Relais2.ckbDo.Text & " : " & Me.BoolString(Me.Relais2.ckbDo.Checked))
            swProtokollFile.WriteLine(Me.Relais2.ckbFr.Text & " : " & Me.BoolString(Me.Relais2.ckbFr.Checked))
            swProtokollFile.WriteLine(Me.Relais2.ckbSa.Text & " : " & Me.BoolString(Me.Relais2.ckbSa.Checked))
            swProtokollFile.WriteLine(Me.Relais2.ckbSo.Text & " : " & Me.BoolString(Me.Relais2.ckbSo.Checked))
            ' This empty line closes relay 2, matching the one after relay 1.
            swProtokollFile.WriteLine()
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
            ' The display block has four caption and combo box lines, then two checkbox lines and
            ' the contrast caption.
            swProtokollFile.WriteLine(Me.Lbl1dTitle.Text)
            swProtokollFile.WriteLine(Me.Lbl1dIntervall.Text & " : " & Me.CBx1dDisp.Text)
            swProtokollFile.WriteLine(Me.Lbl1dAutoOff.Text & " : " & Me.CBx1dAutoOff.Text)
            swProtokollFile.WriteLine(Me.Lbl1High.Text & " : " & Me.CBx1dHigh.Text)
            swProtokollFile.WriteLine(Me.Lbl1dVis.Text & " : " & Me.CBx1dVis.Text)
            ' As with the checkbox pairs above, each pair of single-line Ifs writes exactly one
            ' line for its checkbox.
            If Me.CBx1dTrend.Checked Then swProtokollFile.WriteLine(Me.CBx1dTrend.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            If Not Me.CBx1dTrend.Checked Then swProtokollFile.WriteLine(Me.CBx1dTrend.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            If Me.CBx1dAutoChange.Checked Then swProtokollFile.WriteLine(Me.CBx1dAutoChange.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            If Not Me.CBx1dAutoChange.Checked Then swProtokollFile.WriteLine(Me.CBx1dAutoChange.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            ' Only the contrast caption is written, with no value after it.
            swProtokollFile.WriteLine(Me.lbl1dKontrast.Text)
            ' This separator closes the display block.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))

            '1e
            swProtokollFile.WriteLine(Me.Lbl1eTitle.Text)
            ' Each LED checkbox gives one line from the usual pair of language texts.
            If Me.ChkBx1eLedGreen.Checked Then swProtokollFile.WriteLine(Me.ChkBx1eLedGreen.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            If Not Me.ChkBx1eLedGreen.Checked Then swProtokollFile.WriteLine(Me.ChkBx1eLedGreen.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            If Me.ChkBx1eLedRed.Checked Then swProtokollFile.WriteLine(Me.ChkBx1eLedRed.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            If Not Me.ChkBx1eLedRed.Checked Then swProtokollFile.WriteLine(Me.ChkBx1eLedRed.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            ' Only the checked hold-alert button is written, as its caption alone.
            If Me.rb1eHoldAlertOff.Checked Then
                swProtokollFile.WriteLine(Me.rb1eHoldAlertOff.Text)
            End If
            ' The two hold-alert Ifs are independent of each other. If neither button is checked,
            ' the block has no hold-alert line at all.
            If Me.rb1eHoldAlertOn.Checked Then
                swProtokollFile.WriteLine(Me.rb1eHoldAlertOn.Text)
            End If
            ' This separator closes the 1e block.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))

            '1f
            swProtokollFile.WriteLine(Me.lbl1fTitle.Text)
            ' The two close checkboxes each give one line, the 000029 text when checked and the
            ' 000030 text when not.
            If Me.ChkBx1fclose1.Checked Then swProtokollFile.WriteLine(Me.ChkBx1fclose1.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            If Not Me.ChkBx1fclose1.Checked Then swProtokollFile.WriteLine(Me.ChkBx1fclose1.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            If Me.ChkBx1fclose2.Checked Then swProtokollFile.WriteLine(Me.ChkBx1fclose2.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            If Not Me.ChkBx1fclose2.Checked Then swProtokollFile.WriteLine(Me.ChkBx1fclose2.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
            '1c
            swProtokollFile.WriteLine(Me.lbl1cTitle.Text)
            ' The 1c block has three checkbox pairs and then the frequency line.
            If Me.CBx1cTaste.Checked Then swProtokollFile.WriteLine(Me.CBx1cTaste.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            If Not Me.CBx1cTaste.Checked Then swProtokollFile.WriteLine(Me.CBx1cTaste.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            If Me.CBx1cSys.Checked Then swProtokollFile.WriteLine(Me.CBx1cSys.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            If Not Me.CBx1cSys.Checked Then swProtokollFile.WriteLine(Me.CBx1cSys.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            If Me.CBxAl.Checked Then swProtokollFile.WriteLine(Me.CBxAl.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            If Not Me.CBxAl.Checked Then swProtokollFile.WriteLine(Me.CBxAl.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            ' The frequency line writes the combo box text as shown.
            swProtokollFile.WriteLine(Me.lbl1cFrequenz.Text & " : " & Me.CBx1c.Text)
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
            '1j
            swProtokollFile.WriteLine(Me.lbl1jTitle.Text)
            ' The 1j block starts with the power selection as the combo box shows it, followed by
            ' two alert checkbox lines.
            swProtokollFile.WriteLine(Me.lbl1jPower.Text & " : " & Me.CBx1j.Text)
            If Me.ckbEnablePowerSupplyAlert.Checked Then swProtokollFile.WriteLine(Me.ckbEnablePowerSupplyAlert.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            If Not Me.ckbEnablePowerSupplyAlert.Checked Then swProtokollFile.WriteLine(Me.ckbEnablePowerSupplyAlert.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            If Me.ckbEnableLowBattAlert.Checked Then swProtokollFile.WriteLine(Me.ckbEnableLowBattAlert.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000029"))
            If Not Me.ckbEnableLowBattAlert.Checked Then swProtokollFile.WriteLine(Me.ckbEnableLowBattAlert.Text & " : " & Var.INI.ReadLanguageFile("[form.sys.protocol]", "000030"))
            ' The extra power line is written only when the first entry of the power list is
            ' selected.
            If Me.CBx1j.SelectedIndex = 0 Then swProtokollFile.WriteLine(Me.lblVis1j.Text)

            ' This separator comes before the operator block.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
            ' The operator block comes from the logged-in user data, not from the form.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000021"))
            ' The operator lines join each language text straight to the value, with no " : " as
            ' on the caption lines above. Any colon or space between them must come from the
            ' language text itself.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000022") & Var.sMeName)
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000023") & Var.sMeDescript)
            ' The user ID is written as stored in Var, with no formatting.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000025") & Var.sUserID)
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))
            ' The block with the 000026 heading holds the program version line and the licence
            ' line.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            ' The version line writes the result of GetHW4Version exactly as returned.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000015") & Var.GetHW4Version())
            ' The licence ID is padded to two digits and the licence serial to eight: 3 and 4711
            ' give "03 00004711".
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format$(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format$(IniFile.StrLiscense.lLiscenseSNR, "00000000"))
            ' This separator closes the version and licence block.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000009"))

            ' With user control on, the protocol names the yearly user event file as text:
            ' directory, then "HW4USER_", the four-digit year and ".evt". Nothing is written to
            ' that file here.
            If (IniFile.StrHW4Set.bUserControl = True) Then
                ' The heading for the event file path comes from the [form.optionHW4] section, key
                ' 000319.
                swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                ' The year comes from the local clock at the moment of writing, so a protocol
                ' written in a new year names that year's file.
                swProtokollFile.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\" & "HW4USER_" & Format(Now.Year, "0000") & ".evt")

                ' This closing line is read from the [form.Programming.protocol] section, key
                ' 000009, not from [form.sys.protocol] like the other separators.
                swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000009"))
            End If

            ' The 000031 text is the last line of every protocol. It is written whether user
            ' control is on or off.
            swProtokollFile.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000031"))

            ' Close flushes the writer and releases the file before the checksum step works on it.
            ' The order is close, checksum, audit entries, then read-only, so the checksum runs on
            ' the complete file while it is still writable.
            swProtokollFile.Close()

            'Checksum 
            Dim sCheckSum_result As String
            ' AddChkSum is given the path of the closed file. Its result is passed on only to the
            ' second audit entry below and is not checked here.
            sCheckSum_result = Var.INI.AddChkSum(sFile, False)
            ' Two audit entries are written: first the protocol path, then the value returned by
            ' the checksum step. They are written after the checksum is known and before the file
            ' is made read-only.
            Var.INI.WriteUserEvt(Now, Var.eUserEvents.Protokoll, sFile)
            ' Each audit entry takes its own Now, so the two timestamps can differ slightly.
            Var.INI.WriteUserEvt(Now, Var.eUserEvents.Protokoll_File_Chksum, sCheckSum_result)
            ' The FileInfo is created after the checksum step, so Exists reflects the file as it
            ' is at that point. If the file no longer exists, no attribute is set and no error is
            ' raised.
            Dim fi As FileInfo = New FileInfo(sFile)
            ' The assignment replaces all attributes with ReadOnly alone, clearing any others such
            ' as Archive. A later run never reopens this file for writing, because the name search
            ' above skips every existing name.
            If fi.Exists Then
                ' Set the ReadOnly attribute.
                fi.Attributes = FileAttributes.ReadOnly
            End If
            'Open the File if Property Open the Protokoll File is set
            If (IniFile.StrHW4Set.bNewUnitProcollOpen = True) Then
                ' The viewer opens only when bNewUnitProcollOpen is True. Otherwise the method
                ' ends with the file written and nothing shown.
                Dim vFrmShowTextFile As frmShowTextFile
                vFrmShowTextFile = New frmShowTextFile(sFile)
                ' Show is modeless, so this method returns while the viewer stays open. The viewer
                ' receives the path, not the text, and reads the file itself.
                vFrmShowTextFile.Show()
                ' Setting Owner ties the viewer to the main form, so it stays in front of that
                ' form and closes with it. Owner is set after Show here, so the viewer is already
                ' visible when it gets its owner.
                vFrmShowTextFile.Owner = frmMain.GetMainRef
            End If

        Catch ex As Exception
            ' Message and stack trace go to the event log. A failure before Close returns without
            ' the checksum, the audit entries or the read-only attribute.
            If swProtokollFile IsNot Nothing Then swProtokollFile.Close()
            ' Event_Logg receives the message and the stack trace as separate arguments. The
            ' exception is not passed on to the caller.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

End Class
