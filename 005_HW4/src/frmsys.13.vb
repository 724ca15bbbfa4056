' Handles part of the system settings form: it converts setpoint values between the device's base
' units and the display units chosen in Device.Properties, and turns a 128 × 88 one-bit BMP into
' page-ordered LCD bytes that it uploads to the unit over the shared COM port. GetValueByUnit and
' GetStringByUnit mirror each other case by case, with Absolut choosing whether a unit's offset
' (like the 32 of Fahrenheit) applies. The logo path runs LkLLoadLogo_LinkClicked → WriteBitmap →
' GetData for every LCD byte, then Cmd.WriteLogo, guarded by the shared Var.ComportIsUsed flag.
' Numeric text boxes share CheckNumber as their key filter, and check boxes enable their groups of
' text boxes.
Imports System.IO
Imports System.Text
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports IxlaVia
Imports MigraDocCore.DocumentObjectModel


Partial Public Class frmsys
    Inherits MyBaseForm

#Region "Events"

    ''' <summary>
    ''' Parses a user-entered string given in the display unit and returns it in the base unit;
    ''' GetStringByUnit does the reverse. Absolut = True treats the value as an absolute reading, so
    ''' offsets apply, while False treats it as a difference such as a span, which is only scaled. A
    ''' parse failure is logged and the function returns 0, as it also does for a Unit not handled
    ''' below.
    ''' </summary>
    Private Function GetValueByUnit(ByVal Value As String, ByVal Unit As Command.eUnit, ByVal Absolut As Boolean) As Single
        Try
            Select Case Unit
                Case Command.eUnit.UNIT_HUMI
                    If Device.Properties.UnitHumidity = HygroLogBase.eUnit.UNIT_HUMI Then
                        ' Example: "45.5" becomes 4550 when the humidity setting equals UNIT_HUMI;
                        ' GetStringByUnit divides by 100 again.
                        GetValueByUnit = CSng(Value) * 100
                    Else
                        GetValueByUnit = CSng(Value)
                    End If
                Case Command.eUnit.UNIT_C
                    If Device.Properties.UnitTemperature = HygroLogBase.eUnit.UNIT_F And Absolut = True Then
                        ' Fahrenheit to Celsius: 68 gives (68 - 32) / 1.8 = 20.
                        GetValueByUnit = CSng((CSng(Value) - 32) / 1.8)
                    ElseIf Device.Properties.UnitTemperature = HygroLogBase.eUnit.UNIT_F And Absolut = False Then
                        ' Differences carry no offset: a span of 9 gives 9 / 1.8 = 5.
                        GetValueByUnit = CSng(CSng(Value) / 1.8)
                    Else
                        GetValueByUnit = CSng(Value)
                    End If
                Case Command.eUnit.UNIT_hPA
                    If Device.Properties.UnitPressure = HygroLogBase.eUnit.UNIT_InHG Then
                        ' 33.8638 hPa per inHg, so 29.92 gives about 1013.2.
                        GetValueByUnit = CSng(Value) * 33.8638
                    ElseIf Device.Properties.UnitPressure = HygroLogBase.eUnit.UNIT_PSI Then
                        ' 0.0145037 psi per hPa, so 14.5 gives about 999.7.
                        GetValueByUnit = CSng(Value) / 0.0145037
                    Else
                        GetValueByUnit = CSng(Value)
                    End If
                Case Command.eUnit.UNIT_kJkg
                    If Device.Properties.UnitEnthalpie = HygroLogBase.eUnit.UNIT_BTUlb And Absolut = True Then
                        ' Inverse of GetStringByUnit's (x * 0.4299) + 7.68: 16.278 gives (16.278 -
                        ' 7.68) / 0.4299 = 20.
                        GetValueByUnit = CSng((CSng(Value) - 7.68) / 0.4299)
                    ElseIf Device.Properties.UnitEnthalpie = HygroLogBase.eUnit.UNIT_BTUlb And Absolut = False Then
                        GetValueByUnit = CSng(CSng(Value) / 0.4299)
                    Else
                        GetValueByUnit = CSng(Value)
                    End If
                Case Command.eUnit.UNIT_gm3
                    If Device.Properties.UnitConcentration = HygroLogBase.eUnit.UNIT_grlb Then
                        ' Division by 0.437 mirrors the multiplication in GetStringByUnit, so a
                        ' round trip returns the input apart from rounding.
                        GetValueByUnit = CSng(CSng(Value) / 0.437)
                    Else
                        GetValueByUnit = CSng(Value)
                    End If
                Case Command.eUnit.UNIT_gkg
                    If Device.Properties.UnitAbsHumi = HygroLogBase.eUnit.UNIT_grft3 Then
                        ' Division by 7 reverses GetStringByUnit's multiplication; 70 gives 10.
                        GetValueByUnit = CSng(Value) / 7
                    Else
                        GetValueByUnit = CSng(Value)
                    End If
                Case Command.eUnit.UNIT_NONE
                    GetValueByUnit = CSng(Value)
            End Select
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    ''' <summary>
    ''' Formats a base-unit value for display in the unit chosen in Device.Properties. Converted
    ''' temperatures are rounded to 2 decimals and other converted units to 5, while unconverted
    ''' values go through CStr unchanged. An unlisted Unit yields an empty string and any exception
    ''' yields "?".
    ''' </summary>
    Private Function GetStringByUnit(ByVal Value As Single, ByVal Unit As Command.eUnit, ByVal Absolut As Boolean) As String
        Try
            GetStringByUnit = ""
            Select Case Unit
                Case Command.eUnit.UNIT_HUMI
                    If Device.Properties.UnitHumidity = HygroLogBase.eUnit.UNIT_HUMI Then
                        GetStringByUnit = CStr(Value / 100)
                    Else
                        GetStringByUnit = CStr(Value)
                    End If
                Case Command.eUnit.UNIT_C
                    If Device.Properties.UnitTemperature = HygroLogBase.eUnit.UNIT_F And Absolut = True Then
                        ' 20 displays as 20 * 1.8 + 32 = 68; with Absolut = False a span of 5
                        ' displays as 9.
                        GetStringByUnit = CStr(Math.Round((Value * 1.8) + 32, 2))
                    ElseIf Device.Properties.UnitTemperature = HygroLogBase.eUnit.UNIT_F And Absolut = False Then
                        GetStringByUnit = CStr(Math.Round((Value * 1.8), 2))
                    Else
                        GetStringByUnit = CStr(Value)
                    End If
                Case Command.eUnit.UNIT_hPA
                    If Device.Properties.UnitPressure = HygroLogBase.eUnit.UNIT_InHG Then
                        ' 1013.25 displays as about 29.9213 after rounding to 5 places.
                        GetStringByUnit = CStr(Math.Round(Value / 33.8638, 5))
                    ElseIf Device.Properties.UnitPressure = HygroLogBase.eUnit.UNIT_PSI Then
                        GetStringByUnit = CStr(Math.Round(Value * 0.0145037, 5))
                    Else
                        GetStringByUnit = CStr(Value)
                    End If
                Case Command.eUnit.UNIT_kJkg
                    If Device.Properties.UnitEnthalpie = HygroLogBase.eUnit.UNIT_BTUlb And Absolut = True Then
                        ' 20 displays as 20 * 0.4299 + 7.68 = 16.278, which GetValueByUnit turns
                        ' back into 20.
                        GetStringByUnit = CStr(Math.Round((Value * 0.4299) + 7.68, 5))
                    ElseIf Device.Properties.UnitEnthalpie = HygroLogBase.eUnit.UNIT_BTUlb And Absolut = False Then
                        GetStringByUnit = CStr(Math.Round(Value * 0.4299, 5))
                    Else
                        GetStringByUnit = CStr(Value)
                    End If
                Case Command.eUnit.UNIT_gm3
                    If Device.Properties.UnitConcentration = HygroLogBase.eUnit.UNIT_grlb Then
                        GetStringByUnit = CStr(Math.Round(Value * 0.437, 5))
                    Else
                        GetStringByUnit = CStr(Value)
                    End If
                Case Command.eUnit.UNIT_gkg
                    If Device.Properties.UnitAbsHumi = HygroLogBase.eUnit.UNIT_grft3 Then
                        GetStringByUnit = CStr(Math.Round(Value * 7, 5))
                    Else
                        GetStringByUnit = CStr(Value)
                    End If
                Case Command.eUnit.UNIT_NONE
                    GetStringByUnit = CStr(Value)
            End Select
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            GetStringByUnit = "?"
        End Try
    End Function
    ''' <summary>
    ''' Builds one LCD page byte: eight vertically stacked pixels of column Spalte within page
    ''' Zeile, taken from BmpData, whose rows are in BMP storage order (bottom row first) with 16
    ''' bytes per row. Bit 0 of the result is the top pixel of the page. Example: Spalte 10, Zeile 2
    ''' uses bit number 7 - 2 = 5, mask 32, in byte column 1 of storage rows 71 down to 64.
    ''' </summary>
    Public Function GetData(ByVal Spalte As Byte, ByVal Zeile As Byte, ByRef BmpData As Byte(,)) As Byte
#Region "Description"
        '   BmpData = Variable (Byte(Zeile, Spalte) , der BMP File 
        '   Spalte = 0 - 127
        '   Zeile  = 0 - 10
        '   return = 8 Bit Byte (8 Untereinander liegende Pixel) im Pagebyte Format
#End Region

        Dim Bit As Byte

        Try
            'Hole Bitnummer
            Bit = 7 - (Spalte Mod 8)
            ' The leftmost pixel of each BMP byte is its most significant bit, so column 0 gets
            ' mask 128 and column 7 gets mask 1.
            Bit = 2 ^ Bit
            'Teile Spalte durch 8
            Spalte = CByte(Spalte \ 8)
            'Mutpliziere Zeile mit 8
            Zeile = CByte(Zeile * 8)
            'Gib PageByte Zurück
            GetData = CByte(BmpData(87 - Zeile, Spalte) \ Bit And 1)
            ' "\ Bit And 1" evaluates as (byte \ Bit) And 1, moving the masked pixel down to 0 or
            ' 1. Each following bit comes from one row lower in storage, which is one row further
            ' down the image.
            GetData += CByte(2 * (BmpData(86 - Zeile, Spalte) \ Bit And 1))
            GetData += CByte(4 * (BmpData(85 - Zeile, Spalte) \ Bit And 1))
            GetData += CByte(8 * (BmpData(84 - Zeile, Spalte) \ Bit And 1))
            GetData += CByte(16 * (BmpData(83 - Zeile, Spalte) \ Bit And 1))
            GetData += CByte(32 * (BmpData(82 - Zeile, Spalte) \ Bit And 1))
            GetData += CByte(64 * (BmpData(81 - Zeile, Spalte) \ Bit And 1))
            ' Bit 7 comes from storage row 80 - Zeile; the Xor &HFF below then inverts every
            ' pixel, so a bitmap bit of 1 becomes an LCD bit of 0.
            GetData += CByte(128 * (BmpData(80 - Zeile, Spalte) \ Bit And 1))
            'Pixel Invertieren
            GetData = GetData Xor &HFF
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function
    ''' <summary>
    ''' Checks that the stream holds a 128 × 88, 1-bit BMP and repacks it into 11 × 128 page bytes
    ''' via GetData. It writes those 1408 bytes to a temporary file and uploads it with
    ''' Cmd.WriteLogo once the COM port flag can be claimed. Any failed format check shows a
    ''' language-file message and returns before the port is touched.
    ''' </summary>
    Private Sub WriteBitmap(ByVal Filename As Stream)
#Region "Description"
        ' Beschreibung   : Schreibt Bitmap Ins LCD
        ' Parameter      : Filename = Stream der BMP Datei
        ' Return         : None
#End Region

        Dim Logo As Byte()
        Dim BmpData(,) As Byte
        Dim LcdData(,) As Byte
        Dim i As Integer
        Dim z As Byte
        Dim S As Byte

        Dim BinReader As BinaryReader
        Dim BinWriter As BinaryWriter
        Dim PortClaimed As Boolean = False

        Try
            'Dim Benötigten Variablen
            ReDim Logo(1469)
            ' 1470 bytes hold 88 rows × 16 bytes = 1408 pixel bytes plus 62 header bytes, the size
            ' of a file header, info header and two-color palette. A 128-pixel 1-bit row is
            ' exactly 16 bytes, already a multiple of 4, so rows carry no padding.
            ReDim BmpData(87, 15)
            ' 11 pages of 8 pixel rows cover all 88 rows, each page 128 columns wide.
            ReDim LcdData(10, 127)
            'Lese Datei
            BinReader = New BinaryReader(Filename, System.Text.Encoding.Default)
            ' A file shorter than 1470 bytes leaves the rest of Logo at 0, which the header checks
            ' below then see. Closing the reader also closes the dialog's stream.
            BinReader.Read(Logo, 0, 1470)
            BinReader.Close()
            'Prüfen ob es sich um BMP File handelt 
            If Logo(0) <> AscW("B"c) Then
                MsgBox(Var.INI.ReadLanguageFile("[form.sys1a]", "000017"))
                Exit Sub
            End If
            ' Together with the check above, the file must start with the ASCII signature "BM".
            If Logo(1) <> AscW("M"c) Then
                MsgBox(Var.INI.ReadLanguageFile("[form.sys1a]", "000017"))
                Exit Sub
            End If
            'Lese offset
            Dim Offset As Integer = Logo(10)
            'Prüfen ob Breite 128 
            If Logo(18) <> &H80 Or Logo(19) <> 0 Or Logo(20) <> 0 Or Logo(21) <> 0 Then
                ' Reached when the little-endian 32-bit width in bytes 18–21 is not 128.
                MsgBox(Var.INI.ReadLanguageFile("[form.sys1a]", "000018"))
                Exit Sub
            End If
            If Logo(22) <> 88 Or Logo(23) <> 0 Or Logo(24) <> 0 Or Logo(25) <> 0 Then
                ' Reached when the height in bytes 22–25 is not 88. A positive height means rows
                ' are stored bottom-up, which GetData relies on.
                MsgBox(Var.INI.ReadLanguageFile("[form.sys1a]", "000019"))
                Exit Sub
            End If
            If Logo(28) <> 1 Or Logo(29) <> 0 Then
                ' Bytes 28–29 hold the bits per pixel, which must be 1 so that each byte carries 8
                ' pixels.
                MsgBox(Var.INI.ReadLanguageFile("[form.sys1a]", "000020"))
                Exit Sub
            End If
            'Zweidimensionales Array Mit der BMP Data Aufbauen
            i = Offset
            ' Copies 88 rows × 16 bytes starting at the pixel offset from byte 10. Only that low
            ' byte of the offset field is read, so pixel data must start below byte 256 and end
            ' within the 1470 bytes read.
            For z = 0 To 87
                For S = 0 To 15
                    BmpData(z, S) = Logo(i)
                    i = i + 1
                Next
            Next
            'Zweidimesionales Array (GRAPH_X = ZEile, GRAPH_LEFT = Spalte) im pagebyteformat aufbauen
            For z = 0 To 10
                For S = 0 To 127
                    ' Each LCD byte packs 8 vertical pixels of one column, in the order the
                    ' display expects.
                    LcdData(z, S) = GetData(S, z, BmpData)
                    i = i + 1
                Next
            Next

            'Speichere Datei
            Dim LogoFile As String = IniFile.StrHW4Set.sDefaultPathSaveLogFile & "\NewLogoForLCD.cmp"

            ' FileMode.Create overwrites any earlier file of the same name in the log directory.
            Dim LogoStream As New FileStream(LogoFile, FileMode.Create)
            BinWriter = New BinaryWriter(LogoStream, System.Text.Encoding.Default)
            For z = 0 To 10
                For S = 0 To 127
                    ' Bytes are written page by page, 128 per page, so the file is 1408 bytes in
                    ' the same order as LcdData.
                    BinWriter.Write(LcdData(z, S))
                Next
            Next
            ' Closing flushes the writer and its FileStream, so the file is complete before
            ' Cmd.WriteLogo reads it and File.Delete removes it.
            BinWriter.Close()

            'Datei übertragen
            RequestComPort()
            Dim PortInUse As Boolean
            ' Waits while another operation holds Var.ComportIsUsed, pumping UI messages so that
            ' holder can finish. The loop ends as soon as the flag clears or tOut reports Expired.
            Dim tOut As New Timeout(8000)

            While Var.ComportIsUsed = True
                If tOut.Expired = True Then Exit While
                Application.DoEvents()
            End While

            ' Testing and setting the flag under one lock keeps two callers on this form from both
            ' claiming it. PortClaimed records that this call owns the flag, so Finally releases
            ' only its own claim.
            SyncLock Me
                PortInUse = Var.ComportIsUsed
                If Var.ComportIsUsed = False Then
                    Var.ComportIsUsed = True
                    PortClaimed = True
                End If
            End SyncLock

            ' If the port is still busy after the wait, the upload is skipped without a message
            ' and the file is still deleted.
            If PortInUse = False Then
                Cmd.WriteLogo(Var.INI.GetComSettings(INI_Index), IniFile.StrUnit(INI_Index).sUnitID, IniFile.StrUnit(INI_Index).byUnitAddress, LogoFile)
            End If
            File.Delete(LogoFile)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Exit Sub
        Finally
            ' Runs on every exit path, including the return from Catch, so a claim made here is
            ' always released.
            If PortClaimed = True Then Var.ComportIsUsed = False
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick a BMP and passes its stream to WriteBitmap. This is allowed only for
    ''' license IDs 99, 98 and 1 and only while DeviceLock is False; other licenses get a global
    ''' message.
    ''' </summary>
    Private Sub LkLLoadLogo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LkLLoadLogo.LinkClicked
        Try

            If IniFile.StrLiscense.ByLiscenseID = 99 Or IniFile.StrLiscense.ByLiscenseID = 98 Or IniFile.StrLiscense.ByLiscenseID = 1 Then
                If DeviceLock = True Then
                    MsgBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000025"))
                    Exit Sub
                End If
                'Dialog Swahl Bmp File
                OpenFileDialog1.Title = Var.INI.ReadLanguageFile("[form.sys1a]", "000014")
                OpenFileDialog1.Filter = Var.INI.ReadLanguageFile("[form.sys1a]", "000015") + "|*.bmp"
                OpenFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSaveLogFile
                ' OpenFile returns a stream that WriteBitmap reads and closes; cancelling the
                ' dialog does nothing.
                If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    WriteBitmap(OpenFileDialog1.OpenFile)
                End If
            Else
                MsgBox(Var.INI.ReadLanguageFile("[HW4.Global]", "000008"), , Var.INI.ReadLanguageFile("[HW4.Global]", "000003"))
                Exit Sub
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Starts test 15 through StartTest; any exception is only logged, as in the two link handlers
    ''' below.
    ''' </summary>
    Private Sub LkLShowLogo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LkLShowLogo.LinkClicked
        Try
            StartTest(15)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub LLbl1d_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1d.LinkClicked
        Try
            ' This link starts test 14.
            StartTest(14)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub LLbl1eConfirmAlert_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1eConfirmAlert.LinkClicked
        Try
            ' This link starts test 16.
            StartTest(16)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Enables the three text boxes of this group only while the box is checked; the eight handlers
    ''' below do the same for the other groups.
    ''' </summary>
    Private Sub CBxH_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBxH_1.CheckedChanged
        Try
            TxBHH_1.Enabled = CBxH_1.Checked
            TxBLH_1.Enabled = CBxH_1.Checked
            TxBHyH_1.Enabled = CBxH_1.Checked
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub CBxH_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBxH_2.CheckedChanged
        Try
            TxBHH_2.Enabled = CBxH_2.Checked
            TxBLH_2.Enabled = CBxH_2.Checked
            TxBHyH_2.Enabled = CBxH_2.Checked
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub CBxH_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBxH_3.CheckedChanged
        Try
            TxBHH_3.Enabled = CBxH_3.Checked
            TxBLH_3.Enabled = CBxH_3.Checked
            TxBHyH_3.Enabled = CBxH_3.Checked
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub CBxT_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBxT_1.CheckedChanged
        Try
            TxBHT_1.Enabled = CBxT_1.Checked
            TxBLT_1.Enabled = CBxT_1.Checked
            TxBHyT_1.Enabled = CBxT_1.Checked
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub CBxT_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBxT_2.CheckedChanged
        Try
            TxBHT_2.Enabled = CBxT_2.Checked
            TxBLT_2.Enabled = CBxT_2.Checked
            TxBHyT_2.Enabled = CBxT_2.Checked
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub CBxT_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBxT_3.CheckedChanged
        Try
            TxBHT_3.Enabled = CBxT_3.Checked
            TxBLT_3.Enabled = CBxT_3.Checked
            TxBHyT_3.Enabled = CBxT_3.Checked
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub CBxC_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBxC_1.CheckedChanged
        Try
            TxBHC_1.Enabled = CBxC_1.Checked
            TxBLC_1.Enabled = CBxC_1.Checked
            TxBHyC_1.Enabled = CBxC_1.Checked
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub CBxC_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBxC_2.CheckedChanged
        Try
            TxBHC_2.Enabled = CBxC_2.Checked
            TxBLC_2.Enabled = CBxC_2.Checked
            TxBHyC_2.Enabled = CBxC_2.Checked
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub CBxC_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBxC_3.CheckedChanged
        Try
            TxBHC_3.Enabled = CBxC_3.Checked
            TxBLC_3.Enabled = CBxC_3.Checked
            TxBHyC_3.Enabled = CBxC_3.Checked
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Marks as handled any character above code 127, plus Tab, LF and CR; every other character
    ''' passes unchanged.
    ''' </summary>
    Private Sub frmsys_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            If AscW(e.KeyChar) > 127 Then
                e.Handled = True
            End If
            If e.KeyChar = ControlChars.Tab Then
                e.Handled = True
            End If
            If e.KeyChar = ControlChars.Lf Then
                e.Handled = True
            End If
            If e.KeyChar = ControlChars.Cr Then
                e.Handled = True
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Key filter shared by the numeric text boxes: it accepts control codes below 28 (so
    ''' Backspace, code 8, still edits), digits, '.', ',' and '-'. It checks single keys only, so
    ''' the position and count of separators and signs are not checked here.
    ''' </summary>
    Private Function CheckNumber(ByVal CharCode As Char) As Boolean

        Try
            If AscW(CharCode) < 28 Then
                Return True
            ElseIf CharCode >= "0" And CharCode <= "9" Then
                Return True
            ElseIf CharCode = "." Or CharCode = "," Or CharCode = "-" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Each numeric text box below cancels a key that CheckNumber rejects by setting e.Handled,
    ''' which keeps the character out of the box.
    ''' </summary>
    Private Sub TxBHC_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHC_1.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHC_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHC_2.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHC_3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHC_3.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHH_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHH_1.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHH_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHH_2.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHH_3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHH_3.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHT_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHT_1.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHT_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHT_2.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHT_3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHT_3.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHyC_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHyC_1.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHyC_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHyC_2.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHyC_3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHyC_3.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHyH_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHyH_1.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHyH_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHyH_2.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHyH_3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHyH_3.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHyT_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHyT_1.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHyT_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHyT_2.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBHyT_3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBHyT_3.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The three TxBKonst boxes use the same filter but have no enabling check box in this file.
    ''' </summary>
    Private Sub TxBKonst_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBKonst_1.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBKonst_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBKonst_2.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBKonst_3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBKonst_3.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBLC_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBLC_1.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBLC_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBLC_2.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBLC_3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBLC_3.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBLH_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBLH_1.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBLH_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBLH_2.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBLH_3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBLH_3.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The TxBLT boxes follow the same pattern as all the filters above.
    ''' </summary>
    Private Sub TxBLT_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBLT_1.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBLT_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBLT_2.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxBLT_3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxBLT_3.KeyPress
        If CheckNumber(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Value 0 starts test 25 and 1 starts test 23; any other value does nothing.
    ''' </summary>
    Private Sub Relais1_RelaisTest(ByVal Value As Integer) Handles Relais1.RelaisTest
        If Value = 0 Then StartTest(25)
        If Value = 1 Then StartTest(23)
    End Sub

    ''' <summary>
    ''' Same mapping for the second relay, with tests 26 and 24.
    ''' </summary>
    Private Sub Relais2_RelaisTest(ByVal Value As Integer) Handles Relais2.RelaisTest
        If Value = 0 Then StartTest(26)
        If Value = 1 Then StartTest(24)
    End Sub

    Private Sub ckbEnablePowerSupplyAlert_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbEnablePowerSupplyAlert.CheckedChanged
        ' A Tag of "FW-INVALID" blocks enabling: the user sees a message and the box is unchecked
        ' again. That reset raises CheckedChanged once more, but with Checked = False the
        ' condition fails, so it does not repeat.
        If ckbEnablePowerSupplyAlert.Tag = "FW-INVALID" AndAlso ckbEnablePowerSupplyAlert.Checked = True Then
            MsgBox(Var.INI.ReadLanguageFile("[form.sys]", "000043"))
            ckbEnablePowerSupplyAlert.Checked = False
        End If
    End Sub

#End Region

End Class
