using System.Diagnostics;
using System;
using Microsoft.BizTalk.BTSInterchangeLib;
using System.Runtime.InteropServices;// used to release interface pointers

namespace Microsoft.BizTalk
{
	/// <summary>
	/// A wrapper around BTSInterchangeLib.InterchangeClass to make submitting
	/// documents to Biztalk fast and simple.
	/// </summary>
	public class BTSInterchange
	{

		#region Vars
		public string SubmissionHandle = "";
		public BIZTALK_OPENNESS_TYPE OpennessType = BIZTALK_OPENNESS_TYPE.BIZTALK_OPENNESS_TYPE_NOTOPEN;
		public string DocName = "";
		public string SrcQualifier = "";
		public string SrcID = "";
		public string DestQualifier = "";
		public string DestID = "";
		public string ChannelName = "";
		public string FilePath = "";
		public string EnvelopeName = "";
		public int PassThrough = 0;
		private bool ParamSet = false;
		#endregion

		#region Constructors
		/// <summary>
		/// Constructor just sets the biztalk parameters that will BTSInterchangeLib.Submit be used
		/// </summary>
		/// <param name="enumOpennessType">Enum. BTSInterchangeLib.BIZTALK_OPENNESS_TYPE</param>
		/// <param name="sDocName">BizTalk Document name, ie "ELMEREX.Gateway.NLApplicationPost"</param>
		/// <param name="sSrcQualifier">Src Qualifier, used for tracking</param>
		/// <param name="sSrcID">Src ID, used for tracking</param>
		/// <param name="sDestQualifier">Destination Qualifier, used for tracking</param>
		/// <param name="sDestID">Destination ID, used for tracking</param>
		/// <param name="sChannelName">Biztalk channel, ie "chDest"</param>
		/// <param name="sFilePath">not used when submitting xml strings</param>
		/// <param name="sEnvelopeName">not used</param>
		/// <param name="nPassThrough">not used</param>
		public BTSInterchange(BIZTALK_OPENNESS_TYPE enumOpennessType,string sDocName, string sSrcQualifier, string sSrcID, string sDestQualifier, string sDestID, string sChannelName, string sFilePath, string sEnvelopeName, int nPassThrough)
		{

			SetParams(enumOpennessType,sDocName,sSrcQualifier,sSrcID,sDestQualifier,sDestID,sChannelName,sFilePath,sEnvelopeName,nPassThrough);

		}
	
		#endregion


		#region Methods


		/// <summary>
		/// Method sets the biztalk parameters that will BTSInterchangeLib.Submit be used.
		/// Can be used to change parameters at any point in execution.
		/// </summary>
		/// <param name="enumOpennessType">Enum. BTSInterchangeLib.BIZTALK_OPENNESS_TYPE</param>
		/// <param name="sDocName">BizTalk Document name, ie "ELMEREX.Gateway.NLApplicationPost"</param>
		/// <param name="sSrcQualifier">Src Qualifier, used for tracking</param>
		/// <param name="sSrcID">Src ID, used for tracking</param>
		/// <param name="sDestQualifier">Destination Qualifier, used for tracking</param>
		/// <param name="sDestID">Destination ID, used for tracking</param>
		/// <param name="sChannelName">Biztalk channel, ie "chDest"</param>
		/// <param name="sFilePath">not used when submitting xml strings</param>
		/// <param name="sEnvelopeName">not used</param>
		/// <param name="nPassThrough">not used</param>
		public void SetParams(BIZTALK_OPENNESS_TYPE enumOpennessType,string sDocName, string sSrcQualifier, string sSrcID, string sDestQualifier, string sDestID, string sChannelName, string sFilePath, string sEnvelopeName, int nPassThrough)
		{

			try
			{
				OpennessType = enumOpennessType;
				DocName = sDocName;
				SrcQualifier = sSrcQualifier;
				SrcID = sSrcID;
				DestQualifier = sDestQualifier;
				DestID = sDestID;
				ChannelName = sChannelName;
				FilePath = sFilePath;
				EnvelopeName = sEnvelopeName;
				PassThrough = nPassThrough;
				ParamSet = true; //can't submit without these params

			}
			catch(System.Exception sysExc)
			{
				System.Diagnostics.Debug.WriteLine(sysExc.Message);
				// The exception is rethrown as a plain System.Exception with the same message and
				// the original as InnerException. Callers that need the specific type must inspect
				// InnerException.
				throw new System.Exception(sysExc.Message, sysExc);
			}
		}//SetParams

		/// <summary>
		/// Method calls BTSInterchangeLib.Submit with saved BizTalk options set by the constructor or SetParams method
		/// </summary>
		/// <param name="sDocument">The document submit. In this layer it must be a raw xml string</param>
		/// <returns></returns>
		public string Submit(string sDocument)
		{
			try
			{
				// make sure the parameters were set
				if (!(ParamSet) && (sDocument == ""))
				{
					System.Exception sysExcParam = new System.Exception("Submission Parameters Not Set");
					throw new System.Exception(sysExcParam.Message, sysExcParam);
				}

				// Passing false for bSetParams means this call leaves the saved settings and
				// SubmissionHandle as they are.
				return Submit(OpennessType,sDocument,DocName, SrcQualifier, SrcID, DestQualifier, DestID, ChannelName, FilePath, EnvelopeName, PassThrough, false);
			}
			catch(System.Exception sysExc)
			{
				System.Diagnostics.Debug.WriteLine(sysExc.Message);
				// Any exception from the inner Submit arrives here already wrapped once, so it is
				// wrapped a second time. The original exception is then two InnerException levels
				// down.
				throw new System.Exception(sysExc.Message, sysExc);
			}

		}

