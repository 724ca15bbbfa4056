' Provides a Windows Forms user control for editing one relay's switching configuration: what
' switches it on, what switches it off, and an optional weekly active-time window. SetProperties
' unpacks a tsRelais record into check boxes, text boxes and time pickers, and GetProperties packs
' the same controls back into bit masks and values, so the two must stay symmetric bit for bit.
' Three panels act as tabs. Caption labels choose which panel is visible, and the Paint handler
' draws an outline around that panel. The link labels do not touch the record but raise RelaisTest
' for the host to act on.
Imports System.Windows.Forms
Imports IxlaVia
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Public Class uCtrlRelais


#Region "Events"

    ''' <summary>
    ''' Raised with 1 from the switch-on link and 0 from the switch-off link; the control itself
    ''' does nothing else with the value.
    ''' </summary>
    Public Event RelaisTest(ByVal Value As Integer)
#End Region

#Region "Funktionsaufrufe"

    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Starts with the switch-on panel shown, which also selects the outline the Paint handler
        ' draws first.
        pnlOn.Visible = True
        pnlOff.Visible = False
        pnlActivetime.Visible = False

        ' Label texts come from the language file, so this must run after InitializeComponent has
        ' created the controls.
        InitLanguageData()


    End Sub

#End Region

#Region " Multi-language support "
#Region " menues, toolbar etc "

    Private Sub InitLanguageData()


        ' Each panel repeats the same three tab captions, so keys 000001 to 000003 are each
        ' written to three labels.
        lblOn1.Text = INI.ReadLanguageFile("[form.sys1r]", "000001")
        lblOn2.Text = INI.ReadLanguageFile("[form.sys1r]", "000001")
        lblOn3.Text = INI.ReadLanguageFile("[form.sys1r]", "000001")
        lblOff1.Text = INI.ReadLanguageFile("[form.sys1r]", "000002")
        lblOff2.Text = INI.ReadLanguageFile("[form.sys1r]", "000002")
        lblOff3.Text = INI.ReadLanguageFile("[form.sys1r]", "000002")
        lblActivetime1.Text = INI.ReadLanguageFile("[form.sys1r]", "000003")
        lblActivetime2.Text = INI.ReadLanguageFile("[form.sys1r]", "000003")
        lblActivetime3.Text = INI.ReadLanguageFile("[form.sys1r]", "000003")

        ckbProbe1.Text = INI.ReadLanguageFile("[form.sys1r]", "000004")
        ckbProbe2.Text = INI.ReadLanguageFile("[form.sys1r]", "000005")
        ckbProbe3.Text = INI.ReadLanguageFile("[form.sys1r]", "000006")
        ckbDigInp1.Text = INI.ReadLanguageFile("[form.sys1r]", "000007")
        ckbDigInp2.Text = INI.ReadLanguageFile("[form.sys1r]", "000008")
        ckbFlash.Text = INI.ReadLanguageFile("[form.sys1r]", "000009")
        ckbSupply.Text = INI.ReadLanguageFile("[form.sys1r]", "000010")
        ckbBatt.Text = INI.ReadLanguageFile("[form.sys1r]", "000011")

        lblOnDelay.Text = INI.ReadLanguageFile("[form.sys1r]", "000012")
        llRelaisOn.Text = INI.ReadLanguageFile("[form.sys1r]", "000013")

        ckbAlertEnd.Text = INI.ReadLanguageFile("[form.sys1r]", "000014")
        ckbTimeout.Text = INI.ReadLanguageFile("[form.sys1r]", "000015")
        llRelaisOff.Text = INI.ReadLanguageFile("[form.sys1r]", "000016")

        ckbUseActivetime.Text = INI.ReadLanguageFile("[form.sys1r]", "000020")
        lblStart.Text = INI.ReadLanguageFile("[form.sys1r]", "000021")
        lblStop.Text = INI.ReadLanguageFile("[form.sys1r]", "000022")
        lblDays.Text = INI.ReadLanguageFile("[form.sys1r]", "000023")
        ckbMo.Text = INI.ReadLanguageFile("[form.sys1r]", "000024")
        ckbDi.Text = INI.ReadLanguageFile("[form.sys1r]", "000025")
        ckbMi.Text = INI.ReadLanguageFile("[form.sys1r]", "000026")
        ckbDo.Text = INI.ReadLanguageFile("[form.sys1r]", "000027")
        ckbFr.Text = INI.ReadLanguageFile("[form.sys1r]", "000028")
        ckbSa.Text = INI.ReadLanguageFile("[form.sys1r]", "000029")
        ckbSo.Text = INI.ReadLanguageFile("[form.sys1r]", "000030")

        ' Both unit labels combine a fixed seconds marker with the translated text of key 000017
        ' in parentheses.
        Label1.Text = "[s]  (" & INI.ReadLanguageFile("[form.sys1r]", "000017") & ")"
        Label14.Text = "[s]  (" & INI.ReadLanguageFile("[form.sys1r]", "000017") & ")"

    End Sub




