/*
 * Parses an infix formula of numbers, five-letter names, + - * / and round brackets into byte
 * tokens, reorders them into postfix, and evaluates the result. DecodeString fills FormulaData and
 * ConstantBuffer. ScanData moves tokens from FormulaData into FormulaStack in postfix order,
 * zeroing each slot it takes, and Calculate evaluates FormulaStack on a value stack. Because these
 * public arrays are shared and ScanData empties FormulaData, the calls must go DecodeString,
 * ScanData, Calculate on one instance, with a fresh DecodeString before each further ScanData.
 * Errors are negative return codes.
 */
using System;

using System.Windows.Forms;


namespace CSharpClasses
{
    /// <summary>
    /// Token codes: 0 is an empty slot or the end marker, 1 and 2 are '(' and ')', 3 to 6 are -, +,
    /// / and *, 100 and up are named values, and 200 + n is entry n of ConstantBuffer.
    /// </summary>
    public class FormulaParserC1
    {

        /// <summary>
        /// DecodeString writes tokens here starting at index 0. Because 64 tokens make DecodeString
        /// return -10001, slot 63 is 0 after a successful decode, and SetPosition and ScanData use
        /// that zero as the end.
        /// </summary>
        public byte[] FormulaData = new byte[FormulaParserC1.MAX_FORMULADATA];
        /// <summary>
        /// ScanData writes the postfix program here and ends it with a 0, where Calculate stops.
        /// </summary>
        public byte[] FormulaStack = new byte[FormulaParserC1.MAX_FORMULASTACK];
        /// <summary>
        /// Holds the values of the numeric literals in the order they are read. Token 200 + n
        /// refers to entry n, and a 21st literal is rejected.
        /// </summary>
        public float[] ConstantBuffer = new float[FormulaParserC1.MAX_CONST];


        public const short MAX_FORMULADATA = 64;
        public const short MAX_FORMULASTACK = 40;
        public const short MAX_CONST = 20;

        /// <summary>
        /// The numeric order matters: &lt;= KLAMMER_ZU identifies brackets, and &lt;= ADD_ against
        /// &gt; ADD_ or &gt;= DIV_ separates + and - from / and *, which gives operator priority in
        /// SetPosition and ScanData.
        /// </summary>
        private const short KLAMMER_AUF = 1;
        private const short KLAMMER_ZU = 2;
        private const short SUB_ = 3;
        private const short ADD_ = 4;
        private const short DIV_ = 5;
        private const short MUL_ = 6;


        /// <summary>
        /// Copies Length characters starting at StringPos and converts them with Convert.ToSingle,
        /// a comma read as a decimal point, under the invariant culture. A failed conversion
        /// throws, and DecodeString catches it.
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
        /// Returns 1 if buffer holds comp starting at Pos for Length characters, otherwise 0,
        /// stopping at the first mismatch. Because DecodeString appends a space, a name cut off at
        /// the end of the input mismatches on that space before the index runs past the string.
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
        /// Returns the length of the run of ASCII letters and digits that begins at StringPos; the
        /// run ends at the first other character or at the end of the string. "TEMP12+" from index
        /// 0 gives 6.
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

                // Breaking at the last character keeps the next buffer[StringPos] read in range.
                if (buffer.Length <= (StringPos + 1)) break;
                StringPos++;

            }

