/*
 * All reading goes through Read<T>, which opens an instance file via Repo and deserializes it as
 * T. Each file's root element must therefore match T's XML root, or Deserialize throws before any
 * call is sent. Each test then checks that the served replies quote identifiers taken from the
 * instance files.
 */
using System.IO;
using System.Xml.Serialization;
using Xunit;

namespace SuiteTests
{
    /// <summary>Test's and Test_supplier's calls: the instance file deserialized as the form does,
    /// sent through the proxy to the served stand-ins.</summary>
    public class ProxyTests
    {
        static T Read<T>(string file)
        {
            using (FileStream stream = new FileStream(Repo.Instance(file), FileMode.Open, FileAccess.Read))
                return (T)new XmlSerializer(typeof(T)).Deserialize(stream);
        }

        [Fact]
        public void Hub_answers_the_invoice_and_the_payment_acknowledgement()
        {
            var hub = new Test.localhost.Hub_services();
            Assert.Contains("INV-2001", hub.Process_invoice(Read<Test.localhost.CommonInvoice>("CommonInvoice_Instance.xml")));
            // Only the Ack_Header array is sent, and the reply must name both orders it
            // acknowledges, PO-1001 and PO-1002.
            string ack = hub.Process_paymentack(Read<Test.localhost.PaymentAck>("Paymentack_Instance.xml").Ack_Header);
            Assert.Contains("PO-1001", ack);
            Assert.Contains("PO-1002", ack);
        }

        [Fact]
        public void Supplier_answers_the_order_and_the_payment()
        {
            var supplier = new Test_supplier.localhost.Supplier_services();
            // The reply must give the order number and count the order's two items.
            Assert.Contains("PO-1001 with 2 items", supplier.Process_PO(Read<Test_supplier.localhost.PurchaseOrder>("CommonPO_Instance.xml")));
            // The payment reply is checked for the invoice it pays, INV-2002.
            Assert.Contains("INV-2002", supplier.Process_payment(Read<Test_supplier.localhost.CommonPayment>("CommonPayment_Instance.xml")));
        }
    }
}
