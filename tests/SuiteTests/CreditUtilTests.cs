using System;
using Xunit;

namespace SuiteTests
{
    public class CreditUtilTests
    {
        [Fact]
        public void Credit_is_approved_only_for_two_yes_answers()
        {
            var util = new CreditCheckUtilNetOCWS.CreditUtil();
            Assert.Equal("5551234", util.StartCreditCheck("5551234"));
            Assert.Equal(false, util.IsCreditApproved());
            util.SetCreditApproval(true, true);
            Assert.Equal(true, util.IsCreditApproved());
            util.SetCreditApproval(true, false);
            Assert.Equal(false, util.IsCreditApproved());
        }

        [Fact]
        public void An_answer_that_is_no_boolean_throws_and_leaves_the_approval_standing()
        {
            var util = new CreditCheckUtilNetOCWS.CreditUtil();
            util.SetCreditApproval(true, true);
            Assert.Throws<InvalidCastException>(() => util.SetCreditApproval("yes", true));
            Assert.Equal(true, util.IsCreditApproved());
        }
    }
}
