using System;
using System.Runtime.InteropServices;

namespace CreditCheckUtilNetOCWS {
  /// <summary>
  /// The fixed Guid keeps the COM class identity stable across rebuilds.
  /// </summary>
  [Guid("3B503071-3502-46d0-A95D-FA060AD95D1E")]
  [ClassInterface(ClassInterfaceType.AutoDual)]
  public class CreditUtil {
    private bool m_bApproved;

    public CreditUtil() {
      m_bApproved = false;
    }

    public object StartCreditCheck(object ssn) {
      // Returns the same object unchanged.
      return ssn;
    }

    public object IsCreditApproved() {
      // in this case method returns a Boolean data type to the client application
      return m_bApproved;
    }

    /// <summary>
    /// Both arguments are unboxed with a bool cast, so a null or non-bool value throws before the
    /// stored approval changes.
    /// </summary>
    public void SetCreditApproval(object bApproval1, object bApproval2) {
      // logic to store credit approval value
      m_bApproved = (bool)bApproval1 && (bool)bApproval2;
    }
  }
}
