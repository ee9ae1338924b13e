/*
 * Writes six routing fields of an incoming Commerce Server dictionary to a log file, and its
 * working_data field to a separate text file. Execute needs SetConfigData to have set both paths
 * first. GetConfigData returns the current paths in a new dictionary. Execute returns 0 on success
 * and 2 when reading or writing a field throws.
 */
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.EnterpriseServices;
using Microsoft.CommerceServer.Interop;

namespace PipeCompCS
{
	[GuidAttribute("01550D4B-105E-4b7b-9C35-33DD4D079B13")]
	public class AICPipeCompCS : ServicedComponent, IPipelineComponent, IPipelineComponentAdmin
	{
		private string m_strFileLocation;
		private string m_strLogFileLocation;
		
		int IPipelineComponent.Execute(object dispOrder,object dispContext,int Flags)
		{	
			// Both writers open outside the try, so a failure to open either file goes to the
			// caller instead of returning 2; each writer replaces its file's existing contents.
			using (StreamWriter txtFile = new StreamWriter(m_strFileLocation))
			{
				using (StreamWriter logFile = new StreamWriter(m_strLogFileLocation))
				{
					try
					{
						//The input to this Pipeline component is a Dictionary object.
						Microsoft.CommerceServer.Runtime.IDictionary Dict =
							(Microsoft.CommerceServer.Runtime.IDictionary)dispOrder;

						logFile.WriteLine(Dict["Src_ID_Type"]);
						logFile.WriteLine(Dict["Src_ID_Value"]);
						logFile.WriteLine(Dict["Dest_ID_Type"]);
						logFile.WriteLine(Dict["Dest_ID_Value"]);
						logFile.WriteLine(Dict["Document_Name"]);
						logFile.WriteLine(Dict["Tracking_ID"]);
						txtFile.WriteLine(Dict["working_data"]);
					}
					catch(Exception e) {
						System.Diagnostics.Debug.WriteLine(e.Message);
						// Returning inside the using blocks still disposes both writers, which
						// flushes any lines written before the exception.
						return 2;
					}
				}
			}

			return 0;
		}

		void IPipelineComponent.EnableDesign(int Enable)
		{
		}

		object IPipelineComponentAdmin.GetConfigData()
		{
		   Microsoft.CommerceServer.Runtime.IDictionary Dict =
			   new Microsoft.CommerceServer.Runtime.DictionaryClass();
			
			Dict["File_Location"] = m_strFileLocation;
			Dict["LogFile_Location"] = m_strLogFileLocation;
			return Dict;
		}

		void IPipelineComponentAdmin.SetConfigData(object ConfigDictionary)
		{
			Microsoft.CommerceServer.Runtime.IDictionary Dict =
				(Microsoft.CommerceServer.Runtime.IDictionary)ConfigDictionary;
				
			// A DBNull or empty value falls back to a fixed default path; any other non-string
			// value makes the cast throw.
			if (Dict["File_Location"] is DBNull) m_strFileLocation = "C:\\Temp\\BTSout.txt";
			else if (((string)Dict["File_Location"]).Length == 0) m_strFileLocation = "C:\\Temp\\BTSout.txt";
			else m_strFileLocation = (string)Dict["File_Location"];
		
			if (Dict["LogFile_Location"] is DBNull) m_strLogFileLocation = "C:\\Temp\\BTSlog.txt";
			else if (((string)Dict["LogFile_Location"]).Length == 0) m_strLogFileLocation = "C:\\Temp\\BTSlog.txt";
			else m_strLogFileLocation = (string)Dict["LogFile_Location"];
		}
	}
}
