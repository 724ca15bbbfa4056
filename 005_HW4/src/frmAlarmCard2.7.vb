' Turns a stored byte configuration back into readable logic statements, and checks text entered
' for constants, integer ranges and variable names. RecallLogicLines makes three passes over one
' byte array. It skips the opcode section up to the first 255 and reads two name tables, each
' ended by a 255 byte. It then returns to the start and decodes each opcode record into a text
' line that names its operands by their index in those tables. The check functions are separate
' regex tests; FloatVar also consults CheckKeyWords and the BoolNames list, and every routine logs
' exceptions through Event_Logg instead of raising them.
Imports System.ComponentModel.Design
Imports System.Text.RegularExpressions

Partial Public Class frmAlarmCard2

    Inherits MyBaseForm

#Region "Variables"

#End Region

#Region "RecallLogicLines"

    ''' <summary>
    ''' Lines receives one statement per decoded record. If Config(0) is 0, or an exception occurs
    ''' before the end, Lines keeps whatever the caller passed in.
    ''' </summary>
    Private Sub RecallLogicLines(ByVal Config() As Byte, ByRef Lines() As String)

        Dim Name As String

        Dim Index As Integer = 0

        ' The first name table, filled from the configuration's first name section. Operand bytes
        ' of opcodes 1, 2 and 6 to 10 index into it.
        Dim BoolVars As New ArrayList

        ' The second name table. Operand bytes of most other opcodes index into it.
        Dim FloatVars As New ArrayList

        Dim CodeLines As New ArrayList

        Try

            '************************************************************
            'Default vars
            '************************************************************

            FloatVars.Add("0")
            ' Together with "0", six fixed entries take indices 0 to 5, so names read from the
            ' configuration start at index 6. An operand byte of 2 therefore prints as OUT1.
            FloatVars.Add("1")
            FloatVars.Add("OUT1")
            FloatVars.Add("OUT2")
            FloatVars.Add("OUT3")
            FloatVars.Add("OUT4")

            If Config(0) = 0 Then Exit Sub

            ' The opcode section comes first and ends at the first 255 byte. It is only skipped
            ' here and is decoded later from index 0.
            Do While Config(Index) < 255
                Index += 1
            Loop

            ' Step past the 255 terminator, so the name section is not read as empty.
            Index += 1

            Do While Config(Index) < 255
                ' ArrayToName stores the name it reads in Name and returns the index just after
                ' it. The loop stops when that index holds 255.
                Index = ArrayToName(Config, Index, Name)
                BoolVars.Add(Name)
            Loop

            Index += 1

            Do While Config(Index) < 255
                Index = ArrayToName(Config, Index, Name)
                FloatVars.Add(Name)
            Loop

            ' Go back to the opcode section that was skipped earlier.
            Index = 0

            ' Each If below is separate rather than ElseIf, so one pass can decode several records
            ' in ascending opcode order. A record with a lower opcode than the one just handled
            ' waits for the next pass. A 0 or 255 byte ends decoding.
            Do While Config(Index) > 0 And Config(Index) < 255

                If Config(Index) = 1 Then
                    ' Example: bytes 1, 0, 7, 2, 3 give "<first table name 0> = Value(7, 3, 4)".
                    ' The second and third numbers are shown one higher than stored, and Index
                    ' moves 5 bytes.
                    CodeLines.Add(BoolVars.Item(Config(Index + 1)) & " = Value(" & Format$(Config(Index + 2), "") & ", " & Format$(Config(Index + 3) + 1, "") & ", " & Format$(Config(Index + 4) + 1, "") & ")")
                    Index += 5
                End If

                If Config(Index) = 2 Then
                    ' The float is read from Index+2 and the record is 6 bytes long. Commas in the
                    ' formatted number are replaced by dots, so a decimal comma from the current
                    ' culture still prints as a dot.
                    CodeLines.Add(BoolVars.Item(Config(Index + 1)) & " = Const(" & Format$(ArrayToFloat(Config, Index + 2), "").Replace(",", ".") & ")")
                    Index += 6
                End If

                If Config(Index) = 3 Then
                    ' Input, Key and Switch records are 3 bytes, and the stored channel is shown
                    ' one higher, so a byte 0 prints as Input(1).
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = Input(" & Format$(Config(Index + 2) + 1, "") & ")")
                    Index += 3
                End If

                If Config(Index) = 4 Then
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = Key(" & Format$(Config(Index + 2) + 1, "") & ")")
                    Index += 3
                End If

                If Config(Index) = 5 Then
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = Switch(" & Format$(Config(Index + 2) + 1, "") & ")")
                    Index += 3
                End If

                If Config(Index) = 6 Then
                    ' Add, Sub, Mul and Div take all three names from the first table.
                    CodeLines.Add(BoolVars.Item(Config(Index + 1)) & " = Add(" & BoolVars.Item(Config(Index + 2)) & ", " & BoolVars.Item(Config(Index + 3)) & ")")
                    Index += 4
                End If

                If Config(Index) = 7 Then
                    CodeLines.Add(BoolVars.Item(Config(Index + 1)) & " = Sub(" & BoolVars.Item(Config(Index + 2)) & ", " & BoolVars.Item(Config(Index + 3)) & ")")
                    Index += 4
                End If

                If Config(Index) = 8 Then
                    CodeLines.Add(BoolVars.Item(Config(Index + 1)) & " = Mul(" & BoolVars.Item(Config(Index + 2)) & ", " & BoolVars.Item(Config(Index + 3)) & ")")
                    Index += 4
                End If

                If Config(Index) = 9 Then
                    CodeLines.Add(BoolVars.Item(Config(Index + 1)) & " = Div(" & BoolVars.Item(Config(Index + 2)) & ", " & BoolVars.Item(Config(Index + 3)) & ")")
                    Index += 4
                End If

                If Config(Index) = 10 Then
                    ' Compare stores into a second-table name but reads its three operands from
                    ' the first table.
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = Compare(" & BoolVars.Item(Config(Index + 2)) & ", " & BoolVars.Item(Config(Index + 3)) & ", " & BoolVars.Item(Config(Index + 4)) & ")")
                    Index += 5
                End If

                If Config(Index) = 11 Then
                    ' The record takes 6 bytes, but only bytes up to Index+4 are used for the
                    ' text; the byte at Index+5 is skipped.
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = OnDelay(" & FloatVars.Item(Config(Index + 2)) & ", " & Format$(ArrayToWord(Config, Index + 3), "") & ")")
                    Index += 6
                End If

                If Config(Index) = 12 Then
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = OffDelay(" & FloatVars.Item(Config(Index + 2)) & ", " & Format$(ArrayToWord(Config, Index + 3), "") & ")")
                    Index += 6
                End If

                If Config(Index) = 13 Then
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = And(" & FloatVars.Item(Config(Index + 2)) & ", " & FloatVars.Item(Config(Index + 3)) & ")")
                    Index += 4
                End If

                If Config(Index) = 14 Then
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = Or(" & FloatVars.Item(Config(Index + 2)) & ", " & FloatVars.Item(Config(Index + 3)) & ")")
                    Index += 4
                End If

                If Config(Index) = 15 Then
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = Xor(" & FloatVars.Item(Config(Index + 2)) & ", " & FloatVars.Item(Config(Index + 3)) & ")")
                    Index += 4
                End If

                If Config(Index) = 16 Then
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = Nand(" & FloatVars.Item(Config(Index + 2)) & ", " & FloatVars.Item(Config(Index + 3)) & ")")
                    Index += 4
                End If

                If Config(Index) = 17 Then
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = Nor(" & FloatVars.Item(Config(Index + 2)) & ", " & FloatVars.Item(Config(Index + 3)) & ")")
                    Index += 4
                End If

                If Config(Index) = 18 Then
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = Xnor(" & FloatVars.Item(Config(Index + 2)) & ", " & FloatVars.Item(Config(Index + 3)) & ")")
                    Index += 4
                End If

                If Config(Index) = 19 Then
                    ' The record takes 6 bytes, and the byte at Index+5 is skipped.
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = DFlipFlop(" & FloatVars.Item(Config(Index + 2)) & ", " & FloatVars.Item(Config(Index + 3)) & ", " & FloatVars.Item(Config(Index + 4)) & ")")
                    Index += 6
                End If

                If Config(Index) = 20 Then
                    ' The record takes 5 bytes, and the byte at Index+4 is skipped.
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = TFlipflop(" & FloatVars.Item(Config(Index + 2)) & ", " & FloatVars.Item(Config(Index + 3)) & ")")
                    Index += 5
                End If

                If Config(Index) = 21 Then
                    ' Monoflop records take 8 bytes, and the bytes at Index+6 and Index+7 are
                    ' skipped.
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = MonoflopN(" & FloatVars.Item(Config(Index + 2)) & ", " & FloatVars.Item(Config(Index + 3)) & ", " & Format$(ArrayToWord(Config, Index + 4), "") & ")")
                    Index += 8
                End If

                If Config(Index) = 22 Then
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = MonoflopR(" & FloatVars.Item(Config(Index + 2)) & ", " & FloatVars.Item(Config(Index + 3)) & ", " & Format$(ArrayToWord(Config, Index + 4), "") & ")")
                    Index += 8
                End If

                If Config(Index) = 23 Then
                    ' PWM reads its two numbers at Index+4 and Index+6, and the byte at Index+3 is
                    ' not shown.
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = PWM(" & FloatVars.Item(Config(Index + 2)) & ", " & Format$(ArrayToWord(Config, Index + 4), "") & ", " & Format$(ArrayToWord(Config, Index + 6), "") & ")")
                    Index += 8
                End If

                If Config(Index) = 24 Then
                    ' Opcode 24 is stepped over as a 5-byte record and produces no line.
                    Index += 5
                End If

                If Config(Index) = 26 Then
                    ' Opcode 26 copies one second-table name into another, shown as a plain
                    ' assignment.
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = " & FloatVars.Item(Config(Index + 2)))
                    Index += 3
                End If

                If Config(Index) = 27 Then
                    ' Unlike Value, the first number of Alarm is shown as stored, and only the
                    ' next two are raised by one.
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = Alarm(" & Format$(Config(Index + 2), "") & ", " & Format$(Config(Index + 3) + 1, "") & ", " & Format$(Config(Index + 4) + 1, "") & ")")
                    Index += 5
                End If

                If Config(Index) = 28 Then
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = DeviceAlarm(" & Format$(Config(Index + 2), "") & ", " & Format$(Config(Index + 3), "") & ")")
                    Index += 4
                End If

                If Config(Index) = 29 Then
                    ' AND8 and OR8 take eight operand bytes after the target, giving a 10-byte
                    ' record.
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = AND8(" & FloatVars.Item(Config(Index + 2)) & ", " & FloatVars.Item(Config(Index + 3)) & ", " & FloatVars.Item(Config(Index + 4)) & ", " & FloatVars.Item(Config(Index + 5)) & ", " & FloatVars.Item(Config(Index + 6)) & ", " & FloatVars.Item(Config(Index + 7)) & ", " & FloatVars.Item(Config(Index + 8)) & ", " & FloatVars.Item(Config(Index + 9)) & ")")
                    Index += 10
                End If

                If Config(Index) = 30 Then
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = OR8(" & FloatVars.Item(Config(Index + 2)) & ", " & FloatVars.Item(Config(Index + 3)) & ", " & FloatVars.Item(Config(Index + 4)) & ", " & FloatVars.Item(Config(Index + 5)) & ", " & FloatVars.Item(Config(Index + 6)) & ", " & FloatVars.Item(Config(Index + 7)) & ", " & FloatVars.Item(Config(Index + 8)) & ", " & FloatVars.Item(Config(Index + 9)) & ")")
                    Index += 10
                End If

                If Config(Index) = 31 Then
                    ' The HW4, hour, day, week and month alarm records print their bytes without
                    ' any offset.
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = HW4Alarm(" & Format$(Config(Index + 2), "") & ")")
                    Index += 3
                End If

                If Config(Index) = 32 Then
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = HourAlarm(" & Format$(Config(Index + 2), "") & ")")
                    Index += 3
                End If

                If Config(Index) = 33 Then
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = DayAlarm(" & Format$(Config(Index + 2), "") & ", " & Format$(Config(Index + 3), "") & ")")
                    Index += 4
                End If

                If Config(Index) = 34 Then
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = WeekAlarm(" & Format$(Config(Index + 2), "") & ", " & Format$(Config(Index + 3), "") & ", " & Format$(Config(Index + 4), "") & ")")
                    Index += 5
                End If

                If Config(Index) = 35 Then
                    CodeLines.Add(FloatVars.Item(Config(Index + 1)) & " = MonthAlarm(" & Format$(Config(Index + 2), "") & ", " & Format$(Config(Index + 3), "") & ", " & Format$(Config(Index + 4), "") & ")")
                    Index += 5
                End If

                ' Opcode 25 and any opcode above 35 end decoding, just like a 0 or 255 byte.
                If Config(Index) > 35 Or Config(Index) = 25 Then Exit Do

            Loop

            ' With no decoded records this gives an empty array. Lines is assigned only here,
            ' after decoding has finished.
            ReDim Lines(CodeLines.Count - 1)

            For Index = 0 To CodeLines.Count - 1
                Lines(Index) = CodeLines.Item(Index)
            Next

        Catch ex As Exception
            ' Bytes that point past the array end or past a name table raise exceptions that end
            ' up here, so nothing reaches the caller.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region

