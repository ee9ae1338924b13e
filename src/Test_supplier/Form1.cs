namespace Test_supplier
{
	using System;
	using System.Drawing;
	using System.ComponentModel;
	using System.Windows.Forms;
	using System.IO;
	using System.Xml.Serialization;
	
	using Test_supplier.localhost ;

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
			this.button1.Location = new System.Drawing.Point(133, 89);
			this.button1.Name = "button1";
			this.button1.Size = new System.Drawing.Size(123, 28);
			this.button1.TabIndex = 0;
			this.button1.Text = "Test_PO";
			this.button1.Click += new System.EventHandler(this.button1_Click);
			// 
			// button2
			// 
			this.button2.Location = new System.Drawing.Point(144, 200);
			this.button2.Name = "button2";
			this.button2.Size = new System.Drawing.Size(112, 32);
			this.button2.TabIndex = 1;
			this.button2.Text = "Test_payment";
			this.button2.Click += new System.EventHandler(this.button2_Click);
			// 
			// Form1
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(6, 15);
			this.ClientSize = new System.Drawing.Size(373, 336);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {this.button2,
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
			Supplier_services oSupplier_services = new Supplier_services();

			//To test the web service, create the PurchaseOrder class by deserializing
			//the instance in CommonPO_Instance.xml
			XmlSerializer oPO_serializer = new XmlSerializer(typeof(PurchaseOrder));
   			// The path is fixed; if the file is absent, FileStream throws here and no request is
   			// sent.
			PurchaseOrder oCommonPO;
			// The file's root element must be CommonPO, as set by XmlRoot on PurchaseOrder, or
			// Deserialize throws InvalidOperationException.
   			using (FileStream PO_stream = new FileStream("c:\\eProcurementSample\\Instances\\CommonPO_Instance.xml",FileMode.Open, FileAccess.Read))
				oCommonPO = (PurchaseOrder) oPO_serializer.Deserialize(PO_stream);
			// The file is released before the web call, which may block for the whole network
			// round trip.
			// The call runs on the UI thread, so the form stops responding until the reply arrives
			// or the proxy times out.
			string sResponse = oSupplier_services.Process_PO(oCommonPO);
			MessageBox.Show(sResponse);
		}

		private void button2_Click(object sender, System.EventArgs e)
		{
			Supplier_services oSupplier_services = new Supplier_services();

			//To test the web service, create the CommonPayment class by deserializing
			//the instance in CommonPayment_Instance.xml
			XmlSerializer oPayment_serializer = new XmlSerializer(typeof(CommonPayment));
			CommonPayment oCommonPayment;
			// Here the root element must be CommonPayment.
   			using (FileStream Payment_stream = new FileStream("c:\\eProcurementSample\\Instances\\CommonPayment_Instance.xml",FileMode.Open, FileAccess.Read))
				oCommonPayment = (CommonPayment) oPayment_serializer.Deserialize(Payment_stream);
			string sResponse = oSupplier_services.Process_payment(oCommonPayment);
			MessageBox.Show(sResponse);
		}
	}
}
