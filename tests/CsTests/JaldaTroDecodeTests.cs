using JaldaTro.Model;
using Xunit;

namespace CsTests
{
    // A wireless logger announces itself with a tagged hex record (HELLO); the interface search
    // decodes it into HelloEntry.
    public class JaldaTroDecodeTests
    {
        [Fact]
        public void HelloAnswerGivesSerialSignalNetAndAge()
        {
            // BD: int channel 141 (serial), FF: unsigned short 159 (signal, 0x8000 offset),
            // F5: unsigned short 149 (net id), B8: int channel 136 (seconds since last hello).
            var hello = new HelloEntry("BD0012D687" + "FF8037" + "F58005" + "B80000003C");
            Assert.Equal(0x12D687u, hello.Serial);
            Assert.Equal("12D687", hello.SerialString);
            Assert.Equal(55u, hello.Signal);
            Assert.Equal(5u, hello.NetId);
            Assert.Equal(60u, hello.AGE_ND);
        }

        [Fact]
        public void AbsentKeysStayNull()
        {
            var hello = new HelloEntry("BD00000001");
            Assert.Equal(1u, hello.Serial);
            Assert.Null(hello.Signal);
            Assert.Null(hello.NetId);
        }
    }
}
