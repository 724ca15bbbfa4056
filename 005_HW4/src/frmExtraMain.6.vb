' Lets the user restyle the label controls Graph1 to Graph24 through a popup menu, and switch six
' unit combo boxes together with one link click. Clicking a label stores its number in
' meSelctedLabel, seeds ColorDialog1 with its colour and calls ChangLabel, which builds a fresh
' three-item context menu, shows it and pumps messages so the chosen item's handler runs.
' fileMenuHandlerX picks the action by the clicked item's position: edit the entry in
' LabelX_LineStyle through frmSetGraph, pick a back colour, or edit the label's Height as a
' thickness through frmSetGraph. Values go to frmSetGraph through meLabelStyle, meThickness and
' meMod, set before ShowDialog and read back after it. MouseEnter and MouseLeave handlers grow a
' label by 6 pixels and shrink it back, and every handler logs exceptions through Var.Event_Logg
' rather than letting them escape.
Imports C1.Win.C1Chart

Imports ZedGraph
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Partial Public Class frmExtraMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when any of the three items added in ChangLabel is clicked; sender.index is resolved
    ''' late-bound and is the item's position in its menu, so the order in which ChangLabel adds the
    ''' items decides which branch runs.
    ''' </summary>
    Private Sub fileMenuHandlerX(ByVal sender As Object, _
                             ByVal e As System.EventArgs)
        Try
            Dim meFrmGraph As New frmSetGraph
            If sender.index = 0 Then
                ChangeLabel = 1
                ' meSelctedLabel, set by the GraphN_Click handlers to 1..24, indexes the style;
                ' clicking Graph5 edits LabelX_LineStyle(5). The value is set on frmSetGraph
                ' itself, not on the meFrmGraph instance that is shown.
                frmSetGraph.meLabelStyle = LabelX_LineStyle(meSelctedLabel)
                ' The two dialog branches differ in meMod, 1 here and 2 in the thickness branch,
                ' with the value passed in meLabelStyle or meThickness.
                frmSetGraph.meMod = 1
                ' ShowDialog blocks until the dialog closes, so the next lines read the edited
                ' value; the DialogResult is not checked, so the value is copied back however the
                ' dialog was closed.
                meFrmGraph.ShowDialog()
                meFrmGraph.Dispose()
                LabelX_LineStyle(meSelctedLabel) = frmSetGraph.meLabelStyle
                ' ChangeTool is called only after the new style has been stored back into
                ' LabelX_LineStyle.
                ChangeTool()

            ElseIf sender.index = 1 Then
                ChangeLabel = 2
                ' The dialog opens at the clicked label's current BackColor because the
                ' GraphN_Click handler seeded ColorDialog1; on Cancel the colour stays as it was.
                Dim meResult As DialogResult = ColorDialog1.ShowDialog()
                If meResult = DialogResult.OK Then
                    ' changeLabelX is the label ChangLabel stored before showing the menu, so the
                    ' colour goes to the label that was clicked.
                    changeLabelX.BackColor = ColorDialog1.Color
                End If
            ElseIf sender.index = 2 Then
                ChangeLabel = 3
                ' The label's current Height is handed over as the thickness; if MouseEnter has
                ' grown the label without a matching MouseLeave, this includes those 6 pixels,
                ' e.g. a 10-pixel label reads as 16. A meSelctedLabel outside 1..24 matches no
                ' line and meThickness keeps its earlier value.
                If meSelctedLabel = 1 Then frmSetGraph.meThickness = Graph1.Height
                If meSelctedLabel = 2 Then frmSetGraph.meThickness = Graph2.Height
                If meSelctedLabel = 3 Then frmSetGraph.meThickness = Graph3.Height
                If meSelctedLabel = 4 Then frmSetGraph.meThickness = Graph4.Height
                If meSelctedLabel = 5 Then frmSetGraph.meThickness = Graph5.Height
                If meSelctedLabel = 6 Then frmSetGraph.meThickness = Graph6.Height
                If meSelctedLabel = 7 Then frmSetGraph.meThickness = Graph7.Height
                If meSelctedLabel = 8 Then frmSetGraph.meThickness = Graph8.Height
                If meSelctedLabel = 9 Then frmSetGraph.meThickness = Graph9.Height
                If meSelctedLabel = 10 Then frmSetGraph.meThickness = Graph10.Height
                If meSelctedLabel = 11 Then frmSetGraph.meThickness = Graph11.Height
                If meSelctedLabel = 12 Then frmSetGraph.meThickness = Graph12.Height
                If meSelctedLabel = 13 Then frmSetGraph.meThickness = Graph13.Height
                If meSelctedLabel = 14 Then frmSetGraph.meThickness = Graph14.Height
                If meSelctedLabel = 15 Then frmSetGraph.meThickness = Graph15.Height
                If meSelctedLabel = 16 Then frmSetGraph.meThickness = Graph16.Height
                If meSelctedLabel = 17 Then frmSetGraph.meThickness = Graph17.Height
                If meSelctedLabel = 18 Then frmSetGraph.meThickness = Graph18.Height
                If meSelctedLabel = 19 Then frmSetGraph.meThickness = Graph19.Height
                If meSelctedLabel = 20 Then frmSetGraph.meThickness = Graph20.Height
                If meSelctedLabel = 21 Then frmSetGraph.meThickness = Graph21.Height
                If meSelctedLabel = 22 Then frmSetGraph.meThickness = Graph22.Height
                If meSelctedLabel = 23 Then frmSetGraph.meThickness = Graph23.Height
                If meSelctedLabel = 24 Then frmSetGraph.meThickness = Graph24.Height
                frmSetGraph.meMod = 2
                meFrmGraph.ShowDialog()
                meFrmGraph.Dispose()
                ' The returned value becomes the Height of the same GraphN chosen above; outside
                ' 1..24 no height changes.
                If meSelctedLabel = 1 Then Graph1.Height = frmSetGraph.meThickness
                If meSelctedLabel = 2 Then Graph2.Height = frmSetGraph.meThickness
                If meSelctedLabel = 3 Then Graph3.Height = frmSetGraph.meThickness
                If meSelctedLabel = 4 Then Graph4.Height = frmSetGraph.meThickness
                If meSelctedLabel = 5 Then Graph5.Height = frmSetGraph.meThickness
                If meSelctedLabel = 6 Then Graph6.Height = frmSetGraph.meThickness
                If meSelctedLabel = 7 Then Graph7.Height = frmSetGraph.meThickness
                If meSelctedLabel = 8 Then Graph8.Height = frmSetGraph.meThickness
                If meSelctedLabel = 9 Then Graph9.Height = frmSetGraph.meThickness
                If meSelctedLabel = 10 Then Graph10.Height = frmSetGraph.meThickness
                If meSelctedLabel = 11 Then Graph11.Height = frmSetGraph.meThickness
                If meSelctedLabel = 12 Then Graph12.Height = frmSetGraph.meThickness
                If meSelctedLabel = 13 Then Graph13.Height = frmSetGraph.meThickness
                If meSelctedLabel = 14 Then Graph14.Height = frmSetGraph.meThickness
                If meSelctedLabel = 15 Then Graph15.Height = frmSetGraph.meThickness
                If meSelctedLabel = 16 Then Graph16.Height = frmSetGraph.meThickness
                If meSelctedLabel = 17 Then Graph17.Height = frmSetGraph.meThickness
                If meSelctedLabel = 18 Then Graph18.Height = frmSetGraph.meThickness
                If meSelctedLabel = 19 Then Graph19.Height = frmSetGraph.meThickness
                If meSelctedLabel = 20 Then Graph20.Height = frmSetGraph.meThickness
                If meSelctedLabel = 21 Then Graph21.Height = frmSetGraph.meThickness
                If meSelctedLabel = 22 Then Graph22.Height = frmSetGraph.meThickness
                If meSelctedLabel = 23 Then Graph23.Height = frmSetGraph.meThickness
                If meSelctedLabel = 24 Then Graph24.Height = frmSetGraph.meThickness
            Else
                ' Any other position stores 0, the one value for which the wait loop in ChangLabel
                ' keeps pumping.
                ChangeLabel = 0
            End If
        Catch ex As Exception
            ' Errors are logged with message and stack trace and not rethrown, so ChangeLabel
            ' keeps the value its branch set before the failure.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' The label is kept in changeLabelX because the menu items carry no reference to it;
    ''' fileMenuHandlerX reads it from there.
    ''' </summary>
    Private Sub ChangLabel(ByVal meLabel As System.Windows.Forms.Label)
        Try
            ' -1 means no choice yet; fileMenuHandlerX overwrites it with 1, 2, 3 or 0.
            ChangeLabel = -1
            ' One delegate serves all three items, and fileMenuHandlerX tells them apart only by
            ' position.
            Dim myEH As New EventHandler(AddressOf fileMenuHandlerX)

            ' Captions come from the language file section [form.optionHW4] under keys 000500 to
            ' 000502; their order must match the index branches 0, 1 and 2 in fileMenuHandlerX.
            Dim menuItem11 As New MenuItem(Var.INI.ReadLanguageFile("[form.optionHW4]", "000500"), myEH)
            Dim menuItem12 As New MenuItem(Var.INI.ReadLanguageFile("[form.optionHW4]", "000501"), myEH)
            Dim menuItem13 As New MenuItem(Var.INI.ReadLanguageFile("[form.optionHW4]", "000502"), myEH)

            changeLabelX = meLabel
            ' A menu left from an earlier click is disposed before the new one replaces it, so
            ' repeated clicks do not pile up menus on the label.
            If meLabel.ContextMenu IsNot Nothing Then meLabel.ContextMenu.Dispose()
            meLabel.ContextMenu = New ContextMenu()

            meLabel.ContextMenu.MenuItems.Add(menuItem11)
            meLabel.ContextMenu.MenuItems.Add(menuItem12)
            meLabel.ContextMenu.MenuItems.Add(menuItem13)
            ' The point is PnlIn's Location taken in the label's own coordinates, so the menu does
            ' not follow the mouse position.
            meLabel.ContextMenu.Show(meLabel, PnlIn.Location)

            meLabel.BackColor = changeLabelX.BackColor
            ' Do ... Loop While tests after the body, so DoEvents runs at least once and lets a
            ' queued menu click reach fileMenuHandlerX; with ChangeLabel at -1 or 1..3 the loop
            ' then ends, and only 0 keeps it spinning.
            Do
                Application.DoEvents()
            Loop While ChangeLabel = 0
            ' Restored to -1 so the next call starts from the same idle value.
            ChangeLabel = -1
            meLabel = changeLabelX

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Puts all six unit combo boxes on their second entry, index 1. A combo with fewer than two
    ''' items throws on assignment, the exception is logged, and the combos after it keep their
    ''' selection.
    ''' </summary>
    Private Sub LLbl1kUnitEnglish_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1kUnitEnglish.LinkClicked
        Try
            cmbUnitTemperature.SelectedIndex = 1
            cmbUnitPressure.SelectedIndex = 1
            cmbUnitEnthalpie.SelectedIndex = 1
            cmbUnitAbsHumi.SelectedIndex = 1
            cmbUnitConcentration.SelectedIndex = 1
            cmbUnitHM.SelectedIndex = 1

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' The other 23 click handlers repeat these three steps with their own number.
    ''' </summary>
    Private Sub Graph1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph1.Click

        Try
            ' Seeding ColorDialog1 here makes the colour item open at this label's present colour.
            ColorDialog1.Color = Graph1.BackColor
            ' Must be set before ChangLabel, because fileMenuHandlerX reads meSelctedLabel to pick
            ' both the LabelX_LineStyle entry and the GraphN control.
            meSelctedLabel = 1
            ' sender is converted to Label at the call; a sender of another type throws and is
            ' logged here.
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph2.Click

        Try
            ColorDialog1.Color = Graph2.BackColor
            ' 2 routes the menu actions to Graph2 and LabelX_LineStyle(2).
            meSelctedLabel = 2
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph3.Click
        Try
            ColorDialog1.Color = Graph3.BackColor
            ' 3 routes the menu actions to Graph3.
            meSelctedLabel = 3
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph4.Click
        Try
            ColorDialog1.Color = Graph4.BackColor
            ' 4 routes the menu actions to Graph4.
            meSelctedLabel = 4
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph5.Click
        Try
            ColorDialog1.Color = Graph5.BackColor
            ' 5 selects Graph5 and LabelX_LineStyle(5).
            meSelctedLabel = 5
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph6.Click
        Try
            ColorDialog1.Color = Graph6.BackColor
            ' 6 selects Graph6.
            meSelctedLabel = 6
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
    Private Sub Graph7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph7.Click
        Try
            ColorDialog1.Color = Graph7.BackColor
            ' 7 selects Graph7.
            meSelctedLabel = 7
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph8.Click
        Try
            ColorDialog1.Color = Graph8.BackColor
            ' 8 selects Graph8.
            meSelctedLabel = 8
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph9.Click
        Try
            ColorDialog1.Color = Graph9.BackColor
            ' 9 selects Graph9.
            meSelctedLabel = 9
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph10.Click
        Try
            ColorDialog1.Color = Graph10.BackColor
            ' 10 selects Graph10.
            meSelctedLabel = 10
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph11.Click
        Try
            ColorDialog1.Color = Graph11.BackColor
            ' 11 selects Graph11.
            meSelctedLabel = 11
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph12.Click
        Try
            ColorDialog1.Color = Graph12.BackColor
            ' 12 selects Graph12.
            meSelctedLabel = 12
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
    Private Sub Graph13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph13.Click
        Try
            ColorDialog1.Color = Graph13.BackColor
            ' 13 selects Graph13.
            meSelctedLabel = 13
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph14.Click
        Try
            ColorDialog1.Color = Graph14.BackColor
            ' 14 selects Graph14.
            meSelctedLabel = 14
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph15.Click
        Try
            ColorDialog1.Color = Graph15.BackColor
            ' 15 selects Graph15.
            meSelctedLabel = 15
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph16.Click
        Try
            ColorDialog1.Color = Graph16.BackColor
            ' 16 selects Graph16.
            meSelctedLabel = 16
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph17.Click
        Try
            ColorDialog1.Color = Graph17.BackColor
            ' 17 selects Graph17.
            meSelctedLabel = 17
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph18.Click
        Try
            ColorDialog1.Color = Graph18.BackColor
            ' 18 selects Graph18.
            meSelctedLabel = 18
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph19.Click
        Try
            ColorDialog1.Color = Graph19.BackColor
            ' 19 selects Graph19.
            meSelctedLabel = 19
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph20.Click
        Try
            ColorDialog1.Color = Graph20.BackColor
            ' 20 selects Graph20.
            meSelctedLabel = 20
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph21_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph21.Click
        Try
            ColorDialog1.Color = Graph21.BackColor
            ' 21 selects Graph21.
            meSelctedLabel = 21
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph22_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph22.Click
        Try
            ColorDialog1.Color = Graph22.BackColor
            ' 22 selects Graph22.
            meSelctedLabel = 22
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
    Private Sub Graph23_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph23.Click
        Try
            ColorDialog1.Color = Graph23.BackColor
            ' 23 selects Graph23.
            meSelctedLabel = 23
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph24_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph24.Click
        Try
            ColorDialog1.Color = Graph24.BackColor
            ' 24 is the highest index fileMenuHandlerX matches, selecting Graph24.
            meSelctedLabel = 24
            ChangLabel(sender)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Takes back the 6 pixels added on MouseEnter. The guard skips the shrink when Height is 6 or
    ''' less, so Height never drops to zero or below; if the thickness dialog set 4 while the
    ''' pointer was over the label, leaving keeps 4.
    ''' </summary>
    Private Sub Graph1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph1.MouseLeave
        Try
            If Graph1.Height > 6 Then
                Graph1.Height = Graph1.Height - 6
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Grows the label by 6 with no upper limit; paired with MouseLeave a 10-pixel label goes to 16
    ''' and back to 10.
    ''' </summary>
    Private Sub Graph1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph1.MouseEnter
        Try
            Graph1.Height = Graph1.Height + 6

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same guarded shrink for Graph2: a Height of 6 or less is left unchanged.
    ''' </summary>
    Private Sub Graph2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph2.MouseLeave
        Try
            If Graph2.Height > 6 Then
                Graph2.Height = Graph2.Height - 6
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Adds the 6 pixels that Graph2_MouseLeave removes.
    ''' </summary>
    Private Sub Graph2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph2.MouseEnter
        Try
            Graph2.Height = Graph2.Height + 6
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Guarded 6-pixel shrink for Graph3.
    ''' </summary>
    Private Sub Graph3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph3.MouseLeave
        Try
            If Graph3.Height > 6 Then
                Graph3.Height = Graph3.Height - 6
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Hover growth for Graph3, undone on leave.
    ''' </summary>
    Private Sub Graph3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph3.MouseEnter
        Try
            Graph3.Height = Graph3.Height + 6
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Guarded 6-pixel shrink for Graph4.
    ''' </summary>
    Private Sub Graph4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph4.MouseLeave
        Try
            If Graph4.Height > 6 Then
                Graph4.Height = Graph4.Height - 6
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Hover growth for Graph4.
    ''' </summary>
    Private Sub Graph4_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph4.MouseEnter
        Try
            Graph4.Height = Graph4.Height + 6
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Guarded 6-pixel shrink for Graph5.
    ''' </summary>
    Private Sub Graph5_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph5.MouseLeave
        Try
            If Graph5.Height > 6 Then
                Graph5.Height = Graph5.Height - 6
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Hover growth for Graph5.
    ''' </summary>
    Private Sub Graph5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph5.MouseEnter
        Try
            Graph5.Height = Graph5.Height + 6
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Guarded 6-pixel shrink for Graph6.
    ''' </summary>
    Private Sub Graph6_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph6.MouseLeave
        Try
            If Graph6.Height > 6 Then
                Graph6.Height = Graph6.Height - 6
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Hover growth for Graph6.
    ''' </summary>
    Private Sub Graph6_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph6.MouseEnter
        Try
            Graph6.Height = Graph6.Height + 6
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Guarded 6-pixel shrink for Graph7.
    ''' </summary>
    Private Sub Graph7_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph7.MouseLeave
        Try
            If Graph7.Height > 6 Then
                Graph7.Height = Graph7.Height - 6
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Hover growth for Graph7.
    ''' </summary>
    Private Sub Graph7_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph7.MouseEnter
        Try
            Graph7.Height = Graph7.Height + 6
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Guarded 6-pixel shrink for Graph8.
    ''' </summary>
    Private Sub Graph8_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph8.MouseLeave
        Try
            If Graph8.Height > 6 Then
                Graph8.Height = Graph8.Height - 6
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Hover growth for Graph8.
    ''' </summary>
    Private Sub Graph8_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph8.MouseEnter
        Try
            Graph8.Height = Graph8.Height + 6
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Guarded 6-pixel shrink for Graph9.
    ''' </summary>
    Private Sub Graph9_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph9.MouseLeave
        Try
            If Graph9.Height > 6 Then
                Graph9.Height = Graph9.Height - 6
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Hover growth for Graph9.
    ''' </summary>
    Private Sub Graph9_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph9.MouseEnter
        Try
            Graph9.Height = Graph9.Height + 6
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Guarded 6-pixel shrink for Graph10; as with the others, a Height of 6 or less is kept.
    ''' </summary>
    Private Sub Graph10_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph10.MouseLeave
        Try
            If Graph10.Height > 6 Then
                Graph10.Height = Graph10.Height - 6
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
