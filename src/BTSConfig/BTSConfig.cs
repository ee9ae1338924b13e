/*
 * Exposes the BizTalk configuration COM object and adds properties that turn its collections into
 * ADO.NET DataSets. The overridden members only forward to the base class. Each DataSet property
 * creates its own configuration object and casts one collection to an ADO recordset. It copies
 * that recordset into a new DataSet through the one shared OleDbDataAdapter, then releases the COM
 * object whether or not the copy succeeded. Nothing is cached, so each read queries again and
 * returns a separate DataSet.
 */
using System;
using System.Data;
using System.Data.OleDb;
using System.Runtime.InteropServices;

namespace Microsoft.BizTalk
{
	/// <summary>
	/// Inheriting from the interop class lets this type stand in wherever the COM configuration
	/// object is expected, while adding the DataSet views.
	/// </summary>
	public class BTSConfig : Microsoft.BizTalk.BTSObjectModelLib.BizTalkConfigClass
	{
		/// <summary>
		/// Created once per instance and reused by every DataSet property, only through its Fill
		/// overload that reads an ADO recordset, so no select command is set.
		/// </summary>
		private OleDbDataAdapter m_oledb;
		
		public BTSConfig()
		{
			m_oledb = new OleDbDataAdapter();
		}
		
		#region override methods
		/// <summary>
		/// These overrides add no behavior; each returns exactly what the base COM wrapper returns.
		/// </summary>
		public override object CreateChannel()
		{
			return base.CreateChannel();
		}

		public override object CreateDocument()
		{
			return base.CreateDocument();
		}

		public override object CreateEnvelope()
		{
			return base.CreateEnvelope();
		}

		public override object CreateOrganization()
		{
			return base.CreateOrganization();
		}

		public override object CreatePort()
		{
			return base.CreatePort();
		}

		public override object CreatePortGroup()
		{
			return base.CreatePortGroup();
		}

		public override object get_Certificates(Microsoft.BizTalk.BTSObjectModelLib.BIZTALK_STORE_TYPE StoreType, Microsoft.BizTalk.BTSObjectModelLib.BIZTALK_USAGE_TYPE UsageType, string NamePrefix)
		{
			return base.get_Certificates (StoreType, UsageType, NamePrefix);
		}

		public override object Channels
		{
			get
			{
				return base.Channels;
			}
		}
		#endregion

		public System.Data.DataSet DataSetChannels
		{
			get 
			{
				// A separate COM instance, not this object, supplies the data, so the overrides on
				// this class play no part in the DataSet properties.
				Microsoft.BizTalk.BTSObjectModelLib.BizTalkConfigClass bizTalkConfigClass = new Microsoft.BizTalk.BTSObjectModelLib.BizTalkConfigClass();
				System.Data.DataSet ds = new DataSet();
				try
				{
					ADODB._Recordset adoRs;
					// The cast expects Channels to return an ADO recordset; any other object
					// raises InvalidCastException, which the catch below wraps.
					adoRs = (ADODB._Recordset)bizTalkConfigClass.Channels;
					// Rows land in a DataTable named btconfig_channels.
					m_oledb.Fill(ds, adoRs, "btconfig_channels");
				}
				catch (Exception e)
				{
					Console.WriteLine(e.Message);
					// Callers receive a plain Exception with the same message; the original
					// exception and its type survive only as InnerException.
					throw new Exception(e.Message, e);
				}
				finally 
				{
					// Runs on success and failure alike, dropping the runtime callable wrapper's
					// reference so the COM object is not held until garbage collection.
					Marshal.ReleaseComObject(bizTalkConfigClass);				
				}

				return ds;
			}
		}
		
		#region override methods
		public override object Ports
		{
			get
			{
				return base.Ports;
			}
		}
		#endregion

		/// <summary>
		/// Same steps as DataSetChannels, reading Ports into table btconfig_ports.
		/// </summary>
		public System.Data.DataSet DataSetPorts
		{
			get
			{
				Microsoft.BizTalk.BTSObjectModelLib.BizTalkConfigClass bizTalkConfigClass = new Microsoft.BizTalk.BTSObjectModelLib.BizTalkConfigClass();
				System.Data.DataSet ds = new DataSet();
				try
				{
					ADODB._Recordset adoRs;
					adoRs = (ADODB._Recordset) bizTalkConfigClass.Ports;
					m_oledb.Fill(ds, adoRs, "btconfig_ports");
				}
				catch (Exception e)
				{
					Console.WriteLine(e.Message);
					throw new Exception(e.Message, e);
				}
				finally 
				{
					Marshal.ReleaseComObject(bizTalkConfigClass);				
				}

				return ds;
			}
		}
		#region override methods
				
