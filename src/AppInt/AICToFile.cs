/*
 * Loads the incoming XML, overwrites the POHeader text, saves the edited copy to a fixed file path
 * and returns the input string unchanged.
 */
using System;
using Microsoft.BizTalk.BTSComponentsLib;
using System.Xml;
using System.Diagnostics;
using System.EnterpriseServices;
using System.Runtime.InteropServices;

namespace AppInt
{
    [Guid("8837CA48-3F0E-45f5-B87E-732A38C12070")]
    public class AICToFile : ServicedComponent, IBTSAppIntegration
    {
        public AICToFile() : base()
        {
            
        }

        string IBTSAppIntegration.ProcessMessage(string strDocument)
        {
            try
            {
                XmlDocument xdoc = new XmlDocument();
                xdoc.LoadXml(strDocument);

                // Setting InnerText replaces all POHeader children; a missing node yields null and
                // throws here.
                xdoc.SelectSingleNode("CommonPO/POHeader").InnerText = "Message from AIC";

                xdoc.Save(@"C:\Temp\Output.xml");

                return strDocument;
            }
            catch (Exception e)
            {
                Debug.WriteLine(e.Message);
                // Rewraps with the original exception kept as the inner exception.
                throw new Exception(e.Message, e);
            }
        }
    }
}
