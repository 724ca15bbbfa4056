' Prepares the calculator form's look and wording, then starts the calculation, and handles the
' help and about menu entries. setFrmCalc turns on buffered user painting and can paint two bitmap
' files onto off-screen bitmaps that become panel backgrounds. It then fills the menu items,
' toolbar tooltips and labels from the "[form.Calc]" section of the language file, and picks unit
' suffix labels from the unit settings in IniFile.StrHW4Set. CalcStart is called only after all of
' that text is set. Everything runs inside one Try, so an exception is logged through
' Var.Event_Logg and every step after the failing one is skipped.
Imports System.Drawing.Imaging

Partial Public Class frmCalc
    Inherits System.Windows.Forms.Form
#Region "Declarations"

#End Region

#Region "constructor"

    ''' <summary>
    ''' Set-up runs in a fixed order: paint styles, optional backgrounds, fixed texts, unit texts,
    ''' and then CalcStart, so that CalcStart runs only once every label holds its language text.
    ''' </summary>
    Private Sub setFrmCalc()
        Try
            ' These three styles together make the form paint in one pass into an off-screen
            ' buffer, which reduces flicker when the large background images are redrawn.
            SetStyle(ControlStyles.DoubleBuffer, True)
            SetStyle(ControlStyles.UserPaint, True)
            SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            '''<+ Design +> 
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
                ' The loaded bitmap is scaled into a fixed 680x130 premultiplied ARGB bitmap
                ' whatever the file's own size is. If the file is missing, FromFile throws, the
                ' Catch logs it, and none of the texts below are set.
                Dim bmp1b As New Bitmap(680, 130, PixelFormat.Format32bppPArgb)
                Dim g1b As Graphics = Graphics.FromImage(bmp1b)
                ' The Using block disposes the loaded image right after drawing, so the file on
                ' disk is not held open; only the scaled copy lives on.
                Using Img As System.Drawing.Image = System.Drawing.Image.FromFile(Var.AppDirectory + "/picture/pic_calc1b.bmp")
                    g1b.DrawImage(Img, _
                                        New System.Drawing.Rectangle(0, 0, 680, 130))
                End Using
                ' The scaled bitmap itself is not disposed here, because the panel keeps drawing
                ' it as its BackgroundImage.
                Me.PnlInput.BackgroundImage = bmp1b
                ' Only the Graphics object is released. It must be disposed after drawing, not
                ' before, or DrawImage would fail.
                g1b.Dispose()
                ' These are the same steps for the second panel, this time at 680x385 from a
                ' different file.
                Dim bmp1a As New Bitmap(680, 385, PixelFormat.Format32bppPArgb)
                Dim g1a As Graphics = Graphics.FromImage(bmp1a)
                Using Img As System.Drawing.Image = System.Drawing.Image.FromFile(Var.AppDirectory + "/picture/pic_calc1a.bmp")
                    g1a.DrawImage(Img, _
                                        New System.Drawing.Rectangle(0, 0, 680, 385))
                End Using
                Me.Panel2.BackgroundImage = bmp1a
                g1a.Dispose()
            End If
            '''<+ Form Text +>
            StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000057")
            ToolBar1.Buttons(0).ToolTipText = Var.INI.ReadLanguageFile("[form.Calc]", "000062") '+Berechnen
            ToolBar1.Buttons(1).ToolTipText = Var.INI.ReadLanguageFile("[form.Calc]", "000065")   '+Beenden
            MenuItem100.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000063")  '+Datei
            MenuItem110.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000062")  '+Berechnen
            MenuItem120.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000064")  '+Close
            Me.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000000")   '+Feuchte Luft
            MenuItem400.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000061") '+Input
            MenuItem401.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000030")  '+rel.Luftfeuchte
            MenuItem402.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000033")  '+Temperatur
            MenuItem403.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000001")  '+Druck
            MenuItem404.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000052")
            MenuItem405.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000007")
            MenuItem406.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000053")  '+Wet bulb temp.
            MenuItem407.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000015")  '+AbsHumi
            MenuItem408.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000017")  '+Concentration
            MenuItem409.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000019")
            MenuItem410.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000021")
            MenuItem411.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000023")
            MenuItem412.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000025")  '+Enthalpie
            MenuItem413.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000027")
            MenuItem414.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000029")
            MenuItem600.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000054")  '+Extras
            MenuItem610.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000055")  '+help
            MenuItem650.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000056")  '+about
            ' When the OEM setting is on, MenuItem600 is hidden, although its text has already
            ' been assigned above.
            If IniFile.StrHW4Set.OEM Then MenuItem600.Visible = False
            LblH.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000030")  '+rel.Luftfeuchte
            lblP.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000001")  '+Druck
            lblP1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000002")  '+Druck (nach)
            lblMM.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000006")
            lblNT.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000007")
            lblPNT1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000008")
            lblPD.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000009")
            lblPD1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000010")
            lblTp.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000011")
            lblDp1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000012")
            lblFp.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000013")
            lblFp1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000014")
            lblW.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000015")
            lblW1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000016")
            lblWft.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000017")
            lblWft1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000018")
            lblWt.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000019")
            lblWt1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000020")
            lblWp.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000021")
            lblWp1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000022")
            lblWs.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000023")
            lblWs1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000024")
            lblSD.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000025")
            lblSD1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000026")
            lblE.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000027")
            lblE1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000028")
            lblV.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000029")
            LblT.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000033")
            lblHi.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000030")
            lblTi.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000033")
            lblPi.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000001")
            lblHi1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000032")
            lblTi1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000035")
            lblPi1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000002")
            LblH1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000032")
            LblT1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000035")  ' Temp Inlet (After)
            lblP1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000002") 'Pressure Inlet (After)
            lblPMM1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000047")  ' Altitude pressure
            lblV1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000048")
            lblV2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000050")
            mnuExtras.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000104") ' Extras
            mnuUnitConvert.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000105")  ' Unit convert
            TextBox1.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000045") 'days
            TextBox2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000046") 'p/min
            ' TextBox3 is not localized. It shows the stored constant-pressure value from the
            ' settings.
            TextBox3.Text = IniFile.StrHW4Set.sValuesPressureKonstant
            '''<+ LblsF +>
            Select Case IniFile.StrHW4Set.bUnitHumidity
                ' A humidity unit of 0 appends the configured sUnitH to the base text "000031",
                ' while 1 uses the separate text "000038". Any other value leaves both labels with
                ' the text they had before this point.
                Case 0
                    lblHi2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000031") + IniFile.StrHW4Set.sUnitH 'rla [% r.H.]:%
                    LblH2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000031") + IniFile.StrHW4Set.sUnitH 'rla [% r.H.]:%
                Case 1
                    lblHi2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000038")  ' rla [g/kg]:g
                    LblH2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000038")   'rla [g/kg]:g
            End Select
            ' Both temperature cases join the prefix text "000034" with a unit suffix, "000036"
            ' for 0 and "000037" for 1. All six temperature-type labels, for input, output and
            ' derived temperatures, therefore always show the same unit.
            Select Case IniFile.StrHW4Set.bUnitTemperature
                Case 0
                    lblTi2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000034") + Var.INI.ReadLanguageFile("[form.Calc]", "000036")
                    LblT2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000034") + Var.INI.ReadLanguageFile("[form.Calc]", "000036")
                    lblPNT2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000034") + Var.INI.ReadLanguageFile("[form.Calc]", "000036")
                    lblPD2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000034") + Var.INI.ReadLanguageFile("[form.Calc]", "000036")
                    lblDp2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000034") + Var.INI.ReadLanguageFile("[form.Calc]", "000036")
                    lblFp2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000034") + Var.INI.ReadLanguageFile("[form.Calc]", "000036")
                Case 1
                    lblTi2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000034") + Var.INI.ReadLanguageFile("[form.Calc]", "000037")
                    LblT2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000034") + Var.INI.ReadLanguageFile("[form.Calc]", "000037")
                    lblPNT2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000034") + Var.INI.ReadLanguageFile("[form.Calc]", "000037")
                    lblPD2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000034") + Var.INI.ReadLanguageFile("[form.Calc]", "000037")
                    lblDp2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000034") + Var.INI.ReadLanguageFile("[form.Calc]", "000037")
                    lblFp2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000034") + Var.INI.ReadLanguageFile("[form.Calc]", "000037")
            End Select
            ' Pressure units 0, 1 and 2 select the keys "000003", "000004" and "000005" for the
            ' same four labels. Those are the input pressure, the output pressure and two derived
            ' pressure fields. A value outside 0 to 2 leaves them unchanged.
            Select Case IniFile.StrHW4Set.bUnitPressure
                Case 0
                    lblPi2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000003")
                    lblP2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000003")
                    lblWp2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000003")
                    lblWs2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000003")
                Case 1 ' hpa
                    lblPi2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000004")
                    lblP2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000004")
                    lblWp2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000004")
                    lblWs2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000004")
                Case 2 ' mbar
                    lblPi2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000005")
                    lblP2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000005")
                    lblWp2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000005")
                    lblWs2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000005")
            End Select
            ' The altitude unit affects only lblMM2, with 0 choosing "000049" and 1 choosing
            ' "000060".
            Select Case IniFile.StrHW4Set.bUnitAltitude
                Case 0
                    lblMM2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000049")  ' mmHg
                Case 1
                    lblMM2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000060") 'mbar
            End Select
            ' The enthalpy, absolute humidity and concentration units each switch between two keys
            ' on 0 or 1. The absolute humidity choice labels both lblW2 and lblSD2, and the
            ' concentration choice labels both lblWft2 and lblWt2.
            Select Case IniFile.StrHW4Set.bUnitEnthalpie
                Case 0
                    lblE2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000039") 'kJ/kg
                Case 1
                    lblE2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000040") ' kcal/kg
            End Select
            Select Case IniFile.StrHW4Set.bUnitAbsHumi
                Case 0
                    lblW2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000041") 'g/kg
                    lblSD2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000041") ' g/kg
                Case 1
                    lblW2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000042") 'lb/1000ft3
                    lblSD2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000042")  'lb/1000ft3
            End Select
            Select Case IniFile.StrHW4Set.bUnitConcentration
                Case 0
                    lblWft2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000043") 'kg/kg
                    lblWt2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000043") 'kg/kg
                Case 1
                    lblWft2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000044") ' lb/lb
                    lblWt2.Text = Var.INI.ReadLanguageFile("[form.Calc]", "000044")  'lb/lb
            End Select
            ' CalcStart is reached only when no earlier step threw, so a missing background image
            ' also means no calculation at set-up.
            CalcStart()
        Catch ex As Exception
            ' The error is logged and not rethrown, so the caller carries on with whatever texts
            ' were set before the failure.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


#End Region

#Region "Help about"
    ''' <summary>
    ''' Opens the about dialog modally. A form shown with ShowDialog is not disposed when it closes,
    ''' which is why Dispose is called explicitly once the dialog returns. If ShowDialog throws,
    ''' Dispose is skipped and only the log entry remains.
    ''' </summary>
    Private Sub MenuItem650_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem650.Click
        Dim objAboutInfo As New frmabout
        Try
            objAboutInfo.ShowDialog()
            objAboutInfo.Dispose()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the help document for the HW4_Calc category through Hw4Help. Any failure is logged,
    ''' and the user gets no message from this handler.
    ''' </summary>
    Private Sub MenuItem610_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem610.Click
        Try
            Hw4Help.ShowDocument(Hw4Help.Category.HW4_Calc)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

End Class
