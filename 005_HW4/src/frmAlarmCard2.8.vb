' Support code for the alarm card form: enums and structures for device, logic and configuration
' data, name checks and index tables for a logic compiler, and byte-array encoding of names,
' floats and words. BoolVar and CheckKeyWords decide whether a name may be a boolean variable.
' GetFloatIndex and GetBoolIndex turn names into stable slots in the FloatNames and BoolNames
' lists. The array helpers read and write CR-terminated names and little-endian numbers through
' the VBUnion overlay. Each routine logs exceptions through Var.Event_Logg and then returns its
' type's default value.
#Region " Imports "

Imports HW4.Flex
Imports HW4.Protocol
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

#End Region

Partial Public Class frmAlarmCard2
    Inherits MyBaseForm

#Region " Constants "

#End Region

#Region " Private Enums "

    ''' <summary>
    ''' Explicit values keep each member's number fixed at 0 to 5, even if members are reordered.
    ''' </summary>
    Private Enum eNodes As Integer
        SysInfo = 0
        Logic = 1
        Input = 2
        Relais = 3
        UART = 4
        VirtualKey = 5
    End Enum

    Private Enum ePropertyMode As Integer
        Online
        Offline
    End Enum

#End Region

#Region " Private Structures "

    ''' <summary>
    ''' All fields share storage, so writing one view and reading another reinterprets the same
    ''' bytes without numeric conversion. Byte0 is the lowest address, which is the least
    ''' significant byte on little-endian machines.
    ''' </summary>
    <StructLayout(LayoutKind.Explicit)> _
    Private Structure VBUnion
        <FieldOffset(0)> Dim Long0 As Long
        <FieldOffset(0)> Dim Integer0 As Integer
        <FieldOffset(0)> Dim Short0 As UShort
        <FieldOffset(2)> Dim Short1 As UShort
        <FieldOffset(0)> Dim Byte0 As Byte
        <FieldOffset(1)> Dim Byte1 As Byte
        <FieldOffset(2)> Dim Byte2 As Byte
        <FieldOffset(3)> Dim Byte3 As Byte
        <FieldOffset(0)> Dim Single0 As Single
    End Structure

    Private Structure tsDevice
        Dim Index As Integer
        Dim ID As Char
        Dim Address As Integer
        Dim Com As Protocol.tsCommSettings
        Dim Serial As String
    End Structure

    Public Structure tsLogicData
        Dim RelaisNames() As String
        Dim InputNames() As String

        Dim Relais() As Boolean
        Dim RelaisAlarm() As Boolean

        Dim Input() As Boolean
        Dim InputAlarm() As Boolean

        Dim Switch() As Boolean

        Dim Status As tsStatus
    End Structure

    Public Structure tsAlarmConfig
        Dim Lines() As String
        Dim Logic() As Byte

        Dim RelaisNames() As String
        Dim InputNames() As String

        Dim VirtualKeyNames() As String
        Dim VirtualSwitchNames() As String
        Dim Username As String
        Dim NetworkInquiry As Boolean

        Dim RelaisAlertEnable() As Boolean
        Dim InputAlertEnable() As Boolean

        Dim RelaisAlert() As Byte
        Dim InputAlert() As Byte

        Dim FDAAlertEnable As Boolean

        Dim Baudrate As eBaudrate
        Dim InvalidTimeout As Byte
        Dim InquiryWaitTime As Integer
        Dim Status As tsStatus

        Dim HW4ID As String
        Dim HW4UserName As String
        Dim ProgrammingDate As Date
    End Structure

    Public Structure tsStatus
        Dim Description As String
        Dim SerialNumber As String
        Dim Time As Date
        Dim Release As String
        Dim Address As Integer
        Dim ID As Char
        Dim EepromSize As Integer
        Dim AlarmBits As Byte

        Dim VirtualSwitch() As Boolean
        Dim DeviceLock As Boolean
    End Structure

#End Region

#Region " Private Fields "

#End Region

