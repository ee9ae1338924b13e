<%@ WebService Language="C#" Class="Supplier_services" %>
// Stand-in for the e-procurement supplier's web service: the two calls that Test_supplier's proxy
// makes, in its namespace and element names. Each answers with what the document it received
// carries.
using System.Collections.Generic;
using System.Web.Services;
using System.Xml.Serialization;

[WebService(Namespace = "http://tempuri.org/")]
public class Supplier_services : WebService
{
    [WebMethod]
    public string Process_PO(PurchaseOrder CommonPO)
    {
        List<string> orders = new List<string>();
        foreach (Header header in CommonPO.POHeader ?? new Header[0])
            orders.Add(header.Number);
        int items = CommonPO.Item == null ? 0 : CommonPO.Item.Length;
        return "Supplier received PO " + string.Join(", ", orders.ToArray()) + " with " + items + " items";
    }

    [WebMethod]
    public string Process_payment(CommonPayment CommonPayment)
    {
        List<string> payments = new List<string>();
        foreach (PaymentHeader header in CommonPayment.PaymentHeader ?? new PaymentHeader[0])
            payments.Add("invoice " + header.InvoiceNumber + " (PO " + header.PONumber + ")");
        return "Supplier received payment for " + string.Join(", ", payments.ToArray());
    }
}

public class PurchaseOrder
{
    [XmlElement("POHeader")] public Header[] POHeader;
    [XmlElement("Item")] public Item[] Item;
}

public class Header
{
    [XmlAttribute] public string Number;
}

public class Item
{
}

public class CommonPayment
{
    [XmlElement("PaymentHeader")] public PaymentHeader[] PaymentHeader;
}

public class PaymentHeader
{
    [XmlAttribute] public string InvoiceNumber;
    [XmlAttribute] public string PONumber;
}
