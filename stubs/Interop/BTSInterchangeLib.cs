// Stand-in for the messaging server's submission interface (BTSInterchangeLib). It accepts every
// well-formed XML document, hands back a new submission handle for it and writes one line
// (handle, channel, document) to standard error, so that a run shows what was submitted.
using System;
using System.Xml;

namespace Microsoft.BizTalk.BTSInterchangeLib
{
    public enum BIZTALK_OPENNESS_TYPE
    {
        BIZTALK_OPENNESS_TYPE_NOTOPEN,
        BIZTALK_OPENNESS_TYPE_DESTINATION
    }

    public interface Interchange
    {
        string Submit(BIZTALK_OPENNESS_TYPE lOpenness, string Document, string DocName, string SourceQualifier, string SourceID, string DestQualifier, string DestID, string ChannelName, string FilePath, string EnvelopeName, int PassThrough);

        void SubmitSync(BIZTALK_OPENNESS_TYPE lOpenness, string Document, string DocName, string SourceQualifier, string SourceID, string DestQualifier, string DestID, string ChannelName, string FilePath, string EnvelopeName, int PassThrough, ref object SubmissionHandle, ref object ResponseDocument);
    }

    public class InterchangeClass : Interchange
    {
        public string Submit(BIZTALK_OPENNESS_TYPE lOpenness, string Document, string DocName, string SourceQualifier, string SourceID, string DestQualifier, string DestID, string ChannelName, string FilePath, string EnvelopeName, int PassThrough)
        {
            XmlElement root;
            return Accept(Document, ChannelName, out root);
        }

        public void SubmitSync(BIZTALK_OPENNESS_TYPE lOpenness, string Document, string DocName, string SourceQualifier, string SourceID, string DestQualifier, string DestID, string ChannelName, string FilePath, string EnvelopeName, int PassThrough, ref object SubmissionHandle, ref object ResponseDocument)
        {
            XmlElement root;
            string handle = Accept(Document, ChannelName, out root);
            SubmissionHandle = handle;
            // The response carries the submitted document inside an element naming its handle.
            ResponseDocument = "<Response SubmissionHandle=\"" + handle + "\">" + root.OuterXml + "</Response>";
        }

        private static string Accept(string document, string channel, out XmlElement root)
        {
            XmlDocument xml = new XmlDocument();
            xml.LoadXml(document);
            root = xml.DocumentElement;
            string handle = Guid.NewGuid().ToString("B").ToUpperInvariant();
            Console.Error.WriteLine("{0}\t{1}\t{2}", handle, channel, root.OuterXml);
            return handle;
        }
    }
}
