/*
 * Serves as a manual test harness for the hub web service. Main runs a form with two buttons. Each
 * click handler reads a sample XML instance from a fixed local path, deserializes it with
 * XmlSerializer into a proxy type from Test.localhost, and sends it through a new Hub_services
 * client. It then shows the string the service returns in a message box. The handlers share no
 * state, so they can be clicked in any order.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using Test.localhost;
using System.IO;
using System.Xml.Serialization;
namespace Test
{
	/// <summary>
	/// Summary description for Form1.
	/// </summary>
	public class Form1 : System.Windows.Forms.Form
	{
		private System.Windows.Forms.Button button1;
		private System.Windows.Forms.Button button2;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public Form1()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.button1 = new System.Windows.Forms.Button();
			this.button2 = new System.Windows.Forms.Button();
			this.SuspendLayout();
			// 
			// button1
			// 
			this.button1.Location = new System.Drawing.Point(80, 48);
			this.button1.Name = "button1";
			this.button1.Size = new System.Drawing.Size(120, 23);
			this.button1.TabIndex = 0;
			this.button1.Text = "Test Invoice";
			this.button1.Click += new System.EventHandler(this.button1_Click);
			// 
			// button2
			// 
			this.button2.Location = new System.Drawing.Point(88, 136);
			this.button2.Name = "button2";
			this.button2.Size = new System.Drawing.Size(120, 23);
			this.button2.TabIndex = 1;
			this.button2.Text = "Test PaymentAck";
			this.button2.Click += new System.EventHandler(this.button2_Click);
			// 
			// Form1
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(6, 15);
			this.ClientSize = new System.Drawing.Size(292, 268);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.button2,
																		  this.button1});
			this.Name = "Form1";
			this.Text = "Form1";
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// The main entry point for the application.
		/// </summary>
		[STAThread]
		static void Main() 
		{
			Application.Run(new Form1());
		}

		private void button1_Click(object sender, System.EventArgs e)
		{
			CommonInvoice objCommonInvoice;
			XmlSerializer  commonInvoiceSerializer = new XmlSerializer(typeof(CommonInvoice));
			// The using block closes the file once Deserialize returns. A missing file, or a root
			// element other than CommonInvoice, throws, and nothing here catches it.
			using (FileStream fsread=new FileStream(@"c:\eProcurementSample\Instances\CommonInvoice_Instance.xml", FileMode.Open, FileAccess.Read))
				objCommonInvoice = (CommonInvoice)commonInvoiceSerializer.Deserialize( fsread);
			Hub_services test = new Hub_services ();
			string s= test.Process_invoice(objCommonInvoice);
			System.Windows.Forms.MessageBox.Show(s);
		}

		private void button2_Click(object sender, System.EventArgs e)
		{
			PaymentAck objPaymentAck;
			XmlSerializer  PaymentAckSerializer = new XmlSerializer (typeof(PaymentAck ));
			
			using (FileStream fsread=new FileStream(@"c:\eProcurementSample\Instances\Paymentack_Instance.xml", FileMode.Open, FileAccess.Read))
				objPaymentAck = (PaymentAck )PaymentAckSerializer.Deserialize( fsread);
			Hub_services test = new Hub_services ();
			// Only the Ack_Header array is passed, because the operation takes the array. The
			// proxy wraps it again in a PaymentAck element on the wire.
			string s= test.Process_paymentack(objPaymentAck .Ack_Header);
			System.Windows.Forms.MessageBox.Show(s);

		}
	}
}