		/// <summary>
		/// Method calls BTSInterchangeLib.Submit 
		/// </summary>
		/// <param name="enumOpennessType">Enum. BTSInterchangeLib.BIZTALK_OPENNESS_TYPE</param>
		/// <param name="sDocument">The document submit. In this layer it must be a raw xml string</param>
		/// <param name="sDocName">BizTalk Document name, ie "ELMEREX.Gateway.NLApplicationPost"</param>
		/// <param name="sSrcQualifier">Src Qualifier, used for tracking</param>
		/// <param name="sSrcID">Src ID, used for tracking</param>
		/// <param name="sDestQualifier">Destination Qualifier, used for tracking</param>
		/// <param name="sDestID">Destination ID, used for tracking</param>
		/// <param name="sChannelName">Biztalk channel, ie "chDest"</param>
		/// <param name="sFilePath">not used when submitting xml strings</param>
		/// <param name="sEnvelopeName">not used</param>
		/// <param name="nPassThrough">not used</param>
		/// <param name="bSetParams">If true, method will save BizTalk parameters for further use</param>
		/// <returns></returns>
		public string Submit(BIZTALK_OPENNESS_TYPE enumOpennessType,string sDocument,string sDocName, string sSrcQualifier, string sSrcID, string sDestQualifier, string sDestID, string sChannelName, string sFilePath, string sEnvelopeName, int nPassThrough,bool bSetParams)
		{
			// create a new instance of the biztalk Interchange class
			Interchange oInterchange = new InterchangeClass();
			string sSubmissionHandle = "";

			// A new Interchange object is created on every call and, when it is a COM object, released
			// in the finally block whether or not the submission throws, so this instance never holds an
			// interchange between calls.
			try
			{
				// submit the document to Biztalk
				sSubmissionHandle = oInterchange.Submit(enumOpennessType,sDocument,sDocName,sSrcQualifier,sSrcID,sDestQualifier,sDestID,sChannelName,sFilePath,sEnvelopeName,nPassThrough);

				// we can save the params set so the method could be used by other methods/classes
				if (bSetParams)
				{
					// The settings are saved only after the server has accepted the document. If
					// oInterchange.Submit throws, the earlier saved settings and SubmissionHandle
					// stay as they were.
					SetParams(enumOpennessType,sDocName,sSrcQualifier,sSrcID,sDestQualifier,sDestID,sChannelName,sFilePath,sEnvelopeName,nPassThrough);
					SubmissionHandle = sSubmissionHandle;
				}

				return sSubmissionHandle;

			}
			catch(System.Exception sysExc)
			{
				System.Diagnostics.Debug.WriteLine(sysExc.Message);
				throw new System.Exception(sysExc.Message, sysExc);
			}
			finally
			{
				// we need to release com object; an interchange that is no COM object has nothing to release
				if (Marshal.IsComObject(oInterchange))
					Marshal.ReleaseComObject(oInterchange);
			}

		}//Submit


		/// <summary>
		/// Method calls BTSInterchangeLib.SubmitSync with saved BizTalk options set by the constructor or SetParams method
		/// </summary>
		/// <param name="sDocument">The document submit. In this layer it must be a raw xml string</param>
		/// <param name="sResponseDocument">The response document from Biztalk in raw xml format</param>
		/// <returns></returns>
		public string SubmitSync(string sDocument, ref string sResponseDocument)
		{
			try
			{
				// make sure the parameters were set
				if (!(ParamSet) && (sDocument == ""))
				{
					System.Exception sysExcParam = new System.Exception("Submission Parameters Not Set");
					throw new System.Exception(sysExcParam.Message, sysExcParam);
				}

				// Passing false for bSetParams means this call leaves the saved settings and
				// SubmissionHandle as they are. The response is written through sResponseDocument.
				return SubmitSync(OpennessType,sDocument,DocName, SrcQualifier, SrcID, DestQualifier, DestID, ChannelName, FilePath, EnvelopeName, PassThrough, ref sResponseDocument, false);
			}
			catch(System.Exception sysExc)
			{
				System.Diagnostics.Debug.WriteLine(sysExc.Message);
				// Any exception from the inner SubmitSync arrives here already wrapped once, so it
				// is wrapped a second time. The original exception is then two InnerException
				// levels down.
				throw new System.Exception(sysExc.Message, sysExc);
			}


		}



