/*
 * Loads XML either from a file path or from a string, overwrites four attributes on the
 * CommonPO/POHeader element, and returns the rewritten document as a string.
 */
namespace CustPreProcessor
{
    using System;
    using Microsoft.BizTalk.BTSComponentsLib;
    using System.IO;
    using System.Diagnostics;
    using System.Runtime.InteropServices;
    using System.Xml;
    using System.Xml.Schema;
    using System.Xml.XPath;
    using System.EnterpriseServices;

    [Guid("2044B510-19BC-4f24-8E3B-59AB98A54667")]
    public class CustomProcess : ServicedComponent, IBTSCustomProcess
    {
        public CustomProcess()
        {
        }

        void IBTSCustomProcess.Execute(object vDataIn, int nCodePageIn, bool bIsFilePath,
            ref object nCodePageOut, ref object vDataOut)
        {
            // The code page is passed back unchanged.
            nCodePageOut = nCodePageIn;
            try
            {
                // vDataIn is a file path, or the data itself when bIsFilePath is false.
                using (FileStream fs = bIsFilePath ? new FileStream((string)vDataIn, FileMode.Open, FileAccess.Read, FileShare.ReadWrite) : null)
                {
                    try
                    {
                        XmlDocument doc1 = new XmlDocument();
                        // With no resolver, external resources referenced by the document are not
                        // fetched while loading.
                        doc1.XmlResolver = null;
                        if (bIsFilePath) doc1.Load(fs); else doc1.LoadXml((string)vDataIn);

                        // The path is relative to the document node, so the root element must be
                        // CommonPO. A missing element or attribute throws, which the catch below
                        // wraps.
                        doc1.SelectSingleNode(@"CommonPO/POHeader").Attributes.GetNamedItem("Purpose").Value = "XX";
                        doc1.SelectSingleNode(@"CommonPO/POHeader").Attributes.GetNamedItem("Type").Value = "YY";
                        doc1.SelectSingleNode(@"CommonPO/POHeader").Attributes.GetNamedItem("Number").Value = "ZZ";
                        // This is the local date, formatted as a four-digit year, month and day.
                        doc1.SelectSingleNode(@"CommonPO/POHeader").Attributes.GetNamedItem("CreationDate").Value = DateTime.Now.ToString("yyyy-MM-dd");

                        // The output is always a string, even when the input was a file path.
                        vDataOut = doc1.OuterXml;
                    }
                    catch (Exception ex)
                    {
                        Debug.WriteLine(ex.Message);
                        throw new Exception(ex.Message, ex);
                    }
                }
            }
            catch (Exception ex)
            {
                Debug.WriteLine(ex.Message);
                // Errors from the inner block arrive here already wrapped, so they reach the
                // caller nested twice with the same message.
                throw new Exception(ex.Message, ex);
            }
        }

        void IBTSCustomProcess.SetContext(IBTSCustomProcessContext context)
        {
        }
    }
}
