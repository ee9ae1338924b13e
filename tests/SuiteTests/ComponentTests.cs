/*
 * Drives the suite's three kinds of component only through the server's interfaces: the
 * preprocessor CustomProcess, the integration component AICToFile and the pipeline component
 * AICPipeCompCS. Each test makes a fresh component and hands it one of three inputs: a file path,
 * a message string, or an order and a configuration built with the stub DictionaryClass. It then
 * checks what comes back: returned data and code page, a saved file, a return code or the
 * exception that wraps a failure.
 */
using System;
using System.IO;
using System.Xml;
using Microsoft.BizTalk.BTSComponentsLib;
using Microsoft.CommerceServer.Interop;
using Microsoft.CommerceServer.Runtime;
using Xunit;

namespace SuiteTests
{
    /// <summary>The components as the messaging server calls them, through their interfaces.</summary>
    public class ComponentTests
    {
        [Fact]
        public void CustomProcess_sets_the_order_header()
        {
            IBTSCustomProcess process = new CustPreProcessor.CustomProcess();
            object codePage = null, data = null;
            // With bIsFilePath true the first argument is read as the path of the instance file,
            // not as XML.
            process.Execute(Repo.Instance("CommonPO_Instance.xml"), 1252, true, ref codePage, ref data);
            // The code page passed in is expected back unchanged through codePage.
            Assert.Equal(1252, codePage);
            XmlDocument doc = new XmlDocument();
            doc.LoadXml((string)data);
            XmlElement header = (XmlElement)doc.SelectSingleNode("CommonPO/POHeader");
            // Joining the four attributes with "|" compares them in one assertion: Purpose, Type
            // and Number become XX, YY and ZZ, and CreationDate today's date as yyyy-MM-dd.
            Assert.Equal("XX|YY|ZZ|" + DateTime.Now.ToString("yyyy-MM-dd"),
                string.Join("|", header.GetAttribute("Purpose"), header.GetAttribute("Type"), header.GetAttribute("Number"), header.GetAttribute("CreationDate")));
        }

        [Fact]
        public void CustomProcess_sets_the_header_of_data_that_is_no_file_path()
        {
            IBTSCustomProcess process = new CustPreProcessor.CustomProcess();
            object codePage = null, data = null;
            // With bIsFilePath false the first argument is the XML itself; 65001 is the UTF-8 code
            // page.
            process.Execute("<CommonPO><POHeader Purpose=\"P\" Type=\"T\" Number=\"1\" CreationDate=\"2026-01-01\"/></CommonPO>", 65001, false, ref codePage, ref data);
            Assert.Equal(65001, codePage);
            // Only the start of the output is compared, so CreationDate is not checked here.
            Assert.StartsWith("<CommonPO><POHeader Purpose=\"XX\" Type=\"YY\" Number=\"ZZ\"", (string)data);
        }

        [Fact]
        public void CustomProcess_wraps_the_error_of_a_header_attribute_missing()
        {
            string file = Path.GetTempFileName();
            // The header lacks CreationDate, the one attribute the first test sees rewritten to a
            // date.
            File.WriteAllText(file, "<CommonPO><POHeader Purpose=\"P\" Type=\"T\" Number=\"1\"/></CommonPO>");
            IBTSCustomProcess process = new CustPreProcessor.CustomProcess();
            object codePage = null, data = null;
            // Assert.Throws matches the exact type, so Execute must throw a plain Exception and
            // not a subclass.
            var e = Assert.Throws<Exception>(() => process.Execute(file, 1252, true, ref codePage, ref data));
            // The NullReferenceException sits two levels down, wrapped twice before it reaches the
            // caller.
            Assert.IsType<NullReferenceException>(e.InnerException.InnerException);
        }

