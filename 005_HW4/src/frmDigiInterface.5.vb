' Backs a device interface form: it filters typed characters, asks for confirmation before a baud
' rate change on Ethernet-connected devices, and locks or unlocks the device with a password over
' the serial link. It also declares the probe-type enum and the structures that hold device
' properties, probe settings and status. The lock routine shares the Var.ComportIsUsed flag with
' other code. It first calls RequestComPort, then waits for the flag to clear, claims it under a
' lock, sends the command and releases the flag.
Imports System.Threading

Imports HW4.Command
Partial Public Class frmDigiInterface
    Inherits MyBaseForm

    Private Enum ePropertyMode
        Online
        Offline
    End Enum

    Public Enum eProbeType
        HYGROCLIP
        ANALOG
        PRESSURE
        THIRDPARTY
        THIRDPARTY2
        DISABLED
        NO_PROBE_CONNECTED
        SENSIRION
        PT100
        DIGITAL_INPUT
        ANALOG_HUMI_TEMP
        FORMULA_RESULT
    End Enum

    ''' <summary>
    ''' Marks the rejected characters as handled, and any exception is only logged, so the keystroke
    ''' handler never throws.
    ''' </summary>
    Private Sub frmsys_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            If e.KeyChar > Chr(127) Then e.Handled = True 'ASCII Code größer 127, also keine Umlaute erlauben
            If e.KeyChar = Chr(9) Then e.Handled = True ' Tab nicht erlauben
            If e.KeyChar = Chr(10) Then e.Handled = True ' Linefeed nicht erlauben
            If e.KeyChar = Chr(13) Then e.Handled = True ' Carriage Return nicht erlauben
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub cbBaudrate_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cbBaudrate.SelectionChangeCommitted
        Try
            ' Only Ethernet interface types get the warning; for other types the new selection is
            ' kept without a prompt.
            If DeviceStatus.InterfaceType.StartsWith("Ethernet") Then
                If MsgBox(Var.INI.ReadLanguageFile("[form.sys]", "000045") + vbCrLf + _
                          Var.INI.ReadLanguageFile("[form.sys]", "000046") + vbCrLf + _
                          Var.INI.ReadLanguageFile("[form.sys]", "000047"), MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, Var.INI.ReadLanguageFile("[form.sys]", "000044")) = MsgBoxResult.Cancel Then
                    ' Cancel puts the combo back to the stored device rate: a stored UartBaudrate
                    ' of 4 selects index 0, any other value selects index 1. OK keeps the new
                    ' selection, and nothing is sent to the device here.
                    If DeviceData.UartBaudrate = 4 Then
                        cbBaudrate.SelectedIndex = 0
                    Else
                        cbBaudrate.SelectedIndex = 1
                    End If
                End If
            End If
        Catch ex As System.Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub llDeviceLock_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llDeviceLock.LinkClicked
        ' Records whether this call claimed the shared port flag, so the Finally block releases
        ' only a claim it made.
        Dim bOwnsComport As Boolean = False
        Try
            Dim Timeout As Timeout
            Dim sPassword As String
            Dim bNewLock As Boolean
            Dim eErr As eCode
            Dim bTmpComportIsUsed As Boolean

            ' Without write rights the user gets a message before any password prompt or port
            ' access.
            If Not Var.meRight(Var.eUserRights.WriteToDevice) Then
                MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000077"))
                Exit Sub
            End If

            ' The current DeviceLock state decides the direction: unlocked asks for a password to
            ' lock, locked asks for the password to unlock. A blank or whitespace-only entry
            ' aborts before the port is requested.
            If DeviceLock = False Then
                sPassword = ProtectionInputBox.InputBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000020") + vbNewLine + Var.INI.ReadLanguageFile("[form.sys1b]", "000021"), Var.INI.ReadLanguageFile("[form.sys1b]", "000018"), 8, False).Trim()
                If sPassword = "" Then Exit Sub
                bNewLock = True
            Else
                sPassword = ProtectionInputBox.InputBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000022"), Var.INI.ReadLanguageFile("[form.sys1b]", "000019"), 8, False).Trim()
                If sPassword = "" Then Exit Sub
                bNewLock = False
            End If

            RequestComPort()

            ' Waits up to 8000 ms for the other user of the port to finish, pumping messages so
            ' the form stays responsive.
            Timeout = New Timeout(8000) '8sec
            While Var.ComportIsUsed
                If (Timeout.Expired = True) Then
                    Exit While
                Else
                    Application.DoEvents()
                End If
            End While
            ' The test and claim of the flag happen together inside the lock. If the wait timed
            ' out while the port was still busy, bTmpComportIsUsed stays True, no command is sent
            ' and the user sees no message.
            SyncLock Me
                bTmpComportIsUsed = Var.ComportIsUsed
                If Not Var.ComportIsUsed Then
                    Var.ComportIsUsed = True
                    bOwnsComport = True
                End If
            End SyncLock

            If Not bTmpComportIsUsed Then
                ' CChar keeps only the first character of the unit ID string; the connection
                ' settings and address come from the unit at INI_Index.
                eErr = Cmd.SetDeviceLock(Var.INI.GetComSettings(Me.INI_Index), CChar(IniFile.StrUnit(Me.INI_Index).sUnitID), IniFile.StrUnit(Me.INI_Index).byUnitAddress, bNewLock, sPassword)

                ' Frees the port as soon as the command returns and clears bOwnsComport, so the
                ' Finally block does not free it a second time.
                Var.ComportIsUsed = False
                bOwnsComport = False
                ' On success the status label, link text and DeviceLock all switch to the new
                ' state. Error codes other than PASSWORD_ERROR leave the UI unchanged without a
                ' message.
                If eErr = eCode.SUCCESS Then
                    If bNewLock = False Then
                        lblDeviceLockStatus.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000016")
                        llDeviceLock.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000018")
                        DeviceLock = False
                    Else
                        lblDeviceLockStatus.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000017")
                        llDeviceLock.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000019")
                        DeviceLock = True
                    End If
                ElseIf eErr = eCode.PASSWORD_ERROR Then
                    MsgBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000023"), MsgBoxStyle.OkOnly, Var.INI.ReadLanguageFile("[form.sys1b]", "000019"))
                End If
            End If
        Catch ex As System.Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' This runs on the exception path too, for example when SetDeviceLock throws after the
            ' flag was claimed.
            If bOwnsComport Then
                Var.ComportIsUsed = False
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Settings for one probe, with three independent alerts that each have enable, low and high
    ''' limits and a hysteresis.
    ''' </summary>
    Public Structure tsProbeSettings
        Dim ProbeType As eProbeType
        Dim Description As String

        Dim Alert1Enable As Boolean
        Dim Alert1Low As Single
        Dim Alert1High As Single
        Dim Alert1Hysterese As Single

        Dim Alert2Enable As Boolean
        Dim Alert2Low As Single
        Dim Alert2High As Single
        Dim Alert2Hysterese As Single

        Dim Alert3Enable As Boolean
        Dim Alert3Low As Single
        Dim Alert3High As Single
        Dim Alert3Hysterese As Single

        Dim Calc As eCalculations
        Dim Unused1 As Byte
        Dim PressureConst As Single
        Dim Unused2 As Byte
        Dim Unused3 As Byte
        Dim Unused4 As Byte
        Dim Unused5 As Byte
    End Structure

    Public Structure tsProbeStatus
        Dim SerialNumber As Long
        Dim Version As String
        Dim LastAdjustDate As Date
        Dim LastAdjustId As Long
        Dim LastScaleDate As Date
        Dim LastScaleId As Long
        Dim ProbeTyp As eProbeType
    End Structure

    ''' <summary>
    ''' Probe and Unused are declared without a size, so they are Nothing until they are ReDim'd,
    ''' and indexing them before that throws.
    ''' </summary>
    Public Structure tsProperties
        Dim Interval As Byte
        Dim Usertext As String
        Dim UartBaudrate As Byte
        Dim Probe() As tsProbeSettings
        Dim UnitHumidity As eUnit
        Dim UnitHumidityString As String
        Dim UnitTemperature As eUnit
        Dim UnitPressure As eUnit
        Dim UnitEnthalpie As eUnit
        Dim UnitAbsHumi As eUnit
        Dim UnitConcentration As eUnit
        Dim HW4UserName As String
        Dim HW4ID As String
        Dim ProgramingDate As Date
        Dim Unused() As Byte
    End Structure

    ''' <summary>
    ''' DeviceLock here holds the lock state reported in the device status, apart from the form's
    ''' own DeviceLock.
    ''' </summary>
    Public Structure tsStatus
        Dim SerialNumber As String
        Dim ID As Char
        Dim DeviceName As String
        Dim Version As String
        Dim Address As Byte
        Dim Probe() As tsProbeStatus
        Dim InterfaceType As String
        Dim DeviceLock As Boolean
    End Structure

End Class
