' Shows how full the device's flash card is and writes the form's properties to the device.
' GetFreeCFSpace queries the card and hands the figures to UpdateFlashInfo, which marshals itself
' onto the UI thread before filling the labels and progress bar. The OK and Adopt buttons both
' call WriteDeviceData. In online mode it waits for the shared Var.ComportIsUsed flag, claims it,
' writes the properties with one retry, and releases the flag in Finally.
Imports IxlaVia
Imports System.Threading
Imports IxlaVia.HygroLogNT

Partial Public Class frmsys
    Inherits MyBaseForm

#Region " private"


    ''' <summary>
    ''' Labels are refreshed only when GetCFInfo returns 0; exceptions are logged rather than shown.
    ''' </summary>
    Private Sub GetFreeCFSpace()
        Try
            If Device.GetCFInfo(Device.FlashInfo) = 0 Then
                UpdateFlashInfo()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub UpdateFlashInfo()
        ' Re-enters itself through Invoke so the controls are only touched on the thread that owns
        ' them.
        If Me.InvokeRequired Then
            Dim d As New MethodInvoker(AddressOf UpdateFlashInfo)
            Me.Invoke(d)
        Else
            Dim Used As Long = Device.FlashInfo.Size - Device.FlashInfo.FreeSpace
            ' Sizes are divided by 1048576 for the labels, so FreeSpace 3145728 shows as "3.00MB".
            lbl1iMem_rest_result.Text = Format(Device.FlashInfo.FreeSpace / 1048576, "0.00") & "MB"
            lbl1iMem_result.Text = Format(Used / 1048576, "0.00") & "MB"

            PBar1i.Minimum = 0
            ' The bar works in units of 1024 so that CInt fits larger sizes. For example, Size
            ' 4194304 and Used 1048576 give Maximum 4096, Value 1024, and 25 % in lblMemVis.
            PBar1i.Maximum = CInt(Device.FlashInfo.Size \ 1024)
            PBar1i.Value = CInt(Used \ 1024)

            lblMemVis.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000008") & ": " & Format((Used * 100) / Device.FlashInfo.Size, "0") & " %"
        End If
    End Sub
#End Region

#Region "Button"
    ''' <summary>
    ''' OK writes the properties and then closes the form.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        WriteDeviceData(True)
    End Sub
    ''' <summary>
    ''' Adopt writes the properties and keeps the form open.
    ''' </summary>
    Private Sub btAdopt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdopt.Click
        WriteDeviceData(False)
    End Sub

    Private Sub WriteDeviceData(ByVal closeAfter As Boolean)
        ' Starts as True so that Finally clears nothing on paths that never claimed the port, such
        ' as offline mode or a locked device.
        Dim inuse As Boolean = True
        Try
            If Me.Mode = ePropertyMode.Online Then
                If Me.DeviceLock = True Then
                    MsgBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000025"))
                    Exit Sub
                End If
                RequestComPort()


                ' Polls until the flag drops or Timeout(8000) expires, and pumps messages so the
                ' UI stays responsive meanwhile.
                Dim waitTimeout As New Timeout(8000)
                While Var.ComportIsUsed
                    If waitTimeout.Expired Then
                        Exit While
                    End If
                    Application.DoEvents()
                End While

                ' Check and claim happen together so that only one caller takes the port. If it is
                ' still busy after the wait, nothing is written and the form stays open with the
                ' failure text.
                SyncLock Me
                    inuse = Var.ComportIsUsed
                    If Not Var.ComportIsUsed Then Var.ComportIsUsed = True
                End SyncLock
                If Not inuse Then

                    StatusBarPanel1.Text = Var.INI.ReadLanguageFile("[form.sys]", "000024")
                    Dim erg As Protocol.eCODE = UnitWriteProperties(Me.INI_Index)

                    ' A failed write is retried exactly once, after a one-second pause.
                    If erg <> Protocol.eCODE.SUCCESS Then
                        System.Threading.Thread.Sleep(1000)
                        erg = UnitWriteProperties(Me.INI_Index)
                    End If

                    If erg = Protocol.eCODE.SUCCESS Then
                        lblInfoProg.Text = Var.INI.ReadLanguageFile("[form.sys]", "000037")
                        lblInfoProg.ForeColor = Color.Blue
                        lblInfoProg.Visible = True
                        Application.DoEvents()
                        Var.INI.WriteUserEvt(Now, Var.INI.UserEvents.sys_SendSysProperties, LblResultGName.Text & " " & LblResultSnr.Text)
                        If IniFile.StrHW4Set.bNewUnitProcollOpen Or IniFile.StrHW4Set.bNewUnitProcoll Then
                            makeSysProtokoll()
                        End If
                        System.Threading.Thread.Sleep(1000)
                        ' After success, the unit name is copied into the INI data and the tree
                        ' view is flagged for a refresh.
                        IniFile.StrUnit(Me.INI_Index).sUnitsName = txbUsertext.Text
                        Var.refeshTreeView = True
                    Else
                        lblInfoProg.Text = Var.INI.ReadLanguageFile("[form.sys]", "000038")
                        lblInfoProg.ForeColor = Color.Red
                        lblInfoProg.Visible = True
                        ' Leaving early on failure skips the close, so the red message stays
                        ' visible.
                        Exit Sub
                    End If
                Else
                    lblInfoProg.Text = Var.INI.ReadLanguageFile("[form.sys]", "000038")
                    lblInfoProg.ForeColor = Color.Red
                    lblInfoProg.Visible = True
                    Exit Sub
                End If
            End If

            ' In offline mode the code reaches this point directly, without any device write.
            If closeAfter = True Then
                Me.Close()
            Else
                System.Threading.Thread.Sleep(1000)
                lblInfoProg.Visible = False
                StatusBarPanel1.Text = ""
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' Runs on every exit path, so the shared port flag is cleared whenever this method
            ' claimed it; a flag that another job holds stays.
            If Not inuse Then Var.ComportIsUsed = False
        End Try
    End Sub

#End Region

End Class
