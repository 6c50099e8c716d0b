/*
 * Tests ManagedClass through IStreamUtil: it formats an integer time of day in twelve-hour or
 * twenty-four-hour form, and it swaps CR LF line endings for bare CR and back.
 */
using StreamUtil;
using Xunit;

namespace StreamUtil.Tests
{
    public class ManagedClassTests
    {
        private readonly IStreamUtil util = new ManagedClass();

        /// <summary>
        /// The time is hours times 100 plus minutes, so 1330 is 13:30 and shows as 01:30 P.M., and
        /// 5 is 00:05 and shows as 12:05 A.M. A zero time in 24-hour form gives an empty string.
        /// </summary>
        [Theory]
        [InlineData(1330, false, "01:30 P.M.")]
        [InlineData(5, false, "12:05 A.M.")]
        [InlineData(1200, false, "12:00 P.M.")]
        [InlineData(930, true, "09:30")]
        [InlineData(0, true, "")]
        public void StringTimeOfDay_FormatsTwelveAndTwentyFourHourClock(int time, bool f24Hour, string expected)
        {
            Assert.Equal(expected, util.StringTimeOfDay(time, f24Hour));
        }

        [Fact]
        public void StripLF_And_AddLF_SwapLineEndings()
        {
            Assert.Equal("a\rb\r", util.StripLF("a\r\nb\r\n"));
            Assert.Equal("a\r\nb\r\n", util.AddLF("a\rb\r"));
            Assert.Null(util.StripLF(null));
            Assert.Null(util.AddLF(null));
            Assert.Equal("Q.\r\nA.\r\n", util.AddLF(util.StripLF("Q.\r\nA.\r\n")));
        }
    }
}
