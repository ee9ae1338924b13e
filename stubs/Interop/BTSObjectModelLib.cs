// Stand-in for the messaging server's configuration object model (BTSObjectModelLib), with the
// members that the configuration subclass overrides: the lists answer record sets, the Create*
// methods new configuration objects.
namespace Microsoft.BizTalk.BTSObjectModelLib
{
    public enum BIZTALK_STORE_TYPE
    {
    }

    public enum BIZTALK_USAGE_TYPE
    {
    }

    public class BizTalkConfigClass
    {
        /// <summary>
        /// The Create methods here return a bare object with no members, whereas the server's
        /// object model returns a new configuration object of the named kind, to be filled in and
        /// saved.
        /// </summary>
        public virtual object CreateChannel() { return new object(); }
        public virtual object CreateDocument() { return new object(); }
        public virtual object CreateEnvelope() { return new object(); }
        public virtual object CreateOrganization() { return new object(); }
        public virtual object CreatePort() { return new object(); }
        public virtual object CreatePortGroup() { return new object(); }

        public virtual object get_Certificates(BIZTALK_STORE_TYPE StoreType, BIZTALK_USAGE_TYPE UsageType, string NamePrefix)
        {
            return new ADODB.RecordsetClass();
        }

        public virtual object Channels { get { return new ADODB.RecordsetClass(); } }
        public virtual object Ports { get { return new ADODB.RecordsetClass(); } }
        public virtual object PortGroups { get { return new ADODB.RecordsetClass(); } }
        public virtual object Documents { get { return new ADODB.RecordsetClass(); } }
        public virtual object Envelopes { get { return new ADODB.RecordsetClass(); } }
        public virtual object Organizations { get { return new ADODB.RecordsetClass(); } }
    }
}
