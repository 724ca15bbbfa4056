' Loads logger recordings from two file layouts into LogFile objects and writes them back as
' tab-separated text. OpenBinaryFile walks a byte stream: a zero-terminated text header checked by
' CRC16, then fixed 21-byte records until a signature marker, a next-log marker or the end.
' OpenXLSCSVFile reads the same header sections line by line, then tab-separated rows. Both pass
' each channel's name=unit line and the alarm lines after it to ParseAlarms, and both keep looping
' while another log follows, so one file can yield several LogFile entries in the returned
' OpenLogfileResult. SaveAllAs asks for a target, copies chart labels into each log, saves through
' SaveToXLS or SaveToLOG and retitles the matching tab pages, while SaveToXLS writes the
' [#T]/[#/T] framing, [#D] marker and tab layout that OpenXLSCSVFile expects.
Imports System.Globalization

Partial Public Class frmViewData2
  Inherits System.Windows.Forms.Form

#Region "Attributes"
#End Region 'Attributes

#Region "Methods"

  ''' <summary>
  ''' Returns either the parsed logs or an OpenLogfileResult built from a language-file message when
  ''' the first two bytes are not 91 and 35. Each pass of the outer loop produces one LogFile, and
  ''' the loop repeats only after a record carrying the next-log marker.
  ''' </summary>
  Public Shared Function OpenBinaryFile(fn As String) As OpenLogfileResult
    Dim files As New List(Of LogFile)()
    ' FileShare.ReadWrite allows the file to be opened while another process still has it open for
    ' writing.
    Dim fs As New IO.FileStream(fn, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
    Try
    Dim data As Integer = fs.ReadByte()
    Dim int As Integer
    Dim morefiles As Boolean

    int = fs.ReadByte()
    If (Not (data = 91) Or Not (int = 35)) Then
      Return New OpenLogfileResult(Var.INI.ReadLanguageFile("[form.frmViewData]", "000004"))
    Else
      ' The first two bytes were read only for the check. Rewinding matters because the header
      ' collector starts at the current position and must see them as header text.
      fs.Seek(0, IO.SeekOrigin.Begin)

      Do
        morefiles = False

        ' Collects header bytes up to the first zero byte or the end of the stream, where ReadByte
        ' returns -1. The terminator itself is not stored. Collecting more than 5000 bytes also
        ' stops the scan, so a missing terminator cannot grow the buffer without bound.
        Dim ms As New IO.MemoryStream()
        Do
          data = fs.ReadByte()
          If data > 0 Then
            ms.WriteByte(CByte(data))
          End If
        Loop Until data <= 0 OrElse ms.Length > 5000

        Dim logfile As New LogFile(fn)
        files.Add(logfile)
        'HeaderString & Termination & Padding
        Dim header() As Byte = ms.ToArray()
        ' The two bytes after the terminator hold the header checksum, low byte first: 0x34 then
        ' 0x12 give 0x34 + 256 * 0x12 = 0x1234. A mismatch only sets HasCRCError, and parsing
        ' continues.
        If (fs.ReadByte() + 256 * fs.ReadByte()) <> Protocol.CRC16(header, header.Length) Then
          logfile.HasCRCError = True
        End If
        ' Decoded with the default code page, the same encoding the text reader and writer below
        ' use.
        Dim headerstr As String = System.Text.Encoding.Default.GetString(header).Trim()

        'Labels aus Header holen
        Dim lines As New List(Of String)(headerstr.Split(New String() {Environment.NewLine}, StringSplitOptions.None))
        Dim labelsstr As String = ""
        Dim labelstartindex As Integer = -1
        Dim labelcnt As Integer = -1
        Dim i As Integer
        'Labels im Header suchen
        For i = 0 To lines.Count - 1
          Dim line As String = lines(i)
          ' The lines after [#L], up to the next "[#" tag or the end, become the label text.
          ' labelcnt ends one higher than the number of label lines, so it also covers the tag
          ' line. Example: [#L] at index 3 followed by two label lines gives labelcnt 3, and
          ' RemoveRange(3, 3) removes indexes 3 to 5.
          If line.StartsWith("[#L]") Then 'Gefunden!
            labelstartindex = i
            Dim lblsb As New Text.StringBuilder
            Dim j As Integer = 1
            Do
              line = If(i + j < lines.Count, lines(i + j), Nothing)
              If line Is Nothing OrElse line.StartsWith("[#") Then
                Exit Do
              End If
              lblsb.AppendLine(line.Trim)
              j += 1
              labelcnt = j
            Loop
            labelsstr = lblsb.ToString
            Exit For
          End If
        Next

        'Label-Infos in den LogFile Record übernehmen
        If Not String.IsNullOrEmpty(labelsstr) Then
          logfile.SetLabelsStr(labelsstr)
          ' Removing the section keeps the labels out of the header string stored below. An [#L]
          ' with no following lines leaves labelsstr empty, so nothing is removed.
          lines.RemoveRange(labelstartindex, labelcnt)
          headerstr = String.Join(Environment.NewLine, lines.ToArray)
        End If


        'Notices aus Header holen
        Dim noticesstr As String = ""
        Dim noticesstartindex As Integer = -1
        Dim noticescnt As Integer = -1
        'Notices im Header suchen
        For i = 0 To lines.Count - 1
          Dim line As String = lines(i)
          ' Notices are cut out the same way as labels. Their indexes come from the list after the
          ' label lines have been removed.
          If line.StartsWith("[#N]") Then 'Gefunden!
            noticesstartindex = i
            Dim noticesb As New Text.StringBuilder
            Dim j As Integer = 1
            Do
              line = If(i + j < lines.Count, lines(i + j), Nothing)
              If line Is Nothing OrElse line.StartsWith("[#") Then
                Exit Do
              End If
              noticesb.AppendLine(line.Trim)
              j += 1
              noticescnt = j
            Loop
            noticesstr = noticesb.ToString
            Exit For
          End If
        Next

        'Notices im LogFile Record übernehmen
        If Not String.IsNullOrEmpty(noticesstr) Then
          logfile.NoticesStr = noticesstr
          lines.RemoveRange(noticesstartindex, noticescnt)
          headerstr = String.Join(Environment.NewLine, lines.ToArray)
        End If

        ' The stored header lacks the label and notice sections whenever those sections had
        ' content.
        logfile.SetHeaderString(headerstr)


        'Unit Konstanten-Init.
        Dim uid1 As Command.eUnit = Command.eUnit.UNIT_NONE
        Dim uid2 As Command.eUnit = Command.eUnit.UNIT_NONE
        Dim uid3 As Command.eUnit = Command.eUnit.UNIT_NONE
        'gespeicherte Alarme und Units zurückgeben      
        lines = New List(Of String)(logfile.Header.FullString.Split(New String() {vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries))
        For i = 0 To lines.Count - 1
          Dim line As String = lines(i)
          'Labels parsen
          If line.StartsWith("[#L]") Then
            ' An [#L] section still found in the full header string is also passed to
            ' SetLabelsStr.
            Dim lblsb As New Text.StringBuilder
            Dim j As Integer = 1
            Do
              line = lines(i + j)
              If line Is Nothing OrElse line.StartsWith("[#") Then
                Exit Do
              End If
              lblsb.AppendLine(line.Trim)
              j += 1

            Loop
            logfile.SetLabelsStr(lblsb.ToString)
          End If

          'CH1----------------
          If line.StartsWith("[#1]") Then
            ' The line after a channel tag has the form name=unit. A name of "-" marks an unused
            ' channel, so its unit id stays UNIT_NONE and no value is taken for it from the
            ' records below.
            Dim namevalue() As String = lines(i + 1).Split(New Char() {"="c})
            If namevalue(0).Trim = "-" Then
              Continue For
            End If
            Dim unittext As String = namevalue(1).Trim

            ' The first matching test wins, so order matters: "BTU/lb" matches "BTU" before the
            ' later "lb" test. Channel 1 checks AW without regard to case and falls back to
            ' relative humidity when nothing matches, so uid1 is never UNIT_NONE past this point.
            If unittext.ToUpper = "AW" Then
              uid1 = Command.eUnit.UNIT_HUMI_AW
            ElseIf unittext.IndexOf("°C") > -1 Then
              uid1 = Command.eUnit.UNIT_C
            ElseIf unittext.IndexOf("°F") > -1 Then
              uid1 = Command.eUnit.UNIT_F
            ElseIf unittext.IndexOf("hPa") > -1 Then
              uid1 = Command.eUnit.UNIT_hPA
            ElseIf unittext.IndexOf("HG") > -1 Then
              uid1 = Command.eUnit.UNIT_InHG
            ElseIf unittext.IndexOf("PSI") > -1 Then
              uid1 = Command.eUnit.UNIT_PSI
            ElseIf unittext.IndexOf("kJ") > -1 Then
              uid1 = Command.eUnit.UNIT_kJkg
            ElseIf unittext.IndexOf("BTU") > -1 Then
              uid1 = Command.eUnit.UNIT_BTUlb
            ElseIf unittext.IndexOf("m3") > -1 Then
              uid1 = Command.eUnit.UNIT_gm3
            ElseIf unittext.IndexOf("ft") > -1 Then
              uid1 = Command.eUnit.UNIT_grft3
            ElseIf unittext.IndexOf("g/kg") > -1 Then
              uid1 = Command.eUnit.UNIT_gkg
            ElseIf unittext.IndexOf("lb") > -1 Then
              uid1 = Command.eUnit.UNIT_grlb
            ElseIf unittext.IndexOf("rh") > -1 Then
              uid1 = Command.eUnit.UNIT_HUMI
            Else
              uid1 = Command.eUnit.UNIT_HUMI
            End If
            'Alarmwerte lesen
            If uid1 <> Command.eUnit.UNIT_NONE Then
              ' Each used channel adds one UnitInfo in tag order. Its alarm limits start on the
              ' line after name=unit.
              Dim uiname As New LogFile.UnitInfo With {.Name = namevalue(0).Trim, .Unit = namevalue(1).Trim}
              logfile.UnitInfos.Add(uiname)
              Dim al() As Single = ParseAlarms(lines.ToArray, i + 2)
              uiname.Alarms.SetLimits(al)
            End If
          End If

          'CH2----------------
          If line.StartsWith("[#2]") Then
            Dim namevalue() As String = lines(i + 1).Split(New Char() {"="c})
            If namevalue(0).Trim = "-" Then
              Continue For
            End If
            Dim unittext As String = namevalue(1).Trim

            ' Channel 2 has no AW or °C test. Any text that matches none of the patterns is taken
            ' as °C.
            If unittext.IndexOf("°F") > -1 Then
              uid2 = Command.eUnit.UNIT_F
            ElseIf unittext.IndexOf("hPa") > -1 Then
              uid2 = Command.eUnit.UNIT_hPA
            ElseIf unittext.IndexOf("HG") > -1 Then
              uid2 = Command.eUnit.UNIT_InHG
            ElseIf unittext.IndexOf("PSI") > -1 Then
              uid2 = Command.eUnit.UNIT_PSI
            ElseIf unittext.IndexOf("kJ") > -1 Then
              uid2 = Command.eUnit.UNIT_kJkg
            ElseIf unittext.IndexOf("BTU") > -1 Then
              uid2 = Command.eUnit.UNIT_BTUlb
            ElseIf unittext.IndexOf("m3") > -1 Then
              uid2 = Command.eUnit.UNIT_gm3
            ElseIf unittext.IndexOf("ft") > -1 Then
              uid2 = Command.eUnit.UNIT_grft3
            ElseIf unittext.IndexOf("g/kg") > -1 Then
              uid2 = Command.eUnit.UNIT_gkg
            ElseIf unittext.IndexOf("lb") > -1 Then
              uid2 = Command.eUnit.UNIT_grlb
            ElseIf unittext.IndexOf("rh") > -1 Then
              uid2 = Command.eUnit.UNIT_HUMI
            Else
              uid2 = Command.eUnit.UNIT_C
            End If
            'Alarmwerte lesen
            If uid2 <> Command.eUnit.UNIT_NONE Then
              Dim uiname As New LogFile.UnitInfo With {.Name = namevalue(0).Trim, .Unit = namevalue(1).Trim}
              logfile.UnitInfos.Add(uiname)
              Dim al() As Single = ParseAlarms(lines.ToArray, i + 2)
              uiname.Alarms.SetLimits(al)
            End If
          End If

          'CH3----------------
          If line.StartsWith("[#3]") Then
            Dim namevalue() As String = lines(i + 1).Split(New Char() {"="c})
            If namevalue(0).Trim = "-" Then
              Continue For
            End If
            Dim unittext As String = namevalue(1).Trim

            ' Channel 3 adds ppm but has no fallback. An unrecognised unit leaves uid3 at
            ' UNIT_NONE, so no UnitInfo is added and no third value is taken from the records.
            If unittext.IndexOf("°C") > -1 Then
              uid3 = Command.eUnit.UNIT_C
            ElseIf unittext.IndexOf("°F") > -1 Then
              uid3 = Command.eUnit.UNIT_F
            ElseIf unittext.IndexOf("hPa") > -1 Then
              uid3 = Command.eUnit.UNIT_hPA
            ElseIf unittext.IndexOf("HG") > -1 Then
              uid3 = Command.eUnit.UNIT_InHG
            ElseIf unittext.IndexOf("PSI") > -1 Then
              uid3 = Command.eUnit.UNIT_PSI
            ElseIf unittext.IndexOf("kJ") > -1 Then
              uid3 = Command.eUnit.UNIT_kJkg
            ElseIf unittext.IndexOf("BTU") > -1 Then
              uid3 = Command.eUnit.UNIT_BTUlb
            ElseIf unittext.IndexOf("m3") > -1 Then
              uid3 = Command.eUnit.UNIT_gm3
            ElseIf unittext.IndexOf("ft") > -1 Then
              uid3 = Command.eUnit.UNIT_grft3
            ElseIf unittext.IndexOf("g/kg") > -1 Then
              uid3 = Command.eUnit.UNIT_gkg
            ElseIf unittext.IndexOf("lb") > -1 Then
              uid3 = Command.eUnit.UNIT_grlb
            ElseIf unittext.IndexOf("rh") > -1 Then
              uid3 = Command.eUnit.UNIT_HUMI
            ElseIf unittext.IndexOf("ppm") > -1 Then
              uid3 = Command.eUnit.UNIT_CO2_PPM
            End If
            'Alarmwerte lesen
            If uid3 <> Command.eUnit.UNIT_NONE Then
              Dim uiname As New LogFile.UnitInfo With {.Name = namevalue(0).Trim, .Unit = namevalue(1).Trim}
              logfile.UnitInfos.Add(uiname)
              Dim al() As Single = ParseAlarms(lines.ToArray, i + 2)
              uiname.Alarms.SetLimits(al)
            End If
          End If

        Next
        'Die restlichen Messdaten
        Dim buffer(20) As Byte
        Do

          ' Each record is exactly 21 bytes, and a short read at the end of the stream ends this
          ' log.
          If (fs.Read(buffer, 0, 21) <> 21) Then Exit Do

          'Wenn Signature Beginn lesen Signatureende und Daten
          If (BitConverter.ToUInt32(buffer, 0) = UInt32.MaxValue) Then
            ' The upper bound is remaining minus 5, which gives remaining minus 4 bytes, and that
            ' many are read, so the last four bytes of the file are not part of the text. Example:
            ' length 1000 and position 700 give a 296-byte buffer.
            Dim bufferSign(CInt(fs.Length - fs.Position - 5)) As Byte
            fs.Read(bufferSign, 0, CInt(fs.Length - fs.Position - 4))
            'Signatur extrahieren, [#e]-Tags entfernen
            Dim signstring As String = System.Text.Encoding.Default.GetString(bufferSign)
            Dim linsign() As String = signstring.Split(New String() {vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
            signstring = ""
            ' [#E] lines are dropped. An [#e] line becomes a line break, and i += 1 also skips the
            ' line after it.
            For i = 0 To linsign.Length - 1
              Dim linetext As String = linsign(i)
              If linetext.StartsWith("[#e]") Then
                i += 1
                signstring += Environment.NewLine
                Continue For
              ElseIf linetext.StartsWith("[#E]") Then
                Continue For
              End If
              signstring &= linetext & Environment.NewLine
            Next
            signstring = signstring.Trim

            logfile.SignatureStr = signstring
            logfile.HasSignature = True
            ' A signature ends parsing, and morefiles stays False, so no further log is read.
            Exit Do
          End If

          'weiteren Header suchen, UInt32.MaxValue - 1: "[#T"-- aber Byteweise Lesen Addr-80000003 ist Temperatursollwert....
          If (BitConverter.ToUInt32(buffer, 0) = UInt32.MaxValue - 1) Then
            ' Returns to the header scan at the current position and starts a new LogFile for the
            ' next log in the same file.
            morefiles = True
            Exit Do
          End If

          'Datensätze lesen
          Dim datavalslist(4) As String
          ' The filled array is read as the date at 0, the time at 1 and channel values from 2 on.
          ' Records the call rejects add no entry.
          If Cmd.BinaryEntryToText(buffer, datavalslist, uid1, uid2, uid3) Then
            ' The date and time are parsed with the current culture.
            Dim ts As DateTime = DateTime.Parse(String.Format("{0} {1}", datavalslist(0), datavalslist(1)))
            Dim values As New List(Of Single)
            If uid1 <> Command.eUnit.UNIT_NONE Then
              ' values.Count serves as the offset, so unused channels leave no gap: with channel 1
              ' unused and channels 2 and 3 used, their texts come from indexes 2 and 3.
              values.Add(Var.RoVal2(datavalslist(2 + values.Count)))
            End If
            If uid2 <> Command.eUnit.UNIT_NONE Then
              values.Add(Var.RoVal2(datavalslist(2 + values.Count)))
            End If
            If uid3 <> Command.eUnit.UNIT_NONE Then
              values.Add(Var.RoVal2(datavalslist(2 + values.Count)))
            End If
            logfile.Data.Add(New LogFile.Entry(ts, values.ToArray))
          End If
        Loop
      Loop While morefiles

      Try
        If fs IsNot Nothing Then
          fs.Close()
          fs.Dispose()
        End If
      Catch ex As Exception
      End Try
      Return New OpenLogfileResult(files.ToArray)
    End If
    Finally
      fs.Dispose()
    End Try
  End Function

  ''' <summary>
  ''' Reads the tab-separated text layout that SaveToXLS writes. Each outer pass reads one log: a
  ''' header up to [#D], then rows until [#/T or the end of the stream. If the stream ends before a
  ''' [#D] line, the call returns the language-file message and discards any logs already read.
  ''' </summary>
  Public Shared Function OpenXLSCSVFile(fn As String) As OpenLogfileResult
    Dim files As New List(Of LogFile)()
    Dim fs As New IO.FileStream(fn, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
    Dim sr As New IO.StreamReader(fs, System.Text.Encoding.Default)
    Dim morefiles As Boolean

    Do
      morefiles = False

      Dim logfile As New LogFile(fn)
      files.Add(logfile)
      Dim headersb As New Text.StringBuilder
      Dim l As String
      'Header lesen
      Do
        l = sr.ReadLine()
        If l Is Nothing Then
          sr.Close()
          Return New OpenLogfileResult(Var.INI.ReadLanguageFile("[form.frmViewData]", "000004"))
        End If
        ' Lines starting with [#T frame one log of a multi-log file and are never added to the
        ' header.
        If Not l.StartsWith("[#T") Then
          ' A section reader stops at the next "[#" line and leaves it in l for the tests below. A
          ' [#N] or [#D] directly after the labels is therefore still recognised.
          If l.StartsWith("[#L]") Then
            Dim lblsb As New Text.StringBuilder
            Do
              l = sr.ReadLine
              If l Is Nothing OrElse l.StartsWith("[#") Then
                Exit Do
              End If
              lblsb.AppendLine(l.Trim)
            Loop
            logfile.SetLabelsStr(lblsb.ToString)
          End If

          If l.StartsWith("[#N]") Then
            Dim noticesb As New Text.StringBuilder
            Do
              l = sr.ReadLine
              If l Is Nothing OrElse l.StartsWith("[#") Then
                Exit Do
              End If
              noticesb.AppendLine(l.Trim)
            Loop
            logfile.NoticesStr = noticesb.ToString
          End If
          ' [#D] ends the header and is not stored in it.
          If l.StartsWith("[#D]") Then Exit Do
          headersb.AppendLine(l)
        End If
      Loop
      logfile.SetHeaderString(headersb.ToString.Trim)
      'ChVisible
      Dim chVis As New List(Of String)
      Dim lines() As String = logfile.Header.FullString.Split(New String() {vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
      For i = 0 To lines.Length - 1
        Dim line As String = lines(i)
        If line.StartsWith("[#") AndAlso line.Contains("]") Then
          ' Only tags whose inner text is an integer count as channels: "[#12]" gives Substring(2,
          ' 4 - 2) = "12", while "[#D]" gives "D" and is ignored.
          Dim channelstr As String = line.Substring(2, line.IndexOf("]") - 2)
          Dim channel As Integer = 0
          If Integer.TryParse(channelstr, channel) Then
            Dim namevalue() As String = lines(i + 1).Split(New Char() {"="c})
            If namevalue(0).Trim = "-" Then
              Continue For
            End If
            ' chVis gets one entry per used channel, and its count sets how many values each row
            ' contributes below.
            chVis.Add(namevalue(1).Trim.PadRight(1))

            Dim uiname As New LogFile.UnitInfo With {.Name = namevalue(0).Trim, .Unit = namevalue(1).Trim}
            logfile.UnitInfos.Add(uiname)
            Dim al() As Single = ParseAlarms(lines, i + 2)
            uiname.Alarms.SetLimits(al)
          End If
        End If
      Next

      'Datensätze lesen
      Dim fileDataList As New List(Of String())
      Dim sigLines As New List(Of String)
      Do
        Dim line As String = sr.ReadLine
        If line Is Nothing Then Exit Do
        ' [#/T closes one log of a multi-log file.
        If line.StartsWith("[#/T") Then
          ' Another log is read only if more than blank space remains in the stream.
          Do While sr.Peek() >= 0 AndAlso Char.IsWhiteSpace(ChrW(sr.Peek()))
            sr.Read()
          Loop
          morefiles = sr.Peek() >= 0
          Exit Do
        End If

        'Signature am Ende überlesen....
        If line.StartsWith("[#E]") Then
          ' The lines between [#E] and [#e] form the signature. The line after [#e] is read and
          ' dropped, and row parsing then resumes.
          Dim sl As String = ""
          Do
            sl = sr.ReadLine
            If sl Is Nothing Then
              Exit Do
            End If
            'Exit loop(s) if [#e] tag is reached
            If sl.StartsWith("[#e]") Then
              sr.ReadLine()
              Exit Do
            End If
            sigLines.Add(sl.Trim)
          Loop
          Continue Do
        End If

        'parse data-lines
        Dim vals() As String = line.Split(New [Char]() {CChar(vbTab)})
        ' Rows with fewer fields than date, time and one per channel are dropped, and so are blank
        ' lines, which split into a single field.
        If vals.Length < 2 + logfile.UnitInfos.Count Then
          Continue Do
        End If
        fileDataList.Add(vals)
      Loop
      'Signatur übernehmen
      If sigLines.Count > 0 Then
        logfile.SignatureStr = String.Join(Environment.NewLine, sigLines.ToArray)
        logfile.HasSignature = True
      End If
      ' The date format is chosen over all rows at once. The current culture is tried first. If
      ' any row fails, the invariant culture is tried for all rows. If that also fails, isUS is
      ' set and the file's timestamps are not used.
      Dim isInvariant As Boolean = False
      Dim isUS As Boolean = False
      Dim ts As DateTime = DateTime.MinValue
      Dim culture As Object
      For Each dataline() As String In fileDataList
        If DateTime.TryParse(String.Format("{0} {1}", dataline(0), dataline(1)), ts) Then
          'Culture kann unterschiedlich sein (siehe TestLogfile20590.xls - Datumsfomat Invariant wegen 15.01.2010 < 20.01.2010)
        Else 'Datum konnte nicht gelesen werden
          isInvariant = True
          Exit For
        End If
      Next
      If isInvariant Then
        For Each dataline() As String In fileDataList
          If Not DateTime.TryParse(String.Format("{0} {1}", dataline(0), dataline(1)), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, ts) Then
            'US-Format MM/dd/yyyy - Geändert auf InvariantCulture
            isInvariant = False
            isUS = True
            Exit For
          End If
        Next
      End If
      culture = IIf(isInvariant, Globalization.CultureInfo.InvariantCulture, Globalization.CultureInfo.CurrentCulture)

      For Each dataline() As String In fileDataList

        Dim timeStamp As New DateTime
        Dim timeStr As String = String.Format("{0} {1}", dataline(0), dataline(1))
        If Not isUS Then
          timeStamp = DateTime.Parse(timeStr, culture)
        Else
          ' Builds a synthetic timeline: each row gets the fixed base date plus its row index in
          ' minutes, so the third row lands two minutes after the base. IndexOf matches the array
          ' by reference, and every row array is a separate Split result.
          timeStamp = #1/1/2000#.AddMinutes(fileDataList.IndexOf(dataline))
        End If
        Dim values As New List(Of Single)
        For c = 0 To chVis.Count - 1
          ' Values come from column 2 onward, one for each visible channel.
          values.Add(Var.RoVal2(dataline(2 + values.Count)))
        Next

        logfile.Data.Add(New LogFile.Entry(timeStamp, values.ToArray))

      Next
    Loop While morefiles

    Try
      If sr IsNot Nothing Then
        sr.Close()
        sr.Dispose()
      End If
      If fs IsNot Nothing Then
        fs.Close()
        fs.Dispose()
      End If
    Catch ex As Exception
    End Try
    Return New OpenLogfileResult(files.ToArray)
  End Function

  ''' <summary>
  ''' Returns six alarm limits for a channel whose name=unit line sits just before start. A slot
  ''' stays NaN when its value is "-.-". The first two slots are always read from lines start and
  ''' start+1.
  ''' </summary>
  Private Shared Function ParseAlarms(lines() As String, start As Integer) As Single()
    Dim alarms() As Single = {Single.NaN, Single.NaN, Single.NaN, Single.NaN, Single.NaN, Single.NaN}
    Dim namevalue() As String = lines(start).Split(New Char() {"="c})
    If namevalue(1).Trim <> "-.-" Then
      alarms(0) = Var.RoVal(namevalue(1))
    End If
    namevalue = lines(start + 1).Split(New Char() {"="c})
    If namevalue(1).Trim <> "-.-" Then
      alarms(1) = Var.RoVal(namevalue(1))
    End If
    'Gegencheckkriterum: Falls Komma fehlt werden von hier noch die Zahlenwerte von "[#Commands]" und von "[#D]" als Alarmlimits gelesen
    If lines.Length() > start + 5 AndAlso Not String.Join("", lines, start + 2, 4).Contains("#") Then
      namevalue = lines(start + 2).Split(New Char() {"="c})
      If namevalue(1).Trim <> "-.-" Then
        alarms(2) = Var.RoVal(namevalue(1))
      End If
      namevalue = lines(start + 3).Split(New Char() {"="c})
      If namevalue(1).Trim <> "-.-" Then
        alarms(3) = Var.RoVal(namevalue(1))
      End If
      namevalue = lines(start + 4).Split(New Char() {"="c})
      If namevalue(1).Trim <> "-.-" Then
        alarms(4) = Var.RoVal(namevalue(1))
      End If
      namevalue = lines(start + 5).Split(New Char() {"="c})
      If namevalue(1).Trim <> "-.-" Then
        alarms(5) = Var.RoVal(namevalue(1))
      End If
    End If

    Return alarms
  End Function

  ''' <summary>
  ''' Saves every given log into one file chosen by the user. The dialog opens in the first log's
  ''' folder, so files must hold at least one entry.
  ''' </summary>
  Private Sub SaveAllAs(files As List(Of LogFile))
    Dim sfd As New SaveFileDialog()
    sfd.AddExtension = True
    sfd.DefaultExt = "xls"
    sfd.Filter = "*.XLS|*.XLS|*.LOG|*.LOG"
    sfd.InitialDirectory = IO.Path.GetDirectoryName(files(0).FullPath)
    If sfd.ShowDialog <> Windows.Forms.DialogResult.OK Then
      Return
    End If

    For Each file In files
      ' Chart labels are copied into each log first, so the saved label sections match the chart.
      mChart.LabelsToLogfile(file)
    Next
    Dim r As SaveLogResult = Nothing
    ' The extension picks the writer. Any other extension leaves r Nothing, which passes the check
    ' below.
    Select Case IO.Path.GetExtension(sfd.FileName).ToLower
      Case ".xls"
        r = SaveToXLS(files, sfd.FileName)
      Case ".log"
        r = SaveToLOG(files, sfd.FileName)
    End Select
    ' A save that failed (e.g. a read-only target) shows its message and leaves the logs as they were.
    If r IsNot Nothing AndAlso Not r.SaveOkay Then
      MsgBox(r.ErrorMsg, MsgBoxStyle.Exclamation)
      Return
    End If
    For Each file In files
      ' After a save, each log points to the new file and no longer asks to be saved. The tab page
      ' showing the log is retitled with the file name plus four spaces.
      file.UpdateFullPath(sfd.FileName)
      file.AskSave = False

      For Each kvp In TabPagesLogFileDict
        If kvp.Value Is file Then
          kvp.Key.Text = file.FileName & "".PadRight(4)
          Exit For
        End If
      Next
    Next
  End Sub

  ''' <summary>
  ''' Writes every log as tab-separated text in the layout OpenXLSCSVFile reads. An existing
  ''' read-only target returns a failed SaveLogResult with a language-file message before the file
  ''' is opened.
  ''' </summary>
  Public Shared Function SaveToXLS(files As List(Of LogFile), fileName As String) As SaveLogResult
    Dim fi As New IO.FileInfo(fileName)
    If fi.Exists And fi.IsReadOnly Then
      Return New SaveLogResult(False, Var.INI.ReadLanguageFile("[form.frmViewData]", "003000"))
    End If
    'Datei neu anlegen
    Dim sw As New System.IO.StreamWriter(fileName, False, System.Text.Encoding.Default)
    Try
    Dim multiLogFile As Boolean = (files.Count > 1)
    For Each file In files
      If multiLogFile Then
        ' With more than one log, each one is framed by [#Tn] and [#/Tn] using its 1-based
        ' position. The reader skips [#T lines and ends a log at [#/T.
        sw.WriteLine(String.Format("[#T{0}]", files.IndexOf(file) + 1))
      End If
      If file.Labels.Count > 0 Then
        sw.WriteLine("[#L][" & Var.INI.ReadLanguageFile("[form.frmViewData]", "001012") & "]")
        For Each label In file.Labels
          ' Each label is written as five key=value lines followed by a blank line.
          sw.WriteLine(String.Format("Index={0}", label.Index))
          sw.WriteLine(String.Format("Orientation={0}", label.Orientation))
          sw.WriteLine(String.Format("Text={0}", label.Text))
          sw.WriteLine(String.Format("XPos={0}", label.XPos.ToString))
          sw.WriteLine(String.Format("YPos={0}", label.YPos))
          sw.WriteLine("")
        Next
      End If

      ' NoticesStr must not be Nothing here. Notices are written only when they contain non-blank
      ' text.
      If Not String.IsNullOrEmpty(file.NoticesStr.Trim) Then
        sw.WriteLine("[#N]" & Var.INI.ReadLanguageFile("[form.frmViewData]", "001013"))
        sw.WriteLine(file.NoticesStr.Trim)
        sw.WriteLine("")
      End If

      'Header schreiben
      sw.Write(file.Header.FullString)
      sw.WriteLine("")
      ' [#D] marks the end of the header for the reader. The rest of the line is a localized
      ' caption.
      sw.WriteLine("[#D]" & Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000208"))
      'Messdaten
      Dim lst As New List(Of String)
      For w = 0 To file.Data.Count - 1
        lst.Clear()
        ' Rows use the current culture's short date and long time, which the reader tries first.
        ' Each row has one value per UnitInfo, so the reader's column-count check accepts it.
        lst.Add(file.Data.Item(w).TimeStamp.ToShortDateString)
        lst.Add(file.Data.Item(w).TimeStamp.ToLongTimeString)
        For i = 0 To file.UnitInfos.Count - 1
          lst.Add(file.Data.Item(w).Values(i).ToString)
        Next
        sw.WriteLine(String.Join(vbTab, lst.ToArray))
      Next

      If multiLogFile Then
        sw.WriteLine(String.Format("[#/T{0}]{1}", files.IndexOf(file) + 1, Environment.NewLine))
      End If
    Next
    Finally
      ' The Finally block closes the writer even when writing throws. The exception still
      ' propagates, so success is returned only after a complete write.
      sw.Close()
    End Try
    Return New SaveLogResult(True, Nothing)
  End Function

#End Region 'Methods
End Class
