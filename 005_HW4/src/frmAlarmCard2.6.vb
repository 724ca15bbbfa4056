' Compiles a small line-based logic language into a fixed 1720-byte image for an alarm card and
' reports where parsing stopped. ParseText splits each line on '=', ',', '(' and ')'. It picks a
' record layout from the keyword in the second field and appends an opcode byte plus operand bytes
' at a running offset. Two counters number delay-type and state-holding blocks across the whole
' program, and helper checks validate names and numbers before anything is written. After the
' records comes an &HFF marker; on success, tables of float and user Boolean names follow, each
' closed by &HFF.
Imports JaldaTro
Imports IxlaVia
Imports System.Net.Sockets
Imports RoChart
Imports HW4
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.DocumentObjectModel.Styles
Imports MigraDocCore.Rendering
Imports MigraDocCore.DocumentObjectModel.Tables


Partial Public Class frmAlarmCard2
    Inherits MyBaseForm

#Region "Members"

#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns 0 when every line compiles, and minus the one-based number of the first bad line
    ''' otherwise. It returns -10000 on an out-of-range index and -10002 on any other exception,
    ''' which is also logged. Example: a bad third line has LineCount 2, sets ErrorLine to -2, and
    ''' the final decrement returns -3. Eeprom is reallocated on each call, so the caller's array is
    ''' replaced rather than filled.
    ''' </summary>
    Private Function ParseText(ByVal Lines() As String, ByRef Eeprom() As Byte) As Integer
        ' Splitting on these four characters turns 'Y=AND(A,B)' into Y, AND, A, B and a trailing
        ' empty field, so each form's expected Length counts one more than its named parts.
        Dim KeySep() As Char = {"="c, ","c, "("c, ")"c}
        ' Num numbers delay, monoflop and PWM blocks, and Trend numbers flip-flop and monoflop
        ' blocks; both start at 0 and run across the whole program, not per keyword.
        Dim ErrorLine As Integer, LineCount As Integer, Num As Integer, Trend As Integer
        ' Scope is the write offset into Eeprom; each record advances it by exactly its own
        ' length, so a wrong stride would shift every later record.
        Dim Scope As Integer, Line() As String
        Dim Index As Integer

        Try
            ' Indices 0 to 1719 give 1720 bytes; a program plus name tables too long to fit raises
            ' IndexOutOfRangeException and the call returns -10000.
            ReDim Eeprom(1719)
            ' ErrorLine stays 1 as the success flag; an error overwrites it with the negated
            ' zero-based line index.
            ErrorLine = 1
            FloatNames.Clear()
            BoolNames.Clear()
            ' The six fixed Boolean names occupy positions 0 to 5 of BoolNames, which is why the
            ' name table written at the end starts at index 6.
            BoolNames.Add("0")
            BoolNames.Add("1")
            BoolNames.Add("OUT1")
            BoolNames.Add("OUT2")
            BoolNames.Add("OUT3")
            BoolNames.Add("OUT4")

            ' Scope starts at 0, so the first record, or the end marker on an empty program, later
            ' writes this same index.
            Eeprom(0) = &HFF

            For LineCount = 0 To Lines.Length - 1
                Line = Lines(LineCount).Split(KeySep)
                ' More than two fields means 'target=KEYWORD(args)', exactly two means a plain
                ' 'A=B' Boolean copy, and any other non-blank line is an error.
                If Line.Length > 2 Then
                    ' An unknown keyword stops parsing at this line before any byte of it is
                    ' written.
                    If Not CheckKeyWords(Line(1)) Then
                        ErrorLine = LineCount * (-1)
                        Exit For
                    End If

                    ' Keywords are matched with StartsWith on the upper-cased, trimmed second
                    ' field, so case does not matter. The blocks are separate If statements, so
                    ' prefixes must not overlap; only AND and OR need an explicit exclusion, for
                    ' AND8 and OR8.
                    If (Line(1).ToUpper.Trim.StartsWith("VALUE")) Then
                        ' Record 1 is five bytes: opcode, float index, the first number as given,
                        ' then the second and third numbers shifted from one-based to zero-based.
                        ' Because And does not short-circuit, a line with too few fields reads
                        ' past the end of Line and returns -10000 rather than a line number.
                        If Line.Length = 6 And FloatVar(Line(0)) And CheckInt(Line(2), 64) And CheckInt(Line(3), 7) And CheckInt(Line(4), 3) Then
                            Eeprom(Scope) = 1
                            Eeprom(Scope + 1) = GetFloatIndex(Line(0))  'FloatVariable's index
                            Eeprom(Scope + 2) = Val(Line(2))
                            ' Line(3) - 1 converts the text to a number before subtracting, so '3'
                            ' is stored as 2.
                            Eeprom(Scope + 3) = Val(Line(3) - 1)
                            Eeprom(Scope + 4) = Val(Line(4) - 1)
                            Scope += 5
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("CONST")) Then
                        ' Record 2 is six bytes: opcode, float index and the four bytes
                        ' FloatToArray writes from Scope + 2, which matches the advance of 6.
                        If Line.Length = 4 And FloatVar(Line(0)) And CheckFloat(Line(2)) Then
                            Eeprom(Scope) = 2
                            Eeprom(Scope + 1) = GetFloatIndex(Line(0))  'FloatVariable's index
                            FloatToArray(Eeprom, Scope + 2, Val(Line(2)))
                            Scope += 6
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If


                    If (Line(1).ToUpper.Trim.StartsWith("INPUT")) Then
                        ' INPUT, KEY and SWITCH share a three-byte layout: opcode, Boolean index,
                        ' then the channel number minus one. They differ only in opcode and in the
                        ' limit given to CheckInt.
                        If Line.Length = 4 And BoolVar(Line(0)) And CheckInt(Line(2), 2) Then
                            Eeprom(Scope) = 3
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = Val(Line(2) - 1)
                            Scope += 3
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If
                    If (Line(1).ToUpper.Trim.StartsWith("KEY")) Then
                        If Line.Length = 4 And BoolVar(Line(0)) And CheckInt(Line(2), 4) Then
                            Eeprom(Scope) = 4
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = Val(Line(2) - 1)
                            Scope += 3
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If
                    If (Line(1).ToUpper.Trim.StartsWith("SWITCH")) Then
                        If Line.Length = 4 And BoolVar(Line(0)) And CheckInt(Line(2), 4) Then
                            Eeprom(Scope) = 5
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = Val(Line(2) - 1)
                            Scope += 3
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("ADD")) Then
                        ' ADD, SUB, MUL and DIV, opcodes 6 to 9, store the result's float index
                        ' first and the two operands after it, four bytes each.
                        If Line.Length = 5 And FloatVar(Line(0)) And FloatVar(Line(2)) And FloatVar(Line(3)) Then
                            Eeprom(Scope) = 6
                            Eeprom(Scope + 1) = GetFloatIndex(Line(0))  'FloatVariable's index
                            Eeprom(Scope + 2) = GetFloatIndex(Line(2))  'FloatVariable's index
                            Eeprom(Scope + 3) = GetFloatIndex(Line(3))  'FloatVariable's index
                            Scope += 4
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("SUB")) Then
                        If Line.Length = 5 And FloatVar(Line(0)) And FloatVar(Line(2)) And FloatVar(Line(3)) Then
                            Eeprom(Scope) = 7
                            Eeprom(Scope + 1) = GetFloatIndex(Line(0))  'FloatVariable's index
                            Eeprom(Scope + 2) = GetFloatIndex(Line(2))  'FloatVariable's index
                            Eeprom(Scope + 3) = GetFloatIndex(Line(3))  'FloatVariable's index
                            Scope += 4
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("MUL")) Then
                        If Line.Length = 5 And FloatVar(Line(0)) And FloatVar(Line(2)) And FloatVar(Line(3)) Then
                            Eeprom(Scope) = 8
                            Eeprom(Scope + 1) = GetFloatIndex(Line(0))  'FloatVariable's index
                            Eeprom(Scope + 2) = GetFloatIndex(Line(2))  'FloatVariable's index
                            Eeprom(Scope + 3) = GetFloatIndex(Line(3))  'FloatVariable's index
                            Scope += 4
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("DIV")) Then
                        If Line.Length = 5 And FloatVar(Line(0)) And FloatVar(Line(2)) And FloatVar(Line(3)) Then
                            Eeprom(Scope) = 9
                            Eeprom(Scope + 1) = GetFloatIndex(Line(0))  'FloatVariable's index
                            Eeprom(Scope + 2) = GetFloatIndex(Line(2))  'FloatVariable's index
                            Eeprom(Scope + 3) = GetFloatIndex(Line(3))  'FloatVariable's index
                            Scope += 4
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("COMPARE")) Then
                        ' COMPARE pairs a Boolean result with three float operands, five bytes in
                        ' all.
                        If Line.Length = 6 And BoolVar(Line(0)) And FloatVar(Line(2)) And FloatVar(Line(3)) And FloatVar(Line(4)) Then
                            Eeprom(Scope) = 10
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = GetFloatIndex(Line(2))  'FloatVariable's index
                            Eeprom(Scope + 3) = GetFloatIndex(Line(3))  'FloatVariable's index
                            Eeprom(Scope + 4) = GetFloatIndex(Line(4))  'FloatVariable's index
                            Scope += 5
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("ONDELAY")) Then
                        ' ONDELAY and OFFDELAY take six bytes: opcode, output, input, the time as
                        ' two bytes from WordToArray at Scope + 3, and the current Num at Scope +
                        ' 5.
                        If Line.Length = 5 And BoolVar(Line(0)) And BoolVar(Line(2)) And CheckInt(Line(3), 65534) Then
                            Eeprom(Scope) = 11
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = GetBoolIndex(Line(2))
                            WordToArray(Eeprom, Scope + 3, Val(Line(3))) 'LO & Hi bytes of time
                            Eeprom(Scope + 5) = Num 'Delay number
                            Scope += 6
                            ' Num is incremented after its value is stored, so the first
                            ' delay-type block gets 0 and later ones count upward in source order.
                            Num += 1
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("OFFDELAY")) Then
                        If Line.Length = 5 And BoolVar(Line(0)) And BoolVar(Line(2)) And CheckInt(Line(3), 65534) Then
                            Eeprom(Scope) = 12
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = GetBoolIndex(Line(2))
                            WordToArray(Eeprom, Scope + 3, Val(Line(3))) 'LO & Hi bytes of time
                            Eeprom(Scope + 5) = Num 'Delay number
                            Scope += 6
                            Num += 1
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If
                    ' The AND8 exclusion keeps an eight-input line from also being encoded here as
                    ' a two-input AND.
                    If (Line(1).ToUpper.Trim.StartsWith("AND") And Not Line(1).ToUpper.Trim.StartsWith("AND8")) Then
                        If Line.Length = 5 And BoolVar(Line(0)) And BoolVar(Line(2)) And BoolVar(Line(3)) Then
                            Eeprom(Scope) = 13
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = GetBoolIndex(Line(2))
                            Eeprom(Scope + 3) = GetBoolIndex(Line(3))
                            Scope += 4
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    ' The OR8 exclusion keeps an eight-input line from also being encoded here as
                    ' a two-input OR.
                    If (Line(1).ToUpper.Trim.StartsWith("OR") And Not Line(1).ToUpper.Trim.StartsWith("OR8")) Then
                        If Line.Length = 5 And BoolVar(Line(0)) And BoolVar(Line(2)) And BoolVar(Line(3)) Then
                            Eeprom(Scope) = 14
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = GetBoolIndex(Line(2))
                            Eeprom(Scope + 3) = GetBoolIndex(Line(3))
                            Scope += 4
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    ' XOR, NAND, NOR and XNOR use the same four-byte layout as AND and OR: output
                    ' index, then two input indices.
                    If (Line(1).ToUpper.Trim.StartsWith("XOR")) Then
                        If Line.Length = 5 And BoolVar(Line(0)) And BoolVar(Line(2)) And BoolVar(Line(3)) Then
                            Eeprom(Scope) = 15
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = GetBoolIndex(Line(2))
                            Eeprom(Scope + 3) = GetBoolIndex(Line(3))
                            Scope += 4
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("NAND")) Then
                        If Line.Length = 5 And BoolVar(Line(0)) And BoolVar(Line(2)) And BoolVar(Line(3)) Then
                            Eeprom(Scope) = 16
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = GetBoolIndex(Line(2))
                            Eeprom(Scope + 3) = GetBoolIndex(Line(3))
                            Scope += 4
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If
                    
                    If (Line(1).ToUpper.Trim.StartsWith("NOR")) Then
                        If Line.Length = 5 And BoolVar(Line(0)) And BoolVar(Line(2)) And BoolVar(Line(3)) Then
                            Eeprom(Scope) = 17
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = GetBoolIndex(Line(2))
                            Eeprom(Scope + 3) = GetBoolIndex(Line(3))
                            Scope += 4
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("XNOR")) Then
                        If Line.Length = 5 And BoolVar(Line(0)) And BoolVar(Line(2)) And BoolVar(Line(3)) Then
                            Eeprom(Scope) = 18
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = GetBoolIndex(Line(2))
                            Eeprom(Scope + 3) = GetBoolIndex(Line(3))
                            Scope += 4
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("DFLIPFLOP")) Then
                        ' DFLIPFLOP takes three Boolean inputs and appends the current Trend
                        ' number, six bytes in all; TFLIPFLOP below does the same with two inputs
                        ' in five bytes.
                        If Line.Length = 6 And BoolVar(Line(0)) And BoolVar(Line(2)) And BoolVar(Line(3)) And BoolVar(Line(4)) Then
                            Eeprom(Scope) = 19
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = GetBoolIndex(Line(2))
                            Eeprom(Scope + 3) = GetBoolIndex(Line(3))
                            Eeprom(Scope + 4) = GetBoolIndex(Line(4))
                            Eeprom(Scope + 5) = Trend
                            Trend += 1
                            Scope += 6
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("TFLIPFLOP")) Then
                        If Line.Length = 5 And BoolVar(Line(0)) And BoolVar(Line(2)) And BoolVar(Line(3)) Then
                            Eeprom(Scope) = 20
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = GetBoolIndex(Line(2))
                            Eeprom(Scope + 3) = GetBoolIndex(Line(3))
                            Eeprom(Scope + 4) = Trend
                            Trend += 1
                            Scope += 5
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If


                    If (Line(1).ToUpper.Trim.StartsWith("MONOFLOPN")) Then
                        ' MONOFLOPN and MONOFLOPR are eight bytes: output, two inputs, a two-byte
                        ' time at Scope + 4, then one Num and one Trend number, so each such block
                        ' uses a slot from both counters.
                        If Line.Length = 6 And BoolVar(Line(0)) And BoolVar(Line(2)) And BoolVar(Line(3)) And CheckInt(Line(4), 65534) Then
                            Eeprom(Scope) = 21
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = GetBoolIndex(Line(2))
                            Eeprom(Scope + 3) = GetBoolIndex(Line(3))
                            WordToArray(Eeprom, Scope + 4, Val(Line(4)))
                            Eeprom(Scope + 6) = Num
                            Eeprom(Scope + 7) = Trend 'Trend
                            Num += 1
                            Trend += 1
                            Scope += 8
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("MONOFLOPR")) Then
                        If Line.Length = 6 And BoolVar(Line(0)) And BoolVar(Line(2)) And BoolVar(Line(3)) And CheckInt(Line(4), 65534) Then
                            Eeprom(Scope) = 22
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = GetBoolIndex(Line(2))
                            Eeprom(Scope + 3) = GetBoolIndex(Line(3))
                            WordToArray(Eeprom, Scope + 4, Val(Line(4)))
                            Eeprom(Scope + 6) = Num
                            Eeprom(Scope + 7) = Trend 'Trend
                            Num += 1
                            Trend += 1
                            Scope += 8
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("PWM")) Then
                        ' PWM puts its Num at Scope + 3, ahead of its two words at Scope + 4 and
                        ' Scope + 6, whereas the delays place their Num after the time.
                        If Line.Length = 6 And BoolVar(Line(0)) And BoolVar(Line(2)) And CheckInt(Line(3), 65535) And CheckInt(Line(4), 65534) Then
                            Eeprom(Scope) = 23
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = GetBoolIndex(Line(2))
                            Eeprom(Scope + 3) = Num

                            WordToArray(Eeprom, Scope + 4, Val(Line(3)))
                            WordToArray(Eeprom, Scope + 6, Val(Line(4)))
                            Num += 1
                            Scope += 8
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("ALARM")) Then
                        ' ALARM mirrors VALUE's layout and minus-one shifts but uses a Boolean
                        ' target and opcode 27.
                        If Line.Length = 6 And BoolVar(Line(0)) And CheckInt(Line(2), 64) And CheckInt(Line(3), 7) And CheckInt(Line(4), 3) Then
                            Eeprom(Scope) = 27
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = Val(Line(2))
                            Eeprom(Scope + 3) = Val(Line(3) - 1)
                            Eeprom(Scope + 4) = Val(Line(4) - 1)
                            Scope += 5
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If
                    If (Line(1).ToUpper.Trim.StartsWith("DEVICEALARM")) Then
                        ' DEVICEALARM stores both numbers unchanged, without the minus-one shift
                        ' ALARM applies.
                        If Line.Length = 5 And BoolVar(Line(0)) And CheckInt(Line(2), 64) And CheckInt(Line(3), 4) Then
                            Eeprom(Scope) = 28
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = Val(Line(2))
                            Eeprom(Scope + 3) = Val(Line(3))
                            Scope += 4
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("AND8")) Then
                        ' The eight-input forms need 11 fields: target, keyword, eight inputs and
                        ' the trailing empty field; only Line(2) to Line(9) are checked and
                        ' stored.
                        If Line.Length = 11 And BoolVar(Line(0)) And BoolVar(Line(2)) And BoolVar(Line(3)) And BoolVar(Line(4)) _
                        And BoolVar(Line(5)) And BoolVar(Line(6)) And BoolVar(Line(7)) And BoolVar(Line(8)) And BoolVar(Line(9)) Then
                            Eeprom(Scope) = 29
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = GetBoolIndex(Line(2))
                            Eeprom(Scope + 3) = GetBoolIndex(Line(3))
                            Eeprom(Scope + 4) = GetBoolIndex(Line(4))
                            Eeprom(Scope + 5) = GetBoolIndex(Line(5))
                            Eeprom(Scope + 6) = GetBoolIndex(Line(6))
                            Eeprom(Scope + 7) = GetBoolIndex(Line(7))
                            Eeprom(Scope + 8) = GetBoolIndex(Line(8))
                            Eeprom(Scope + 9) = GetBoolIndex(Line(9))
                            Scope += 10
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If


                    If (Line(1).ToUpper.Trim.StartsWith("OR8")) Then
                        If Line.Length = 11 And BoolVar(Line(0)) And BoolVar(Line(2)) And BoolVar(Line(3)) And BoolVar(Line(4)) _
                        And BoolVar(Line(5)) And BoolVar(Line(6)) And BoolVar(Line(7)) And BoolVar(Line(8)) And BoolVar(Line(9)) Then
                            Eeprom(Scope) = 30
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = GetBoolIndex(Line(2))
                            Eeprom(Scope + 3) = GetBoolIndex(Line(3))
                            Eeprom(Scope + 4) = GetBoolIndex(Line(4))
                            Eeprom(Scope + 5) = GetBoolIndex(Line(5))
                            Eeprom(Scope + 6) = GetBoolIndex(Line(6))
                            Eeprom(Scope + 7) = GetBoolIndex(Line(7))
                            Eeprom(Scope + 8) = GetBoolIndex(Line(8))
                            Eeprom(Scope + 9) = GetBoolIndex(Line(9))
                            Scope += 10
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("HW4ALARM")) Then
                        ' HW4ALARM stores its number as written, not shifted down by one as INPUT
                        ' does.
                        If Line.Length = 4 And BoolVar(Line(0)) And CheckInt(Line(2), 2) Then
                            Eeprom(Scope) = 31
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = Val(Line(2))
                            Scope += 3
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If
                    If (Line(1).ToUpper.Trim.StartsWith("HOURALARM")) Then
                        ' The time-based alarms check hour and minute fields with CheckInt2 and
                        ' day fields with CheckInt, and store every field as written.
                        If Line.Length = 4 And BoolVar(Line(0)) And CheckInt2(Line(2), 59) Then
                            Eeprom(Scope) = 32
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = Val(Line(2))
                            Scope += 3
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("DAYALARM")) Then
                        If Line.Length = 5 And BoolVar(Line(0)) And CheckInt2(Line(2), 23) And CheckInt2(Line(3), 59) Then
                            Eeprom(Scope) = 33
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = Val(Line(2))
                            Eeprom(Scope + 3) = Val(Line(3))
                            Scope += 4
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("WEEKALARM")) Then
                        If Line.Length = 6 And BoolVar(Line(0)) And CheckInt(Line(2), 7) And CheckInt2(Line(3), 23) And CheckInt2(Line(4), 59) Then
                            Eeprom(Scope) = 34
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = Val(Line(2))
                            Eeprom(Scope + 3) = Val(Line(3))
                            Eeprom(Scope + 4) = Val(Line(4))
                            Scope += 5
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    If (Line(1).ToUpper.Trim.StartsWith("MONTHALARM")) Then
                        If Line.Length = 6 And BoolVar(Line(0)) And CheckInt(Line(2), 31) And CheckInt2(Line(3), 23) And CheckInt2(Line(4), 59) Then
                            Eeprom(Scope) = 35
                            Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                            Eeprom(Scope + 2) = Val(Line(2))
                            Eeprom(Scope + 3) = Val(Line(3))
                            Eeprom(Scope + 4) = Val(Line(4))
                            Scope += 5
                        Else
                            ErrorLine = LineCount * (-1)
                            Exit For
                        End If
                    End If

                    '--------BOOLASSIGN----------------------------------
                ElseIf Line.Length = 2 Then
                    ' 'A=B' becomes record 26: opcode, target index, source index; both names must
                    ' pass BoolVar.
                    If BoolVar(Line(0)) And BoolVar(Line(1)) Then
                        Eeprom(Scope) = 26
                        Eeprom(Scope + 1) = GetBoolIndex(Line(0))
                        Eeprom(Scope + 2) = GetBoolIndex(Line(1))
                        Scope += 3
                    Else
                        ErrorLine = LineCount * (-1)
                        Exit For
                    End If
                ElseIf Lines(LineCount) > "" Then
                    ErrorLine = LineCount * (-1)
                    Exit For
                End If

                ' Both counters are checked after each line's record and increments are done.
                ' Example: the 32nd delay-type block is written with number 31, Num becomes 32,
                ' and that line is reported as the error, so at most 31 such blocks compile.
                If Num >= 32 Or Trend >= 32 Then
                    MsgBox(Var.INI.ReadLanguageFile("[form.Alarmcard2]", "000093"))
                    ErrorLine = LineCount * (-1)
                    Exit For

                End If
            Next
            ' The program section ends with &HFF whether or not a line failed; only the name
            ' tables depend on success.
            Eeprom(Scope) = &HFF
            Scope += 1
            If ErrorLine = 1 Then
                ' Float names are appended in list order; NameToArray's return value advances
                ' Scope by the bytes each name used.
                For Index = 0 To FloatNames.Count - 1
                    Scope += NameToArray(FloatNames(Index), Eeprom, Scope)
                Next
                Eeprom(Scope) = &HFF
                Scope += 1
                ' User Boolean names follow after another &HFF, starting at index 6 so the six
                ' built-in names are never written.
                For Index = 6 To BoolNames.Count - 1
                    Scope += NameToArray(BoolNames(Index), Eeprom, Scope)
                Next
                ' This last &HFF closes the Boolean name table; Scope is not read afterwards.
                Eeprom(Scope) = &HFF
            End If

            ' Turns the success value 1 into 0, and a negated zero-based index into the negated
            ' one-based line number.
            ErrorLine -= 1
        Catch idx As System.IndexOutOfRangeException
            ' This code is returned as is, without the final decrement, because control leaves the
            ' Try before reaching it.
            ErrorLine = -10000
        Catch ex As Exception
            ' Other failures are logged with their stack trace before -10002 is returned.
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ErrorLine = -10002
        End Try
        Return ErrorLine
    End Function
#End Region

End Class
