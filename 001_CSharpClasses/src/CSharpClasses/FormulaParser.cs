/*
 * Turns an infix formula of numbers, named values, + - * / and round brackets into byte tokens,
 * reorders the tokens into postfix, and evaluates that postfix. DecodeString fills FormulaData and
 * ConstantBuffer. ScanData then moves tokens out of FormulaData into FormulaStack in postfix
 * order, zeroing each slot it takes, and Calculate evaluates FormulaStack on a small value stack.
 * The three methods share these public arrays, so they must run in that order on one instance, and
 * DecodeString must run again before the next ScanData. Failures come back as negative return
 * codes.
 */
using System;

using System.Windows.Forms;


namespace CSharpClasses
{
    /// <summary>
    /// Token codes in FormulaData and FormulaStack: 0 is an empty slot or the end marker, 1 and 2
    /// are '(' and ')', 3 to 6 are -, +, / and *, 100 to 109 are the named values, and 200 + n is
    /// constant n of ConstantBuffer. Calculate gives every named value 50.0.
    /// </summary>
    public class FormulaParser
    {

        /// <summary>
        /// DecodeString writes one token per formula element here, starting at index 0, and leaves
        /// 0 in unused slots. DecodeString fails with -10001 once 64 tokens are written, so slot 63
        /// stays 0 after a successful decode. SetPosition's scan limit and ScanData's end test both
        /// depend on that zero.
        /// </summary>
        public byte[] FormulaData = new byte[FormulaParser.MAX_FORMULADATA];
        /// <summary>
        /// ScanData builds the postfix program here and ends it with a 0 token, which is where
        /// Calculate stops. ScanData's -10003 check caps its length at MAX_FORMULASTACK.
        /// </summary>
        public byte[] FormulaStack = new byte[FormulaParser.MAX_FORMULASTACK];
        /// <summary>
        /// Index n holds the value of the constant whose token is 200 + n. At most 20 entries fit,
        /// which matches the AnzConst == MAX_CONST check in DecodeString.
        /// </summary>
        public float[] ConstantBuffer = new float[FormulaParser.MAX_CONST];


        /// <summary>
        /// SetPosition uses 63, the last index of FormulaData, as a literal. Changing
        /// MAX_FORMULADATA means changing that literal too.
        /// </summary>
        public const short MAX_FORMULADATA = 64;
        public const short MAX_FORMULASTACK = 40;
        public const short MAX_CONST = 20;

        /// <summary>
        /// The numeric order of these codes matters. ScanData skips anything &lt;= KLAMMER_ZU as a
        /// bracket, and SetPosition and ScanData tell + and - apart from / and * with &lt;= ADD_,
        /// &gt; ADD_ and &gt;= DIV_, so renumbering them changes operator priority.
        /// </summary>
        private const short KLAMMER_AUF = 1;
        private const short KLAMMER_ZU = 2;
        private const short SUB_ = 3;
        private const short ADD_ = 4;
        private const short DIV_ = 5;
        private const short MUL_ = 6;


