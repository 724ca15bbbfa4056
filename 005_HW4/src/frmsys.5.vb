' Sets up the system form by building four probe panels and two relay panels in Panel1L, each
' optionally given its own 408 by 272 background drawn from one picture file. It then fills the
' form either for a new property set or from a saved file. Finally it hides or disables the listed
' editing controls when the user lacks the right to write to the device. The rights check runs
' last, so it applies in both modes and after anything the file branch shows. Setup errors are
' logged through Var.Event_Logg and not shown to the user.
Partial Public Class frmsys
    Inherits HW4.MyBaseForm

#Region "Vom Windows Form Designer generierter Code "

#End Region

    Private Sub InitForm()
        Try
            ' Processes pending window messages before the control setup begins.
            Application.DoEvents()

            ' Together these three styles make the form paint off screen and only in WM_PAINT,
            ' which reduces flicker while the many panels draw.
            Me.SetStyle(ControlStyles.DoubleBuffer, True)
            Me.SetStyle(ControlStyles.UserPaint, True)
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

            ' Gives four slots, indexes 0 to 3, and discards any earlier probe array.
            ReDim OptionProbe(3)
            For i As Integer = 0 To 3
                OptionProbe(i) = New uCtrlProbe
                Panel1L.Controls.Add(OptionProbe(i))
                If IniFile.StrHW4Set.bShowBackgroundImageHW4 = True Then
                    ' Each control gets a bitmap of its own, so no two controls share one
                    ' background object.
                    Dim BackBit As New Bitmap(408, 272, Imaging.PixelFormat.Format32bppPArgb)
                    Dim gr As Graphics = Graphics.FromImage(BackBit)
                    ' A picture that is missing or cannot be read leaves the panel without it; the
                    ' setup and the rights restrictions below still run.
                    Try
                        ' Using releases the file once drawn, since Image.FromFile keeps the file
                        ' locked while the image exists; the picture is scaled to fill the whole
                        ' 408 by 272 area.
                        Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1L0_2.bmp")
                            gr.DrawImage(Img, New Rectangle(0, 0, 408, 272))
                        End Using
                    Catch ex As Exception
                        Call Var.Event_Logg(ex.Message, ex.StackTrace)
                    End Try
                    OptionProbe(i).BackgroundImage = BackBit
                    ' Only the Graphics is released here; the bitmap stays alive as the control's
                    ' background.
                    gr.Dispose()
                End If
            Next

            ' The two relay panels repeat the probe background steps with the same picture.
            Relais1 = New uCtrlRelais
            Panel1L.Controls.Add(Relais1)
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 = True Then
                Dim BackBit As New Bitmap(408, 272, Imaging.PixelFormat.Format32bppPArgb)
                Dim gr As Graphics = Graphics.FromImage(BackBit)
                Try
                    Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1L0_2.bmp")
                        gr.DrawImage(Img, New Rectangle(0, 0, 408, 272))
                    End Using
                Catch ex As Exception
                    Call Var.Event_Logg(ex.Message, ex.StackTrace)
                End Try
                Relais1.BackgroundImage = BackBit
                gr.Dispose()
            End If
            Relais2 = New uCtrlRelais
            Panel1L.Controls.Add(Relais2)
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 = True Then
                Dim BackBit As New Bitmap(408, 272, Imaging.PixelFormat.Format32bppPArgb)
                Dim gr As Graphics = Graphics.FromImage(BackBit)
                Try
                    Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1L0_2.bmp")
                        gr.DrawImage(Img, New Rectangle(0, 0, 408, 272))
                    End Using
                Catch ex As Exception
                    Call Var.Event_Logg(ex.Message, ex.StackTrace)
                End Try
                Relais2.BackgroundImage = BackBit
                gr.Dispose()
            End If

            ' A new property set only shows a wait cursor before SetSys; an existing one also gets
            ' a title and, when a file name is set, loads that file's properties.
            If Me.Mode = ePropertyMode.NewProperty Then
                Me.Cursor = Cursors.WaitCursor
                SetSys()
            Else
                SetSys()
                ' This title remains when the file name is empty or the read returns False.
                Me.Text = Var.INI.ReadLanguageFile("[form.sys]", "000015") & Var.INI.ReadLanguageFile("[form.sys]", "000026")
                If Me.Data_Filename <> "" Then
                    If Me.Device.ReadPropertiesFromFile(Me.Data_Filename, Me.Device.Properties) = True Then
                        ' The title shows only the file name, e.g. "C:\data\log1.hw4" gives "log1.hw4".
                        Dim Filename As String = IO.Path.GetFileName(Me.Data_Filename)
                        Me.Text = Var.INI.ReadLanguageFile("[form.sys]", "000015") & " / " & Filename
                        ShowProperties()
                        ' Once a file's contents are shown, these links are hidden.
                        Me.LLbl1egr.Visible = False
                        Me.LLbl1erot.Visible = False
                        Me.LLbl1eConfirmAlert.Visible = False
                        Me.LLbl_newAdr.Visible = False
                        Me.LLblsendNew.Visible = False
                        Me.LLblSim.Visible = False
                        Me.LLbl1d.Visible = False
                        Me.LkLLoadLogo.Visible = False
                    End If
                End If
            End If
            ' This runs for both modes and after the file branch. It repeats the file branch's
            ' hides and also covers the OK button, the language link, the relay switches, the
            ' track bar and the device lock.
            If Not Var.meRight(Var.eUserRights.WriteToDevice) Then
                Me.BtnOK.Enabled = False
                Me.LLbl1egr.Visible = False
                Me.LLbl1erot.Visible = False
                Me.LLbl1eConfirmAlert.Visible = False
                Me.LLbl_newAdr.Visible = False
                Me.LLblsendNew.Visible = False
                Me.LLblSim.Visible = False
                Me.LLbl1d.Visible = False
                Me.LkLLoadLogo.Visible = False
                Me.LLbl1kLanguage.Visible = False
                Me.Relais1.llRelaisOn.Visible = False
                Me.Relais1.llRelaisOff.Visible = False
                Me.Relais2.llRelaisOn.Visible = False
                Me.Relais2.llRelaisOff.Visible = False
                Me.TrackBar1d.Enabled = False
                Me.llDeviceLock.Visible = False
            End If
        Catch ex As Exception
            ' The picture loads, SetSys, the file read and ShowProperties catch their own
            ' failures, so the rights restrictions above are reached; anything else ends the
            ' setup where it occurred and is only logged.
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
