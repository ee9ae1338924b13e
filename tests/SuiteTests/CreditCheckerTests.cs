using Xunit;

namespace SuiteTests
{
    public class CreditCheckerTests
    {
        [Theory]
        [InlineData("5551234", true)]
        [InlineData("123", false)]
        [InlineData("1234567", false)]
        public void CheckCredit1_applies_the_length_and_leading_digit_rules(string ssn, bool approved)
        {
            Assert.Equal(approved, new CreditCheckerNet.CreditCheckerNet().CheckCredit1(ssn));
        }
    }
}
