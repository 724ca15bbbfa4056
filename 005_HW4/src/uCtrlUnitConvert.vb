''' <summary>
''' Converts a typed number between pressure units or between CO2 concentration units. On load it
''' translates the host's control texts, fills the conversion-type combo, and then runs the
''' type-changed handler by hand. Each change of type rebuilds both unit combos, writes a default
''' input and recalculates. A conversion takes two steps: the input is multiplied into a base unit
''' (pascal or ppm) by the input unit's factor, then divided by the output unit's factor. All
''' calculations read the current combo selections, and display texts come from a language-file
''' section keyed by 100 + type, 200 + pressure unit or 300 + CO2 unit.
''' </summary>
Public Class uCtrlUnitConvert

    Public Enum ConversionType
        Pressure
        CO2
    End Enum

    Public Enum PressureUnit
        Pa
        mbar
        mpsi
        Torr
        mH20
        inH2O
        mmHg
        mmH2O
        gcm2
    End Enum

    Public Enum CO2Unit
        ppm
        Percent
    End Enum

    ''' <summary>
    ''' Pairs an enum value with its translated caption so a combo can bind through ValueMember
    ''' "Value" and DisplayMember "Display".
    ''' </summary>
    Public Class ConversionSelect
        Public Property Value As ConversionType
        Public Property Display As String

        Sub New(type As ConversionType, text As String)
            Value = type
            Display = text
        End Sub

    End Class

    ''' <summary>
    ''' Value is typed Object so one class can carry either a PressureUnit or a CO2Unit; the Calc
    ''' functions cast it back according to the selected conversion type.
    ''' </summary>
    Public Class UnitSelect
        Public Property Value As Object
        Public Property Display As String

        Sub New(unit As Object, text As String)
            Value = unit
            Display = text
        End Sub

    End Class

    Private Sub uCtrlUnitConvert_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitControl()
    End Sub

    Private Sub InitControl()
        ' Starts from the parent, so the recursion translates the whole hosting container,
        ' including this control's own children.
        InitLanguage(Me.Parent)

        Dim alltype = System.Enum.GetValues(GetType(ConversionType))
        Dim typelist As New List(Of ConversionSelect)
        For Each ct As ConversionType In alltype
            ' Pressure gets key 100 and CO2 gets key 101.
            typelist.Add(New ConversionSelect(ct, LNG(100 + ct, ct.ToString)))
        Next


        cbConversionType.DataBindings.Clear()
        cbConversionType.DataSource = typelist
        cbConversionType.ValueMember = "Value"
        cbConversionType.DisplayMember = "Display"
        AddHandler cbConversionType.SelectedValueChanged, AddressOf ConversionTypeChanged

        ConversionTypeChanged(Nothing, Nothing)

    End Sub

    Private Sub ConversionTypeChanged(sender As Object, e As EventArgs)
        Dim type As ConversionType = cbConversionType.SelectedValue
        SelectConversionType(type)
        ' Writing the default fires tbInputValue_TextChanged, which recalculates a second time
        ' with the new value.
        tbInputValue.Text = GetDefaultValue(cbConversionType.SelectedValue).ToString
    End Sub

    Private Sub SelectConversionType(newType As ConversionType)
        Dim unitlist As New List(Of UnitSelect)
        Select Case newType
            Case ConversionType.Pressure
                Dim alltype = System.Enum.GetValues(GetType(PressureUnit))
                For Each pu As PressureUnit In alltype
                    unitlist.Add(New UnitSelect(pu, LNG(200 + pu, pu.ToString)))
                Next
            Case ConversionType.CO2
                Dim alltype = System.Enum.GetValues(GetType(CO2Unit))
                For Each zu As CO2Unit In alltype
                    unitlist.Add(New UnitSelect(zu, LNG(300 + zu, zu.ToString)))
                Next
        End Select
        ' Both handlers are detached while the lists are swapped, so no calculation runs while one
        ' combo already holds the new unit type and the other still holds the old one.
        RemoveHandler cbInputUnit.SelectedValueChanged, AddressOf ConversionUnitChanged
        RemoveHandler cbOutputUnit.SelectedValueChanged, AddressOf ConversionUnitChanged
        cbInputUnit.DataBindings.Clear()
        ' Each combo gets its own copy of the list; if they shared one list, WinForms would give
        ' them one currency manager and moving one combo would move the other.
        cbInputUnit.DataSource = New List(Of UnitSelect)(unitlist)
        cbInputUnit.ValueMember = "Value"
        cbInputUnit.DisplayMember = "Display"
        cbOutputUnit.DataBindings.Clear()
        cbOutputUnit.DataSource = New List(Of UnitSelect)(unitlist)
        cbOutputUnit.ValueMember = "Value"
        cbOutputUnit.DisplayMember = "Display"
        ' The output starts on the second unit, so the first result differs from the input: Pa to
        ' mbar, or ppm to Percent.
        If unitlist.Count > 1 Then
            cbOutputUnit.SelectedIndex = 1
        End If
        AddHandler cbInputUnit.SelectedValueChanged, AddressOf ConversionUnitChanged
        AddHandler cbOutputUnit.SelectedValueChanged, AddressOf ConversionUnitChanged
        ConversionUnitChanged(Nothing, Nothing)
    End Sub

    Private Sub ConversionUnitChanged(sender As Object, e As EventArgs)
        CalcConvert()
    End Sub

    Private Sub tbInputValue_TextChanged(sender As Object, e As EventArgs) Handles tbInputValue.TextChanged
        ' Whitespace-only input counts as empty and clears the output.
        If Not String.IsNullOrEmpty(tbInputValue.Text.Trim) Then
            CalcConvert()
        Else
            tbOutputValue.Text = ""
        End If
    End Sub

    Private Sub CalcConvert()
        ' If this check fails, the output keeps its previous text.
        If frmAdjust2.CheckFloat2(tbInputValue.Text) Then
            ' Val reads a period as the decimal separator and stops at the first character it
            ' cannot parse.
            Dim inval As Double = Val(tbInputValue.Text)
            ' Example: 10 mbar gives 1000 Pa, and with Torr as output 1000 / 133.32236842105263 ≈
            ' 7.5006.
            Dim baseval As Double = CalcBaseValue(inval)
            Dim outval As Double = CalcOutVal(baseval)
            tbOutputValue.Text = outval.ToString
        End If
    End Sub

    Private Function CalcBaseValue(inVal As Double) As Double
        Select Case CType(cbConversionType.SelectedValue, ConversionType)
            Case ConversionType.Pressure : Return CalcPressureBaseValue(inVal)
            Case ConversionType.CO2 : Return CalcCO2BaseValue(inVal)
            ' A NaN here carries through CalcOutVal and is shown as the text "NaN".
            Case Else : Return Double.NaN
        End Select
    End Function

    Private Function CalcOutVal(baseVal As Double) As Double
        Select Case CType(cbConversionType.SelectedValue, ConversionType)
            Case ConversionType.Pressure : Return CalcPressureOutValue(baseVal)
            Case ConversionType.CO2 : Return CalcCO2OutValue(baseVal)
            Case Else : Return Double.NaN
        End Select
    End Function

    Private Function CalcPressureBaseValue(inVal As Double) As Double
        ' Each factor is the number of pascals in one input unit.
        Select Case CType(cbInputUnit.SelectedValue, PressureUnit)
            Case PressureUnit.Pa : Return inVal
            Case PressureUnit.mbar : Return inVal * 100
            Case PressureUnit.mpsi : Return inVal * 6.89475729
            ' Torr and mmHg share one factor, so converting between them returns the input
            ' unchanged.
            Case PressureUnit.Torr, PressureUnit.mmHg : Return inVal * 133.32236842105263
            Case PressureUnit.mH20 : Return inVal * 9806.65
            Case PressureUnit.inH2O : Return inVal * 249.088908333
            Case PressureUnit.mmH2O : Return inVal * 9.80665
            Case PressureUnit.gcm2 : Return inVal * 98.0665
            Case Else : Return Double.NaN
        End Select
    End Function

    Private Function CalcPressureOutValue(baseVal As Double) As Double
        ' Uses the same factor table as CalcPressureBaseValue, but divides; the two tables must
        ' stay identical or round trips drift.
        Select Case CType(cbOutputUnit.SelectedValue, PressureUnit)
            Case PressureUnit.Pa : Return baseVal
            Case PressureUnit.mbar : Return baseVal / 100
            Case PressureUnit.mpsi : Return baseVal / 6.89475729
            Case PressureUnit.Torr, PressureUnit.mmHg : Return baseVal / 133.32236842105263
            Case PressureUnit.mH20 : Return baseVal / 9806.65
            Case PressureUnit.inH2O : Return baseVal / 249.088908333
            Case PressureUnit.mmH2O : Return baseVal / 9.80665
            Case PressureUnit.gcm2 : Return baseVal / 98.0665
            Case Else : Return Double.NaN
        End Select
    End Function

    Private Function CalcCO2BaseValue(inVal As Double) As Double
        Select Case CType(cbInputUnit.SelectedValue, CO2Unit)
            Case CO2Unit.ppm : Return inVal
            ' One percent is 10000 ppm, so 0.04 % gives 400 ppm.
            Case CO2Unit.Percent : Return inVal * 10000
            Case Else : Return Double.NaN
        End Select
    End Function

    Private Function CalcCO2OutValue(baseVal As Double) As Double
        Select Case CType(cbOutputUnit.SelectedValue, CO2Unit)
            Case CO2Unit.ppm : Return baseVal
            Case CO2Unit.Percent : Return baseVal / 10000
            Case Else : Return Double.NaN
        End Select
    End Function

    Private Function GetDefaultValue(type As ConversionType) As Double
        Select Case type
            Case ConversionType.Pressure : Return 10
            Case ConversionType.CO2 : Return 400
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>
    ''' Any control whose Tag reads as a number above 0 has its text replaced through LNG, then the
    ''' same is done recursively for its children. A missing entry comes back as "!original!", so
    ''' untranslated texts show up wrapped in exclamation marks.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Dim Text As String
        Try
            If Val(Contr.Tag) > 0 Then
                Text = LNG(Val(Contr.Tag), Contr.Text)
                ' String comparison with "" is true for any non-empty result.
                If Text > "" Then Contr.Text = Text
            End If

            If Contr.Controls.Count > 0 Then
                For Each Con As Control In Contr.Controls
                    InitLanguage(Con)
                Next
            End If

            ' Menu items and tree nodes are not in Controls, so they are walked separately; the
            ' exact type check does not match subclasses of MenuStrip or TreeView.
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim ms As MenuStrip = Contr
                For Each childitem As ToolStripMenuItem In ms.Items
                    InitMenu(childitem)
                Next
            End If

            If Contr.GetType Is GetType(TreeView) Then
                Dim tv As TreeView = Contr
                For Each Node As TreeNode In tv.Nodes
                    InitTreeNode(Node)
                Next
            End If

        Catch ex As Exception
            ' An exception ends processing of this control's remaining subtree; it is logged, not
            ' rethrown.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Dim Text As String
        Try
            If Val(Node.Tag) > 0 Then
                Text = LNG(Val(Node.Tag), Node.Text)
                If Text > "" Then Node.Text = Text
            End If

            For Each NewNode As TreeNode In Node.Nodes
                InitTreeNode(NewNode)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Dim Text As String

        Try
            If Val(Menu.Tag) > 0 Then
                Text = LNG(Val(Menu.Tag), Menu.Text)
                If Text > "" Then Menu.Text = Text
            End If

            For Each childitem As ToolStripItem In Menu.DropDownItems
                ' Only menu items are recursed, so separators and other strip items are left as
                ' they are.
                If childitem.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(childitem)
                End If
            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Function LNG(index As Integer, defString As String) As String
        Try
            If index < 0 Then Return "???"
            ' The key is the index padded to six digits, e.g. 203 becomes "000203".
            Dim lngStr As String = Var.INI.ReadLanguageFile("[form.UnitConvert]", String.Format("{0:000000}", index)).Trim()
            If lngStr = "" Then
                ' The exclamation marks make a missing translation visible in the UI.
                Return String.Format("!{0}!", defString)
            End If
            Return lngStr
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
        ' Reached only when the lookup threw an exception.
        Return "???"
    End Function


End Class
