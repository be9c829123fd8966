// 030's string helpers that 018's sale checks and import compare codes through (CAPs, instalment types, indexes,
// works).
using Talledex.UAU.Helpers.Extensoes;
using Xunit;

namespace Backend.Tests
{
    public class HelpersTests
    {
        [Fact]
        public void CustomToUpperRaisesOnlyTheLettersAToZAndLeavesABlankAsItIs()
        {
            Assert.Equal("OBRA-30800 AçãO é", "obra-30800 AçãO é".CustomToUpper());
            Assert.Equal(" ", " ".CustomToUpper());
        }
    }
}
