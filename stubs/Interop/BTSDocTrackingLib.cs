// Stand-in for the messaging server's document-tracking interface (BTSDocTrackingLib): each call
// answers a record set.
namespace Microsoft.BizTalk.BTSDocTrackingLib
{
    public interface IBizTalkTrackData
    {
        object GetInterchanges(string SubmissionID);
        object GetInDocDetails(string SubmissionID);
        object GetOutDocDetails(string SubmissionID);
    }

    public class BTSDocTrackingClass : IBizTalkTrackData
    {
        public object GetInterchanges(string SubmissionID) { return new ADODB.RecordsetClass(); }
        public object GetInDocDetails(string SubmissionID) { return new ADODB.RecordsetClass(); }
        public object GetOutDocDetails(string SubmissionID) { return new ADODB.RecordsetClass(); }
    }
}