		/// <summary>
		/// Method calls BTSInterchangeLib.SubmitSync 
		/// </summary>
		/// <param name="enumOpennessType">Enum. BTSInterchangeLib.BIZTALK_OPENNESS_TYPE</param>
		/// <param name="sDocument">The document submit. In this layer it must be a raw xml string</param>
		/// <param name="sResponseDocument">The response document from Biztalk in raw xml format</param>
		/// <param name="sDocName">BizTalk Document name, ie "ELMEREX.Gateway.NLApplicationPost"</param>
		/// <param name="sSrcQualifier">Src Qualifier, used for tracking</param>
		/// <param name="sSrcID">Src ID, used for tracking</param>
		/// <param name="sDestQualifier">Destination Qualifier, used for tracking</param>
		/// <param name="sDestID">Destination ID, used for tracking</param>
		/// <param name="sChannelName">Biztalk channel, ie "chDest"</param>
		/// <param name="sFilePath">not used when submitting xml strings</param>
		/// <param name="sEnvelopeName">not used</param>
		/// <param name="nPassThrough">not used</param>
		/// <param name="bSetParams">If true, method will save BizTalk parameters for further use</param>
		/// <returns></returns>
		public string SubmitSync(BIZTALK_OPENNESS_TYPE enumOpennessType,string sDocument,string sDocName, string sSrcQualifier, string sSrcID, string sDestQualifier, string sDestID, string sChannelName, string sFilePath, string sEnvelopeName, int nPassThrough, ref string sResponseDocument,bool bSetParams)
		{
			// create a new instance of the biztalk Interchange class
			Interchange oInterchange = new InterchangeClass();

			try
			{

				string sSubmissionHandle = "";

				// just neeeded for readability
				object oSubmissionHandle = null;
				// SubmitSync returns the handle and the response through by-ref object (VARIANT)
				// parameters. Both start as null.
				object oResponseDocument = null;

				// submit the document to Biztalk
				oInterchange.SubmitSync(enumOpennessType,sDocument,sDocName,sSrcQualifier,sSrcID,sDestQualifier,sDestID,sChannelName,sFilePath,sEnvelopeName,nPassThrough, ref oSubmissionHandle, ref oResponseDocument);

				// set the out params
				sSubmissionHandle = (string)oSubmissionHandle;
				// These casts assume the server returned strings. A null stays null, and a value
				// of any other type throws InvalidCastException, which the catch below wraps
				// again.
				sResponseDocument = (string) oResponseDocument;

				// we can save the params set so the method could be used by other methods/classes
				if (bSetParams)
				{
					// As in Submit, the settings and handle are saved only after the synchronous
					// call has returned without an exception.
					SetParams(enumOpennessType,sDocName,sSrcQualifier,sSrcID,sDestQualifier,sDestID,sChannelName,sFilePath,sEnvelopeName,nPassThrough);
					SubmissionHandle = sSubmissionHandle;
				}
			
				return sSubmissionHandle;

			}
			catch(System.Exception sysExc)
			{
				System.Diagnostics.Debug.WriteLine(sysExc.Message);
				throw new System.Exception(sysExc.Message, sysExc);
			}
			finally
			{
				// release com object, when it is one
				if (Marshal.IsComObject(oInterchange))
					Marshal.ReleaseComObject(oInterchange);
			}

		}  //end SubmitSync



		/// <summary>
		/// Method loop through a set of phone numbers and sends them a default message.
		/// </summary>
		public void SendAlerts(string[] sNumbers)
		{

			try
			{
				BTSInterchange oVZWAlerts = null;

				// A separate BTSInterchange is built so that sending alerts never changes this
				// instance's saved settings. With an empty document name, routing relies on the
				// destination openness type, the destination ID and the "chOpenDest" channel.
				oVZWAlerts = new BTSInterchange(BIZTALK_OPENNESS_TYPE.BIZTALK_OPENNESS_TYPE_DESTINATION,
					"",
					"",
					"ELMEREXClient",
					"",
					"http://www.msg.myvzw.com/messaging.jsp",
					"chOpenDest",
					"",
					"",
					1);


				
				// Each number is sent as its own submission. An exception on one number stops the
				// loop, and the numbers before it have already been submitted. An empty array
				// sends nothing, and a null array throws, which is then wrapped below.
				for (int i=0;i<sNumbers.Length;i++)
				{

					string sXml = "<TextMsg>";
					// The number is inserted into the XML without escaping, so it must not contain
					// characters such as '<' or '&'.
					sXml = sXml + "<SendTo>" + sNumbers[i] + "</SendTo>";
					sXml =  sXml + "<Subject>Alert Test</Subject>";
					sXml =  sXml + "<Message>To infinity and Beyond</Message>";
					// note we have omitted attachment tag
					sXml = sXml + "</TextMsg>";

					// submit the simple text message to the VZW alerts adapter
					oVZWAlerts.Submit(sXml);
					
					
				}
			}
			catch (System.Exception sysExc)
			{
				// This method writes the message to the console, while the other methods write to
				// the Debug output. Either way the exception is still rethrown wrapped.
				System.Console.WriteLine(sysExc.Message);
				throw new System.Exception(sysExc.Message,sysExc);
			}
		}//SendAlerts

 
		#endregion  //Methods

	}
}
