using System;
using System.Threading;
using System.Xml;
using Microsoft.BizTalk;
using BSI = Microsoft.BizTalk.BTSInterchangeLib;

class App
{
    [STAThread]
    static void Main(string[] args)
    {
        // Only the first argument is used as the file path.
        if (args.Length == 0)
        {
            Console.WriteLine("Please specify XML document to submit to BizTalk.");
            return;
        }

        XmlDocument doc = new XmlDocument();
        try
        {
            // Load the XML file to submit
            doc.Load(args[0]);

            // Create BTSInterchange and submit the document. Channel name is BTSSamples_Channel_C#Interchange
            BTSInterchange BI = new BTSInterchange(BSI.BIZTALK_OPENNESS_TYPE.BIZTALK_OPENNESS_TYPE_NOTOPEN, "", "", "", "", "", "BTSSamples_Channel_C#Interchange", "", "", 0);
            // The returned submission ID is the only key used below to look up the interchange,
            // incoming and outgoing tracking records.
            String submissionId = BI.Submit(doc.OuterXml);
            Console.WriteLine("Document submitted. SubmissionID is {0}", submissionId);

            // Wait for the document to be processed
            Thread.Sleep(5000);

            // Now let's track this submit ...
            BizTalkTrackData TI = new BizTalkTrackData();
            // Tracking runs after a fixed wait, so slow processing can leave these sets empty or
            // partial.
            System.Data.DataSet set = TI.GetInterchanges(submissionId);
            Console.WriteLine(set.GetXml());
            
            // Get info on incoming document
            set = TI.GetInDocDetails(submissionId);
            Console.WriteLine(set.GetXml());

            // Get info on outgoing document
            set = TI.GetOutDocDetails(submissionId);
            Console.WriteLine(set.GetXml());
        }
        catch(Exception ex)
        {
            // Any failure from loading, submitting or tracking ends the run with just the message
            // printed.
            Console.WriteLine ( ex.Message );
        }
    }
} 
