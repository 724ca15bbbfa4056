using System.Globalization;
using System.Linq;
using CSharpClasses;
using Xunit;

namespace CsTests
{
    // The HP23/HygroLab dialogs check a typed formula with DecodeString; the parser then orders
    // and evaluates it (DecodeString, ScanData, Calculate).
    public class FormulaParserTests
    {
        // Decodes, orders and calculates the formula, each step succeeding, and returns the result.
        private static float Evaluate(FormulaParser parser, string formula)
        {
            Assert.True(parser.DecodeString(formula) > 0);
            short len = 0;
            Assert.Equal(0, parser.ScanData(ref len));
            float result = 0;
            Assert.Equal(0, parser.Calculate(ref result));
            return result;
        }

        [Fact]
        public void DecodesOrdersAndCalculatesAFormula()
        {
            Assert.Equal(14f, Evaluate(new FormulaParser(), "(3+4)*2"));
        }

        [Fact]
        public void RejectsAnUnclosedBracketAndTwoOperatorsInARow()
        {
            Assert.Equal(-10000, new FormulaParser().DecodeString("(3+4"));
            Assert.True(new FormulaParser().DecodeString("3+*4") <= 0);
        }

        [Fact]
        public void AConstantTakesAPointOrACommaAsItsDecimalMarkInAnyCulture()
        {
            CultureInfo before = CultureInfo.CurrentCulture;
            try
            {
                foreach (string culture in new[] { "de-DE", "en-US" })
                {
                    CultureInfo.CurrentCulture = new CultureInfo(culture);
                    Assert.Equal(3f, Evaluate(new FormulaParser(), "1.5*2"));
                    Assert.Equal(3f, Evaluate(new FormulaParser(), "1,5*2"));
                }
            }
            finally
            {
                CultureInfo.CurrentCulture = before;
            }
        }

        [Fact]
        public void AReusedParserForgetsTheEarlierFormula()
        {
            var parser = new FormulaParser();
            Assert.True(parser.DecodeString("1+2+3+") < 0);
            Assert.Equal(4f, Evaluate(parser, "5-1"));
            Assert.Equal(14f, Evaluate(parser, "(3+4)*2"));
            Assert.Equal(4f, Evaluate(parser, "5-1"));
        }

        [Fact]
        public void AFormulaTooLongForTheStackIsReported()
        {
            var parser = new FormulaParser();
            string formula = "HU1*HU2" + string.Concat(Enumerable.Repeat("+HU1*HU2", 10));
            Assert.True(parser.DecodeString(formula) > 0);
            short len = 0;
            Assert.Equal(-10003, parser.ScanData(ref len));
        }

        // The HP23 dialog checks the formulas of every device ID but "P" with FormulaParserHF8.
        [Fact]
        public void TheHF8ParserRefusesAChannelRightAfterAnOperand()
        {
            foreach (string channel in new[] { "DP1", "E1", "FP1", "Q1", "R1" })
            {
                Assert.True(new FormulaParserHF8().DecodeString("HU1+" + channel) > 0);
                Assert.True(new FormulaParserHF8().DecodeString("HU1" + channel) < 0, channel);
            }
        }

        [Fact]
        public void DivisionByZeroIsReported()
        {
            var parser = new FormulaParser();
            Assert.True(parser.DecodeString("3/0") > 0);
            short len = 0;
            parser.ScanData(ref len);
            float result = 0;
            Assert.Equal(-10002, parser.Calculate(ref result));
        }
    }
}
