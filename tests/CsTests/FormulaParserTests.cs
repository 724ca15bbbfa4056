using CSharpClasses;
using Xunit;

namespace CsTests
{
    // The HP23/HygroLab dialogs check a typed formula with DecodeString; the parser then orders
    // and evaluates it (DecodeString, ScanData, Calculate).
    public class FormulaParserTests
    {
        [Fact]
        public void DecodesOrdersAndCalculatesAFormula()
        {
            var parser = new FormulaParser();
            Assert.True(parser.DecodeString("(3+4)*2") > 0);
            short len = 0;
            Assert.Equal(0, parser.ScanData(ref len));
            float result = 0;
            Assert.Equal(0, parser.Calculate(ref result));
            Assert.Equal(14f, result);
        }

        [Fact]
        public void RejectsAnUnclosedBracketAndTwoOperatorsInARow()
        {
            Assert.Equal(-10000, new FormulaParser().DecodeString("(3+4"));
            Assert.True(new FormulaParser().DecodeString("3+*4") <= 0);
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