#End Region

#End Region


#Region "Eigenschaften"
    ''' <summary>
    ''' Writes the control state into the caller's record field by field. If an exception occurs,
    ''' the error is logged, fields set before it keep their new values, and later fields stay as
    ''' they were.
    ''' </summary>
    Public Sub GetProperties(ByRef Data As IxlaVia.HygroLogNT.tsRelais)
        Try
            ' A probe trigger is stored as all three low bits, 7 when checked and 0 otherwise.
            Data.OnProbe1 = 7 * BoolToInt(ckbProbe1.Checked)
            Data.OnProbe2 = 7 * BoolToInt(ckbProbe2.Checked)
            Data.OnProbe3 = 7 * BoolToInt(ckbProbe3.Checked)

            ' Hardware triggers use separate bits: flash 2, battery 4 and supply 16. For example,
            ' flash and supply give 2 + 16 = 18.
            Data.OnHardware = 2 * BoolToInt(ckbFlash.Checked) + 4 * BoolToInt(ckbBatt.Checked) + 16 * BoolToInt(ckbSupply.Checked)
            Data.OnDigitalInput = BoolToInt(ckbDigInp1.Checked) + 2 * BoolToInt(ckbDigInp2.Checked)
            ' Val reads the leading number of the text and yields 0 for empty or non-numeric
            ' input, so a blank box stores a zero delay.
            Data.OnDelay = Val(txtOnDelay.Text)

            ' Timeout sets bit 1 and alert end sets bit 4, matching the masks tested in
            ' SetProperties.
            Data.OffConfig = BoolToInt(ckbTimeout.Checked) + 4 * BoolToInt(ckbAlertEnd.Checked)
            Data.OffDelay = Val(txtTimeout.Text)

            ' Weekdays holds Monday to Sunday in bits 1 to 64 and the use-active-time flag in bit
            ' 128. For example, Monday, Friday and the flag give 1 + 16 + 128 = 145.
            Data.Weekdays = BoolToInt(ckbMo.Checked)
            Data.Weekdays += 2 * BoolToInt(ckbDi.Checked)
            Data.Weekdays += 4 * BoolToInt(ckbMi.Checked)
            Data.Weekdays += 8 * BoolToInt(ckbDo.Checked)
            Data.Weekdays += 16 * BoolToInt(ckbFr.Checked)
            Data.Weekdays += 32 * BoolToInt(ckbSa.Checked)
            Data.Weekdays += 64 * BoolToInt(ckbSo.Checked)
            Data.Weekdays += 128 * BoolToInt(ckbUseActivetime.Checked)
            Data.Starttime = dtpStart.Value
            Data.Stoptime = dtpStop.Value
        Catch e As Exception
            Event_Logg(e.Message, e.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a record into the controls by testing each bit with And. As in GetProperties, an
    ''' exception is logged, and controls already set keep their new state.
    ''' </summary>
    Public Sub SetProperties(ByRef Data As IxlaVia.HygroLogNT.tsRelais)

        Try
            ' Any of the three low bits checks the box, so a stored 1, 2 or 4 reads back as
            ' checked and is written back as 7 by GetProperties.
            ckbProbe1.Checked = IntToBool(Data.OnProbe1 And 7)
            ckbProbe2.Checked = IntToBool(Data.OnProbe2 And 7)
            ckbProbe3.Checked = IntToBool(Data.OnProbe3 And 7)

            ckbFlash.Checked = IntToBool(Data.OnHardware And 2)
            ckbBatt.Checked = IntToBool(Data.OnHardware And 4)
            ckbSupply.Checked = IntToBool(Data.OnHardware And 16)
            ckbDigInp1.Checked = IntToBool(Data.OnDigitalInput And 1)
            ckbDigInp2.Checked = IntToBool(Data.OnDigitalInput And 2)
            txtOnDelay.Text = Data.OnDelay.ToString

            ckbTimeout.Checked = IntToBool(Data.OffConfig And 1)
            ckbAlertEnd.Checked = IntToBool(Data.OffConfig And 4)
            txtTimeout.Text = Data.OffDelay.ToString

            ckbMo.Checked = IntToBool(Data.Weekdays And 1)
            ckbDi.Checked = IntToBool(Data.Weekdays And 2)
            ckbMi.Checked = IntToBool(Data.Weekdays And 4)
            ckbDo.Checked = IntToBool(Data.Weekdays And 8)
            ckbFr.Checked = IntToBool(Data.Weekdays And 16)
            ckbSa.Checked = IntToBool(Data.Weekdays And 32)
            ckbSo.Checked = IntToBool(Data.Weekdays And 64)
            ckbUseActivetime.Checked = IntToBool(Data.Weekdays And 128)
            ' The pickers take the stored time only when its date part equals the literal in the
            ' condition; otherwise they keep whatever they showed before.
            If Data.Starttime.Date = #1/1/2000# Then dtpStart.Value = Data.Starttime
            If Data.Stoptime.Date = #1/1/2000# Then dtpStop.Value = Data.Stoptime
        Catch e As Exception
            Event_Logg(e.Message, e.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only for positive values; zero and negatives fall through to the default False.
    ''' Callers pass And results with positive masks, which are never negative.
    ''' </summary>
    Private Function IntToBool(ByVal IntValue As Integer) As Boolean
        If IntValue > 0 Then
            IntToBool = True
        End If
    End Function
    ''' <summary>
    ''' Returns 1 for True and the default 0 for False, so multiplying by a bit weight either sets
    ''' that bit or adds nothing.
    ''' </summary>
    Private Function BoolToInt(ByVal BoolValue As Boolean) As Integer
        If BoolValue = True Then
            BoolToInt = 1
        End If
    End Function

#End Region

#Region "Benutzeroberfläche"

#Region "Anzeige Ein/Aus-Zeit/Akv Zeit"
    ''' <summary>
    ''' A tab caption label switches to its panel by making that panel the only visible one of the
    ''' three; the Paint outline follows this choice.
    ''' </summary>
    Private Sub lblOn2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOn2.Click
        pnlOn.Visible = True
        pnlOff.Visible = False
        pnlActivetime.Visible = False
    End Sub

    Private Sub lblOn3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOn3.Click
        pnlOn.Visible = True
        pnlOff.Visible = False
        pnlActivetime.Visible = False
    End Sub

    Private Sub lblOff1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOff1.Click
        pnlOn.Visible = False
        pnlOff.Visible = True
        pnlActivetime.Visible = False
    End Sub

    Private Sub lblOff3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOff3.Click
        pnlOn.Visible = False
        pnlOff.Visible = True
        pnlActivetime.Visible = False
    End Sub

    Private Sub lblActivetime1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblActivetime1.Click
        pnlOn.Visible = False
        pnlOff.Visible = False
        pnlActivetime.Visible = True
    End Sub

    Private Sub lblActivetime2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblActivetime2.Click
        pnlOn.Visible = False
        pnlOff.Visible = False
        pnlActivetime.Visible = True
    End Sub

    ''' <summary>
    ''' Hover handlers show a hand cursor over clickable captions and restore the default on leave.
    ''' The cursor is set on the whole control, not on the label.
    ''' </summary>
    Private Sub lblOn2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOn2.MouseEnter
        Me.Cursor = System.Windows.Forms.Cursors.Hand
    End Sub

    Private Sub lblOn2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOn2.MouseLeave
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub lblOn3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOn3.MouseEnter
        Me.Cursor = System.Windows.Forms.Cursors.Hand
    End Sub

    Private Sub lblOn3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOn3.MouseLeave
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub lblOff1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOff1.MouseEnter
        Me.Cursor = System.Windows.Forms.Cursors.Hand
    End Sub

    Private Sub lblOff1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOff1.MouseLeave
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub lblOff3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOff3.MouseEnter
        Me.Cursor = System.Windows.Forms.Cursors.Hand
    End Sub

    Private Sub lblOff3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOff3.MouseLeave
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub lblActiveTime1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblActivetime1.MouseEnter
        Me.Cursor = System.Windows.Forms.Cursors.Hand
    End Sub

    Private Sub lblActiveTime1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblActivetime1.MouseLeave
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub lblActiveTime2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblActivetime2.MouseEnter
        Me.Cursor = System.Windows.Forms.Cursors.Hand
    End Sub

    Private Sub lblActiveTime2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblActivetime2.MouseLeave
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' The test links only raise RelaisTest; they neither read nor change the configured values.
    ''' </summary>
    Private Sub llRelaisOn_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llRelaisOn.LinkClicked
        RaiseEvent RelaisTest(1)
    End Sub
    Private Sub llRelaisOff_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llRelaisOff.LinkClicked
        RaiseEvent RelaisTest(0)
    End Sub