		public override object PortGroups
		{
			get
			{
				return base.PortGroups;
			}
		}
		#endregion
		/// <summary>
		/// Same steps, reading PortGroups into table btconfig_portgroups.
		/// </summary>
		public System.Data.DataSet DataSetPortGroups
		{
			get
			{			
				Microsoft.BizTalk.BTSObjectModelLib.BizTalkConfigClass bizTalkConfigClass = new Microsoft.BizTalk.BTSObjectModelLib.BizTalkConfigClass();
				System.Data.DataSet ds = new DataSet();
				try
				{							
					ADODB._Recordset adoRs;
					adoRs = (ADODB._Recordset) bizTalkConfigClass.PortGroups;		
					m_oledb.Fill(ds, adoRs, "btconfig_portgroups");
				}
				catch (Exception e)
				{
					Console.WriteLine(e.Message);
					throw new Exception(e.Message, e);
				}
				finally 
				{
					Marshal.ReleaseComObject(bizTalkConfigClass);				
				}

				return ds;
			}
		}

		#region override methods
	
		public override object Documents
		{
			get
			{
				return base.Documents;
			}
		}
		#endregion

		/// <summary>
		/// Same steps, reading Documents into table btconfig_documents.
		/// </summary>
		public System.Data.DataSet DataSetDocuments
		{
			get
			{
				Microsoft.BizTalk.BTSObjectModelLib.BizTalkConfigClass bizTalkConfigClass = new Microsoft.BizTalk.BTSObjectModelLib.BizTalkConfigClass();
				System.Data.DataSet ds = new DataSet();
				try
				{							
					ADODB._Recordset adoRs;
					adoRs = (ADODB._Recordset) bizTalkConfigClass.Documents;
					m_oledb.Fill(ds, adoRs, "btconfig_documents");
				}
				catch (Exception e)
				{
					Console.WriteLine(e.Message);
					throw new Exception(e.Message, e);
				}
				finally 
				{
					Marshal.ReleaseComObject(bizTalkConfigClass);				
				}

				return ds;
			}
		}			
		#region override methods

		public override object Envelopes
		{
			get
			{
				return base.Envelopes;
			}
		}
		#endregion

		/// <summary>
		/// Same steps, reading Envelopes into table btconfig_envelopes.
		/// </summary>
		public System.Data.DataSet DataSetEnvelopes
		{
			get
			{
				Microsoft.BizTalk.BTSObjectModelLib.BizTalkConfigClass bizTalkConfigClass = new Microsoft.BizTalk.BTSObjectModelLib.BizTalkConfigClass();
				System.Data.DataSet ds = new DataSet();
				try
				{							
					ADODB._Recordset adoRs;
					adoRs = (ADODB._Recordset) bizTalkConfigClass.Envelopes;
	
					m_oledb.Fill(ds, adoRs, "btconfig_envelopes");
				}
				catch (Exception e)
				{
					Console.WriteLine(e.Message);
					throw new Exception(e.Message, e);
				}
				finally 
				{
					Marshal.ReleaseComObject(bizTalkConfigClass);				
				}
				return ds;
			}
		}	
		#region override methods

		public override object Organizations
		{
			get
			{
				return base.Organizations;
			}
		}
		#endregion
		/// <summary>
		/// Same steps, reading Organizations into table btconfig_organizations.
		/// </summary>
		public System.Data.DataSet DataSetOrganizations
		{
			get
			{
				Microsoft.BizTalk.BTSObjectModelLib.BizTalkConfigClass bizTalkConfigClass = new Microsoft.BizTalk.BTSObjectModelLib.BizTalkConfigClass();
				System.Data.DataSet ds = new DataSet();
				try
				{
					ADODB._Recordset adoRs;
					adoRs = (ADODB._Recordset) bizTalkConfigClass.Organizations;
					m_oledb.Fill(ds, adoRs, "btconfig_organizations");
				}
				catch (Exception e)
				{
					Console.WriteLine(e.Message);
					throw new Exception(e.Message, e);
				}
				finally 
				{
					Marshal.ReleaseComObject(bizTalkConfigClass);				
				}
				return ds;
			}
		}
	}
}
