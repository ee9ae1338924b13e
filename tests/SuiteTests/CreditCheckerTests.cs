/*
 * Checks the credit rule three ways: called directly, through the client component that asks the
 * served checker, and through the application web service, which refuses when its registry entry
 * is absent.
 */
using System;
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

        [Fact]
        public void Client_component_asks_the_served_credit_checker()
        {
            var client = new CreditCheckerNetWSClient.CreditCheckerNetWSClient();
            Assert.True(client.CheckCredit1("5551234"));
            // The client must give the same answers as the direct calls above for the same
            // numbers.
            Assert.False(client.CheckCredit1("1234567"));
        }

        [Fact]
        public void CheckCredit_without_the_registry_entry_is_refused()
        {
            // Passes only on a machine without the Sked_path registry entry.
            var e = Assert.Throws<ApplicationException>(() => new CreditCheckerAppWS.Service1().CheckCredit(1));
            Assert.Equal("no registry entry for Sked_path", e.Message);
        }
    }
}
