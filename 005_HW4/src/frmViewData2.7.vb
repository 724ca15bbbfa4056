' Adds a computed humidity quantity as a new column to a single loaded log file, builds the header
' and footer of a report signature page, and translates the form's controls. CanCalc checks that
' the log file has a humidity column and a temperature column, which GetHumiIndexes and
' GetTempIndexes find from the unit text. AddCalc then extends the unit list, the list view, the
' header text and every data entry. For each entry it computes the value in metric units with
' DoCalc and converts it back with ConvertToEnglish. InitLanguage, InitTreeNode and InitMenu walk
' the controls, menus and tree nodes and look up each numeric Tag through LNG.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.Drawing.Printing
Imports System.Diagnostics
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Imports C1.Win.C1Chart

Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.Rendering
Imports MigraDocCore.DocumentObjectModel.Styles

Imports ZedGraph

Imports IxlaVia

Partial Public Class frmViewData2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The header is a right-aligned "Seite n/m" line with live page fields. The footer is one
    ''' table row split into three equal columns: timestamp, licence number and signature label.
    ''' </summary>
    Private Sub SetSignaturePageHeaderFooter(ByVal section As MigraDocCore.DocumentObjectModel.Section)
        'Header
        section.Headers.Primary.Format.Alignment = ParagraphAlignment.Right
        With section.Headers.Primary.AddParagraph()
            .AddText(LNG(20, "Seite") & " ")
            .AddPageField()
            .AddText("/")
            .AddNumPagesField()
        End With

        ' Create footer
        Dim table3 As Tables.Table = section.Footers.Primary.AddTable()
        ' The printable width is split in three. For example, a 21 cm page with 2.5 cm margins
        ' gives 16 / 3 = 5.33, written as "5.33cm" for each column.
        Dim footerwidth As Double = section.Document.DefaultPageSetup.PageWidth.Centimeter
        footerwidth -= section.Document.DefaultPageSetup.LeftMargin.Centimeter
        footerwidth -= section.Document.DefaultPageSetup.RightMargin.Centimeter
        footerwidth /= 3.0

        table3.AddColumn()
        table3.AddColumn()
        table3.AddColumn()
        table3.Columns(0).Width = String.Format("{0:0.00}cm", footerwidth)
        table3.Columns(1).Width = String.Format("{0:0.00}cm", footerwidth)
        table3.Columns(2).Width = String.Format("{0:0.00}cm", footerwidth)

        table3.Columns(0).Format.Alignment = ParagraphAlignment.Left
        table3.Columns(1).Format.Alignment = ParagraphAlignment.Center
        table3.Columns(2).Format.Alignment = ParagraphAlignment.Right

        table3.AddRow()
        table3.Rows(0).Cells(0).AddParagraph(String.Format("{0} {1}", System.DateTime.Now.ToShortDateString(), System.DateTime.Now.ToLongTimeString()))
        ' Both parts are zero-padded. For example, licence ID 3 and serial 1234 print as
        ' "03-00001234".
        table3.Rows(0).Cells(1).AddParagraph(String.Format("{0:00}-{1:00000000}", IniFile.StrLiscense.ByLiscenseID, IniFile.StrLiscense.lLiscenseSNR))
        table3.Rows(0).Cells(2).AddParagraph(LNG(602, "Signatur"))
    End Sub

    ''' <summary>
    ''' The calculation needs one selected log file with at least two columns, at least one humidity
    ''' column and at least one temperature column. AddCalc relies on this, because it reads the
    ''' first humidity index without checking.
    ''' </summary>
    Private Function CanCalc() As Boolean
        Dim sel As LogFile = GetSingleLogFile()
        If sel Is Nothing Then Return False

        If sel.UnitInfos.Count < 2 Then Return False

        Dim indexesHumi As List(Of Integer) = GetHumiIndexes(sel)
        Dim indexesTemp As List(Of Integer) = GetTempIndexes(sel)

        If indexesHumi.Count < 1 Then Return False
        If indexesTemp.Count < 1 Then Return False

        Return True
    End Function

    ''' <summary>
    ''' The caller supplies tempIndex. Humidity always comes from the first detected humidity
    ''' column. The new UnitInfo and the list view column are added before the data loop, so the
    ''' value appended to each entry lines up with the last column.
    ''' </summary>
    Private Sub AddCalc(ByVal selCalc As Command.eCalculations, ByVal press As Single, ByVal tempIndex As Integer)
        Dim sel As LogFile = GetSingleLogFile()
        Dim lsv As ListView = GetListViewForLogfile(sel)
        Dim txtHeader As TextBox = GetHeaderTextForLogfile(sel)

        lsv.BeginUpdate()
        Dim ui As New LogFile.UnitInfo
        ui.Name = OnlineRecording.GetCalcString(selCalc)
        ui.Unit = OnlineRecording.GetCalcUnit(selCalc)
        sel.UnitInfos.Add(ui)
        lsv.Columns.Add(ui.Name, 100, HorizontalAlignment.Center)

        'change header
        Dim strHeader As String = sel.Header.FullString
        ' The header is handled as separate lines so that a channel block can be inserted and the
        ' "[#H]" column line extended.
        Dim lstHd As New List(Of String)(strHeader.Split(New String() {Environment.NewLine}, StringSplitOptions.None))
        Dim sch As Integer = 0
        Dim iHIndex As Integer = 0

        ' After the loop, sch holds the number of the last "[#n]" line whose content parses as an
        ' integer, and iHIndex holds the position of the "[#H]" line.
        For i As Integer = 0 To lstHd.Count - 1
            Dim line As String = lstHd(i)

            If line.StartsWith("[#") Then
                ' Takes the text between "[#" and the first "]". For example, "[#3]" gives "3".
                ' "[#H]" gives "H", which fails TryParse and leaves sch unchanged.
                Dim number As String = line.Substring(2, line.IndexOf("]") - 2)
                Dim iNumber As Integer = 0
                If Integer.TryParse(number, iNumber) Then
                    sch = iNumber
                End If
            End If

            If line.StartsWith("[#H]") Then
                iHIndex = i
            End If
        Next

        ' The new channel block is inserted only when a numbered channel and a "[#H]" line were
        ' both found. For example, if the last channel is "[#3]", then "[#4]", "Name = Unit", two
        ' placeholder alarm lines and a blank line go in just before "[#H]".
        If sch <> 0 And iHIndex <> 0 Then
            Dim lst As New List(Of String)
            lst.Add(String.Format("[#{0}]", sch + 1))
            lst.Add(String.Format("{0} = {1}", ui.Name, ui.Unit))
            lst.Add("Lo Alarm = -.-")
            lst.Add("Hi Alarm = -.-")
            lst.Add("")
            lstHd.InsertRange(iHIndex, lst)
        End If

        ' The line after "[#H]" holds the tab-separated column names, so the new name is appended
        ' there.
        For i As Integer = 0 To lstHd.Count - 1
            If lstHd(i).StartsWith("[#H]") Then
                lstHd(i + 1) = lstHd(i + 1) & vbTab & ui.Name
            End If
        Next

        ' The rebuilt header is stored back, and the text box shows the header as the log file now
        ' reports it.
        sel.SetHeaderString(String.Join(Environment.NewLine, lstHd.ToArray))
        txtHeader.Text = sel.Header.FullString

        'pressure
        If (IniFile.StrHW4Set.bUnitPressure = 1) Then press = press * 33.8638 '[inHg] -> [hPa]
        If (IniFile.StrHW4Set.bUnitPressure = 2) Then press = press / 0.0145037 '[psi] -> [hPa]

        'Calc
        Dim indexHumi As Integer = GetHumiIndexes(sel)(0)

        ' Any unit containing "f" in any case, such as "°F", marks the temperature as Fahrenheit.
        ' The value is then converted to °C for the calculation and the result converted back
        ' afterwards.
        Dim bUseFahrenheit = sel.UnitInfos(tempIndex).Unit.ToLower.Contains("f")
        For Each en As LogFile.Entry In sel.Data
            'Humi
            Dim ehumi As Single = en.Values(indexHumi)
            Dim temp As Single = en.Values(tempIndex)
            If bUseFahrenheit Then
                ' For example, 68 °F becomes (68 − 32) / 1.8 = 20 °C.
                temp = (temp - 32.0F) / 1.8
            End If
            Dim nr As Single = DoCalc(selCalc, ehumi, temp, press)

            ' Conversions
            nr = ConvertToEnglish(selCalc, nr, bUseFahrenheit)

            ' The rounded result is appended at the end of each entry's values, matching the
            ' UnitInfo added at the end of the list.
            nr = Math.Round(nr, 3)
            en.Values.Add(nr)
        Next

        ' Marks the file as changed so a save prompt follows. The chart is rebuilt from the
        ' extended data while the list view is still in its update block.
        sel.AskSave = True
        RebuildChart()
        lsv.EndUpdate()
    End Sub

    ''' <summary>
    ''' Dispatches to the formula for the chosen quantity. Humidity is in percent, temperature in °C
    ''' and pressure in hPa, with 1013.25 hPa as the default. Dew point and frost point do not use
    ''' pressure. An unknown type yields NaN, which ConvertToEnglish and Math.Round pass through
    ''' unchanged.
    ''' </summary>
    Private Shared Function DoCalc(ByVal calcType As Command.eCalculations, ByVal Humi As Single, ByVal Temp As Single, Optional ByVal pressure As Single = 1013.25F) As Single
        Select Case calcType
            Case Command.eCalculations.CALC_DEWPOINT_DP
                Return Calc.DewPoint(Humi, Temp)
            Case Command.eCalculations.CALC_FROSTPOINT_FP
                Return Calc.FrostPoint(Humi, Temp)
            Case Command.eCalculations.CALC_WETBULB_Tw
                Return Calc.NASS(Humi, Temp, pressure)
            Case Command.eCalculations.CALC_ENTHALPY_H
                Return Calc.Enthalpy(Humi, Temp, pressure)
            Case Command.eCalculations.CALC_VAPOR_CONC_Dv
                Return Calc.Wassergehalt_dl(Humi, Temp, pressure)
            Case Command.eCalculations.CALC_SPEC_HUMI_Q
                Return Calc.Wassergehalt_f(Humi, Temp, pressure)
            Case Command.eCalculations.CALC_MIXING_RATIO_R
                Return Calc.Wassergehalt_ft(Humi, Temp, pressure)
            Case Command.eCalculations.CALC_CONC_AT_SAT_Dvs
                Return Calc.Sätigungsdampfdichte(Humi, Temp, pressure)
            Case Command.eCalculations.CALC_PARTIAL_PR_E
                Return Calc.Wasserdampfpartialdruck(Humi, Temp, pressure)
            Case Command.eCalculations.CALC_SATURATION_PR_Ew
                Return Calc.Wasserdampfsättigungsdruck_E(Humi, Temp, pressure)
            Case Else
                Return Single.NaN
        End Select
    End Function 'DoCalc

    ''' <summary>
    ''' Converts a metric result to the units in the settings. Temperature-type results become °F
    ''' only when the source temperature column was Fahrenheit, so a 20 °C dew point becomes 68. The
    ''' other quantities follow the IniFile unit choices. On any exception the error is logged and
    ''' the unconverted value is returned.
    ''' </summary>
    Private Shared Function ConvertToEnglish(ByVal calcType As Command.eCalculations, ByVal value As Single, ByVal farenheit As Boolean) As Single
        Try
            Dim nr As Single = value
            Select Case calcType
                Case Command.eCalculations.CALC_NONE
                    nr = value
                Case Command.eCalculations.CALC_DEWPOINT_DP, Command.eCalculations.CALC_FROSTPOINT_FP, Command.eCalculations.CALC_WETBULB_Tw
                    If (farenheit) Then
                        nr = value * 1.8 + 32.0F
                    End If
                Case Command.eCalculations.CALC_ENTHALPY_H
                    ' The enthalpy conversion is linear with an offset. For example, 50 kJ/kg
                    ' gives 50 × 0.4299 + 7.68 ≈ 29.18.
                    If (IniFile.StrHW4Set.bUnitEnthalpie = 1) Then nr = value * 0.4299 + 7.68 '[kJ/kg_tr -> BTU/lb]
                Case Command.eCalculations.CALC_PARTIAL_PR_E, Command.eCalculations.CALC_SATURATION_PR_Ew
                    If (IniFile.StrHW4Set.bUnitPressure = 1) Then nr = value / 33.8638 '[hPa -> inHg] 
                    If (IniFile.StrHW4Set.bUnitPressure = 2) Then nr = value * 0.0145037 '[hPa -> psi] 
                Case Command.eCalculations.CALC_VAPOR_CONC_Dv, Command.eCalculations.CALC_CONC_AT_SAT_Dvs
                    If (IniFile.StrHW4Set.bUnitConcentration = 1) Then nr = value * 0.437  '[g/cbm -> gr/cbfoot]
                Case Command.eCalculations.CALC_SPEC_HUMI_Q, Command.eCalculations.CALC_MIXING_RATIO_R
                    If (IniFile.StrHW4Set.bUnitAbsHumi = 1) Then nr = value * 7.0F '[gr/kg -> gr/lb]
                Case Else
                    nr = value
            End Select

            Return nr
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return value
        End Try
    End Function 'ConvertToEnglish

    ''' <summary>
    ''' A column counts as humidity if its unit contains "%" or equals "rh" or "rf" in any case.
    ''' Indexes are returned in ascending column order.
    ''' </summary>
    Private Function GetHumiIndexes(ByVal lf As LogFile) As List(Of Integer)
        Dim lst As New List(Of Integer)
        For i As Integer = 0 To lf.UnitInfos.Count - 1
            Dim ui As LogFile.UnitInfo = lf.UnitInfos(i)

            'Humi
            If ui.Unit.Contains("%") Then
                lst.Add(i)
            ElseIf ui.Unit.ToLower.Equals("rh") Then
                lst.Add(i)
            ElseIf ui.Unit.ToLower.Equals("rf") Then
                lst.Add(i)
            End If
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Only units that are exactly "°C" or "°F", ignoring case, count as temperature. A plain "C"
    ''' without the degree sign is not matched.
    ''' </summary>
    Private Function GetTempIndexes(ByVal lf As LogFile) As List(Of Integer)
        Dim lst As New List(Of Integer)
        For i As Integer = 0 To lf.UnitInfos.Count - 1
            Dim ui As LogFile.UnitInfo = lf.UnitInfos(i)

            'Temp
            If ui.Unit.ToLower.Equals("°c") Then
                lst.Add(i)
            ElseIf ui.Unit.ToLower.Equals("°f") Then
                lst.Add(i)
            End If
        Next
        Return lst
    End Function

    ''' <summary>
    ''' A positive numeric Tag is the key into the language file. The translation replaces the text
    ''' only when it is not empty. Menu items and tree nodes are not in Controls, so they are
    ''' reached separately. The exact type comparison means subclasses of MenuStrip or TreeView are
    ''' skipped.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            If Val(Contr.Tag) > 0 Then
                Dim s As String = LNG(CInt(Val(Contr.Tag)), Contr.Text)
                If (s > "") Then Contr.Text = s
            End If

            If Contr.Controls.Count > 0 Then
                For Each cont As Control In Contr.Controls
                    InitLanguage(cont)
                Next
            End If

            If Contr.GetType Is GetType(MenuStrip) Then
                Dim ContMenue As MenuStrip = DirectCast(Contr, MenuStrip)
                For Each item As ToolStripMenuItem In ContMenue.Items
                    InitMenu(item)
                Next
            End If

            If Contr.GetType Is GetType(TreeView) Then
                Dim tvw As TreeView = DirectCast(Contr, TreeView)
                For Each node As TreeNode In tvw.Nodes
                    InitTreeNode(node)
                Next
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Each node is translated and then its children are processed, covering the whole subtree
    ''' below every root node.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            If Val(Node.Tag) > 0 Then
                Dim s As String = LNG(CInt(Val(Node.Tag)), Node.Text)
                If (s > "") Then Node.Text = s
            End If

            For Each chnode As TreeNode In Node.Nodes
                InitTreeNode(chnode)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            If Val(Menu.Tag) > 0 Then
                Dim s As String = LNG(CInt(Val(Menu.Tag)), Menu.Text)
                If (s > "") Then Menu.Text = s
            End If

            For Each cContr As ToolStripItem In Menu.DropDownItems
                ' Only ToolStripMenuItem entries are recursed into. Separators and other item
                ' types in the drop-down are left alone.
                If cContr.GetType Is GetType(ToolStripMenuItem) Then InitMenu(DirectCast(cContr, ToolStripMenuItem))
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The key is the index padded to six digits in the "[form.frmViewData]" section, so 602 looks
    ''' up "000602". A missing entry returns the default wrapped in "!", for example "!Signatur!",
    ''' which makes untranslated text visible. A negative index or an exception returns "???".
    ''' </summary>
    Private Function LNG(ByVal index As Integer, ByVal defString As String) As String
        Try
            If index >= 0 Then
                Dim sRet As String = Var.INI.ReadLanguageFile("[form.frmViewData]", String.Format("{0:000000}", index)).Trim
                If (sRet = "") Then
                    Return String.Format("!{0}!", defString)
                Else
                    Return sRet
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
        Return "???"
    End Function


    Partial Public Class LogFileStatistics

        ''' <summary>
        ''' Holds per-channel summary results. FirstValue starts at MaxValue and LastValue at
        ''' MinValue, so the first real timestamp replaces both.
        ''' </summary>
        Public Property Name As String = ""
        Public Property Count As Long = 0
        Public Property FirstValue As DateTime = DateTime.MaxValue
        Public Property LastValue As DateTime = DateTime.MinValue

        ''' <summary>
        ''' Min starts at Single.MaxValue and Max at Single.MinValue, so the first value compared
        ''' replaces each. Avg, SD and MKT stay NaN until they are set.
        ''' </summary>
        Public Property Min As New TimeStampValue(DateTime.MinValue, Single.MaxValue)
        Public Property Max As New TimeStampValue(DateTime.MinValue, Single.MinValue)
        Public Property Avg As Single = Single.NaN
        Public Property SD As Single = Single.NaN
        Public Property MKT As Single = Single.NaN

        Public Property Alarms As New List(Of AlarmEntry)
        ''' <summary>
        ''' Holds one AlarmStatistics per alarm priority, plus a separate instance for the combined
        ''' total.
        ''' </summary>
        Public Property AlarmStats As New Dictionary(Of AlarmEntry.eAlarmPriority, AlarmStatistics)
        Public Property AlarmStatsTotal As New AlarmStatistics

        ''' <summary>
        ''' The private constructor means only code inside LogFileStatistics can create instances.
        ''' </summary>
        Private Sub New()
        End Sub

    End Class


End Class