#Region "TestVars"

    Private Function CheckFloat(ByVal Konst As String) As Boolean
        Try
            ' Accepts an optional minus, digits, and an optional dot followed by digits. "-12.5"
            ' passes, but ".5", "1." and "1,5" fail, and an exception leaves the default False.
            CheckFloat = Regex.IsMatch(Konst.Trim(), "^[\-]?[\d]+([\.][\d]+)?$")
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    Private Function CheckInt(ByVal Konst As String, ByVal Max As Integer) As Boolean
        Try
            ' Digits only, then the value must lie between 1 and Max inclusive. With Max 8, "0"
            ' and "9" fail and " 3 " passes, because the pattern tests the trimmed text and Val
            ' skips spaces.
            CheckInt = Regex.IsMatch(Konst.Trim(), "^[\d]+$")
            If CheckInt Then
                If Val(Konst) < 1 Then CheckInt = False
                If Val(Konst) > Max Then CheckInt = False
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    Private Function CheckInt2(ByVal Konst As String, ByVal Max As Integer) As Boolean
        Try
            ' Same as CheckInt except the lower bound is 0, so "0" passes.
            CheckInt2 = Regex.IsMatch(Konst.Trim(), "^[\d]+$")
            If CheckInt2 Then
                If Val(Konst) < 0 Then CheckInt2 = False
                If Val(Konst) > Max Then CheckInt2 = False
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    Private Function FloatVar(ByVal VarName As String) As Boolean
        Try
            ' The name is uppercased and trimmed first, so the keyword and BoolNames checks see
            ' that form.
            VarName = VarName.ToUpper.Trim
            If CheckKeyWords(VarName) Then
                FloatVar = False
                Exit Function
            End If
            ' A name already in BoolNames is refused. The comparison is exact against the
            ' uppercased name.
            For I As Integer = 0 To BoolNames.Count - 1
                If BoolNames.Item(I) = VarName Then
                    FloatVar = False
                    Exit Function
                End If
            Next
            ' The name needs at least two word characters. "A" fails and "A1" and "X_2" pass; a
            ' leading digit is also accepted, because \w covers digits.
            FloatVar = Regex.IsMatch(VarName.Trim(), "^[\w][\d\w]+$")
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

#End Region

End Class