        /// <summary>
        /// Copies Length characters starting at StringPos and converts them with Convert.ToSingle.
        /// A comma is read as a decimal point, and the call parses with the invariant culture.
        /// It throws on text it cannot read;
        /// DecodeString catches the throw and returns -10002.
        /// </summary>
        private float ConvertToFloat(ref string buffer, int StringPos, int Length)
        {

            int i;
            string outs;

            outs = "";
            for (i = StringPos; i < StringPos + Length; i++)
            {
                outs += buffer[i];
            }
			return System.Convert.ToSingle(outs.Replace(',', '.'), System.Globalization.CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Returns 1 when the Length characters of buffer from Pos match comp character for
        /// character, otherwise 0, stopping at the first mismatch. Callers pass a comp of exactly
        /// Length characters. A name cut short at the end of the input still stops safely, because
        /// DecodeString's appended space mismatches first: "HU" becomes "HU ", and ' ' differs from
        /// '1'.
        /// </summary>
        private int StringComp(ref string buffer, string comp, int Pos, int Length)
        {


            int i;

            i = Pos;
            while (i <= Pos + Length - 1)
            {
                if (buffer[i] == comp[i - Pos])
                    i++;
                else
                    return 0;
            }

            return 1;
        }

        /// <summary>
        /// Counts the run of ASCII letters and digits that starts at StringPos, ending at the first
        /// other character or at the end of the string. DecodeString uses the count only to size
        /// the error code for a bad name: "HX12+" at index 0 gives 4, and the error becomes -(0 +
        /// 100 * 3) = -300.
        /// </summary>
        private int GetKonstLen(ref string buffer, int StringPos)
        {

            int i;
            char BufferVal;

            i = 0;
            while (true)
            {

                BufferVal = buffer[StringPos];

                if ((BufferVal >= '0') & (BufferVal <= '9'))
                    i++;
                else if ((BufferVal >= 'A') & (BufferVal <= 'Z'))
                    i++;
                else if ((BufferVal >= 'a') & (BufferVal <= 'z'))
                    i++;
                else
                    break;

                // Stopping at the last character keeps buffer[StringPos] inside the string.
                if (buffer.Length <= (StringPos + 1)) break;
                StringPos++;

            }

            return i;
        }

        /// <summary>
        /// Picks the next FormulaData slot for ScanData to examine, so that lower-priority
        /// operators wait until the operands around them have been emitted.
        /// </summary>
        private byte SetPosition(ref int OldPos)
        {


            int hinten;
            int	vorne;
            int	pos;
            byte DummyPos;

            DummyPos = (byte)(OldPos + 1);

            // If the current slot still holds a token, the walk simply moves one slot to the
            // right.
            if (FormulaData[OldPos] != 0) return DummyPos;

            // Finds the nearest non-empty slot to the right (hinten, stopping at 63) and to the
            // left (vorne, stopping at 0). Slots that Push has already emptied count as gaps.
            hinten = OldPos;

            do
            {
                hinten++;
            } while (!((FormulaData[hinten] != 0) | (hinten == 63)));

            vorne = OldPos;
            do
            {
                vorne--;
            } while (!((FormulaData[vorne] != 0) | (vorne == 0)));

            // When only emptied slots lie between a '(' and a ')', the bracketed expression has
            // been fully emitted. Both brackets are erased and the search widens, so nested pairs
            // such as "((1+2))" all go away in one call.
            while ((FormulaData[vorne] == KLAMMER_AUF) & (FormulaData[hinten] == KLAMMER_ZU))
            {
                FormulaData[vorne] = 0;
                FormulaData[hinten] = 0;

                do
                {
                    if (hinten < MAX_FORMULADATA) hinten++;
                } while (!((FormulaData[hinten] != 0) | (hinten == 63)));

                do
                {
                    if (vorne > 0) vorne--;
                } while (!((FormulaData[vorne] != 0) | (vorne == 0)));
            }

            // Chooses the side to continue on. With nothing left on the left it goes right. Next
            // to a bracket it goes away from the bracket. With + or - on the left and / or * on
            // the right it goes right, so the higher-priority operator is emitted first. Otherwise
            // it goes left, back to a deferred operator whose right operand is now done.
            if (vorne == 0)							// 1. Element ist der letzte Wert im String
                pos = hinten;

            else if (hinten == MAX_FORMULADATA)					// 0 ist im Stack letzter Wert
                pos = vorne;

            else if (FormulaData[vorne] == KLAMMER_AUF)
                pos = hinten;

            else if (FormulaData[hinten] == KLAMMER_ZU)
                pos = vorne;

            else if ((FormulaData[vorne] <= ADD_) & (FormulaData[hinten] >= DIV_))	// Unterschiedliche Prioritaet, daher bestimmte Reihenfolge
                pos = hinten;

            else
                pos = vorne;

            // The chosen index is at most 63, so it fits the byte return type.
            return (byte)pos;
        }

        /// <summary>
        /// Appends the token at pos to FormulaStack and zeroes its slot so it cannot be emitted
        /// twice. An empty slot is ignored, which lets ScanData ask for a left operand that was
        /// already pushed without duplicating it. A full stack is also ignored here; ScanData
        /// returns -10003 for it on the next pass.
        /// </summary>
        private void Push(int pos, ref int StackPos)
        {
            if ((FormulaData[pos] > 0) && (StackPos < MAX_FORMULASTACK))
            {
                FormulaStack[StackPos] = FormulaData[pos];
                StackPos = StackPos + 1;
                FormulaData[pos] = 0;
            }
        }

        /// <summary>
        /// Scans buffer left to right and writes one token per element to FormulaData[k]. LastValue
        /// is 1 while an operand is expected (at the start and after an operator; '(' keeps it) and
        /// 2 after a number or name, and an element of the wrong kind is an error. On success it
        /// returns the index of the last token: "1+2" gives 2. Errors are returned as -position, as
        /// -(position + 100 * (length - 1)) for a bad number or name, -10000 for an unclosed
        /// bracket, -10001 for too many tokens, or -10002 for any exception.
        /// </summary>
        public int DecodeString(string buffer)
        {

            int i, k, AnzConst;
            char Zeichen;
            int StringLen, IsRoundBracket1;
            byte LastValue;
            int PointCount, PointPos = 0;

            // Stale tokens from an earlier formula would read as live ones, because ScanData
            // treats only 0 as empty. ConstantBuffer is not cleared, but only the entries that the
            // new tokens point to are read.
            Array.Clear(FormulaData, 0, FormulaData.Length);
            i = 0;
            k = 0;
            AnzConst = 0;
            IsRoundBracket1 = 0;

            try
            {

                // The appended space gives every number scan a non-digit to stop on inside the
                // string, so buffer[i + StringLen] never reads past the end. Spaces themselves
                // produce no token.
                buffer += " ";
                LastValue = 1;

                do
                {

                    Zeichen = buffer[i];

                    switch (Zeichen)
                    {

                        case '(':
                            // '(' is allowed only where an operand is expected. It leaves
                            // LastValue at 1, so in "(-3" the '-' is read as a sign.
                            if (LastValue == 2)
                                return (-1 * i);

                            IsRoundBracket1++;
                            FormulaData[k] = (byte)KLAMMER_AUF;
                            k++;
                            i++;
                            break;

                        case ')':
                            // ')' after an operator or '(' is rejected, which rules out "()" and
                            // "(1+)".
                            if (LastValue == 1)
                                return (-1 * i);

                            // These checks also reject a bracket around a single operand: "(5)"
                            // and "2*(5)" fail because the token two back is '('. Every pair must
                            // therefore enclose an operator. k < 2 keeps the k - 2 read inside the
                            // array.
                            if (k < 2)
                                return (-1 * i);

                            if (FormulaData[k - 2] == KLAMMER_AUF)
                                return (-1 * i);

                            // The depth going below zero catches a ')' with no matching '('.
                            IsRoundBracket1--;
                            if (IsRoundBracket1 < 0)
                                return (-1 * i);

                            FormulaData[k] = (byte)KLAMMER_ZU;
                            k++;
                            i++;
                            break;

                        case '-':
                            if (LastValue == 1)									// '-' als Vorzeichen interpretieren
                            {
                                // A '-' where an operand is expected starts a signed constant.
                                // StringLen counts from the '-' up to the first character that is
                                // not a digit, '.' or ','. For "-2.5*" at index 0, StringLen is 4
                                // and PointPos is 2. A '-' followed by no digit (StringLen 1), as
                                // in "-(" or "-HU1", is rejected, so a sign applies only to
                                // literal numbers.
                                StringLen = 0;
                                PointCount = 0;
                                do
                                {
                                    StringLen++;
                                    Zeichen = buffer[i + StringLen];
                                    if (Zeichen == ',') Zeichen = '.';
                                    if (Zeichen == '.')
                                    {
                                        PointCount++;
                                        PointPos = StringLen;
                                    }
                                    if (PointCount == 2)
                                        return (-1 * i);
                                } while (((Zeichen >= '0') & (Zeichen <= '9')) | (Zeichen == '.'));	// Bis eindeutiges Zeichen kommt, kann keine Fehleingabe erfolgen

                                // With no point, PointPos equals StringLen, which the length check
                                // below reads as "no decimal point".
                                if (PointCount == 0) PointPos = StringLen;

                                if (StringLen == 1)
                                    return (-1 * i);

                                // A 21st constant has no free ConstantBuffer entry.
                                if (AnzConst == MAX_CONST)
                                    return (-1 * (i + 100 * (StringLen - 1)));

                                // PointPos == StringLen means the number has no decimal point. The
                                // lengths here include the sign, so "-1234567" (8 characters) is
                                // accepted and "-12345678" is rejected. A number with a point may
                                // be one character longer.
                                if (((PointPos == StringLen) && (StringLen > 8)) | ((PointPos != StringLen) && (StringLen > 9)))
                                    return (-1 * (i + 100 * (StringLen - 1)));


                                // The token 200 + AnzConst links this slot to its ConstantBuffer
                                // entry. AnzConst stays below 20, so the tokens run from 200 to
                                // 219 and fit in a byte. The copied text includes the '-', so the
                                // stored value is negative.
                                ConstantBuffer[AnzConst] = ConvertToFloat(ref buffer, i, StringLen);
                                FormulaData[k] = (byte)(200 + AnzConst);
                                i += StringLen;

                                k++;
                                AnzConst++;

                                LastValue = 2;
                            }
                            else
                            {
                                // After an operand, '-' is the binary minus operator.
                                FormulaData[k] = (byte)SUB_;
                                k++;
                                i++;
                                LastValue = 1;
                            }
                            break;

                        case '+':
                            // +, / and * all need an operand before them, so a leading "+" fails
                            // at 0 and "2**3" fails at 2.
                            if (LastValue == 1)
                                return (-1 * i);

                            FormulaData[k] = (byte)ADD_;
                            k++;
                            i++;
                            LastValue = 1;
                            break;

                        case '/':
                            if (LastValue == 1)
                                return (-1 * i);

                            FormulaData[k] = (byte)DIV_;
                            k++;
                            i++;
                            LastValue = 1;
                            break;

                        case '*':
                            if (LastValue == 1)
                                return (-1 * i);

                            FormulaData[k] = (byte)MUL_;
                            k++;
                            i++;
                            LastValue = 1;
                            break;

                        // Names must match exactly. The accepted names and their tokens are HU1
                        // 100, HU2 101, TE1 102, TE2 103, CA1 104, CA2 105, HQ1 106, HQ2 107, TQ1
                        // 108 and TQ2 109. Any other run starting with H, T or C is an error sized
                        // by GetKonstLen. A name right after an operand also fails: "5HU1" returns
                        // -(1 + 100 * 2) = -201.
                        case 'H':
                            StringLen = GetKonstLen(ref buffer, i);

                            if (LastValue == 2)
                                return (-1 * (i + 100 * (StringLen - 1)));

                            if (StringComp(ref buffer, "HU1", i, 3) == 1)
                            {

                                FormulaData[k] = 100;
                                // Only the three matched characters are consumed. A trailing
                                // character is handled by the next pass: "HU1x" fails on the 'x',
                                // and in "HU12" the '2' is a digit right after an operand.
                                k++;
                                i += 3;
                            }
                            else if (StringComp(ref buffer, "HU2", i, 3) == 1)
                            {
                                FormulaData[k] = 101;
                                k++;
                                i += 3;
                            }
                            else if (StringComp(ref buffer, "HQ1", i, 3) == 1)
                            {
                                FormulaData[k] = 106;
                                k++;
                                i += 3;
                            }
                            else if (StringComp(ref buffer, "HQ2", i, 3) == 1)
                            {
                                FormulaData[k] = 107;
                                k++;
                                i += 3;
                            }
                            else
                                return (-1 * (i + 100 * (StringLen - 1)));

                            LastValue = 2;
                            break;

                        case 'T':
                            StringLen = GetKonstLen(ref buffer, i);

                            if (LastValue == 2)
                                return (-1 * (i + 100 * (StringLen - 1)));

                            if (StringComp(ref buffer, "TE1", i, 3) == 1)
                            {
                                FormulaData[k] = 102;
                                k++;
                                i += 3;
                            }
                            else if (StringComp(ref buffer, "TE2", i, 3) == 1)
                            {
                                FormulaData[k] = 103;
                                k++;
                                i += 3;
                            }
                            else if (StringComp(ref buffer, "TQ1", i, 3) == 1)
                            {
                                FormulaData[k] = 108;
                                k++;
                                i += 3;
                            }
                            else if (StringComp(ref buffer, "TQ2", i, 3) == 1)
                            {
                                FormulaData[k] = 109;
                                k++;
                                i += 3;
                            }
                            else
                                return (-1 * (i + 100 * (StringLen - 1)));

                            LastValue = 2;
                            break;

                        case 'C':
                            StringLen = GetKonstLen(ref buffer, i);

                            if (LastValue == 2)
                                return (-1 * (i + 100 * (StringLen - 1)));

                            if (StringComp(ref buffer, "CA1", i, 3) == 1)
                            {
                                FormulaData[k] = 104;
                                k++;
                                i += 3;
                            }
                            else if (StringComp(ref buffer, "CA2", i, 3) == 1)
                            {
                                FormulaData[k] = 105;
                                k++;
                                i += 3;
                            }
                            else
                                return (-1 * (i + 100 * (StringLen - 1)));

                            LastValue = 2;
                            break;

                        case '0':
                        case '1':
                        case '2':
                        case '3':
                        case '4':
                        case '5':
                        case '6':
                        case '7':
                        case '8':
                        case '9':
                            // An unsigned number is allowed only where an operand is expected.
                            // StringLen counts from its first digit.
                            if (LastValue == 2)
                                return (-1 * i);

                            StringLen = 0;
                            PointCount = 0;
                            do
                            {
                                StringLen++;
                                Zeichen = buffer[i + StringLen];
                                if (Zeichen == ',') Zeichen = '.';
                                if (Zeichen == '.')
                                {
                                    PointCount++;
                                    PointPos = StringLen;
                                }
                                // A second point returns its own position: "1.2.3" gives -3.
                                if (PointCount == 2)
                                    return (-1 * (i + StringLen));
                            } while (((Zeichen >= '0') & (Zeichen <= '9')) | (Zeichen == '.'));


                            if (PointCount == 0) PointPos = StringLen;

                            if (AnzConst == MAX_CONST)
                                return (-1 * (i + 100 * (StringLen - 1)));

                            // The limit is 7 characters without a point and 8 with one. "1234567"
                            // and "1234.567" pass, while "12345678" at index 0 returns -(0 + 100 *
                            // 7) = -700.
                            if (((PointPos == StringLen) && (StringLen > 7)) | ((PointPos != StringLen) && (StringLen > 8)))
                                return (-1 * (i + 100 * (StringLen - 1)));


                            ConstantBuffer[AnzConst] = ConvertToFloat(ref buffer, i, StringLen);
                            FormulaData[k] = (byte)(200 + AnzConst);
                            i += StringLen;

                            k++;
                            AnzConst++;

                            LastValue = 2;
                            break;

                        case ' ':
                            i++; break;

                        // Any other character, including lowercase letters, tabs, and a '.' or ','
                        // outside a number, fails at its own position.
                        default:
                            return (-1 * i);

                    }

                    // Failing when k reaches 64 keeps slot 63 at 0.
                    if (k == MAX_FORMULADATA)
                        return -10001;

                } while (i != buffer.Length);


                // The loop ends after the appended space, so i now equals the input length + 1.
                if (IsRoundBracket1 > 0)
                    return -10000;

                // A formula that ends in an operator fails at i - 1, the input length: "1+"
                // returns -2. Empty or all-space input leaves k at 0, so FormulaData[-1] throws
                // and the catch returns -10002.
                if ((FormulaData[k - 1] >= SUB_) & (FormulaData[k - 1] <= MUL_))
                    return (-1 * (i - 1));

                return k - 1;
            }
            catch
            {
                return (-10002);
            }
        }

        /// <summary>
        /// Moves the tokens into FormulaStack in postfix order. At each operator it either emits
        /// the left operand, the right operand and the operator together, or defers: it emits only
        /// the left operand and moves right when a '(' or a higher-priority operator follows.
        /// SetPosition later steps back over the emptied slots to the deferred operator. For
        /// "1+2*3" (200 4 201 6 202), '+' pushes only 200; '*' pushes 201, 202 and 6; '+' is then
        /// pushed alone, giving 200 201 202 6 4 0. Returns 0, or -10003 when FormulaStack fills.
        /// </summary>
        public short ScanData(ref short DataLen)
        {
            
            short rc;
            int DataPointer, StackPointer;

            rc = 0;

            StackPointer = 0;
            DataPointer = 0;
            // A formula that is a single operand never reaches Push, so this seed is its whole
            // program. When any Push happens, the first Push overwrites index 0.
            FormulaStack[0] = FormulaData[0];

            while (true)
            {

                // Emptied slots are stepped over, and reaching 64 ends the walk.
                if (FormulaData[DataPointer] == 0)
                {
                    DataPointer++;
                    if (DataPointer == MAX_FORMULADATA) break;

                }

                if (StackPointer == MAX_FORMULASTACK)
                { rc = (-10003); return rc; }

                // Skips a bracket, or a further empty slot, so that DataPointer lands on an
                // operand or an operator.
                if (FormulaData[DataPointer] <= KLAMMER_ZU)
                    DataPointer++;

                // Skips an operand so that DataPointer sits on the operator after it.
                if (FormulaData[DataPointer] >= 100)
                    DataPointer++;

                if ((FormulaData[DataPointer] == SUB_) | (FormulaData[DataPointer] == ADD_))
                {

                    // An empty right slot means the right operand has already been emitted, so the
                    // operator is pushed alone.
                    if (FormulaData[DataPointer + 1] == 0)
                        Push(DataPointer, ref StackPointer);

                    else if (FormulaData[DataPointer + 1] == KLAMMER_AUF | FormulaData[DataPointer + 2] > ADD_)
                    {
                        Push(DataPointer - 1, ref StackPointer);
                        DataPointer++;
                    }

                    else if ((FormulaData[DataPointer + 2] == SUB_) | (FormulaData[DataPointer + 2] == ADD_) | (FormulaData[DataPointer + 2] == KLAMMER_ZU) | (FormulaData[DataPointer + 2] == 0))
                    {
                        Push(DataPointer - 1, ref StackPointer);
                        Push(DataPointer + 1, ref StackPointer);
                        Push(DataPointer, ref StackPointer);
                    }

                }

                else if ((FormulaData[DataPointer] == DIV_) | (FormulaData[DataPointer] == MUL_))
                {

                    // / and * take the same empty-right-slot shortcut as + and -.
                    if (FormulaData[DataPointer + 1] == 0)
                        Push(DataPointer, ref StackPointer);

                    else if (FormulaData[DataPointer + 1] == KLAMMER_AUF)
                    {
                        // A '(' on the right defers the / or * until the bracket is emitted.
                        Push(DataPointer - 1, ref StackPointer);
                        DataPointer += 1;
                    }

                    else
                    {
                        // / and * bind tighter than anything that follows them, so they are
                        // emitted as soon as they are reached, left to right.
                        Push(DataPointer - 1, ref StackPointer);
                        Push(DataPointer + 1, ref StackPointer);
                        Push(DataPointer, ref StackPointer);
                    }
                }

                DataPointer = SetPosition(ref DataPointer);

            } // While

            if (StackPointer >= MAX_FORMULASTACK)
            { rc = (-10003); return rc; }
            // With no Push at all, index 0 holds the seeded single operand, so the end marker goes
            // at 1.
            FormulaStack[StackPointer == 0 ? 1 : StackPointer] = 0;

            return rc;
        }

        /// <summary>
        /// Runs FormulaStack as postfix, using Temp as a value stack. An operand is pushed; an
        /// operator combines the top two values into the lower slot. It stops after processing the
        /// 0 end marker and sets Calculation to Temp[0]. For 200 201 202 6 4 with constants 1, 2
        /// and 3: Temp holds 1, 2, 3, then '*' leaves 1, 6, and '+' leaves 7. Returns 0, or -10002
        /// on division by zero, or -1 on value-stack overflow; on an error Calculation is left
        /// unchanged.
        /// </summary>
        public short Calculate(ref float Calculation)
        {

            int StackPointer, CalcPointer;
            float[] Temp = new float[11];
            short rc;

            rc = 0;
            StackPointer = 0;
            CalcPointer = 0;
            do
            {

                if (FormulaStack[StackPointer] >= 200)
                {
                    // The constant index is the token minus 200.
                    Temp[CalcPointer] = ConstantBuffer[FormulaStack[StackPointer] - 200];
                    CalcPointer++;
                }
                else if (FormulaStack[StackPointer] == 100)
                {
                    // Each of the name tokens 100 to 109 pushes the fixed value 50.0.
                    Temp[CalcPointer] = (float)50.0; CalcPointer++;
                }
                else if (FormulaStack[StackPointer] == 101)
                {
                    Temp[CalcPointer] = (float)50.0; CalcPointer++;
                }
                else if (FormulaStack[StackPointer] == 102)
                {
                    Temp[CalcPointer] = (float)50.0; CalcPointer++;
                }
                else if (FormulaStack[StackPointer] == 103)
                {
                    Temp[CalcPointer] = (float)50.0; CalcPointer++;
                }
                else if (FormulaStack[StackPointer] == 104)
                {
                    Temp[CalcPointer] = (float)50.0; CalcPointer++;
                }
                else if (FormulaStack[StackPointer] == 105)
                {
                    Temp[CalcPointer] = (float)50.0; CalcPointer++;
                }
                else if (FormulaStack[StackPointer] == 106)
                {
                    Temp[CalcPointer] = (float)50.0; CalcPointer++;
                }
                else if (FormulaStack[StackPointer] == 107)
                {
                    Temp[CalcPointer] = (float)50.0; CalcPointer++;
                }
                else if (FormulaStack[StackPointer] == 108)
                {
                    Temp[CalcPointer] = (float)50.0; CalcPointer++;
                }
                else if (FormulaStack[StackPointer] == 109)
                {
                    Temp[CalcPointer] = (float)50.0; CalcPointer++;
                }

                else if (FormulaStack[StackPointer] == MUL_)
                {
                    // The left operand is the deeper of the two values, which matters for - and /.
                    Temp[CalcPointer - 2] = Temp[CalcPointer - 2] * Temp[CalcPointer - 1];
                    CalcPointer--;

                }
                else if (FormulaStack[StackPointer] == DIV_)
                {

                    // A zero divisor returns -10002 before dividing.
                    if (Temp[CalcPointer - 1] == 0)
                    {
                        rc = (-10002); return rc;
                    }

                    Temp[CalcPointer - 2] = Temp[CalcPointer - 2] / Temp[CalcPointer - 1];
                    CalcPointer--;
                }
                else if (FormulaStack[StackPointer] == ADD_)
                {
                    Temp[CalcPointer - 2] = Temp[CalcPointer - 2] + Temp[CalcPointer - 1];
                    CalcPointer--;
                }
                else if (FormulaStack[StackPointer] == SUB_)
                {
                    Temp[CalcPointer - 2] = Temp[CalcPointer - 2] - Temp[CalcPointer - 1];
                    CalcPointer--;
                }

                StackPointer++;

                // The check looks at the token just processed. Once an operand makes 10 stacked
                // values, evaluation stops with -1.
                if ((CalcPointer == 10) & (FormulaStack[StackPointer - 1] >= 100))
                {
                    rc = (-1);
                    return rc;
                }

            } while ((FormulaStack[StackPointer - 1]) != 0);

            // After a complete program, the single remaining value sits at Temp[0].
            Calculation = Temp[0];

            return rc;
        }
    }
}
