using System;
using System.Data;
using System.Data.OleDb;


namespace Microsoft.BizTalk {
	/// <summary>
	/// BizTalkTrackData to to access tracking data for individual submissions.
	/// </summary>
	public class BizTalkTrackData {
		/// <summary>
		/// One adapter is shared by all three methods. It is used only to copy ADO recordsets into
		/// DataSets and never needs its own connection or commands.
		/// </summary>
		private OleDbDataAdapter m_oledb;

		public BizTalkTrackData() {

			m_oledb = new System.Data.OleDb.OleDbDataAdapter();
		}
		/// <summary>
		/// Get a list of interchanges in a Dataset for a particular submission
		/// </summary>
		/// <param name="SubmissionID">
		/// SubmissionId for which the list of interchanges has to be returned 
		/// </param>

		public DataSet GetInterchanges(string SubmissionID) {
			System.Data.DataSet oDataSet = new System.Data.DataSet();
			// A new tracking COM object is created on every call and released before the method
			// returns, so no COM reference outlives a single request.
			Microsoft.BizTalk.BTSDocTrackingLib.IBizTalkTrackData oBizTalkTrackData = 
				new Microsoft.BizTalk.BTSDocTrackingLib.BTSDocTrackingClass();
			try {
				ADODB._Recordset rs = (ADODB._Recordset)oBizTalkTrackData.GetInterchanges(SubmissionID);
				// The table name given here is the name callers must use to find the rows in the
				// returned DataSet.
				m_oledb.Fill(oDataSet, rs, "dta_interchange_data");
			}
			catch (Exception e) {
				Console.WriteLine(e.Message);
				// The message is written to the console first, then passed on in a plain
				// Exception. The original exception is kept as the inner exception, so its type
				// and stack trace are still available.
				throw new Exception(e.Message, e);
			}
			finally { 
				// This releases the COM object straight away on success and on failure, instead of
				// waiting for garbage collection.
				System.Runtime.InteropServices.Marshal.ReleaseComObject(oBizTalkTrackData);
			}
			return oDataSet;				
		}
		/// <summary>
		/// Get a list of indocs in a Dataset for a particular submission
		/// </summary>
		/// <param name="SubmissionID">
		/// SubmissionId for which the list of indocs has to be returned 
		/// </param>

		public DataSet GetInDocDetails(string SubmissionID) {
			System.Data.DataSet oDataSet = new System.Data.DataSet();
			Microsoft.BizTalk.BTSDocTrackingLib.IBizTalkTrackData oBizTalkTrackData = 
				new Microsoft.BizTalk.BTSDocTrackingLib.BTSDocTrackingClass();
			try {
				ADODB._Recordset rs = (ADODB._Recordset)oBizTalkTrackData.GetInDocDetails(SubmissionID);
				m_oledb.Fill(oDataSet, rs, "dta_indoc_details");
			}
			catch (Exception e) {
				Console.WriteLine(e.Message);
				throw new Exception(e.Message, e);
			}
			finally { 
				System.Runtime.InteropServices.Marshal.ReleaseComObject(oBizTalkTrackData);
			}
			return oDataSet;				
		}
		/// <summary>
		/// Get a list of outdocs in a Dataset for a particular submission
		/// </summary>
		/// <param name="SubmissionID">
		/// SubmissionId for which the list of outdocs has to be returned 
		/// </param>

		public DataSet GetOutDocDetails(string SubmissionID) {
			System.Data.DataSet oDataSet = new System.Data.DataSet();
			Microsoft.BizTalk.BTSDocTrackingLib.IBizTalkTrackData oBizTalkTrackData = 
				new Microsoft.BizTalk.BTSDocTrackingLib.BTSDocTrackingClass();
			try {
				ADODB._Recordset rs = (ADODB._Recordset)oBizTalkTrackData.GetOutDocDetails(SubmissionID);
				m_oledb.Fill(oDataSet, rs, "dta_outdoc_details");
			}
			catch (Exception e) {
				Console.WriteLine(e.Message);
				throw new Exception(e.Message, e);
			}
			finally { 
				System.Runtime.InteropServices.Marshal.ReleaseComObject(oBizTalkTrackData);
			}
			return oDataSet;				
		}
	}
}
