/*
 * Turns an infix formula string into postfix order. The formula can hold numbers, a fixed set of
 * variable names, the operators + - * / and brackets. DecodeString tokenizes the text into one
 * byte code per token in FormulaData and stores numeric literals in ConstantBuffer. It returns the
 * index of the last token, or a negative error code. ScanData must run after a successful decode:
 * it walks FormulaData, copies operands and operators into FormulaStack in postfix order and
 * zeroes every slot it takes, with SetPosition picking the next slot to visit. Because scanning
 * consumes FormulaData, each new scan needs a fresh DecodeString call.
 */
using System;

namespace CSharpClasses
{
    public class FormulaParserHF8
    {
        /// <summary>
        /// A successful decode writes at most 63 tokens, because DecodeString fails with -10001 as
        /// soon as the 64th is written. Index 63 therefore stays zero, and SetPosition's right-hand
        /// search stops there.
        /// </summary>
        public const short MAX_FORMULADATA = 64;
        /// <summary>
        /// Capacity of the postfix output; Push stops adding at this size and ScanData then reports
        /// -10003.
        /// </summary>
        public const short MAX_FORMULASTACK = 40;
        /// <summary>
        /// At most 20 literals per formula, so literal tokens run from 200 to 219.
        /// </summary>
        public const short MAX_CONST = 20;

        /// <summary>
        /// Token codes: 1 to 6 for brackets and operators, 100 to 129 for variable names, 200 plus
        /// the ConstantBuffer index for literals, and 0 for an empty or already consumed slot.
        /// </summary>
        public byte[] FormulaData = new byte[MAX_FORMULADATA];
        /// <summary>
        /// Receives the postfix sequence from ScanData, using the same codes as FormulaData.
        /// </summary>
        public byte[] FormulaStack = new byte[MAX_FORMULASTACK];
        /// <summary>
        /// Literal values in the order they appear; token 200+i refers to entry i.
        /// </summary>
        public float[] ConstantBuffer = new float[MAX_CONST];

        /// <summary>
        /// The order of these values matters. Codes up to KLAMMER_ZU are brackets, SUB_ and ADD_
        /// (at most ADD_) bind looser than DIV_ and MUL_ (at least DIV_), and ScanData and
        /// SetPosition compare against these bounds.
        /// </summary>
        const byte KLAMMER_AUF = 1;
        const byte KLAMMER_ZU = 2;
        const byte SUB_ = 3;
        const byte ADD_ = 4;
        const byte DIV_ = 5;
        const byte MUL_ = 6;