        [Fact]
        public void AICToFile_saves_the_changed_header_and_returns_the_message()
        {
            IBTSAppIntegration aic = new AppInt.AICToFile();
            string message = File.ReadAllText(Repo.Instance("CommonPO_Instance.xml"));
            string output = Repo.Temp("Output.xml");
            // The message is handed back unchanged; the changed copy goes to a file.
            Assert.Equal(message, aic.ProcessMessage(message));
            XmlDocument saved = new XmlDocument();
            // The saved copy is expected at the path Repo.Temp gives for Output.xml.
            saved.Load(output);
            Assert.Equal("Message from AIC", saved.SelectSingleNode("CommonPO/POHeader").InnerText);
        }

        [Fact]
        public void AICToFile_refuses_a_message_without_an_order_header()
        {
            IBTSAppIntegration aic = new AppInt.AICToFile();
            // A payment document has no CommonPO/POHeader for the component to change.
            var e = Assert.Throws<Exception>(() => aic.ProcessMessage("<CommonPayment/>"));
            // Here the NullReferenceException is wrapped once, unlike CustomProcess's two levels.
            Assert.IsType<NullReferenceException>(e.InnerException);
        }

        [Fact]
        public void AICPipeCompCS_logs_the_routing_and_writes_the_working_data()
        {
            object component = new PipeCompCS.AICPipeCompCS();
            // GetTempFileName creates both files empty, so each location exists before Execute
            // writes to it.
            string dataFile = Path.GetTempFileName(), logFile = Path.GetTempFileName();
            IDictionary config = new DictionaryClass();
            config["File_Location"] = dataFile;
            config["LogFile_Location"] = logFile;
            ((IPipelineComponentAdmin)component).SetConfigData(config);

            IDictionary order = new DictionaryClass();
            foreach (string key in new[] { "Src_ID_Type", "Src_ID_Value", "Dest_ID_Type", "Dest_ID_Value", "Document_Name", "Tracking_ID" })
                order[key] = key + "!";
            order["working_data"] = "<CommonPO/>";
            // 0 is the return code this test expects from a successful run.
            Assert.Equal(0, ((IPipelineComponent)component).Execute(order, null, 0));

            // Trim lets the data file end with a line break after the working data.
            Assert.Equal("<CommonPO/>", File.ReadAllText(dataFile).Trim());
            // The log holds exactly one line per routing field, in this order.
            Assert.Equal(new[] { "Src_ID_Type!", "Src_ID_Value!", "Dest_ID_Type!", "Dest_ID_Value!", "Document_Name!", "Tracking_ID!" },
                File.ReadAllLines(logFile));
            IDictionary reported = (IDictionary)((IPipelineComponentAdmin)component).GetConfigData();
            Assert.Equal(dataFile, reported["File_Location"]);
            Assert.Equal(logFile, reported["LogFile_Location"]);
        }

        [Fact]
        public void AICPipeCompCS_falls_back_to_its_defaults_for_missing_and_empty_locations()
        {
            IPipelineComponentAdmin admin = new PipeCompCS.AICPipeCompCS();
            IDictionary config = new DictionaryClass();
            // File_Location is never set, so the stub dictionary reads it as DBNull, while
            // LogFile_Location is an empty string; both cases must fall back to a default.
            config["LogFile_Location"] = "";
            admin.SetConfigData(config);
            IDictionary reported = (IDictionary)admin.GetConfigData();
            Assert.Equal("C:\\Temp\\BTSout.txt", reported["File_Location"]);
            Assert.Equal("C:\\Temp\\BTSlog.txt", reported["LogFile_Location"]);
        }

        [Fact]
        public void AICPipeCompCS_reports_failure_for_an_order_that_is_no_dictionary()
        {
            object component = new PipeCompCS.AICPipeCompCS();
            IDictionary config = new DictionaryClass();
            config["File_Location"] = Path.GetTempFileName();
            config["LogFile_Location"] = Path.GetTempFileName();
            ((IPipelineComponentAdmin)component).SetConfigData(config);
            // An order given as a string, not a dictionary, must give return code 2 rather than an
            // exception.
            Assert.Equal(2, ((IPipelineComponent)component).Execute("not a dictionary", null, 0));
        }
    }
}