#Region " Functions "

    ''' <summary>
    ''' A name is rejected if it is a reserved word or already registered as a float. Otherwise it
    ''' passes if it is the literal 0 or 1, or if it has at least two word characters. For example,
    ''' "X" fails, while "K1" and "1A" pass, since \w also matches digits.
    ''' </summary>
    Private Function BoolVar(ByVal VarName As String) As Boolean
        Try
            VarName = VarName.ToUpper.Trim()

            If CheckKeyWords(VarName) Then
                Return False
            End If

            For I As Integer = 0 To FloatNames.Count - 1
                If FloatNames(I) = VarName Then
                    Return False
                End If
            Next

            If VarName.Trim() = "0" Or VarName.Trim() = "1" Then
                Return True
            Else
                Return Regex.IsMatch(VarName.Trim(), "^[\w][\d\w]+$")
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Matching ignores case and surrounding blanks. A name that matches nothing falls through to
    ''' the default Boolean, so the function returns False.
    ''' </summary>
    Private Function CheckKeyWords(ByVal Name As String) As Boolean
        Try

            Name = Name.ToUpper.Trim()
            If Name = "VALUE" Then Return True
            If Name = "ALARM" Then Return True
            If Name = "INPUT" Then Return True
            If Name = "KEY" Then Return True
            If Name = "SWITCH" Then Return True
            If Name = "CONST" Then Return True
            If Name = "COMPARE" Then Return True
            If Name = "ADD" Then Return True
            If Name = "SUB" Then Return True
            If Name = "MUL" Then Return True
            If Name = "DIV" Then Return True
            If Name = "ONDELAY" Then Return True
            If Name = "OFFDELAY" Then Return True
            If Name = "AND" Then Return True
            If Name = "OR" Then Return True
            If Name = "XOR" Then Return True
            If Name = "NAND" Then Return True
            If Name = "NOR" Then Return True
            If Name = "XNOR" Then Return True
            If Name = "DFLIPFLOP" Then Return True
            If Name = "TFLIPFLOP" Then Return True
            If Name = "PWM" Then Return True
            If Name = "MONOFLOPN" Then Return True
            If Name = "MONOFLOPR" Then Return True
            If Name = "DEVICEALARM" Then Return True
            If Name = "HW4ALARM" Then Return True
            If Name = "AND8" Then Return True
            If Name = "OR8" Then Return True
            If Name = "DAYALARM" Then Return True
            If Name = "HOURALARM" Then Return True
            If Name = "WEEKALARM" Then Return True
            If Name = "MONTHALARM" Then Return True

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Looks up the name, or appends it if absent. The list only grows, so an index handed out
    ''' earlier stays valid. Upper-casing makes "temp" and "TEMP" share one slot. On an exception it
    ''' returns 0.
    ''' </summary>
    Private Function GetFloatIndex(ByVal VarName As String) As Integer
        Try
            VarName = VarName.ToUpper.Trim()

            For I As Integer = 0 To FloatNames.Count - 1
                If FloatNames(I) = VarName Then
                    Return I
                End If
            Next

            FloatNames.Add(VarName)
            Return FloatNames.Count - 1

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetFloatIndex but uses the separate BoolNames list, so the same name can hold
    ''' different indexes in the two tables.
    ''' </summary>
    Private Function GetBoolIndex(ByVal VarName As String) As Integer
        Try
            VarName = VarName.ToUpper.Trim()

            For I As Integer = 0 To BoolNames.Count - 1
                If BoolNames(I) = VarName Then
                    Return I
                End If
            Next

            BoolNames.Add(VarName)
            Return BoolNames.Count - 1

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Reads characters from Index up to a CR (13). It also stops after any character that is
    ''' followed by 0 or 255. It returns the position after the stop byte. Example: 'A','B',13 at 10
    ''' gives "AB" and returns 13. 'A',0 at 10 gives "A" and returns 12.
    ''' </summary>
    Private Function ArrayToName(ByRef Data() As Byte, ByVal Index As Integer, _
                                 ByRef Name As String) As Integer
        Try
            Name = ""
            ' If the first byte is already 13, Name stays empty and the function returns Index +
            ' 1.
            While Data(Index) <> 13
                Name &= Chr(Data(Index))
                Index += 1
                If Data(Index) = 0 Or Data(Index) = 255 Then Exit While
            End While
            Return Index + 1
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Writes the name's ANSI codes followed by a 13, and returns the byte count including the
    ''' terminator, not the next position. Example: "AB" at 10 fills 10 and 11, puts 13 at 12, and
    ''' returns 3. An empty Source writes only the 13 and returns 1.
    ''' </summary>
    Private Function NameToArray(ByVal Source As String, ByRef Data() As Byte, _
                                       ByVal Index As Integer) As Integer
        Try
            Dim I As Integer
            For I = 0 To Source.Length - 1
                Data(Index + I) = Asc(Source.Chars(I))
            Next
            Data(Index + I) = 13
            Return I + 1
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Stores the four IEEE single-precision bytes in memory order. ArrayToFloat reads them back
    ''' the same way.
    ''' </summary>
    Private Sub FloatToArray(ByRef Data() As Byte, ByVal Index As Integer, ByVal Value As Single)
        Try
            Dim Helper As VBUnion
            Helper.Single0 = Value
            Data(Index) = Helper.Byte0
            Data(Index + 1) = Helper.Byte1
            Data(Index + 2) = Helper.Byte2
            Data(Index + 3) = Helper.Byte3

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Assigning to the UShort field means only 0 to 65535 fit. A value outside that range throws,
    ''' the exception is logged, and Data is left unchanged. Example: 300 writes 44 and then 1.
    ''' </summary>
    Private Sub WordToArray(ByRef Data() As Byte, ByVal Index As Integer, ByVal Value As Integer)
        Try
            Dim Helper As VBUnion

            Helper.Short0 = Value
            Data(Index) = Helper.Byte0
            Data(Index + 1) = Helper.Byte1

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Decodes a fixed-length field and trims trailing whitespace. When Length is 0 the result is
    ''' still Nothing, TrimEnd throws, and the catch returns "".
    ''' </summary>
    Private Function ByteToString(ByRef Data() As Byte, ByVal Index As Integer, _
                                  ByVal Length As Integer) As String
        Try
            Dim I As Integer
            For I = 0 To Length - 1
                ByteToString &= Chr(Data(I + Index))
            Next
            ByteToString = ByteToString.TrimEnd()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ByteToString = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 if fewer than four bytes remain from Index.
    ''' </summary>
    Private Function ArrayToFloat(ByVal Data() As Byte, ByVal Index As Integer) As Single
        Try
            Dim Helper As VBUnion
            Helper.Byte0 = Data(Index)
            Helper.Byte1 = Data(Index + 1)
            Helper.Byte2 = Data(Index + 2)
            Helper.Byte3 = Data(Index + 3)
            ArrayToFloat = Helper.Single0
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Reads two bytes, low byte first, as an unsigned value from 0 to 65535. Example: 44,1 gives
    ''' 300.
    ''' </summary>
    Private Function ArrayToWord(ByVal Data() As Byte, ByVal Index As Integer) As Integer
        Try
            Dim Helper As VBUnion
            Helper.Byte0 = Data(Index)
            Helper.Byte1 = Data(Index + 1)
            ArrayToWord = Helper.Short0
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' A keystroke filter. Control codes below 28 (such as backspace 8 and Enter 13) pass, as do
    ''' digits and both decimal separators. Everything else is refused.
    ''' </summary>
    Private Function CheckNumber(ByVal CharCode As Char) As Boolean
        Try
            If AscW(CharCode) < 28 Then
                Return True
            ElseIf CharCode >= "0" And CharCode <= "9" Then
                Return True
            ElseIf CharCode = "." Or CharCode = "," Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

#End Region

End Class
