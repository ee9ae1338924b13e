/*
 * Holds one approval flag for COM clients: it starts false, SetCreditApproval stores the AND of
 * two boxed booleans, and IsCreditApproved returns it boxed, while StartCreditCheck returns its
 * argument unchanged.
 */
using System;
using System.Runtime.InteropServices;
using System.Xml.Serialization;
namespace CreditCheckUtilNetOCWS
{
    [ClassInterface(ClassInterfaceType.AutoDual)]
    [Guid("542F8ECE-A244-4931-B58B-4AC282B324B9")]
    public class CreditUtil
    {
        private Boolean m_bApproved;

        public CreditUtil()
        {
            m_bApproved = false;
        }

        public object StartCreditCheck(object ssn)
        {
            return ssn;
        }

        public object IsCreditApproved()
        {
            return m_bApproved;
        }

        public void SetCreditApproval(object bApproval1,object bApproval2)
        {
            // Both arguments must box a Boolean; a null or other type throws, though if the first
            // is false, && skips casting the second.
            m_bApproved = (Boolean) bApproval1 && (Boolean) bApproval2;
        }
    }
}
