' Loads alarm records from a text file into the list exposed by sAlertInfo. Each line starts with
' a three-character tag. A record opens with 01: and closes with 99:, whose rest is a checksum
' over the record's recognised lines. The record is added at 99: with CRC set to 0 on a match and
' -1 otherwise, so mismatched records are kept but marked. The list is only appended to, so
' loading twice yields the records of both calls.
Imports System.IO
Imports HW4.Var
Public Class clAlarm
    ''' <summary>
    ''' Backing list filled by LoadAlarmFromDisk; the property returns this same list, and its
    ''' setter replaces it.
    ''' </summary>
    Dim m_sAlertInfo As New List(Of tsAlertInfo)
    Public Property sAlertInfo() As List(Of tsAlertInfo)
        Get
            Return m_sAlertInfo
        End Get
        Set(ByVal value As List(Of tsAlertInfo))
            m_sAlertInfo = value
        End Set
    End Property

    ''' <summary>
    ''' HIGH is 4 rather than 3, so a stored level of 3 matches no named member.
    ''' </summary>
    Public Enum eAlarmLevel
        NO_LEVEL = 0
        LOW = 1
        MEDIUM = 2
        HIGH = 4
    End Enum

    Public Enum eAlarmStatus
        ACTIVE = 0
        ENDED = 1
        UNKNOWN = 2
    End Enum

    ''' <summary>
    ''' Members take implicit values from 0 in the order listed, so inserting one shifts every later
    ''' value.
    ''' </summary>
    Public Enum eProbeUnit
        HUMI
        TEMP
        CALC
        UNKNOWN
        FLASH
        LOWBATT
        POWERSUPPLY
        SENSORQUALITY
        HUMISIMULATOR
        TEMPSIMULATOR
        'Extension 
        PROBE_SENSORQUALITY
        PROBE_HUMISIMULATOR
        PROBE_TEMPSIMULATOR
        DEVICE_AVAILABLE
        HW4_EXCEPTION ' for left editing field in alarm tree
        HW4_DEBUG ' for left editing field in alarm tree
        HW4_RECORD ' for left editing field in alarm tree
    End Enum

    ''' <summary>
    ''' One alarm record as read from the file. CancelText holds up to ten lines from tags 50: to
    ''' 59:, and CRC is 0 when the checksum matched and -1 when it did not.
    ''' </summary>
    Public Structure tsAlertInfo
        Public StartTime As Date
        Public CancelTime As Date
        Public EndTime As Date
        Public Canceled As Boolean
        Public Status As eAlarmStatus
        Public DeviceDescription As String
        Public AlarmText As String
        Public AlarmDetails As String
        Public AlarmLevel As eAlarmLevel
        Public CancelText() As String
        Public CancelName As String
        Public SerialNumber As String
        Public DeviceID As Char
        Public DeviceType As Integer
        Public DeviceAddress As Integer
        Public ProbeNumber As Integer
        Public ProbeDescription As String
        Public ProbeSerialNumber As String
        Public ProbeValue As String
        Public ProbeAlarmValue As Single
        Public Unit As eProbeUnit
        Public CRC As Integer
    End Structure

    ''' <summary>
    ''' Reads the file line by line into one reused structure and adds a copy of it at each 99:
    ''' line. A missing file returns at once. Any exception is logged and the reader closed, and
    ''' records added before the error stay in the list.
    ''' </summary>
    Sub LoadAlarmFromDisk(ByVal FileName As String)
        Dim TempAlerts As New tsAlertInfo
        Dim Line As String
        Dim FileReader As StreamReader = Nothing
        Dim Index As Integer = -1
        Dim CRCString As String
        ' Collects each recognised line of the current record plus CRLF; this is the text the 99:
        ' checksum is compared against.
        Dim CRC As New System.Text.StringBuilder
        Try
            If IO.File.Exists(FileName) = False Then Exit Sub
            ' Read with the system's default encoding, so characters outside that code page in the
            ' file are read wrongly.
            FileReader = New IO.StreamReader(FileName, System.Text.Encoding.Default)
            Do
                Line = FileReader.ReadLine
                ' Lines shorter than three characters are skipped and left out of the checksum, as
                ' are lines whose tag matches no Case.
                If Line.Length < 3 Then
                    ' Empty line in file
                Else
                    Select Case Line.Substring(0, 3)
                        Case "01:" 'AlertStart->Index 1
                            ' Only CancelText, StartTime, ProbeNumber and DeviceAddress are reset
                            ' for a new record. Since TempAlerts is reused, any other field a
                            ' record omits keeps the previous record's value; -1 marks no probe
                            ' and no device address.
                            Index += 1
                            'Reset values
                            TempAlerts.CancelText = Nothing
                            ' Times are whole minutes after the base date literal, e.g. 1440 gives
                            ' one day after it. Val returns 0 for non-numeric text, which gives
                            ' the base date itself.
                            TempAlerts.StartTime = DateAdd(DateInterval.Minute, Val(Line.Remove(0, 3)), #1/1/2000#)
                            TempAlerts.ProbeNumber = -1
                            TempAlerts.DeviceAddress = -1
                            CRC.Append(Line + vbCrLf)
                        Case "02:"
                            ' A positive minute count marks the alarm canceled at that time; zero
                            ' or non-numeric text means not canceled and leaves CancelTime as it
                            ' was.
                            If Val(Line.Remove(0, 3)) > 0 Then
                                TempAlerts.Canceled = True
                                TempAlerts.CancelTime = DateAdd(DateInterval.Minute, Val(Line.Remove(0, 3)), #1/1/2000#)
                            Else
                                TempAlerts.Canceled = False
                            End If
                            CRC.Append(Line + vbCrLf)
                        Case "03:"
                            ' A positive value marks the alarm ENDED at that time; otherwise the
                            ' status becomes UNKNOWN, never ACTIVE.
                            If Val(Line.Remove(0, 3)) > 0 Then
                                TempAlerts.Status = eAlarmStatus.ENDED
                                TempAlerts.EndTime = DateAdd(DateInterval.Minute, Val(Line.Remove(0, 3)), #1/1/2000#)
                            Else
                                TempAlerts.Status = eAlarmStatus.UNKNOWN
                            End If
                            CRC.Append(Line + vbCrLf)
                        Case "10:"
                            TempAlerts.DeviceDescription = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "11:"
                            ' The character right after the tag is the device ID and the rest is
                            ' the serial, e.g. 11:A1234 gives ID A and serial 1234.
                            TempAlerts.DeviceID = Line.Chars(3)
                            TempAlerts.SerialNumber = Line.Remove(0, 4)
                            CRC.Append(Line + vbCrLf)
                        Case "12:"
                            TempAlerts.DeviceAddress = CInt(Val(Line.Remove(0, 3)))
                            CRC.Append(Line + vbCrLf)
                        Case "13:"
                            TempAlerts.DeviceType = CInt(Val(Line.Remove(0, 3)))
                            CRC.Append(Line + vbCrLf)
                        Case "20:"
                            TempAlerts.AlarmText = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "21:"
                            TempAlerts.AlarmDetails = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "22:"
                            ' The number is stored as an eAlarmLevel, so 4 reads as HIGH.
                            TempAlerts.AlarmLevel = CInt(Val(Line.Remove(0, 3)))
                            CRC.Append(Line + vbCrLf)
                        Case "30:"
                            ' Replaces the -1 set at 01:; without a 30: line the record keeps -1
                            ' as its probe number.
                            TempAlerts.ProbeNumber = CInt(Val(Line.Remove(0, 3)))
                            CRC.Append(Line + vbCrLf)
                        Case "31:"
                            TempAlerts.ProbeDescription = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "32:"
                            TempAlerts.ProbeValue = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "33:"
                            TempAlerts.ProbeAlarmValue = RoVal(Line.Remove(0, 3))
                            CRC.Append(Line + vbCrLf)
                        Case "34:"
                            TempAlerts.ProbeSerialNumber = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "49:"
                            TempAlerts.CancelName = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "50:"
                            ' 50: starts a fresh one-element array and drops earlier entries. 51:
                            ' to 59: each resize the array to their own index with Preserve, so
                            ' 50:, 51:, 52: give three lines. A tag that skips ahead leaves
                            ' Nothing in the gap.
                            ReDim TempAlerts.CancelText(0)
                            TempAlerts.CancelText(0) = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "51:"
                            ReDim Preserve TempAlerts.CancelText(1)
                            TempAlerts.CancelText(1) = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "52:"
                            ReDim Preserve TempAlerts.CancelText(2)
                            TempAlerts.CancelText(2) = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "53:"
                            ReDim Preserve TempAlerts.CancelText(3)
                            TempAlerts.CancelText(3) = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "54:"
                            ReDim Preserve TempAlerts.CancelText(4)
                            TempAlerts.CancelText(4) = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "55:"
                            ReDim Preserve TempAlerts.CancelText(5)
                            TempAlerts.CancelText(5) = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "56:"
                            ReDim Preserve TempAlerts.CancelText(6)
                            TempAlerts.CancelText(6) = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "57:"
                            ReDim Preserve TempAlerts.CancelText(7)
                            TempAlerts.CancelText(7) = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "58:"
                            ReDim Preserve TempAlerts.CancelText(8)
                            TempAlerts.CancelText(8) = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "59:"
                            ReDim Preserve TempAlerts.CancelText(9)
                            TempAlerts.CancelText(9) = Line.Remove(0, 3)
                            CRC.Append(Line + vbCrLf)
                        Case "99:"
                            ' Check CRC
                            CRCString = Line.Substring(3)
                            ' The checksum of the collected lines is compared as text with what
                            ' follows 99:; a mismatch marks the record with -1 instead of dropping
                            ' it.
                            If Protocol.CRC32(CRC.ToString) <> CRCString Then
                                TempAlerts.CRC = -1
                            Else
                                TempAlerts.CRC = 0
                            End If
                            ' A new builder starts the next record's checksum. The structure is
                            ' added as a value copy, so later changes to TempAlerts do not alter
                            ' stored records.
                            CRC = New System.Text.StringBuilder
                            m_sAlertInfo.Add(TempAlerts)
                    End Select
                End If
            Loop Until FileReader.Peek = -1
            ' Reached once Peek reports end of file; lines after the last 99: never become a
            ' record.
            FileReader.Close()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ' The reader is still Nothing if the error came before it was opened.
            If FileReader IsNot Nothing Then FileReader.Close()
        End Try
    End Sub
End Class
