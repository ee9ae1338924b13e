<%@ WebService Language="C#" Class="Hub_services" %>
// Stand-in for the e-procurement hub's web service: the two calls that Test's proxy makes, in its
// namespace and element names. Each answers with what the document it received carries.
using System.Collections.Generic;
using System.Web.Services;
using System.Xml.Serialization;

[WebService(Namespace = "http://tempuri.org/")]
public class Hub_services : WebService
{
    [WebMethod]
    public string Process_invoice(CommonInvoice CommonInvoice)
    {
        List<string> invoices = new List<string>();
        foreach (InvoiceHeader header in CommonInvoice.InvoiceHeader ?? new InvoiceHeader[0])
            invoices.Add(header.Number + " (PO " + header.PONumber + ")");
        int items = CommonInvoice.Item == null ? 0 : CommonInvoice.Item.Length;
        return "Hub received invoice " + string.Join(", ", invoices.ToArray()) + " with " + items + " items";
    }

    [WebMethod]
    public string Process_paymentack(Ack_Header[] PaymentAck)
    {
        List<string> acks = new List<string>();
        foreach (Ack_Header ack in PaymentAck ?? new Ack_Header[0])
            acks.Add("PO " + ack.PONumber + " of " + ack.Customer);
        return "Hub received payment acknowledgement for " + string.Join(", ", acks.ToArray());
    }
}

public class CommonInvoice
{
    [XmlElement("InvoiceHeader")] public InvoiceHeader[] InvoiceHeader;
    [XmlElement("Item")] public Item[] Item;
}

public class InvoiceHeader
{
    [XmlAttribute] public string Number;
    [XmlAttribute] public string PONumber;
}

public class Item
{
}

public class Ack_Header
{
    [XmlAttribute] public string PONumber;
    [XmlAttribute] public string Customer;
}