        /// <summary>
        /// Maps a ',' the caller accepted as a decimal point to '.', and parses the result with the
        /// invariant culture.
        /// </summary>
        private float ConvertToFloat(ref string buffer, int StringPos, int Length)
        {
            string s = "";
            // Copies Length characters from StringPos. For a negative literal the span starts at
            // the '-', so the sign is parsed too.
            for (int i = StringPos; i < StringPos + Length; i++)
            {
                s = s + buffer[i];
            }

            // For example "-3,5" becomes "-3.5" and parses to -3.5 whatever the current culture
            // is.
            return Convert.ToSingle(s.Replace(',', '.'), System.Globalization.CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Returns 1 when the Length characters at Pos equal the first Length characters of comp,
        /// and returns 0 at the first mismatch. DecodeString appends a space to the buffer and no
        /// name contains one, so a name cut off by the end of the text mismatches before the index
        /// runs past the buffer.
        /// </summary>
        private int StringComp(ref string buffer,string comp, int Pos, int Length)
        {
            int i = 0;
            i = Pos;

            while (i <= (Pos + Length - 1))
            {
                if (buffer[i] == comp[i - Pos]) { i++; }
                else
                {
                    return 0;
                }
            }

            return 1;
        }

        /// <summary>
        /// Counts the run of ASCII letters and digits starting at StringPos, stopping at the first
        /// other character or at the end of the buffer. For "TE1+2" at 0 it returns 3. DecodeString
        /// uses it only to put the name's length into an error code.
        /// </summary>
        private int GetKonstLen(ref string buffer, int StringPos)
        {
            int len = 0;

            for (; ; )
            {
                char zeichen = buffer[StringPos];
                if (zeichen >= '0' & zeichen <= '9')
                {
                    len++;
                }
                else if (zeichen >= 'A' & zeichen <= 'Z')
                {
                    len++;
                }
                else if (zeichen >= 'a' & zeichen <= 'z')
                {
                    len++;
                }
                else
                {
                    break;
                }
                if (buffer.Length <= StringPos + 1)
                {
                    break;
                }
                StringPos++;
            }

            return len;
        }


        /// <summary>
        /// Picks the slot ScanData looks at next, after the operator at OldPos has been handled,
        /// and clears bracket pairs that have become empty.
        /// </summary>
        private byte SetPosition(ref int OldPos)
        {
            int NeuPos1 = 0;
            int NeuPos2 = 0;
            int NeuPos = 0;
            byte Pos = (byte)(OldPos + 1);

            //return byte
            if (FormulaData[OldPos] != 0) return Pos;

            //second bracket
            NeuPos2 = OldPos;
            // Finds the nearest unconsumed slot on each side, bounded by 63 on the right and 0 on
            // the left.
            do
            {
                NeuPos2++;
            } while ((FormulaData[NeuPos2] == 0 & NeuPos2 != MAX_FORMULADATA - 1));

            NeuPos1 = OldPos;

            do
            {
                NeuPos1--;
            } while ((FormulaData[NeuPos1] == 0 & NeuPos1 != 0));

            // A '(' and ')' that now enclose only consumed slots are fully evaluated. Both are
            // cleared and the search widens, so ((1+2)) collapses in one call.
            while ((FormulaData[NeuPos1] == KLAMMER_AUF) & (FormulaData[NeuPos2] == KLAMMER_ZU))
            {
                FormulaData[NeuPos1] = 0;
                FormulaData[NeuPos2] = 0;
                do
                {
                    if (NeuPos2 < MAX_FORMULADATA) NeuPos2++;
                } while (((FormulaData[NeuPos2] == 0) & (NeuPos2 != MAX_FORMULADATA - 1)));

                do
                {
                    if (NeuPos1 > 0) NeuPos1--;
                } while ((FormulaData[NeuPos1] == 0) & (NeuPos1 != 0));
            }


            // For 1+2*3, once * is consumed the neighbours are + at 1 and the empty slot 63. None
            // of the first four cases hold and 63 is not DIV_ or above, so the left + is chosen.
            if (NeuPos1 == 0)
            {
                NeuPos = NeuPos2;
            }
            else if (NeuPos2 == MAX_FORMULADATA)
            {
                NeuPos = NeuPos1;
            }
            else if (FormulaData[NeuPos1] == KLAMMER_AUF)
            {
                NeuPos = NeuPos2;
            }
            else if (FormulaData[NeuPos2] == KLAMMER_ZU)
            {
                NeuPos = NeuPos1;
            }
            else if (FormulaData[NeuPos1] <= ADD_ & FormulaData[NeuPos2] >= DIV_)
            {
                NeuPos = NeuPos2;
            }
            else
            {
                NeuPos = NeuPos1;
            }

            return (byte)NeuPos;
        } // SetPosition


        /// <summary>
        /// Moves one token from FormulaData onto FormulaStack and zeroes its slot. A zero slot is
        /// skipped, which is how an operand whose value is already on the stack gets left out. When
        /// the stack is full the token stays where it is.
        /// </summary>
        private void Push(int pos, ref int StackPos)
        {
            if ((FormulaData[pos] > 0) && (StackPos < MAX_FORMULASTACK))
            {
                FormulaStack[StackPos] = FormulaData[pos];
                StackPos++;
                FormulaData[pos] = 0;
            }
        } // Push


        /// <summary>
        /// Tokenizes buffer into FormulaData and returns the index of the last token. Errors are
        /// negative: the position of the bad character, or position + 100*(length-1) for names and
        /// long literals (a bad 4-character name at 5 gives -305). Other codes are -10000 for
        /// unclosed brackets, -10001 for too many tokens and -10002 for any exception.
        /// </summary>
        public int DecodeString(string buffer)
        {
            int Position1 = 0;
            int Position2 = 0;
            int ConstCount = 0;
            char zeichen;
            int BufLen = 0;
            // AKZeichen is SUB_ while an operand is expected (at the start and after an operator)
            // and KLAMMER_ZU right after an operand; brackets leave it unchanged.
            byte AKZeichen = 0;
            int l = 0;
            int Komma = 0;
            int KlammerAnz = 0;

            // Clears tokens from an earlier call so every slot past the new end reads as zero,
            // which ScanData treats as empty.
            Array.Clear(FormulaData, 0, FormulaData.Length);
            try
            {
                // The trailing space makes the literal lookahead loops and StringComp meet a
                // stopping character before the end of the buffer; the ' ' case then just skips
                // it.
                buffer = buffer + ' ';
                AKZeichen = SUB_;


                do
                {
                    zeichen = buffer[Position1];

                    switch (zeichen)
                    {
                        case '(':
                            // A '(' directly after an operand, as in "2(3)", is rejected.
                            if (AKZeichen == KLAMMER_ZU) return -1 * Position1;
                            KlammerAnz++;
                            FormulaData[Position2] = KLAMMER_AUF;
                            Position2++;
                            Position1++;
                            break;

                        case ')':
                            // A ')' must follow an operand. A ')' whose token two back is '('
                            // would close a bracket around a single token, as in "(5)", which is
                            // rejected. The Position2 < 2 check keeps that index valid.
                            if (AKZeichen == SUB_) return -1 * Position1;
                            if (Position2 < 2) return -1 * Position1;
                            if (FormulaData[Position2 - 2] == KLAMMER_AUF) return -1 * Position1;

                            KlammerAnz--;
                            // More closing than opening brackets so far.
                            if (KlammerAnz < 0) return -1 * Position1;

                            FormulaData[Position2] = KLAMMER_ZU;
                            Position2++;
                            Position1++;
                            break;

                        case '-':
                            // A '-' where an operand is expected is the sign of a literal;
                            // anywhere else it is subtraction.
                            if (AKZeichen == SUB_)
                            {
                                BufLen = 0;
                                Komma = 0;
                                do
                                {
                                    // BufLen counts from the '-' itself, so it ends as 1 plus the
                                    // number of digits and points; l keeps the offset of the
                                    // decimal point.
                                    BufLen++;
                                    zeichen = buffer[Position1 + BufLen];
                                    if (zeichen == ',') zeichen = '.';
                                    if (zeichen == '.')
                                    {
                                        Komma++;
                                        l = BufLen;
                                    }
                                    if (Komma == 2) return -1 * Position1;
                                } while ((zeichen >= '0' & zeichen <= '9') | (zeichen == '.'));

                                if (Komma == 0) l = BufLen;
                                // No digit after the sign is an error, so "-H1" or "-(" fail.
                                if (BufLen == 1) return -1 * Position1;
                                if (ConstCount == MAX_CONST) return -1 * (Position1 + 100 * (BufLen - 1));
                                // Length limits, sign included, are 9 with a point and 8 without,
                                // which is seven digits either way: "-1234567" passes and
                                // "-12345678" fails.
                                if (l != BufLen)
                                {
                                    if (BufLen > 9) return -1 * (Position1 + 100 * (BufLen - 1));
                                }
                                else
                                {
                                    if (BufLen > 8) return -1 * (Position1 + 100 * (BufLen - 1));
                                }
                                ConstantBuffer[ConstCount] = ConvertToFloat(ref buffer, Position1, BufLen);

                                // The token refers to its literal by index, so the value itself
                                // never sits in the byte array.
                                FormulaData[Position2] = (byte)(200 + ConstCount);
                                Position1 += BufLen;
                                Position2++;
                                ConstCount++;
                                AKZeichen = KLAMMER_ZU;
                            }
                            else
                            {
                                FormulaData[Position2] = SUB_;
                                Position2++;
                                Position1++;
                                AKZeichen = SUB_;
                            }
                            break;

                        case '+':
                            // A binary operator needs an operand before it, so a leading "+", "*"
                            // or "/" or two operators in a row fail.
                            if (AKZeichen == SUB_) return -1 * Position1;
                            FormulaData[Position2] = ADD_;
                            Position2++;
                            Position1++;
                            AKZeichen = SUB_;
                            break;

                        case '/':
                            if (AKZeichen == SUB_) return -1 * Position1;
                            FormulaData[Position2] = DIV_;
                            Position2++;
                            Position1++;
                            AKZeichen = SUB_;
                            break;

                        case '*':
                            if (AKZeichen == SUB_) return -1 * Position1;
                            FormulaData[Position2] = MUL_;
                            Position2++;
                            Position1++;
                            AKZeichen = SUB_;
                            break;

                        //-------------Heizung-------------//
                        case 'H':
                            //prüfen
                            BufLen = GetKonstLen(ref buffer, Position1);

                            // A name directly after an operand is rejected, and the error carries
                            // the length of the alphanumeric run.
                            if (AKZeichen == KLAMMER_ZU) return -1 * (Position1 + 100 * (BufLen - 1));

                            // Only the listed spellings are accepted, each mapped to a fixed code.
                            // Characters left after a matched name are not consumed, so "H12" or
                            // "H1A" fail on the next character.
                            if (StringComp(ref buffer, "HU1", Position1, 3) == 1)
                            {
                                FormulaData[Position2] = 100;
                                Position2++;
                                Position1 = Position1 + 3;
                            }
                            else if (StringComp(ref buffer, "HU2", Position1, 3) == 1)
                            {
                                FormulaData[Position2] = 101;
                                Position2++;
                                Position1 = Position1 + 3;
                            }
                            else if (StringComp(ref buffer, "H1", Position1, 2) == 1)
                            {
                                FormulaData[Position2] = 116;
                                Position2++;
                                Position1 = Position1 + 2;
                            }
                            else if (StringComp(ref buffer, "H2", Position1, 2) == 1)
                            {
                                FormulaData[Position2] = 117;
                                Position2++;
                                Position1 = Position1 + 2;
                            }
                            else
                            {
                                return -1 * (Position1 + 100 * (BufLen - 1));
                            }

                            AKZeichen = KLAMMER_ZU;
                            break;

                        //---------Temperatur-------------//
                        case 'T':
                            BufLen = GetKonstLen(ref buffer, Position1);
                            if (AKZeichen == KLAMMER_ZU) return -1 * (Position1 + 100 * (BufLen - 1));

                            // Each name matches exactly three characters; "TE" alone ends with a
                            // mismatch against the following character.
                            if (StringComp(ref buffer, "TE1", Position1, 3) == 1)
                            {
                                FormulaData[Position2] = 102;
                                Position2++;
                                Position1 = Position1 + 3;
                            }
                            else if (StringComp(ref buffer, "TE2", Position1, 3) == 1)
                            {
                                FormulaData[Position2] = 103;
                                Position2++;
                                Position1 = Position1 + 3;
                            }
                            else if (StringComp(ref buffer, "TW1", Position1, 3) == 1)
                            {
                                FormulaData[Position2] = 114;
                                Position2++;
                                Position1 = Position1 + 3;
                            }
                            else if (StringComp(ref buffer, "TW2", Position1, 3) == 1)
                            {
                                FormulaData[Position2] = 115;
                                Position2++;
                                Position1 = Position1 + 3;
                            }
                            else
                            {
                                return -1 * (Position1 + 100 * (BufLen - 1));
                            }

                            AKZeichen = KLAMMER_ZU;
                            break;

                        //----------Druck-----------//
                        case 'D':
                            BufLen = GetKonstLen(ref buffer, Position1);
                            if (AKZeichen == KLAMMER_ZU) return -1 * (Position1 + 100 * (BufLen - 1));

                            // DV1 and DV2 are tried before DVS1 and DVS2, but they cannot match a
                            // DVS name because its third character is S.
                            if (StringComp(ref buffer, "DP1", Position1, 3) == 1)
                            {
                                FormulaData[Position2] = 110;
                                Position2++;
                                Position1 = Position1 + 3;
                            }
                            else if (StringComp(ref buffer, "DP2", Position1, 3) == 1)
                            {
                                FormulaData[Position2] = 111;
                                Position2++;
                                Position1 = Position1 + 3;
                            }
                            else if (StringComp(ref buffer, "DV1", Position1, 3) == 1)
                            {
                                FormulaData[Position2] = 118;
                                Position2++;
                                Position1 = Position1 + 3;
                            }
                            else if (StringComp(ref buffer, "DV2", Position1, 3) == 1)
                            {
                                FormulaData[Position2] = 119;
                                Position2++;
                                Position1 = Position1 + 3;
                            }
                            else if (StringComp(ref buffer, "DVS1", Position1, 4) == 1)
                            {
                                FormulaData[Position2] = 124;
                                Position2++;
                                Position1 = Position1 + 4;
                            }
                            else if (StringComp(ref buffer, "DVS2", Position1, 4) == 1)
                            {
                                FormulaData[Position2] = 125;
                                Position2++;
                                Position1 = Position1 + 4;
                            }
                            else
                            {
                                return -1 * (Position1 + 100 * (BufLen - 1));
                            }

                            AKZeichen = KLAMMER_ZU;
                            break;

                        //-------------Energie------------//
                        case 'E':
                            BufLen = GetKonstLen(ref buffer, Position1);
                            if (AKZeichen == KLAMMER_ZU) return -1 * (Position1 + 100 * (BufLen - 1));

                            // E1 and E2 fail on names starting with EW because the second
                            // character differs, so EW1 and EW2 are reached.
                            if (StringComp(ref buffer, "E1", Position1, 2) == 1)
                            {
                                FormulaData[Position2] = 126;
                                Position2++;
                                Position1 = Position1 + 2;
                            }
                            else if (StringComp(ref buffer, "E2", Position1, 2) == 1)
                            {
                                FormulaData[Position2] = 127;
                                Position2++;
                                Position1 = Position1 + 2;
                            }
                            else if (StringComp(ref buffer, "EW1", Position1, 3) == 1)
                            {
                                FormulaData[Position2] = 128;
                                Position2++;
                                Position1 = Position1 + 3;
                            }
                            else if (StringComp(ref buffer, "EW2", Position1, 3) == 1)
                            {
                                FormulaData[Position2] = 129;
                                Position2++;
                                Position1 = Position1 + 3;
                            }
                            else
                            {
                                return -1 * (Position1 + 100 * (BufLen - 1));
                            }

                            AKZeichen = KLAMMER_ZU;
                            break;

                        //--------------flow-------------//
                        case 'F':
                            BufLen = GetKonstLen(ref buffer, Position1);
                            if (AKZeichen == KLAMMER_ZU) return -1 * (Position1 + 100 * (BufLen - 1));

                            if (StringComp(ref buffer, "FP1", Position1, 3) == 1)
                            {
                                FormulaData[Position2] = 112;
                                Position2++;
                                Position1 = Position1 + 3;
                            }
                            else if (StringComp(ref buffer, "FP2", Position1, 3) == 1)
                            {
                                FormulaData[Position2] = 113;
                                Position2++;
                                Position1 = Position1 + 3;
                            }
                            else
                            {
                                return -1 * (Position1 + 100 * (BufLen - 1));
                            }

                            AKZeichen = KLAMMER_ZU;
                            break;

                        //---------power--------------//
                        case 'Q':
                            BufLen = GetKonstLen(ref buffer, Position1);
                            if (AKZeichen == KLAMMER_ZU) return -1 * (Position1 + 100 * (BufLen - 1));

                            if (StringComp(ref buffer, "Q1", Position1, 2) == 1)
                            {
                                FormulaData[Position2] = 120;
                                Position2++;
                                Position1 = Position1 + 2;
                            }
                            else if (StringComp(ref buffer, "Q2", Position1, 2) == 1)
                            {
                                FormulaData[Position2] = 121;
                                Position2++;
                                Position1 = Position1 + 2;
                            }
                            else
                            {
                                return -1 * (Position1 + 100 * (BufLen - 1));
                            }

                            AKZeichen = KLAMMER_ZU;
                            break;

                        //-----------volume----------------//
                        case 'R':
                            BufLen = GetKonstLen(ref buffer, Position1);
                            if (AKZeichen == KLAMMER_ZU) return -1 * (Position1 + 100 * (BufLen - 1));

                            if (StringComp(ref buffer, "R1", Position1, 2) == 1)
                            {
                                FormulaData[Position2] = 122;
                                Position2++;
                                Position1 = Position1 + 2;
                            }
                            else if (StringComp(ref buffer, "R2", Position1, 2) == 1)
                            {
                                FormulaData[Position2] = 123;
                                Position2++;
                                Position1 = Position1 + 2;
                            }
                            else
                            {
                                return -1 * (Position1 + 100 * (BufLen - 1));
                            }

                            AKZeichen = KLAMMER_ZU;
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
                            // A number right after an operand, as in ")5" or "H1 5", is rejected;
                            // spaces do not separate operands.
                            if (AKZeichen == KLAMMER_ZU) return -1 * Position1;

                            BufLen = 0;
                            Komma = 0;
                            do
                            {
                                // Here BufLen includes the first digit, so it ends as the count of
                                // digits and points.
                                BufLen++;
                                zeichen = buffer[Position1 + BufLen];

                                if (zeichen == ',') zeichen = '.';

                                if (zeichen == '.')
                                {
                                    Komma++;
                                    l = BufLen;
                                }
                                // The error points at the second decimal point.
                                if (Komma == 2) return -1 * (Position1 + BufLen);
                            } while ((zeichen >= '0' & zeichen <= '9') | (zeichen == '.'));

                            if (Komma == 0) l = BufLen;

                            if (ConstCount == MAX_CONST) return -1 * (Position1 + 100 * (BufLen - 1));

                            // Limits are 8 characters with a point and 7 without, so seven digits
                            // at most.
                            if (l != BufLen)
                            {
                                if (BufLen > 8) return -1 * (Position1 + 100 * (BufLen - 1));
                            }
                            else
                            {
                                if (BufLen > 7) return -1 * (Position1 + 100 * (BufLen - 1));
                            }

                            ConstantBuffer[ConstCount] = ConvertToFloat(ref buffer, Position1, BufLen);

                            FormulaData[Position2] = (byte)(200 + ConstCount);

                            Position1 += BufLen;
                            Position2++;
                            ConstCount++;
                            AKZeichen = KLAMMER_ZU;
                            break;

                        // Spaces only advance the read position and add no token.
                        case ' ':
                            Position1++;
                            break;

                        default:

                            // Any other character, including '.' at the start of a number and
                            // letters that begin no known name, is an error at its position.
                            return -1 * Position1;
                    }

                    // The check runs after each token, so a 64th token fails.
                    if (Position2 == MAX_FORMULADATA) return -10001;
                } while (Position1 != buffer.Length);

                //Klammerfehler
                if (KlammerAnz > 0) return -10000;

                // A formula ending in an operator is rejected at the last character. For an empty
                // or blank string Position2 is 0, this index is -1, and the catch returns -10002.
                if (((FormulaData[(Position2 - 1)])) >= SUB_ && (((FormulaData[(Position2 - 1)])) <= MUL_)) return -1 * (Position1 - 1);

                // Success returns the token count minus one.
                return Position2 - 1;
            }
            catch
            {
                return -10002;
            }
        } // DecodeString


        /// <summary>
        /// Converts the decoded tokens into postfix in FormulaStack. Each pass steps over brackets
        /// and one operand at DPos. If it then finds an operator, it checks the next one or two
        /// slots to decide what can be emitted now, and SetPosition chooses the next slot. Returns
        /// 0, or -10003 when the stack fills. Example: 1+2*3, coded 200 4 201 6 202, yields 200 201
        /// 202 6 4.
        /// </summary>
        public short ScanData(ref short DataLen)
        {
            short ret = 0;
            int DPos = 0;
            int SPos = 0;

            SPos = 0;
            DPos = 0;


            // A formula with a single operand has no operator, so nothing is pushed; this copy
            // leaves that operand as the only stack entry.
            FormulaStack[0] = FormulaData[0];

            for (; ; )
            {
                // Skips one consumed slot; passing slot 63 means the whole array has been worked
                // off and the loop ends.
                if (FormulaData[DPos] == 0)
                {
                    DPos++;
                    if (DPos == MAX_FORMULADATA) break;
                }
                if (SPos == MAX_FORMULASTACK)
                {
                    ret = -10003;
                    return ret;
                }


                // Steps over a bracket or a further empty slot.
                if (FormulaData[DPos] <= KLAMMER_ZU)
                {
                    DPos++;
                }

                // Steps over an operand so DPos lands on the operator after it.
                if (FormulaData[DPos] >= 100)
                {
                    DPos++;
                }


                if (FormulaData[DPos] == SUB_ | FormulaData[DPos] == ADD_)
                {
                    // The right operand is already consumed and its result is on the stack, so
                    // only the operator is emitted; its left side went out earlier.
                    if (FormulaData[DPos + 1] == 0)
                    {
                        Push(DPos, ref SPos);
                    }
                    else if (FormulaData[DPos + 1] == KLAMMER_AUF | FormulaData[DPos + 2] > ADD_)
                    {
                        Push(DPos - 1, ref SPos);
                        DPos++;
                    }
                    else if (FormulaData[DPos + 2] == SUB_ | FormulaData[DPos + 2] == ADD_ | FormulaData[DPos + 2] == KLAMMER_ZU | FormulaData[DPos + 2] == 0)
                    {
                        Push(DPos - 1, ref SPos);
                        Push(DPos + 1, ref SPos);
                        Push(DPos, ref SPos);
                    }
                }
                else if (FormulaData[DPos] == DIV_ | FormulaData[DPos] == MUL_)
                {
                    // The right side is already a result on the stack, so only the operator is
                    // emitted.
                    if (FormulaData[DPos + 1] == 0)
                    {
                        Push(DPos, ref SPos);
                    }
                    else if (FormulaData[DPos + 1] == KLAMMER_AUF)
                    {
                        Push(DPos - 1, ref SPos);
                        DPos++;
                    }
                    else
                    {
                        // No operator binds tighter than * or /, so both operands and the operator
                        // go out immediately.
                        Push(DPos - 1, ref SPos);
                        Push(DPos + 1, ref SPos);
                        Push(DPos, ref SPos);
                    }
                } // if

                // Every pass moves DPos through SetPosition, which also removes bracket pairs that
                // have been emptied.
                DPos = SetPosition(ref DPos);

            }

            // Push stops silently at capacity, so a full stack after the loop is reported here.
            if (SPos >= MAX_FORMULASTACK) ret = -10003;

            return ret;
        } // ScanData

    } // class

} // namespace
