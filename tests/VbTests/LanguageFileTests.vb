Imports System.IO
Imports System.Text.RegularExpressions
Imports HW4

''' <summary>
''' HW4 takes every text it shows from language/Deutsch.txt (IniFile.ReadLanguageFile). The test
''' follows the reading code of 005's sources as HW4 runs it: literal keys, the LNG helpers of the
''' forms ("$NNNtext" or NNN with a default), the Tag numbers of the controls that InitLanguage
''' walks, and the keys that loops and enums compute. Each must have its entry in the file, no
''' entry may still hold a placeholder, and the file must carry the signature HW4 checks.
''' </summary>
<Collection("HW4 globals")>
Public Class LanguageFileTests

    <Fact>
    Public Sub EveryKeyTheCodeReads_HasItsText_SignedAsHW4ChecksIt()
        Dim Folder As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        Dim Texts As Dictionary(Of String, String) = LoadLanguageFile(Path.Combine(Path.Combine(Folder, "language"), "Deutsch.txt"))

        Dim Missing As List(Of String) = KeysTheCodeReads(SourceFolder(Folder)).Where(Function(k) Not Texts.ContainsKey(k)).OrderBy(Function(k) k).ToList()
        Assert.True(Missing.Count = 0, Missing.Count & " keys read by the code are missing: " & String.Join(", ", Missing.Take(40)))

        Dim Placeholders As List(Of String) = Texts.Where(Function(t) IsPlaceholder(t.Key, t.Value)).Select(Function(t) t.Key & "=" & t.Value).ToList()
        Assert.True(Placeholders.Count = 0, "placeholder texts: " & String.Join(", ", Placeholders.Take(40)))

        Dim OldFolder As String = Var.AppDirectory
        Dim OldName As String = IniFile.Languagefile
        Try
            Var.AppDirectory = Folder
            IniFile.Languagefile = "Deutsch"
            Assert.False(IniFile.CheckLanguageFile(), "the signature of Deutsch.txt does not match its text")
        Finally
            Var.AppDirectory = OldFolder
            IniFile.Languagefile = OldName
        End Try
    End Sub

    ''' <summary>
    ''' Optionen > Ländereinstellungen > Sprache as a user picks the file: Mono's dialog lists
    ''' Deutsch.txt in language/, the file is accepted and the label, which OK stores as the
    ''' language, holds its name.
    ''' </summary>
    <Fact>
    Public Sub ChoosingTheLanguageFile_ListsAcceptsAndNamesIt()
        LoadSettings()
        Dim Listed As New List(Of String)
        Using Options As New frmExtraMain
            Dim Label As LinkLabel = C(Of LinkLabel)(Options, "LLLQ")
            Label.Text = ""
            Dim Driver As Timer = FillFileDialog("Deutsch.txt", Listed), Boxes As Timer = CloseMessageBoxes()
            Try
                GetType(frmExtraMain).GetMethod("LLLQ_LinkClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Options, {Label, Nothing})
            Finally
                Driver.Dispose() : Boxes.Dispose()
            End Try
            Assert.Contains("Deutsch.txt", Listed)
            Assert.Equal("Deutsch", Label.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Extras > Signatur für Sprachdatei generieren (editions 99/98): Mono's dialog lists a .txt
    ''' language file, and the signature written for it is the one HW4 checks.
    ''' </summary>
    <Fact>
    Public Sub SigningALanguageFile_ListsItAndWritesTheSignatureHW4Checks()
        LoadSettings()
        Dim Name As String = "SignTest_" & Guid.NewGuid.ToString("N")
        Dim FileName As String = Path.Combine(Path.Combine(Var.AppDirectory, "language"), Name & ".txt")
        Dim OldName As String = IniFile.Languagefile
        Dim Listed As New List(Of String)
        File.WriteAllText(FileName, "[HW4.Global]" & vbCrLf & "000003=HW4" & vbCrLf & "[SIGNATURE]" & vbCrLf & "00000000" & vbCrLf, Text.Encoding.Default)
        Dim Driver As Timer = FillFileDialog(Name & ".txt", Listed), Boxes As Timer = CloseMessageBoxes()
        Try
            Dim Main As Form = NewMain()
            Main.GetType.GetMethod("mnuGenerateCRC_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Main, {Nothing, EventArgs.Empty})
            Assert.Contains(Name & ".txt", Listed)
            IniFile.Languagefile = Name
            Assert.False(IniFile.CheckLanguageFile())
        Finally
            Driver.Dispose() : Boxes.Dispose()
            IniFile.Languagefile = OldName
            File.Delete(FileName)
        End Try
    End Sub

    ''' <summary>"[section]|key" of every "key=text" line, as IniFile reads the file.</summary>
    Private Shared Function LoadLanguageFile(ByVal FileName As String) As Dictionary(Of String, String)
        Dim Texts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim Section As String = ""
        For Each Line As String In File.ReadAllLines(FileName)
            If Line.StartsWith("[") AndAlso Line.TrimEnd.EndsWith("]") Then
                Section = Line.Trim
                If Section = "[SIGNATURE]" Then Exit For
            ElseIf Section <> "" AndAlso Line.IndexOf("="c) > 0 Then
                Texts(Key(Section, Line.Substring(0, Line.IndexOf("="c)))) = Line.Substring(Line.IndexOf("="c) + 1)
            End If
        Next
        Return Texts
    End Function

    ''' <summary>
    ''' The texts of a generated file: "Sub Node", "x", "unused", "False", a designer marker "!…" or
    ''' "$…", or the section's last word with the key's number, e.g. "Flex 6" for [form.Flex] 000006.
    ''' </summary>
    Private Shared Function IsPlaceholder(ByVal SectionKey As String, ByVal Text As String) As Boolean
        Dim Parts() As String = SectionKey.Split("|"c)
        Dim Word As String = Parts(0).Trim("["c, "]"c).Split("."c).Last()
        Dim Number As Integer
        Text = Text.Trim
        If {"Sub Node", "x", "unused", "False"}.Contains(Text) OrElse Text.StartsWith("!") OrElse Text.StartsWith("$") Then Return True
        Return Integer.TryParse(Parts(1), Number) AndAlso Text = Word & " " & Number
    End Function

    Private Shared Function Key(ByVal Section As String, ByVal Number As String) As String
        Return Section.Trim & "|" & Number.Trim
    End Function

    Private Shared Function Key(ByVal Section As String, ByVal Number As Integer) As String
        Return Key(Section, Format(Number, "000000"))
    End Function

    Private Shared Function WithoutComment(ByVal Line As String) As String
        Dim InString As Boolean = False
        For i As Integer = 0 To Line.Length - 1
            If Line(i) = """"c Then InString = Not InString
            If Line(i) = "'"c AndAlso Not InString Then Return Line.Substring(0, i)
        Next
        Return Line
    End Function

    Private Shared Function SourceFolder(ByVal Folder As String) As String
        Dim Dir As New DirectoryInfo(Folder)
        Do Until Dir Is Nothing OrElse Directory.Exists(Path.Combine(Dir.FullName, "005_HW4"))
            Dir = Dir.Parent
        Loop
        Return Path.Combine(Path.Combine(Dir.FullName, "005_HW4"), "src")
    End Function

    ''' <summary>
    ''' Every "[section]|key" that 005's code reads, found the way the code builds it.
    ''' </summary>
    Private Shared Function KeysTheCodeReads(ByVal Folder As String) As HashSet(Of String)
        Dim Keys As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Dim Sources As New Dictionary(Of String, String)
        For Each FileName As String In Directory.GetFiles(Folder, "*.vb", SearchOption.AllDirectories)
            Sources(FileName) = String.Join(vbLf, File.ReadAllLines(FileName).Select(AddressOf WithoutComment))
        Next
        ' The pieces of a class share its name; a form is walked by the InitLanguage of its base.
        Dim ClassOf As New Dictionary(Of String, String)
        Dim BaseOf As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each Source In Sources
            Dim C As Match = Regex.Match(Source.Value, "^\s*(?:(?:Partial|Public|Friend|Private|NotInheritable|MustInherit)\s+)*(?:Class|Module)\s+(\w+)", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            ClassOf(Source.Key) = If(C.Success, C.Groups(1).Value.ToLower, Source.Key)
            Dim B As Match = Regex.Match(Source.Value, "^\s*Inherits\s+(?:\w+\.)*(\w+)", RegexOptions.Multiline)
            If B.Success AndAlso Not BaseOf.ContainsKey(ClassOf(Source.Key)) Then BaseOf(ClassOf(Source.Key)) = B.Groups(1).Value.ToLower
        Next

        Const Section As String = "(?:CStr\()?""(\[[^""\]]+\])""\)?,\s*"
        Dim HelperSection As New Dictionary(Of String, String)
        Dim ReadsZero As New HashSet(Of String)
        Dim TagSections As New Dictionary(Of String, HashSet(Of String))
        For Each Source In Sources
            Dim Cls As String = ClassOf(Source.Key)
            ' literal keys, also handed on as ("[section]", "key") pairs
            For Each M As Match In Regex.Matches(Source.Value, Section & "(?:CStr\()?""(\d+)""")
                Keys.Add(Key(M.Groups(1).Value, M.Groups(2).Value))
            Next
            For Each M As Match In Regex.Matches(Source.Value, Section & "Format\$?\((?:Val\()?(\d+)\)?,\s*""000000""\)")
                Keys.Add(Key(M.Groups(1).Value, CInt(M.Groups(2).Value)))
            Next
            ' the Tag of each control, node, menu or column that an InitLanguage walks
            For Each M As Match In Regex.Matches(Source.Value, "ReadLanguageFile\(" & Section & "Format\$?\(Val\(\w+\.Tag\)")
                If Not TagSections.ContainsKey(Cls) Then TagSections(Cls) = New HashSet(Of String)
                TagSections(Cls).Add(M.Groups(1).Value)
            Next
            ' the LNG helper of a class: the section of the first read after its declaration, and
            ' whether it reads key 0 too (no "> 0" check before the read, e.g. "$000" titles)
            Dim H As Match = Regex.Match(Source.Value, "Function\s+LNG\((?:ByVal\s+)?\w+\s+As\s+(?:String|Integer)[^)]*\)((?:.|\n)*?)ReadLanguageFile\(" & Section)
            If H.Success Then HelperSection(Cls) = H.Groups(2).Value
            If H.Success AndAlso Not Regex.IsMatch(H.Groups(1).Value, ">\s*0\b") Then ReadsZero.Add(Cls)
        Next
        For Each Source In Sources
            If Regex.IsMatch(Source.Value, "LNG\((?:C\w+\()?Val\(\w+\.Tag\)|LNG\(\w+,\s*\w+\.Text\)") Then
                Dim Cls As String = ClassOf(Source.Key)
                If Not TagSections.ContainsKey(Cls) Then TagSections(Cls) = New HashSet(Of String)
                TagSections(Cls).Add(HelperSection(Cls))
            End If
        Next

        For Each Source In Sources
            Dim Cls As String = ClassOf(Source.Key)
            Dim Walker As String = Cls
            Do Until TagSections.ContainsKey(Walker) OrElse Not BaseOf.ContainsKey(Walker)
                Walker = BaseOf(Walker)
            Loop
            If TagSections.ContainsKey(Walker) Then
                For Each M As Match In Regex.Matches(Source.Value, "\.Tag\s*=\s*""(\d+)""")
                    If CInt(M.Groups(1).Value) > 0 Then
                        For Each S As String In TagSections(Walker)
                            Keys.Add(Key(S, CInt(M.Groups(1).Value)))
                        Next
                    End If
                Next
            End If
            ' LNG("$NNNtext"), LNG(NNN, "default"), LNG(Const, ...), Class.LNG(...), and the
            ' protocol lines AddLineData(writer, NNN, ...) that LNG names
            Dim Consts As Dictionary(Of String, Integer) = Regex.Matches(Source.Value, "Const\s+(\w+)\s+As\s+Integer\s*=\s*(\d+)").Cast(Of Match)().GroupBy(Function(m) m.Groups(1).Value).ToDictionary(Function(g) g.Key, Function(g) CInt(g.First.Groups(2).Value))
            For Each M As Match In Regex.Matches(Source.Value, "(?:\b(\w+)\.)?\bLNG\((?:""(\[[^""]+\])"",\s*)?(?:""[$](\d{3})|(\d+|\w+),\s*"")|AddLineData\(\w+,\s*(\d+),")
                Dim Owner As String = If(M.Groups(1).Success AndAlso M.Groups(1).Value <> "Me", M.Groups(1).Value.ToLower, Cls)
                Do Until HelperSection.ContainsKey(Owner) OrElse Not BaseOf.ContainsKey(Owner)
                    Owner = BaseOf(Owner)
                Loop
                Dim S As String = If(M.Groups(2).Success, M.Groups(2).Value, If(HelperSection.ContainsKey(Owner), HelperSection(Owner), Nothing))
                Dim Number As Integer = -1
                If M.Groups(3).Success Then
                    Number = CInt(M.Groups(3).Value)
                ElseIf M.Groups(5).Success Then
                    Number = CInt(M.Groups(5).Value)
                ElseIf M.Groups(4).Success AndAlso Not Integer.TryParse(M.Groups(4).Value, Number) AndAlso Not Consts.TryGetValue(M.Groups(4).Value, Number) Then
                    Number = -1
                End If
                If S IsNot Nothing AndAlso (Number > 0 OrElse (Number = 0 AndAlso (M.Groups(2).Success OrElse ReadsZero.Contains(Owner)))) Then Keys.Add(Key(S, Number))
            Next
            ' "$NNNtext" constants handed through a variable to another class's LNG
            Dim Relay As Match = Regex.Match(Source.Value, "\b(\w+)\.LNG\((?!"")")
            If Relay.Success AndAlso HelperSection.ContainsKey(Relay.Groups(1).Value.ToLower) Then
                For Each M As Match In Regex.Matches(Source.Value, """[$](\d{3})")
                    If CInt(M.Groups(1).Value) > 0 Then Keys.Add(Key(HelperSection(Relay.Groups(1).Value.ToLower), CInt(M.Groups(1).Value)))
                Next
            End If
            ' user events: WriteUserEvt(time, number or enum member, ...), shown by frmEvent
            For Each M As Match In Regex.Matches(Source.Value, "WriteUserEvt\([^,]+,\s*(?:CInt\()?(?:(\d+)|(?:\w+\.)*?(\w+)\.(\w+))\)?\s*,")
                If M.Groups(1).Success Then
                    Keys.Add(Key("[Event.Messages]", CInt(M.Groups(1).Value)))
                Else
                    For Each Src As String In Sources.Values.Where(Function(t) t.Contains("Enum " & M.Groups(2).Value))
                        Dim E As Match = Regex.Match(Src, "Enum\s+" & M.Groups(2).Value & "\b(?:.|\n)*?\b" & M.Groups(3).Value & "\s*=\s*(\d+)")
                        If E.Success Then Keys.Add(Key("[Event.Messages]", CInt(E.Groups(1).Value)))
                    Next
                End If
            Next
        Next

        ' keys that loops and enums compute
        For Each Name As String In [Enum].GetNames(GetType(Hw4Help.Category))
            Keys.Add(Key("[HELP]", Name))   ' Hw4Help.ShowDocument: the member's name
        Next
        For Each Value As Integer In [Enum].GetValues(GetType(Command.eProbeType))
            Keys.Add(Key("[Probe.type]", CStr(Value)))   ' frmsys: the probe type as a number
        Next
        For Each Value As Integer In [Enum].GetValues(GetType(Command.eFDA))
            Keys.Add(Key("[Event.Messages]", Value))   ' frmEvent: the device events of an event file
        Next
        Keys.Add(Key("[Event.Messages]", 999))   ' and the end of the read, which frmAlarmCard2 and frmExplorer add
        For Each Value As Integer In [Enum].GetValues(GetType(uCtrlUnitConvert.ConversionType))
            Keys.Add(Key("[form.UnitConvert]", 100 + Value))
        Next
        For Each Value As Integer In [Enum].GetValues(GetType(uCtrlUnitConvert.PressureUnit))
            Keys.Add(Key("[form.UnitConvert]", 200 + Value))
        Next
        For Each Value As Integer In [Enum].GetValues(GetType(uCtrlUnitConvert.CO2Unit))
            Keys.Add(Key("[form.UnitConvert]", 300 + Value))
        Next
        For i As Integer = 0 To 10   ' 110 + the calculation: frmGpl, OnlineRecording, frmHygroLab, frmHP23Log
            Keys.Add(Key("[form.GPL]", 110 + i)) : Keys.Add(Key("[form.HygroLab]", 110 + i)) : Keys.Add(Key("[form.HP23]", 110 + i))
            Keys.Add(Key("[form.UserKey]", 100 + i))   ' frmUserDetails: the rights 000100..000110
        Next
        For i As Integer = 0 To 3   ' frmHygroLab: the probe and formula pages
            Keys.Add(Key("[form.HygroLab]", 25 + i)) : Keys.Add(Key("[form.HygroLab]", 286 + i))
        Next
        For i As Integer = 1 To 23   ' uCtrlNet and frmNetFild: the fields of the group view
            Keys.Add(Key("[form.uCtrlNet]", i))
        Next
        For i As Integer = 110 To 114   ' ProbeRecordInfo: the save modes
            Keys.Add(Key("[uctrlLogConfig]", i))
        Next
        For i As Integer = 1099 To 1109   ' frmEvent: the header lines of an event file
            If i <> 1100 Then Keys.Add(Key("[form.frmViewData]", i))
        Next
        For Each i As Integer In {3, 4, 5, 34, 36, 37, 39, 40, 41, 42, 43, 44}   ' frmViewData.GetCalcUnit
            Keys.Add(Key("[form.Calc]", i))
        Next
        For Each i As Integer In {200, 201, 202, 203}   ' AlarmMail and AlarmPrint: "$" and 200 + the priority
            Keys.Add(Key("[uctrlAlarm]", i))
        Next
        For Each i As Integer In {210, 211, 258}   ' OnlineRecording: the date and time columns, the CO2 value
            Keys.Add(Key("[form.GPL]", i))
        Next
        Return Keys
    End Function

End Class
