/*
 * Passes a credit check by the text form of the given value, failing it when that text is under
 * four characters or starts with "1".
 */
namespace CreditCheckerNet
{
    [System.Runtime.InteropServices.GuidAttribute("2CFD9BB5-D759-4c38-8789-94BFDA5E1799")]
    public interface ICreditChecker
    {
        bool CheckCredit1(object ssn);
    }

    [System.Runtime.InteropServices.GuidAttribute("388537C2-431A-46ec-BF81-5026E427C3B0")]
    public class CreditCheckerNet : ICreditChecker
    {
        public CreditCheckerNet()
        {

        }

        [System.Web.Services.WebMethod]
        public bool CheckCredit1(object ssn)
        {

            // Length is checked first, so Substring never sees empty text; "987" fails here,
            // "1234" fails next, "2345" passes.
            if (ssn.ToString().Length < 4)
                return false;
            else if ((ssn.ToString()).Substring(0, 1) == "1")
                return false;
            else
                return true;
        }
    }
}
