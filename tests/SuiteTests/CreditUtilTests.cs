/*
 * Follows one utility object through a sequence of calls, so each assertion depends on the state
 * the previous calls left.
 */
using System;
using Xunit;

namespace SuiteTests
{
    public class CreditUtilTests
    {
        [Fact]
        public void Credit_is_approved_only_for_two_yes_answers_that_are_booleans()
        {
            var util = new CreditCheckUtilNetOCWS.CreditUtil();
            // StartCreditCheck echoes the number back, and approval stays false until answers are
            // set.
            Assert.Equal("5551234", util.StartCreditCheck("5551234"));
            Assert.Equal(false, util.IsCreditApproved());
            util.SetCreditApproval(true, false);
            // One false answer out of two is enough to refuse credit.
            Assert.Equal(false, util.IsCreditApproved());
            util.SetCreditApproval(true, true);
            Assert.Equal(true, util.IsCreditApproved());
            // An answer that is no boolean throws and leaves the approval standing.
            Assert.Throws<InvalidCastException>(() => util.SetCreditApproval("yes", true));
            Assert.Equal(true, util.IsCreditApproved());
        }
    }
}