#End Region

    ''' <summary>
    ''' Draws an open polyline that frames the panel area (x 8 to 384, y 36 to 254) and rises around
    ''' the active tab caption, leaving the edge between tab and body undrawn. The tabs span x 8 to
    ''' 128, 136 to 256 and 264 to 384, between y 12 and 36.
    ''' </summary>
    Private Sub uCtrlRelais_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim Points() As System.Drawing.Point


        Try
            If pnlOn.Visible = True Then
                ' ReDim gives the upper bound, so there are seven points. The line runs down the
                ' left side from the tab top, along the bottom, and up the right side to y 36. It
                ' then goes left to the tab's right edge at x 128, up, and back across the tab
                ' top.
                ReDim Points(6)
                Points(0).X = 8 : Points(0).Y = 12
                Points(1).X = 8 : Points(1).Y = 254
                Points(2).X = 384 : Points(2).Y = 254
                Points(3).X = 384 : Points(3).Y = 36
                Points(4).X = 128 : Points(4).Y = 36
                Points(5).X = 128 : Points(5).Y = 12
                Points(6).X = 8 : Points(6).Y = 12

            ElseIf pnlOff.Visible = True Then
                ' The middle tab needs nine points because the body's top edge is drawn on both
                ' sides of it.
                ReDim Points(8)
                Points(0).X = 136 : Points(0).Y = 12
                Points(1).X = 136 : Points(1).Y = 36
                Points(2).X = 8 : Points(2).Y = 36
                Points(3).X = 8 : Points(3).Y = 254
                Points(4).X = 384 : Points(4).Y = 254
                Points(5).X = 384 : Points(5).Y = 36
                Points(6).X = 256 : Points(6).Y = 36
                Points(7).X = 256 : Points(7).Y = 12
                Points(8).X = 136 : Points(8).Y = 12
            ElseIf pnlActivetime.Visible = True Then
                ' The right tab reaches the frame's right edge, so the right side runs straight up
                ' to y 12.
                ReDim Points(6)
                Points(0).X = 264 : Points(0).Y = 12
                Points(1).X = 264 : Points(1).Y = 36
                Points(2).X = 8 : Points(2).Y = 36
                Points(3).X = 8 : Points(3).Y = 254
                Points(4).X = 384 : Points(4).Y = 254
                Points(5).X = 384 : Points(5).Y = 12
                Points(6).X = 264 : Points(6).Y = 12
            End If
            ' The Using block disposes the pen after drawing; the style, width and color set here
            ' repeat what the constructor already gave.
            Using objPen As New Pen(System.Drawing.Color.Black, 1)
            objPen.DashStyle = DashStyle.Solid
            objPen.Width = 1
            objPen.Color = System.Drawing.Color.Black
            ' If no panel is visible, Points stays Nothing and DrawLines throws. The empty Catch
            ' then leaves the control without an outline.
            e.Graphics.DrawLines(objPen, Points)
            End Using
        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class
