Module modTextBoxes

    Dim sDec As String  'the current/local decimal seperator (country setting)
    Dim sThou As String 'the current/local thousand seperator (country setting)

    Public Function NumOnlyKeyPress(ByRef tBox As TextBox, ByRef KAsc As Short, ByVal floated As Boolean, ByVal minusPlusOK As Boolean) As Boolean

        NumOnlyKeyPress = False

        If KAsc = 0 Or KAsc = 8 Then Exit Function '-ok, nullvaules or backspace


        Try
            Dim iSep As Integer
            ' Converting 1.5 to text uses the current culture, so the second character is the
            ' local decimal separator, and iSep is its character code.
            iSep = Asc(Mid(1.5, 2, 1))

            ' In floated mode a dot and a comma swap codes when they are not the local separator.
            ' The character that SendKeys sends is then the local separator, so its own key press
            ' matches iSep and is not swapped again.
            If KAsc <> iSep And floated Then
                'Is not the current decimal seperator, it must be either dot or komma.
                'Char && separator     Action            KeyAscii replacement character
                'dot
                'point    it is accepted and replaced to a dot (.) or komma (,). Next KeyAscii is set to 0 (discard actual character)             KeyAscii = Asc(",")
                If KAsc = 46 Then
                    KAsc = 44
                    SendKeys.Send(vbBack)    'point was inserted already, so remove it
                    SendKeys.Send(",")  'and insert the komma.
                    'komma
                    '(,)    it is accepted and replaced to a dot (.) or komma (,). Next KeyAscii is set to 0 (discard actual character)            KeyAscii = Asc(".")
                ElseIf KAsc = 44 Then
                    KAsc = 46
                    SendKeys.Send(vbBack)    'komma was inserted already, so remove it
                    SendKeys.Send(".")  'and insert the point.
                End If
            End If

            ' Zeroing a sign key here makes it fail both accept checks below.
            If minusPlusOK = False Then
                If KAsc = 43 Or KAsc = 45 Then
                    KAsc = 0
                End If
            End If

            ' Codes 43 to 46 cover plus, comma, minus and dot, so in floated mode both separators
            ' and both signs pass. The check for 8 is never reached, because backspace has already
            ' exited above.
            If ((KAsc >= 43 And KAsc <= 46) Or (KAsc >= 48 And KAsc <= 57) Or KAsc = 8) And floated Then
                NumOnlyKeyPress = True
                Exit Function 'OK 
            ElseIf ((KAsc = 43 Or KAsc = 45) Or (KAsc >= 48 And KAsc <= 57) Or KAsc = 8) And Not floated Then
                'integer
                NumOnlyKeyPress = True
                Exit Function 'OK 
            End If

            ' 13 is Enter and 22 is Ctrl+V. These report True, yet KAsc is still zeroed below,
            ' like every key that reaches this point.
            Select Case KAsc
                Case 13, 22
                    NumOnlyKeyPress = True 'may be a paste action
                Case Else
                    NumOnlyKeyPress = False
            End Select

            KAsc = 0 'no valid info discard action
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function
    Public Function NumOnlyChange(ByRef tBox As TextBox, ByRef sWas As String, ByVal floated As Boolean, ByVal minusPlusOK As Boolean) As Boolean
        Dim sValid As String
        Dim i As Short
        Dim sNow As String
        Dim sLocalDec As String
        Dim sIN As String
        Dim bDidSomething As Boolean

        NumOnlyChange = False

        ' sWas must hold the last accepted text between calls. Every rejection restores it, and
        ' only full success replaces it.
        sValid = "1234567890"
        Try
            '1. overall check
            tBox.Text = Trim(tBox.Text)
            sNow = tBox.Text
            If Not floated And Not minusPlusOK Then 'only integer
                For i = 1 To Len(sNow)
                    If InStr(sValid, Mid(sNow, i, 1)) = 0 Then
                        ReverseUsersTypingAndPositionCaret(tBox, sWas)
                        Exit Function
                    End If
                Next i
            End If


            '2.local symbols change check
            sValid = "1234567890-+"
            tBox.Text = Trim(tBox.Text)
            sNow = tBox.Text
            If Not floated Then
                For i = 1 To Len(sNow)
                    If InStr(sValid, Mid(sNow, i, 1)) = 0 Then
                        ReverseUsersTypingAndPositionCaret(tBox, sWas)
                        Exit Function
                    End If
                Next i
            End If

            '3. replace decimal symbols
            sLocalDec = CStr(1.5) 'get the current local symbol by an invariant method (so no environemnt is set)
            sLocalDec = Mid$(sLocalDec, 2, 1)
            ' From here on sValid is digits, both signs and the local separator.
            sValid += sLocalDec
            tBox.Text = Trim(tBox.Text)
            sNow = tBox.Text
            If Not minusPlusOK Then
                For i = 1 To Len(sNow)
                    If InStr(sValid, Mid(sNow, i, 1)) = 0 Or InStr("-+", Mid(sNow, i, 1)) > 0 Then
                        ReverseUsersTypingAndPositionCaret(tBox, sWas)
                        Exit Function
                    End If
                Next i
            End If

            sIN = "" : bDidSomething = False
            sNow = tBox.Text
            ' A dot or comma outside sValid is swapped for the other one. Any other invalid
            ' character is left out of sIN. For example, with a comma separator "1.5" becomes
            ' "1,5".
            For i = 1 To Len(sNow) 'whe have now a current local setting like "1#2#-3,45"
                If InStr(sValid, Mid(sNow, i, 1)) = 0 Then
                    If Mid(sNow, i, 1) = "." Then sIN += "," : bDidSomething = True
                    If Mid(sNow, i, 1) = "," Then sIN += "." : bDidSomething = True
                Else
                    'allowed one, so simple add
                    sIN += Mid$(sNow, i, 1)
                End If
            Next i

            If bDidSomething = True Then
                tBox.Text = sIN
            End If


            'so doesnt matter what it was, at this moment
            If sDec = "" Then
                DetermineDecimalCharacter(sThou, sDec) 'only need to do this once
            End If


            ' reject any invalid characters
            tBox.Text = Trim(tBox.Text)
            sNow = tBox.Text
            ' A single pass over the final text rejects anything that the earlier mode-specific
            ' checks let through.
            For i = 1 To Len(sNow)
                If InStr(sValid, Mid(sNow, i, 1)) = 0 Then
                    ReverseUsersTypingAndPositionCaret(tBox, sWas)
                    Exit Function
                End If
            Next i

            ' ok check for - and +
            If CheckAndRemovePlusOrMinus(sNow) = False Then
                Beep()
                ReverseUsersTypingAndPositionCaret(tBox, sWas)
                Exit Function
            End If
            ' now we should have a naked number
            ' check for and remove decimal

            If CheckAndRemoveDecimals(sNow, sThou, sDec) = False Then
                Beep()
                ReverseUsersTypingAndPositionCaret(tBox, sWas)
                Exit Function
            End If

            sWas = tBox.Text 'all is save, so this will be the new value
            NumOnlyChange = True

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' Only one leading sign is allowed. "-12" passes, while "1-2" and "--1" fail. A single
    ''' character passes as it is, even "-".
    ''' </summary>
    Private Function CheckAndRemovePlusOrMinus(ByRef sIN As String) As Boolean

        ' sIN is the input string

        Try ' what is returned must be the input minus any leading plus or minus
            If Len(sIN) <= 1 Then CheckAndRemovePlusOrMinus = True : Exit Function 'only one caracter, and no - or +

            'single instance
            If Left(sIN, 1) = "+" Or Left(sIN, 1) = "-" Then
                sIN = Mid(sIN, 2)
                ' Return to false if another +- is in the string
                If InStr(sIN, "+") > 0 Or InStr(sIN, "-") > 0 Then Return False
            Else
                If InStr(sIN, "+") > 0 Or InStr(sIN, "-") > 0 Then Return False
            End If

            'when we got this far, all is fine & true
            Return True

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    ''' <summary>
    ''' This allows at most one sDec and no sThou after it. With a comma decimal, "12,5" leaves "12"
    ''' in sIN, and "1,2,3" fails.
    ''' </summary>
    Private Function CheckAndRemoveDecimals(ByRef sIN As String, ByRef sThou As String, ByRef sDec As String) As Boolean
        Dim nPos As Short
        Dim sLeft As String
        Dim sRight As String : sRight = ""

        Try
            ' if the length is only 1, no deciamls or commas, so we are
            ' already good to go
            If Len(sIN) <= 1 Then Return True

            ' a string can only have one decimal in this format
            ' seperate the left and right portions of the string
            ' if there is more than 1 instance, just return with false
            nPos = InStr(sIN, sDec)
            If nPos > 0 Then
                sLeft = Left(sIN, nPos - 1) : sRight = Mid(sIN, nPos + 1)
            Else
                sLeft = sIN
            End If


            If InStr(sLeft, sDec) > 0 Or InStr(sRight, sDec) > 0 Then Return False
            If InStr(sRight, sThou) > 0 Then Return False
            sIN = sLeft
            Return True

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try


    End Function

    ''' <summary>
    ''' The first group must have 1 to 3 characters, and every later group exactly 3. "1,234,567"
    ''' passes, but "1234,567" and "12,34" fail.
    ''' </summary>
    Private Function CheckThousands(ByRef sIN As Object, ByRef sThou As String) As Boolean
        Dim i As Short
        Dim sVar() As String
        ' it can only check what has been entered so far 
        ' while the person is in the middle of typing
        Try


            If Len(sIN) <= 1 Then
                If sIN = sThou Then
                    Return False 'cant begin with a thousand
                Else
                    Return True ' we are good to go
                End If

            End If

            If InStr(sIN, sThou) = 0 Then
                ' no thousands to deal with
                ' all is OK for now
                Return True
            Else
                ' get the thousands seperated array
                sVar = Split(sIN, sThou)
                ' make sure the left hand side is between 1 and 3 #'s
                If Len(sVar(0)) = 0 Or Len(sVar(0)) > 3 Then Return False
                ' make sure the last grouping has 3's
                If UBound(sVar) > 0 Then
                    If Len(sVar(UBound(sVar))) <> 3 Then Return False
                End If

                If UBound(sVar) > 1 Then
                    ' each group must be 3 digits in length
                    For i = 1 To UBound(sVar) - 1
                        If Len(sVar(i)) <> 3 Then Return False
                    Next i
                End If
                Return True
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try



    End Function


    Private Sub ReverseUsersTypingAndPositionCaret(ByRef tBox As TextBox, ByRef sWas As String)
        'quick routine to put the box back the way we found it and position the caret at the very end
        'where the error was
        Try
            tBox.Text = sWas
            ' Len(sWas) places the caret after the last character.
            tBox.SelectionStart = Len(sWas)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub DetermineDecimalCharacter(ByRef sThou As String, ByRef sDec As String)
        Dim sx As String

        Try
            ' A fixed pattern makes the character positions fixed. "1,000.00" in one culture or
            ' "1.000,00" in another puts the thousands separator at 2 and the decimal separator at
            ' 6.
            sx = Format(1000, "#,##0.00") 'force the format to this so it's generic to all regional/language/country
            sThou = Mid(sx, 2, 1)
            sDec = Mid(sx, 6, 1)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Module