            return i;
        }

        /// <summary>
        /// Returns the FormulaData slot that ScanData looks at next. While the current slot still
        /// holds a token it steps right. Once the slot has been emptied, it searches both ways for
        /// work that is still pending.
        /// </summary>
        private byte SetPosition(ref int OldPos)
        {


            int hinten;
            int	vorne;
            int	pos;
            byte DummyPos;

            DummyPos = (byte)(OldPos + 1);

            if (FormulaData[OldPos] != 0) return DummyPos;

            hinten = OldPos;

            // hinten and vorne become the nearest non-empty slots to the right (capped at 63) and
            // to the left (floored at 0), stepping over slots that Push has emptied.
            do
            {
                hinten++;
            } while (!((FormulaData[hinten] != 0) | (hinten == 63)));

            vorne = OldPos;
            do
            {
                vorne--;
            } while (!((FormulaData[vorne] != 0) | (vorne == 0)));

            // A '(' and ')' with only emptied slots between them mean the bracket content is fully
            // emitted. The pair is erased and the search repeats outward, so "((1+2))" is cleared
            // in one call.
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

            // Going right when nothing remains on the left, and going away from a bracket, keeps
            // the walk on unfinished operators. + or - on the left with / or * on the right sends
            // it right, so the higher-priority operator is emitted first; otherwise it returns
            // left to a deferred operator.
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

            return (byte)pos;
        }

        /// <summary>
        /// Appends the token at pos to FormulaStack and zeroes its slot. Empty slots are skipped,
        /// so ScanData may request a left operand that has already been pushed without duplicating
        /// it. When the stack is full nothing is pushed, and ScanData reports -10003.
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
        /// Tokenizes buffer into FormulaData. LastValue is 1 where an operand is expected (at the
        /// start and after an operator; '(' keeps it) and 2 after a number or name. Returns 1 on
        /// success. Otherwise it returns -position of the offending character, -(position + 100 *
        /// (length - 1)) for a number that is too long or a 21st constant, -10000 for an unclosed
        /// bracket, -10001 for more than 63 tokens, or -10002 for any exception.
        /// </summary>
        public int DecodeString(string buffer)
        {

            int i, k, AnzConst;
            char Zeichen;
            int StringLen, IsRoundBracket1;
            byte LastValue;
            int PointCount, PointPos = 0;
			int rc;

            // Clearing matters because ScanData treats every non-zero slot as a live token.
            Array.Clear(FormulaData, 0, FormulaData.Length);
            i = 0;
            k = 0;
            AnzConst = 0;
            IsRoundBracket1 = 0;

            try
            {

                // rc starts as 1, the success value. The error paths inside the loop overwrite rc
                // and return it.
                rc = 1;
                // The trailing space is a guaranteed non-digit that ends number scans, so buffer[i
                // + StringLen] stays in range.
                buffer += " ";
                LastValue = 1;

                do
                {

                    Zeichen = buffer[i];

                    switch (Zeichen)
                    {

                        case '(':
                            // '(' must stand where an operand is expected and leaves LastValue at
                            // 1, so "(-3" takes -3 as a signed literal.
                            if (LastValue == 2)
                            {rc = (-1 * i); return rc ;}

                            IsRoundBracket1++;
                            FormulaData[k] = (byte)KLAMMER_AUF;
                            k++;
                            i++;
							
							break;

                        case ')':
                            // Rejects ')' right after an operator or '(', such as "()" or "(1+)".
                            if (LastValue == 1)
							{ rc= (-1 * i); return rc; }

                            // These checks reject a bracket around a lone operand, such as "(5)"
                            // or "2*(5)", so every pair encloses an operator. k < 2 also keeps the
                            // k - 2 index valid.
                            if (k < 2)
                            { rc= (-1 * i); return rc; }

                            if (FormulaData[k - 2] == KLAMMER_AUF)
                            { rc= (-1 * i); return rc; }

                            // A negative depth means a ')' with no open '('.
                            IsRoundBracket1--;
                            if (IsRoundBracket1 < 0)
							    { rc= (-1 * i); return rc ; }

                            FormulaData[k] = (byte)KLAMMER_ZU;
                            k++;
                            i++;

							break;

                        case '-':
                            if (LastValue == 1)									// '-' als Vorzeichen interpretieren
                            {
                                // Here '-' is a sign. StringLen counts the sign and the following
                                // digits and points (',' counts as '.'), so "-0,5+" at index 0
                                // gives StringLen 4. A lone '-', as in "-(" or "-TEMP1", fails,
                                // and a second point fails at the sign's position.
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
                                    {rc= (-1 * i); return rc;}
                                } while (((Zeichen >= '0') & (Zeichen <= '9')) | (Zeichen == '.'));	// Bis eindeutiges Zeichen kommt, kann keine Fehleingabe erfolgen

                                // When no point was seen, PointPos is set equal to StringLen,
                                // which the length test reads as "no point".
                                if (PointCount == 0) PointPos = StringLen;

                                if (StringLen == 1)
                                {rc= (-1 * i); return rc;}

                                if (AnzConst == MAX_CONST)
                                {rc= (-1 * (i + 100 * (StringLen - 1))); return rc;}

                                // Lengths include the sign: "-1234567" (8 characters) passes,
                                // while "-12345678" at index 0 returns -(0 + 100 * 8) = -800. A
                                // number with a point may be one character longer.
                                if (((PointPos == StringLen) && (StringLen > 8)) | ((PointPos != StringLen) && (StringLen > 9)))
                                { rc= (-1 * (i + 100 * (StringLen - 1))); return rc; }


                                // The '-' is part of the converted text, so the stored value is
                                // negative. The token 200 + AnzConst stays within 200 to 219.
                                ConstantBuffer[AnzConst] = ConvertToFloat(ref buffer, i, StringLen);
                                FormulaData[k] = (byte)(200 + AnzConst);
                                i += StringLen;

                                k++;
                                AnzConst++;

                                LastValue = 2;
                            }
                            else
                            {
                                // After an operand, '-' is the subtraction operator.
                                FormulaData[k] = (byte)SUB_;
                                k++;
                                i++;
                                LastValue = 1;
                            }
                            break;

                        case '+':
                            if (LastValue == 1)
							{ rc= (-1 * i); return rc ;}

                            FormulaData[k] = (byte)ADD_;
                            k++;
                            i++;
                            LastValue = 1;
                            break;

                        case '/':
                            if (LastValue == 1)
							 { rc= (-1 * i); return rc; }

                            FormulaData[k] = (byte)DIV_;
                            k++;
                            i++;
                            LastValue = 1;
                            break;

                        case '*':
                            if (LastValue == 1)
						   {rc= (-1 * i); return rc ; }

                            FormulaData[k] = (byte)MUL_;
                            k++;
                            i++;
                            LastValue = 1;
                            break;

						// Names are five characters and must match exactly. AWHU1 to AWHU4 give
						// 113 to 116, and AWTE1 to AWTE4 give 117 to 120. Any other text, or a
						// name right after an operand, fails at the name's first character.
						case 'A':
							StringLen = GetKonstLen(ref buffer, i);

							if (LastValue == 2)
							{rc=(-1 * i); return rc ; }

							if (StringComp(ref buffer, "AWHU1", i, 5) == 1)
							{
								FormulaData[k] = 113;
								k++;
								// Only the five matched characters are consumed. "AWHU1x" then
								// fails on the 'x', and "AWHU12" fails on the '2' as a digit after
								// an operand.
								i+=5;
							}
							
							else if (StringComp(ref buffer, "AWHU2", i, 5) == 1)
							{
								FormulaData[k] = 114;
								k++;
								i+=5;
							}
							
							else if (StringComp(ref buffer, "AWHU3", i, 5) == 1)
							{
								FormulaData[k] = 115;
								k++;
								i+=5;
							}
							
							else if (StringComp(ref buffer, "AWHU4", i, 5) == 1)
							{
								FormulaData[k] = 116;
								k++;
								i+=5;
							}
							
							else if (StringComp(ref buffer, "AWTE1", i, 5) == 1)
							{
								FormulaData[k] = 117;
								k++;
								i+=5;
							}
							
							else if (StringComp(ref buffer, "AWTE2", i, 5) == 1)
							{
								FormulaData[k] = 118;
								k++;
								i+=5;
							}
							
							else if (StringComp(ref buffer, "AWTE3", i, 5) == 1)
							{
								FormulaData[k] = 119;
								k++;
								i+=5;
							}
							
							else if (StringComp(ref buffer, "AWTE4", i, 5) == 1)
							{
								FormulaData[k] = 120;
								k++;
								i+=5;
							}
							
							else
							{rc=(-1 * i); return rc ; }
							
							LastValue = 2;
							break;
						
						
                        // HUMI1 to HUMI4 map to tokens 100 to 103.
                        case 'H':
                            StringLen = GetKonstLen(ref buffer, i);

                            if (LastValue == 2)
					        {rc=(-1 * i); return rc ; }

                            if (StringComp(ref buffer, "HUMI1", i, 5) == 1)
                            {

                                FormulaData[k] = 100;
                                k++;
                                i+=5;
                            }
                            else if (StringComp(ref buffer, "HUMI2", i, 5) == 1)
                            {
                                FormulaData[k] = 101;
                                k++;
                                i+=5;
                            }
                            else if (StringComp(ref buffer, "HUMI3", i, 5) == 1)
                            {
                                FormulaData[k] = 102;
                                k++;
                                i+=5;
                            }
                            else if (StringComp(ref buffer, "HUMI4", i, 5) == 1)
                            {
                                FormulaData[k] = 103;
                                k++;
                                i+=5;
                            }
                            else
							{rc=(-1 * i); return rc ; }

                            LastValue = 2;
                            break;

                        // TEMP1 to TEMP4 map to tokens 104 to 107.
                        case 'T':
                            StringLen = GetKonstLen(ref buffer, i);

                            if (LastValue == 2)
					        {rc=(-1 * i); return rc ; }

                             if (StringComp(ref buffer, "TEMP1", i, 5) == 1)							
							
                            {
                                FormulaData[k] = 104;
                                k++;
                                i += 5;
                            }
                            else if (StringComp(ref buffer, "TEMP2", i, 5) == 1)
                            {
                                FormulaData[k] = 105;
                                k++;
                                i += 5;
                            }
                            
							 else if (StringComp(ref buffer, "TEMP3", i, 5) == 1)
                            {
                                FormulaData[k] = 106;
                                k++;
                                i += 5;
                            }
                            
							 else if (StringComp(ref buffer, "TEMP4", i, 5) == 1)
                            {
                                FormulaData[k] = 107;
                                k++;
                                i += 5;
                            }
                            
							 else
							 {rc=(-1 * i); return rc ; }

                            LastValue = 2;
                            break;

                        // CALC1 to CALC4 map to tokens 108 to 111.
                        case 'C':
                            StringLen = GetKonstLen(ref buffer, i);

                            if (LastValue == 2)
					        {rc=(-1 * i); return rc ; }

                             if (StringComp(ref buffer, "CALC1", i, 5) == 1)
                            {
                                FormulaData[k] = 108;
                                k++;
                                i += 5;
                            }
                            else if (StringComp(ref buffer, "CALC2", i, 5) == 1)
                            {
                                FormulaData[k] = 109;
                                k++;
                                i += 5;
                            }
                            
							 else if (StringComp(ref buffer, "CALC3", i, 5) == 1)
                            {
                                FormulaData[k] = 110;
                                k++;
                                i += 5;
                            }
                            else if (StringComp(ref buffer, "CALC4", i, 5) == 1)
                            {
                                FormulaData[k] = 111;
                                k++;
                                i += 5;
                            }
                            
							 else
							 {rc=(-1 * i); return rc ; }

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
                            // Numbers are allowed only where an operand is expected. StringLen
                            // counts from the first digit up to the first character that is not a
                            // digit or point.
                            if (LastValue == 2)
					        {rc=(-1 * i); return rc ;}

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
                                // A second point fails at that point's own position: "1.2.3" gives
                                // -3.
                                if (PointCount == 2)
						   { rc=(-1 * (i + StringLen)); return rc ; }
                            } while (((Zeichen >= '0') & (Zeichen <= '9')) | (Zeichen == '.'));


                            if (PointCount == 0) PointPos = StringLen;

                            if (AnzConst == MAX_CONST)
					        { rc= (-1 * (i + 100 * (StringLen - 1))); return rc; }

                            // Up to 7 characters are allowed without a point and 8 with one.
                            // "12345678" at index 0 returns -700, while "1234.567" passes.
                            if (((PointPos == StringLen) && (StringLen > 7)) | ((PointPos != StringLen) && (StringLen > 8)))
					        {rc=(-1 * (i + 100 * (StringLen - 1))); return rc ; }


                            ConstantBuffer[AnzConst] = ConvertToFloat(ref buffer, i, StringLen);
                            FormulaData[k] = (byte)(200 + AnzConst);
                            i += StringLen;

                            k++;
                            AnzConst++;

                            LastValue = 2;
                            break;

                        case ' ':
                            i++; break;

                        // Unknown characters, including lowercase letters and a stray '.' or ',',
                        // fail at their position.
                        default:
					         rc= (-1 * i); return rc ;

                    }

                    // Stopping at 64 tokens guarantees the 0 in slot 63.
                    if (k == MAX_FORMULADATA)
					{ rc= -10001; return rc ; }

                } while (i != buffer.Length);


                if (IsRoundBracket1 > 0)
				{ rc= -10000; return rc ; }

                // Here i is the input length + 1 because of the appended space, so "1+" returns
                // -3. Input with no tokens makes FormulaData[k - 1] index -1, which throws and
                // ends in -10002.
                if ((FormulaData[k - 1] >= SUB_) & (FormulaData[k - 1] <= MUL_))
				{ rc= (-1 * i); return rc ; }

                return rc;
            }
            catch
            {
                return (-10002);
            }
        }

        /// <summary>
        /// Reorders the tokens into postfix in FormulaStack. At an operator whose right side is
        /// finished, it pushes the left operand, the right operand and the operator. Before a '('
        /// or a higher-priority operator, it pushes only the left operand and moves on, and
        /// SetPosition later brings the walk back. For "2*(1+3)" (200 6 1 201 4 202 2) the result
        /// is 200 201 202 4 6 0. Returns 0, or -10003 when the stack fills.
        /// </summary>
        public short ScanData(ref short DataLen)
        {
            
            short rc;
            int DataPointer, StackPointer;

            rc = 0;

            StackPointer = 0;
            DataPointer = 0;
            // This seed is the whole program when the formula is a single operand, since Push is
            // then never called. Otherwise the first Push replaces it.
            FormulaStack[0] = FormulaData[0];

            while (true)
            {

                // Steps over an emptied slot; reaching 64 means every slot has been visited.
                if (FormulaData[DataPointer] == 0)
                {
                    DataPointer++;
                    if (DataPointer == MAX_FORMULADATA) break;

                }

                if (StackPointer == MAX_FORMULASTACK)
                { rc = (-10003); return rc; }

                // Moves past a bracket or another empty slot.
                if (FormulaData[DataPointer] <= KLAMMER_ZU)
                    DataPointer++;

                // Moves past an operand to reach the operator that follows it.
                if (FormulaData[DataPointer] >= 100)
                    DataPointer++;

                if ((FormulaData[DataPointer] == SUB_) | (FormulaData[DataPointer] == ADD_))
                {

                    // An empty right slot means the right operand was pushed earlier, so only the
                    // operator remains to push.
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

                    if (FormulaData[DataPointer + 1] == 0)
                        Push(DataPointer, ref StackPointer);

                    else if (FormulaData[DataPointer + 1] == KLAMMER_AUF)
                    {
                        Push(DataPointer - 1, ref StackPointer);
                        DataPointer += 1;
                    }

                    else
                    {
                        Push(DataPointer - 1, ref StackPointer);
                        Push(DataPointer + 1, ref StackPointer);
                        Push(DataPointer, ref StackPointer);
                    }
                }

                // After a Push empties the current slot, SetPosition decides where the walk
                // resumes.
                DataPointer = SetPosition(ref DataPointer);

            } // While

            if (StackPointer >= MAX_FORMULASTACK)
            { rc = (-10003); return rc; }
            // If nothing was pushed, the seeded operand at index 0 is kept and the end marker goes
            // at 1.
            FormulaStack[StackPointer == 0 ? 1 : StackPointer] = 0;

            return rc;
        }

        /// <summary>
        /// Evaluates FormulaStack with Temp as a value stack. Operands are pushed, and each
        /// operator replaces the top two values with one. Processing stops once the 0 end marker
        /// has been handled. For 200 201 202 4 6 with constants 2, 1 and 3: Temp holds 2, 1, 3,
        /// then '+' leaves 2, 4, and '*' leaves 8. Returns 0 and the result in Calculation, -10002
        /// for division by zero, or -1 when 10 values pile up.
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
                    // The ConstantBuffer index is the token minus 200.
                    Temp[CalcPointer] = ConstantBuffer[FormulaStack[StackPointer] - 200];
                    CalcPointer++;
                }
                else if (FormulaStack[StackPointer] == 100)
                {
                    // Tokens 100 to 109 each push the fixed value 50.0.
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
                    // The left operand is the lower of the two stack slots, so order matters for -
                    // and /.
                    Temp[CalcPointer - 2] = Temp[CalcPointer - 2] * Temp[CalcPointer - 1];
                    CalcPointer--;

                }
                else if (FormulaStack[StackPointer] == DIV_)
                {

                    // A zero divisor ends evaluation with -10002 before the division, and
                    // Calculation is left unchanged.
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

                // Only a token just processed from 100 up, a name or a constant, can trigger this.
                // It stops evaluation once 10 values are stacked.
                if ((CalcPointer == 10) & (FormulaStack[StackPointer - 1] >= 100))
                {
                    rc = (-1);
                    return rc;
                }

            } while ((FormulaStack[StackPointer - 1]) != 0);

            // A complete program leaves exactly one value, at Temp[0].
            Calculation = Temp[0];

            return rc;
        }
    }
}
