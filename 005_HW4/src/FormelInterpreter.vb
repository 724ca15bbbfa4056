''' <summary>
''' Compiles a formula typed as infix text into a postfix list of byte tokens plus a table of
''' numeric constants, and checks that the result can be evaluated. GenerateFormula is the only
''' public entry. It clears the three shared arrays, then runs DecodeString to tokenise the text
''' into FormulaData and ConstantBuffer. ScanData with Push and SetPosition then moves those tokens
''' into postfix order in FormulaStack, zeroing each consumed slot. Finally Calculate test-evaluates
''' FormulaStack with fixed sample values. Each stage reports failure as a negative code that
''' GenerateFormula turns into a message box from the language file, and exceptions are logged
''' through Var.Event_Logg.
''' </summary>
Public Class FormelInterpreter
    ''' <summary>
    ''' Token row written by DecodeString. Codes 1 to 6 are brackets and operators, 100 to 120 are
    ''' named inputs, and 200 plus n points at ConstantBuffer(n). A value of 0 means an empty or
    ''' already consumed slot. DecodeString stops at 50 tokens, so slot 50 is never written and
    ''' stays 0 as the right end the scans run to.
    ''' </summary>
    Dim FormulaData(50) As Byte
    ''' <summary>
    ''' Postfix output, filled only through Push (apart from slot 0 in ScanData). Calculate reads it
    ''' up to the first 0 entry.
    ''' </summary>
    Dim FormulaStack(25) As Byte
    ''' <summary>
    ''' Literal values indexed by token minus 200. DecodeString refuses an eleventh constant, so
    ''' only slots 0 to 9 are ever filled.
    ''' </summary>
    Dim ConstantBuffer(10) As Single
    ''' <summary>
    ''' These limits equal the upper bounds of the arrays above, and GenerateFormula's clearing
    ''' loops run to them inclusively.
    ''' </summary>
    Const MAX_FORMULADATA As Int16 = 50
    Const MAX_FORMULASTACK As Int16 = 25
    Const MAX_CONST As Int16 = 10

    ''' <summary>
    ''' The numeric order of these codes is relied on elsewhere. Values up to KLAMMER_ZU are
    ''' brackets, SUB_ to ADD_ bind loosely, and DIV_ and MUL_ bind tightly. SetPosition tests
    ''' "&lt;= ADD_" and "&gt;= DIV_", and DecodeString tests SUB_ to MUL_ for a trailing operator.
    ''' </summary>
    Const KLAMMER_AUF As Int16 = 1
    Const KLAMMER_ZU As Int16 = 2
    Const SUB_ As Int16 = 3
    Const ADD_ As Int16 = 4
    Const DIV_ As Int16 = 5
    Const MUL_ As Int16 = 6

    ''' <summary>
    ''' Counts the run of ASCII letters and digits starting at StringPos and ending at the first
    ''' other character or the end of the text. For example, "TEMP1+3" from position 1 gives 5.
    ''' DecodeString uses the count only to report how long a bad word is; StringPos is passed
    ''' ByVal, so the caller's position does not move.
    ''' </summary>
    Private Function GetKonstLen(ByRef buffer As String, ByVal StringPos As Byte) As Byte
        Dim TempString As String

        Try

            GetKonstLen = 0
            Do
                ' Mid past the end of the text yields an empty string, which fails every range
                ' test and ends the loop with the count so far.
                TempString = Mid(buffer, StringPos, 1)
                If TempString >= "0" And TempString <= "9" Then
                    GetKonstLen = GetKonstLen + 1
                ElseIf TempString >= "A" And TempString <= "Z" Then
                    GetKonstLen = GetKonstLen + 1
                ElseIf TempString >= "a" And TempString <= "z" Then
                    GetKonstLen = GetKonstLen + 1
                Else
                    Exit Do
                End If
                If Len(buffer) <= StringPos Then Exit Do
                StringPos = StringPos + 1
            Loop While True


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' On success this returns the index of the last token written, which is the token count minus
    ''' 1. On failure it returns -10000 (unclosed bracket), -10001 (too many tokens), -1 (an
    ''' exception, e.g. a formula of spaces only), or -(position + 100*(length-1)). For example,
    ''' "TEMPX" at position 7 has length 5 and gives -407, and the caller recovers 7 with Mod 100.
    ''' </summary>
    Private Function DecodeString(ByRef buffer As String) As Int16

        Dim StringPos As Byte
        Dim FormulaPos As Byte
        Dim Konstcnt As Byte
        ' This local Len hides the Len function inside DecodeString, which is why the loop
        ' condition below calls Strings.Len.
        Dim Len As Byte
        Dim TempString As String
        Dim Komma As Byte
        Dim KommaPos As Byte
        ' LastType is 1 while an operand is expected (at the start, after an operator or after
        ' "(") and 2 right after an operand. Brackets leave it unchanged, so after ")" it is still
        ' 2 and a following "-" means subtraction.
        Dim LastType As Byte
        ' AuCnt is the current bracket depth; it must never go below 0 and must end at 0.
        Dim AuCnt As Int16

        Try

            DecodeString = 1
            StringPos = 1
            FormulaPos = 0
            Konstcnt = 0
            Len = 0
            AuCnt = 0
            LastType = 1
            Do
                TempString = Mid(buffer, StringPos, 1)
                Select Case TempString
                    Case "("
                        ' "(" is accepted only where an operand is expected, so "2(3" fails at the
                        ' bracket.
                        If LastType = 2 Then DecodeString = -1 * StringPos : Exit Function
                        AuCnt = AuCnt + 1
                        FormulaData(FormulaPos) = KLAMMER_AUF
                        FormulaPos = FormulaPos + 1
                        StringPos = StringPos + 1
                    Case ")"
                        ' Rejects "()" and a ")" straight after an operator.
                        If LastType = 1 Then DecodeString = -1 * StringPos : Exit Function
                        If FormulaPos < 2 Then DecodeString = -1 * StringPos : Exit Function
                        ' Rejects a bracket around a single token. For "(5)" the tokens so far are
                        ' 1 and 200, so FormulaData(0) is KLAMMER_AUF and the error points at
                        ' position 3.
                        If FormulaData(FormulaPos - 2) = KLAMMER_AUF Then DecodeString = -1 * StringPos : Exit Function
                        AuCnt = AuCnt - 1
                        If AuCnt < 0 Then DecodeString = -1 * StringPos : Exit Function
                        FormulaData(FormulaPos) = KLAMMER_ZU
                        FormulaPos = FormulaPos + 1
                        StringPos = StringPos + 1
                    Case "-"
                        ' A "-" where an operand is expected starts a negative literal. A minus
                        ' before a name or "(" finds no digit, leaves Len at 1 and is rejected
                        ' below.
                        If LastType = 1 Then
                            Len = 0
                            Komma = 0
                            ' Len counts the minus plus the digits and dots that follow, and
                            ' KommaPos records the dot's offset from the minus. Commas are
                            ' rewritten to dots in buffer so Val can read them. Example: "-12,5"
                            ' becomes "-12.5" with KommaPos 3 and Len 5.
                            Do
                                Len = Len + 1
                                TempString = Mid(buffer, StringPos + Len, 1) 'Konstanten Test
                                If TempString = "," Then Mid(buffer, StringPos + Len, 1) = "." : TempString = "."
                                If TempString = "." Then Komma = Komma + 1 : KommaPos = Len
                                If Komma = 2 Then DecodeString = -1 * StringPos : Exit Function
                            Loop While (TempString >= "0" And TempString <= "9") Or TempString = "."
                            ' With no decimal point, KommaPos becomes the full length, so the
                            ' decimal-places test below cannot fail.
                            If Komma = 0 Then KommaPos = Len
                            If Len = 1 Then DecodeString = -1 * StringPos : Exit Function
                            If Konstcnt = MAX_CONST Then MsgBox(Var.INI.ReadLanguageFile("[Formula]", "000003") & " " & StringPos) : DecodeString = -1 * (StringPos + (100 * (Len - 1))) : Exit Function
                            ' Because the minus is counted, KommaPos up to 4 allows three integer
                            ' digits, and Len up to KommaPos+3 allows two decimals. So "-12.5"
                            ' passes (5 ≤ 6), while "-1.234" gives Len 6 against a limit of 5 and
                            ' is rejected.
                            If KommaPos > 4 Or Len > KommaPos + 3 Then MsgBox(Var.INI.ReadLanguageFile("[Formula]", "000003") & " " & StringPos) : DecodeString = -1 * (StringPos + (100 * (Len - 1))) : Exit Function
                            ' Val reads only a period as the decimal separator, whatever the
                            ' system culture, which is why commas were rewritten first.
                            ConstantBuffer(Konstcnt) = Val(Mid(buffer, StringPos, Len))
                            FormulaData(FormulaPos) = 200 + Konstcnt
                            StringPos = StringPos + Len
                            FormulaPos = FormulaPos + 1
                            Konstcnt = Konstcnt + 1
                            LastType = 2
                        Else
                            FormulaData(FormulaPos) = SUB_
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 1
                            LastType = 1
                        End If

                    Case "+"
                        ' "+", "/" and "*" are binary only, so each needs an operand before it.
                        If LastType = 1 Then DecodeString = -1 * StringPos : Exit Function
                        FormulaData(FormulaPos) = ADD_
                        FormulaPos = FormulaPos + 1
                        StringPos = StringPos + 1
                        LastType = 1
                    Case "/"
                        If LastType = 1 Then DecodeString = -1 * StringPos : Exit Function
                        FormulaData(FormulaPos) = DIV_
                        FormulaPos = FormulaPos + 1
                        StringPos = StringPos + 1
                        LastType = 1
                    Case "*"
                        If LastType = 1 Then DecodeString = -1 * StringPos : Exit Function
                        FormulaData(FormulaPos) = MUL_
                        FormulaPos = FormulaPos + 1
                        StringPos = StringPos + 1
                        LastType = 1
                    Case "H"
                        ' The word length is measured before the LastType check so an error covers
                        ' the whole word. Names are matched by a fixed-length Mid, so "TEMP12"
                        ' matches TEMP1 and the leftover "2" then fails as an operand after an
                        ' operand.
                        Len = GetKonstLen(buffer, StringPos)
                        If LastType = 2 Then DecodeString = -1 * (StringPos + (100 * (Len - 1))) : Exit Function
                        ' HUMI1 to HUMI4 decode to 100, 103, 106 and 109.
                        If Mid(buffer, StringPos, 5) = "HUMI1" Then
                            FormulaData(FormulaPos) = 100
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 5

                        ElseIf Mid(buffer, StringPos, 5) = "HUMI2" Then
                            FormulaData(FormulaPos) = 103
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 5

                        ElseIf Mid(buffer, StringPos, 5) = "HUMI3" Then
                            FormulaData(FormulaPos) = 106
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 5

                        ElseIf Mid(buffer, StringPos, 5) = "HUMI4" Then
                            FormulaData(FormulaPos) = 109
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 5

                        Else
                            DecodeString = -1 * (StringPos + (100 * (Len - 1)))
                            Exit Function
                        End If
                        LastType = 2
                    Case "T"
                        Len = GetKonstLen(buffer, StringPos)
                        If LastType = 2 Then DecodeString = -1 * (StringPos + (100 * (Len - 1))) : Exit Function
                        ' TEMP1 to TEMP4 decode to 101, 104, 107 and 110, and TQUICK1 to TQUICK4
                        ' below to 117 to 120.
                        If Mid(buffer, StringPos, 5) = "TEMP1" Then
                            FormulaData(FormulaPos) = 101
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 5

                        ElseIf Mid(buffer, StringPos, 5) = "TEMP2" Then
                            FormulaData(FormulaPos) = 104
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 5

                        ElseIf Mid(buffer, StringPos, 5) = "TEMP3" Then
                            FormulaData(FormulaPos) = 107
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 5

                        ElseIf Mid(buffer, StringPos, 5) = "TEMP4" Then
                            FormulaData(FormulaPos) = 110
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 5

                        ElseIf Mid(buffer, StringPos, 7) = "TQUICK1" Then
                            FormulaData(FormulaPos) = 117
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 7

                        ElseIf Mid(buffer, StringPos, 7) = "TQUICK2" Then
                            FormulaData(FormulaPos) = 118
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 7

                        ElseIf Mid(buffer, StringPos, 7) = "TQUICK3" Then
                            FormulaData(FormulaPos) = 119
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 7

                        ElseIf Mid(buffer, StringPos, 7) = "TQUICK4" Then
                            FormulaData(FormulaPos) = 120
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 7

                        Else
                            DecodeString = -1 * (StringPos + (100 * (Len - 1)))
                            Exit Function
                        End If
                        LastType = 2
                    Case "A"
                        Len = GetKonstLen(buffer, StringPos)
                        If LastType = 2 Then DecodeString = -1 * (StringPos + (100 * (Len - 1))) : Exit Function
                        ' ANALOG1 to ANALOG4 get the same codes as HUMI1 to HUMI4, so once decoded
                        ' the two spellings cannot be told apart.
                        If Mid(buffer, StringPos, 7) = "ANALOG1" Then
                            FormulaData(FormulaPos) = 100
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 7

                        ElseIf Mid(buffer, StringPos, 7) = "ANALOG2" Then
                            FormulaData(FormulaPos) = 103
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 7

                        ElseIf Mid(buffer, StringPos, 7) = "ANALOG3" Then
                            FormulaData(FormulaPos) = 106
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 7

                        ElseIf Mid(buffer, StringPos, 7) = "ANALOG4" Then
                            FormulaData(FormulaPos) = 109
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 7

                        Else
                            DecodeString = -1 * (StringPos + (100 * (Len - 1)))
                            Exit Function
                        End If
                        LastType = 2
                    Case "C"
                        Len = GetKonstLen(buffer, StringPos)
                        If LastType = 2 Then DecodeString = -1 * (StringPos + (100 * (Len - 1))) : Exit Function
                        ' CALC1 to CALC4 decode to 102, 105, 108 and 111. An unknown C word is
                        ' reported by position only, without the length term.
                        If Mid(buffer, StringPos, 5) = "CALC1" Then
                            FormulaData(FormulaPos) = 102
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 5

                        ElseIf Mid(buffer, StringPos, 5) = "CALC2" Then
                            FormulaData(FormulaPos) = 105
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 5

                        ElseIf Mid(buffer, StringPos, 5) = "CALC3" Then
                            FormulaData(FormulaPos) = 108
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 5

                        ElseIf Mid(buffer, StringPos, 5) = "CALC4" Then
                            FormulaData(FormulaPos) = 111
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 5

                        Else
                            DecodeString = -1 * StringPos
                            Exit Function
                        End If
                        LastType = 2
                    Case "Q"
                        Len = GetKonstLen(buffer, StringPos)
                        If LastType = 2 Then DecodeString = -1 * (StringPos + (100 * (Len - 1))) : Exit Function
                        ' QUICK1 to QUICK4 decode to 113 to 116.
                        If Mid(buffer, StringPos, 6) = "QUICK1" Then
                            FormulaData(FormulaPos) = 113
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 6

                        ElseIf Mid(buffer, StringPos, 6) = "QUICK2" Then
                            FormulaData(FormulaPos) = 114
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 6

                        ElseIf Mid(buffer, StringPos, 6) = "QUICK3" Then
                            FormulaData(FormulaPos) = 115
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 6

                        ElseIf Mid(buffer, StringPos, 6) = "QUICK4" Then
                            FormulaData(FormulaPos) = 116
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 6

                        Else
                            DecodeString = -1 * (StringPos + (100 * (Len - 1)))
                            Exit Function
                        End If
                        LastType = 2
                    Case "R"
                        Len = GetKonstLen(buffer, StringPos)
                        If LastType = 2 Then DecodeString = -1 * (StringPos + (100 * (Len - 1))) : Exit Function
                        ' RESULT decodes to 112, which Calculate reads as the current bottom value
                        ' of its evaluation stack.
                        If Mid(buffer, StringPos, 6) = "RESULT" Then
                            FormulaData(FormulaPos) = 112
                            FormulaPos = FormulaPos + 1
                            StringPos = StringPos + 6

                        Else
                            DecodeString = -1 * (StringPos + (100 * (Len - 1)))
                            Exit Function
                        End If
                        LastType = 2
                    ' An unsigned literal follows the same scan, but with no minus counted
                    ' KommaPos up to 4 allows four integer digits; decimals are still limited to
                    ' two. A second dot is reported at its own position.
                    Case "0" To "9"
                        If LastType = 2 Then DecodeString = -1 * StringPos : Exit Function
                        Len = 0
                        Komma = 0
                        Do
                            Len = Len + 1
                            TempString = Mid(buffer, StringPos + Len, 1)
                            If TempString = "," Then Mid(buffer, StringPos + Len, 1) = "." : TempString = "."
                            If TempString = "." Then Komma = Komma + 1 : KommaPos = Len
                            If Komma = 2 Then DecodeString = -1 * (StringPos + Len) : Exit Function
                        Loop While (TempString >= "0" And TempString <= "9") Or TempString = "."
                        If Komma = 0 Then KommaPos = Len
                        If Konstcnt = MAX_CONST Then MsgBox(Var.INI.ReadLanguageFile("[Formula]", "000003") & " " & StringPos) : DecodeString = -1 * (StringPos + (100 * (Len - 1))) : Exit Function
                        If KommaPos > 4 Or Len > KommaPos + 3 Then MsgBox(Var.INI.ReadLanguageFile("[Formula]", "000003") & " " & StringPos) : DecodeString = -1 * (StringPos + (100 * (Len - 1))) : Exit Function
                        ConstantBuffer(Konstcnt) = Val(Mid(buffer, StringPos, Len))
                        FormulaData(FormulaPos) = 200 + Konstcnt
                        StringPos = StringPos + Len
                        FormulaPos = FormulaPos + 1
                        Konstcnt = Konstcnt + 1
                        LastType = 2
                    ' Spaces are skipped without changing LastType, so "2 3" is still caught as
                    ' two operands in a row.
                    Case " "
                        StringPos = StringPos + 1
                    Case Else
                        ' Any other character, including a leading "." or the empty first
                        ' character of an empty formula, is an error at that position.
                        DecodeString = -1 * StringPos
                        Exit Function
                End Select
                ' Checked after every token, so at most 50 tokens fit and slot 50 stays 0.
                If FormulaPos = MAX_FORMULADATA Then DecodeString = -10001 : Exit Function
            Loop Until StringPos = Strings.Len(buffer) + 1
            ' Runs only once the whole text is read, so an unclosed "(" is reported without a
            ' position.
            If AuCnt > 0 Then DecodeString = -10000 : Exit Function
            ' A trailing operator is reported at the last character of the text. With no tokens at
            ' all (spaces only), FormulaPos - 1 goes below zero in Byte arithmetic, and the
            ' exception makes the result -1.
            If (FormulaData(FormulaPos - 1) >= SUB_ And FormulaData(FormulaPos - 1) <= MUL_) Then DecodeString = -1 * (StringPos - 1) : Exit Function
            DecodeString = FormulaPos - 1

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            DecodeString = -1
        End Try

    End Function

    ''' <summary>
    ''' Picks where ScanData continues after handling position OldPos. If that slot still holds a
    ''' token, the answer is the next slot. Otherwise it finds the nearest live token on each side
    ''' of the consumed run and chooses the side that should be reduced next. The OldPos+1 assigned
    ''' first is what is returned if the search throws.
    ''' </summary>
    Private Function SetPosition(ByRef OldPos As Byte) As Byte
        Dim KlammAuPos As Byte
        Dim KlammZuPos As Byte

        Try
            SetPosition = OldPos + 1

            If FormulaData(OldPos) <> 0 Then Exit Function
            KlammZuPos = OldPos
            ' Finds the nearest live token to the right, stopping at slot 50, which is always
            ' empty.
            Do
                KlammZuPos = KlammZuPos + 1
            Loop Until FormulaData(KlammZuPos) <> 0 Or KlammZuPos = MAX_FORMULADATA

            KlammAuPos = OldPos
            ' Finds the nearest live token to the left, stopping at slot 0.
            Do
                KlammAuPos = KlammAuPos - 1
            Loop Until FormulaData(KlammAuPos) <> 0 Or KlammAuPos = 0

            ' A "(" and ")" that now enclose only consumed slots have been fully evaluated. Both
            ' are zeroed, and the search widens outward until it meets something other than such a
            ' pair. For "(2+3)*4" this clears the brackets and lands on the "*".
            Do While FormulaData(KlammAuPos) = 1 And FormulaData(KlammZuPos) = 2
                FormulaData(KlammAuPos) = 0
                FormulaData(KlammZuPos) = 0
                Do
                    If KlammZuPos < MAX_FORMULADATA Then KlammZuPos = KlammZuPos + 1
                Loop Until FormulaData(KlammZuPos) <> 0 Or KlammZuPos = MAX_FORMULADATA

                Do
                    If KlammAuPos > 0 Then KlammAuPos = KlammAuPos - 1
                Loop Until FormulaData(KlammAuPos) <> 0 Or KlammAuPos = 0
            Loop

            ' When the left search reached slot 0, scanning continues to the right. When the right
            ' search reached slot 50, it continues to the left. An open bracket on the left or a
            ' close bracket on the right also sends it the other way.
            If KlammAuPos = 0 Then
                SetPosition = KlammZuPos
            ElseIf KlammZuPos = MAX_FORMULADATA Then
                SetPosition = KlammAuPos
            ElseIf FormulaData(KlammAuPos) = 1 Then
                SetPosition = KlammZuPos
            ElseIf FormulaData(KlammZuPos) = 2 Then
                SetPosition = KlammAuPos
            ElseIf FormulaData(KlammAuPos) <= ADD_ And FormulaData(KlammZuPos) >= DIV_ Then
                SetPosition = KlammZuPos
            Else
                SetPosition = KlammAuPos
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' Moves one token from FormulaData to the end of FormulaStack.
    ''' </summary>
    Private Sub Push(ByRef pos As Byte, ByRef StackPos As Byte)

        Try
            ' An empty slot is ignored. This lets ScanData push an operand slot whose value is
            ' already on the stack as the result of an earlier operation without emitting it
            ' twice.
            If FormulaData(pos) <= 0 Then Exit Sub
            FormulaStack(StackPos) = FormulaData(pos)
            StackPos = StackPos + 1
            ' Zeroing marks the token as consumed, which is what SetPosition and the zero checks
            ' in ScanData rely on.
            FormulaData(pos) = 0

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Builds postfix order in FormulaStack by consuming FormulaData until the scan runs past slot
    ''' 50. It returns 0 when done, -10003 when the stack limit is reached and -1 on an exception.
    ''' </summary>
    Private Function ScanData(ByRef DataLen As Int16) As Int16
        Dim FormulaPos As Byte
        Dim StackPos As Byte

        Try
            StackPos = 0
            FormulaPos = 0
            ' Seeded for a formula made of one operand. No operator is ever found then, no Push
            ' happens, and "5" leaves FormulaStack as just 200.
            FormulaStack(0) = FormulaData(0)
            Do
                ' Consumed slots are stepped over. Passing slot 50 means every live token has been
                ' handled, because SetPosition only sends the scan there once nothing is left to
                ' its right.
                If FormulaData(FormulaPos) = 0 Then
                    FormulaPos = FormulaPos + 1
                    If FormulaPos = 51 Then Exit Do
                End If
                ' Checked once per round, while a round can push up to three tokens, so a round
                ' that went past the limit is caught on the next one.
                If StackPos >= MAX_FORMULASTACK Then ScanData = -10003 : Exit Function
                ' A round that starts on a bracket or an operand steps forward so that FormulaPos
                ' normally rests on an operator.
                If FormulaData(FormulaPos) <= KLAMMER_ZU Then FormulaPos = FormulaPos + 1
                If FormulaData(FormulaPos) >= 100 Then FormulaPos = FormulaPos + 1
                If (FormulaData(FormulaPos) = SUB_ Or FormulaData(FormulaPos) = ADD_) Then
                    ' A 0 to the right means the right-hand value is already on the stack, so only
                    ' the operator is emitted.
                    If FormulaData(FormulaPos + 1) = 0 Then
                        Push(FormulaPos, StackPos)
                    Else
                        ' When the right side opens a bracket or is followed by "*" or "/", only
                        ' the left operand is emitted and the scan moves right. The "+" or "-"
                        ' stays in FormulaData until its right side has been reduced. For "2+3*4"
                        ' this emits 2 and later 3 4 * before the "+".
                        If (FormulaData(FormulaPos + 1) = 1 Or FormulaData(FormulaPos + 2) > 4) Then
                            Push(FormulaPos - 1, StackPos)
                            FormulaPos = FormulaPos + 1
                        ElseIf (FormulaData(FormulaPos + 2) = 3 Or FormulaData(FormulaPos + 2) = 4 Or FormulaData(FormulaPos + 2) = 2 Or FormulaData(FormulaPos + 2) = 0) Then
                            Push(FormulaPos - 1, StackPos)
                            Push(FormulaPos + 1, StackPos)
                            Push(FormulaPos, StackPos)
                        End If
                    End If

                ElseIf (FormulaData(FormulaPos) = MUL_ Or FormulaData(FormulaPos) = DIV_) Then
                    If (FormulaData(FormulaPos + 1) = 0) Then
                        Push(FormulaPos, StackPos)
                    ElseIf (FormulaData(FormulaPos + 1) = 1) Then
                        Push(FormulaPos - 1, StackPos)
                        FormulaPos = FormulaPos + 1
                    Else
                        Push(FormulaPos - 1, StackPos)
                        Push(FormulaPos + 1, StackPos)
                        Push(FormulaPos, StackPos)
                    End If

                End If
                ' SetPosition either advances by one or jumps to the next operator to reduce, as
                ' determined by the tokens left alive around FormulaPos.
                FormulaPos = SetPosition(FormulaPos)
            Loop While True
            ' A normal exit leaves the function value at its default of 0, which GenerateFormula
            ' treats as success.
            Exit Function

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ScanData = -1
        End Try

    End Function

    ''' <summary>
    ''' Validates and compiles FormulaString and returns True only when all three stages succeed.
    ''' Only then are the postfix tokens and the constants handed back through Stack and CalcConst;
    ''' on any failure a message box has already been shown and the outputs are left untouched.
    ''' </summary>
    Public Function GenerateFormula(ByVal FormulaString As String, ByRef Stack() As Byte, ByRef CalcConst() As Single) As Boolean
        Dim Buffer As Int16
        Dim TempInt As Byte
        Dim TempSingle As Single


        Try
            GenerateFormula = False
            ' The arrays are fields shared across calls, so every call must start from all zeros.
            ' The scans treat 0 as empty, and a leftover token would be read as part of the new
            ' formula.
            For TempInt = 0 To MAX_FORMULADATA
                FormulaData(TempInt) = 0
            Next

            For TempInt = 0 To MAX_FORMULASTACK
                FormulaStack(TempInt) = 0
            Next

            For TempInt = 0 To MAX_CONST
                ConstantBuffer(TempInt) = 0
            Next

            ' FormulaString is ByVal, so DecodeString's comma-to-dot rewrite changes only this
            ' local copy.
            Buffer = DecodeString(FormulaString)
            If Buffer = -10000 Then MsgBox(Var.INI.ReadLanguageFile("[Formula]", "000001")) : Exit Function
            If Buffer = -10001 Then MsgBox(Var.INI.ReadLanguageFile("[Formula]", "000002")) : Exit Function
            ' The low two digits of the code are the error position. For example, -407 gives 7,
            ' and the exception result -1 shows position 1.
            If Buffer < 0 Then MsgBox(Var.INI.ReadLanguageFile("[Formula]", "000003") & " " & Str(Math.Abs(Buffer Mod 100))) : Exit Function
            Buffer = ScanData(Buffer)
            If Buffer = -10003 Then MsgBox(Var.INI.ReadLanguageFile("[Formula]", "000004")) : Exit Function
            If Buffer < 0 Then MsgBox(Var.INI.ReadLanguageFile("[Formula]", "000005") & " " & Str(Buffer * -1)) : Exit Function
            ' A trial run on sample values that catches division by zero and too many pending
            ' values. The computed value in TempSingle is not passed back.
            Buffer = Calculate(TempSingle)
            If Buffer = -10002 Then MsgBox(Var.INI.ReadLanguageFile("[Formula]", "000006")) : Exit Function
            If Buffer < 0 Then MsgBox(Var.INI.ReadLanguageFile("[Formula]", "000007")) : Exit Function
            GenerateFormula = True
            ' Arrays are reference types, so the caller receives these fields themselves, not
            ' copies. The next GenerateFormula call on the same instance clears and rewrites them.
            Stack = FormulaStack
            CalcConst = ConstantBuffer
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' Evaluates FormulaStack with the fixed sample values below and stops at the first 0 entry. It
    ''' returns 0 on success, -10002 on division by zero, and -1 when more than 10 values would be
    ''' pending or on an exception.
    ''' </summary>
    Private Function Calculate(ByRef Calculation As Single) As Int16

        'Simulation (Tests)
        Dim TemperatureActual1 As Single = 35
        ' Fixed sample inputs for codes 100 to 120, so a division by zero is detected only when
        ' these particular values produce a zero divisor.
        Dim TemperatureActual2 As Single = 35
        Dim TemperatureActual3 As Single = 35
        Dim TemperatureActual4 As Single = 35
        Dim HumidityActual1 As Single = 23
        Dim HumidityActual2 As Single = 23
        Dim HumidityActual3 As Single = 23
        Dim HumidityActual4 As Single = 23
        Dim CalculationActual1 As Single = 12
        Dim CalculationActual2 As Single = 12
        Dim CalculationActual3 As Single = 12
        Dim CalculationActual4 As Single = 12

        Dim CheckerQuick1 As Single = 30
        Dim CheckerQuick2 As Single = 30
        Dim CheckerQuick3 As Single = 30
        Dim CheckerQuick4 As Single = 30

        Dim RealTimerQuick1 As Single = 20
        Dim RealTimerQuick2 As Single = 20
        Dim RealTimerQuick3 As Single = 20
        Dim RealTimerQuick4 As Single = 20

        ' Evaluation stack for the postfix walk; TempPos is the number of values it currently
        ' holds.
        Dim CalcBuffer(10) As Single
        Dim TempPos As Byte
        Dim TempStack As Byte

        Try
            TempPos = 0
            TempStack = 0

            Do
                ' Constant tokens are looked up in ConstantBuffer by subtracting 200.
                If FormulaStack(TempStack) >= 200 Then
                    CalcBuffer(TempPos) = ConstantBuffer(FormulaStack(TempStack) - 200)
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 100 Then
                    CalcBuffer(TempPos) = TemperatureActual1
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 101 Then
                    CalcBuffer(TempPos) = HumidityActual1
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 102 Then
                    CalcBuffer(TempPos) = CalculationActual1
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 103 Then
                    CalcBuffer(TempPos) = TemperatureActual2
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 104 Then
                    CalcBuffer(TempPos) = HumidityActual2
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 105 Then
                    CalcBuffer(TempPos) = CalculationActual2
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 106 Then
                    CalcBuffer(TempPos) = TemperatureActual3
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 107 Then
                    CalcBuffer(TempPos) = HumidityActual3
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 108 Then
                    CalcBuffer(TempPos) = CalculationActual3
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 109 Then
                    CalcBuffer(TempPos) = TemperatureActual4
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 110 Then
                    CalcBuffer(TempPos) = HumidityActual4
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 111 Then
                    CalcBuffer(TempPos) = CalculationActual4
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 112 Then
                    ' RESULT pushes a copy of the value at the bottom of the stack at that moment.
                    CalcBuffer(TempPos) = CalcBuffer(0)
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 113 Then
                    CalcBuffer(TempPos) = CheckerQuick1
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 114 Then
                    CalcBuffer(TempPos) = CheckerQuick2
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 115 Then
                    CalcBuffer(TempPos) = CheckerQuick3
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 116 Then
                    CalcBuffer(TempPos) = CheckerQuick4
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 117 Then
                    CalcBuffer(TempPos) = RealTimerQuick1
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 118 Then
                    CalcBuffer(TempPos) = RealTimerQuick2
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 119 Then
                    CalcBuffer(TempPos) = RealTimerQuick3
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = 120 Then
                    CalcBuffer(TempPos) = RealTimerQuick4
                    TempPos = TempPos + 1

                ElseIf FormulaStack(TempStack) = MUL_ Then
                    ' Each operator replaces the two top values with one result, with the older
                    ' value as the left operand. For "10 4 -" this gives 6.
                    CalcBuffer(TempPos - 2) = CalcBuffer(TempPos - 2) * CalcBuffer(TempPos - 1)
                    TempPos = TempPos - 1

                ElseIf FormulaStack(TempStack) = DIV_ Then
                    ' The divisor is checked before dividing, so a zero sample divisor is reported
                    ' as -10002 instead of producing an infinite Single.
                    If CalcBuffer(TempPos - 1) = 0 Then Calculate = -10002 : Exit Function
                    CalcBuffer(TempPos - 2) = CalcBuffer(TempPos - 2) / CalcBuffer(TempPos - 1)
                    TempPos = TempPos - 1

                ElseIf FormulaStack(TempStack) = ADD_ Then
                    CalcBuffer(TempPos - 2) = CalcBuffer(TempPos - 2) + CalcBuffer(TempPos - 1)
                    TempPos = TempPos - 1

                ElseIf FormulaStack(TempStack) = SUB_ Then
                    CalcBuffer(TempPos - 2) = CalcBuffer(TempPos - 2) - CalcBuffer(TempPos - 1)
                    TempPos = TempPos - 1
                End If
                TempStack = TempStack + 1
                ' With 10 values pending, a further operand or constant returns -1 instead of
                ' being pushed.
                If TempPos = 10 And FormulaStack(TempStack) >= 100 Then Calculate = -1 : Exit Function
            Loop Until FormulaStack(TempStack) = 0
            ' After a well-formed postfix list, exactly one value remains, in slot 0.
            Calculation = CalcBuffer(0)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Calculate = -1
        End Try

    End Function

End Class
