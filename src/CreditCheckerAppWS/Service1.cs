using System;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.Web;
using System.Web.Services;
using System.Reflection;
using System.Runtime.InteropServices;
using Microsoft.Win32;

namespace CreditCheckerAppWS 
{
	/// <summary>
	/// Summary description for Service1.
	/// </summary>
	public class Service1 : System.Web.Services.WebService
	{
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components = null;
		public Service1()
		{
			//CODEGEN: This call is required by the ASP.NET Web Services Designer
			InitializeComponent();

		}

		#region Component Designer generated code
		
		//Required by the Web Services Designer 
		private void InitializeComponent()
		{
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if(disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);		
		}
		
		#endregion        
		/// <summary>
		/// Runs a BizTalk Scheduler Service Sked.  
		/// </summary>
		public string RunSked(string skedMoniker, int accountNo)
		{
			Type t;
			object ctlm = null;
			try
			{
				// Get the Http Moniker and Bind to the sked.
				ctlm = Marshal.BindToMoniker(skedMoniker);

				// Load the Sked via reflection
				t = ctlm.GetType();

				//Load the Sked via reflection                
				object objResult;
				// Start must precede the query: IsCreditApproved is read after StartCreditCheck
				// has run for this account, on the same bound instance.
				objResult = t.InvokeMember("StartCreditCheck",
					BindingFlags.InvokeMethod, 
					null,
					ctlm, 
					new Object[1]{accountNo});

				objResult = t.InvokeMember("IsCreditApproved",
					BindingFlags.InvokeMethod, 
					null,
					ctlm, 
					null);

				// The late-bound call returns object; this unboxing cast throws
				// InvalidCastException if the component returns anything but a bool, which the
				// catch below rewraps.
				Boolean b = (Boolean) objResult;
				if (b)
					return("Credit Approved");
				else
					return("Credit Denied");
			}
			catch (System.Exception ex) 
			{
				Debug.WriteLine(ex.Message);
				// Rethrowing as a plain Exception keeps the original as InnerException, but
				// callers lose the specific exception type.
				throw new System.Exception(ex.Message, ex);
			}
		}

		[WebMethod] 
		public string CheckCredit(int AccountNumber) 
		{
			string skedLocation;
			// Opened read-only; a missing key is treated as a configuration error rather than a
			// default location.
			RegistryKey regKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Microsoft\\BizTalk Server\\sample\\CreditCheckNetOAS", false);
			if (regKey != null) 
			{
				// If the key exists but Sked_path is absent, this yields null and the failure
				// surfaces only when binding the moniker.
				skedLocation = (string) regKey.GetValue("Sked_path");
				regKey.Close();
			}
			else 
			{
				throw new ApplicationException("no registry entry for Sked_path");
			}

			return(RunSked(skedLocation, AccountNumber));
		}
	}
}
