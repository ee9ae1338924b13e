/*
 * Defines a SOAP client for the hub service and the XmlSerializer classes for the messages it
 * carries. Hub_services inherits SoapHttpClientProtocol, and its constructor sets the endpoint.
 * Each of its two operations has a blocking method plus a Begin/End pair, and all of them pass the
 * arguments to Invoke or BeginInvoke and cast element 0 of the result array to string. The data
 * classes form trees rooted at CommonInvoice or PaymentAck: array fields become repeated child
 * elements and scalar fields become attributes. Value-typed attributes are paired with a Specified
 * flag, which decides whether the attribute is written and records whether it was read.
 */
namespace Test.localhost {
    using System.Xml.Serialization;
    using System.Web.Services;
    using System;
    using System.Web.Services.Protocols;
    using System.ComponentModel;
    using System.Diagnostics;
    
    
    /// <summary>
    /// DebuggerStepThrough makes the debugger step over these members. The binding attribute names
    /// the SOAP binding and namespace that the methods below belong to.
    /// </summary>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="Hub_servicesSoap", Namespace="http://tempuri.org/")]
    public class Hub_services : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Every new instance points at the same local endpoint. A caller that needs another server
        /// sets Url after construction and before the first call.
        /// </summary>
        public Hub_services() {
            this.Url = "http://localhost/E_proc_Hub_ws/Hub_services.asmx";
        }
        
        /// <summary>
        /// The SOAP action and both namespaces are sent with the request to identify the operation.
        /// Wrapped puts the argument inside a Process_invoice element. Literal serializes it by the
        /// XmlSerializer attributes on the classes below rather than by SOAP encoding.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Process_invoice", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public string Process_invoice([System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] CommonInvoice CommonInvoice) {
            // Invoke sends the request and blocks until the reply arrives. A SOAP fault comes back
            // as a thrown SoapException. Because there are no out parameters, the result array
            // holds only the return value.
            object[] results = this.Invoke("Process_invoice", new object[] {
                        CommonInvoice});
            // The cast yields null when the reply element is nil, which IsNullable=true on the
            // return value permits.
            return ((string)(results[0]));
        }
        
        /// <summary>
        /// Starts the same call without blocking, and the callback runs when the reply arrives. The
        /// IAsyncResult returned here must be handed to EndProcess_invoice to get the string.
        /// </summary>
        public System.IAsyncResult BeginProcess_invoice(CommonInvoice CommonInvoice, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("Process_invoice", new object[] {
                        CommonInvoice}, callback, asyncState);
        }
        
        /// <summary>
        /// EndInvoke waits if the call is still running and rethrows any fault it hit. Errors
        /// therefore surface here rather than in the Begin call.
        /// </summary>
        public string EndProcess_invoice(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((string)(results[0]));
        }
        
        /// <summary>
        /// The array goes out as a PaymentAck element holding one Ack_Header element per item.
        /// IsNullable=true on XmlArray means a null array is sent as a nil PaymentAck element
        /// rather than left out.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Process_paymentack", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public string Process_paymentack([System.Xml.Serialization.XmlArrayAttribute(IsNullable=true)] [System.Xml.Serialization.XmlArrayItemAttribute(IsNullable=false)] Ack_Header[] PaymentAck) {
            // Follows the same blocking pattern as Process_invoice: faults throw, and element 0 is
            // the string reply.
            object[] results = this.Invoke("Process_paymentack", new object[] {
                        PaymentAck});
            return ((string)(results[0]));
        }
        
        /// <summary>
        /// Asynchronous counterpart of Process_paymentack; pair it with EndProcess_paymentack using
        /// the returned IAsyncResult.
        /// </summary>
        public System.IAsyncResult BeginProcess_paymentack(Ack_Header[] PaymentAck, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("Process_paymentack", new object[] {
                        PaymentAck}, callback, asyncState);
        }
        
        public string EndProcess_paymentack(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((string)(results[0]));
        }
    }
    
    /// <summary>
    /// XmlElement on an array field means there is no wrapper element. Each Ack_Header child of the
    /// root becomes one array entry, so a document with three of them yields an array of length
    /// three.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("PaymentAck")]
    public class PaymentAck {
        
        [System.Xml.Serialization.XmlElementAttribute("Ack_Header")]
        public Ack_Header[] Ack_Header;
    }
    
    /// <summary>
    /// Both values are attributes of the Ack_Header element, and an attribute absent from the XML
    /// leaves its field null.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("Ack_Header")]
    public class Ack_Header {
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PONumber;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Customer;
    }
    
    /// <summary>
    /// XmlRoot applies only when a class is the document root. When a class from this file sits
    /// inside another, the element name comes from the XmlElement on the parent field. Fields are
    /// written in declaration order, each array as a run of same-named sibling elements.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("CommonInvoice")]
    public class CommonInvoice {
        
        [System.Xml.Serialization.XmlElementAttribute("InvoiceHeader")]
        public InvoiceHeader[] InvoiceHeader;
        
        [System.Xml.Serialization.XmlElementAttribute("ReferenceNumber")]
        public ReferenceNumber[] ReferenceNumber;
        
        [System.Xml.Serialization.XmlElementAttribute("Seller")]
        public Seller[] Seller;
        
        [System.Xml.Serialization.XmlElementAttribute("Buyer")]
        public Buyer[] Buyer;
        
        [System.Xml.Serialization.XmlElementAttribute("InvoiceTermsOfSale")]
        public InvoiceTermsOfSale[] InvoiceTermsOfSale;
        
        [System.Xml.Serialization.XmlElementAttribute("Item")]
        public Item[] Item;
        
        [System.Xml.Serialization.XmlElementAttribute("InvoiceSummary")]
        public InvoiceSummary[] InvoiceSummary;
    }
    
    /// <summary>
    /// DataType date writes these DateTime fields as xs:date, so only the calendar day is kept and
    /// any time of day is lost on a round trip.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("InvoiceHeader")]
    public class InvoiceHeader {
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="date")]
        public System.DateTime Date;
        
        /// <summary>
        /// XmlSerializer pairs this flag with Date by its name. When the flag is false the Date
        /// attribute is not written, and reading sets it to true when the attribute is present.
        /// XmlIgnore keeps the flag itself out of the XML, and the same rule holds for every other
        /// Specified field in this file.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool DateSpecified;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Number;
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="date")]
        public System.DateTime PODate;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool PODateSpecified;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PONumber;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Type;
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="date")]
        public System.DateTime ShipDate;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ShipDateSpecified;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ReturnURL;
    }
    
    /// <summary>
    /// Weight and Volume are optional floats with Specified flags, and their unit attributes are
    /// plain strings written alongside them.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("ShipDetail")]
    public class ShipDetail {
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float Weight;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool WeightSpecified;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string WeightUnitOfMeasure;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float Volume;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool VolumeSpecified;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string VolumeUnitOfMeasure;
    }
    
    [System.Xml.Serialization.XmlRootAttribute("CarrierDetail")]
    public class CarrierDetail {
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Routing;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ReferenceID;
    }
    
    /// <summary>
    /// TaxDue and TaxPercent are optional floats with Specified flags, while TaxCode and TaxID are
    /// kept as strings.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("InvoiceTaxReference")]
    public class InvoiceTaxReference {
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string TaxCode;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float TaxDue;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool TaxDueSpecified;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float TaxPercent;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool TaxPercentSpecified;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string TaxID;
    }
    
    /// <summary>
    /// Amount is a float, which holds about seven significant digits. A total of 12345678.9 is
    /// stored as 12345679, so cents are lost on amounts of this size.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("InvoiceTotal")]
    public class InvoiceTotal {
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float Amount;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool AmountSpecified;
    }
    
    /// <summary>
    /// Groups the invoice-level totals, taxes, carrier details and shipping details, each as an
    /// unwrapped array of child elements.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("InvoiceSummary")]
    public class InvoiceSummary {
        
        [System.Xml.Serialization.XmlElementAttribute("InvoiceTotal")]
        public InvoiceTotal[] InvoiceTotal;
        
        [System.Xml.Serialization.XmlElementAttribute("InvoiceTaxReference")]
        public InvoiceTaxReference[] InvoiceTaxReference;
        
        [System.Xml.Serialization.XmlElementAttribute("CarrierDetail")]
        public CarrierDetail[] CarrierDetail;
        
        [System.Xml.Serialization.XmlElementAttribute("ShipDetail")]
        public ShipDetail[] ShipDetail;
    }
    
    /// <summary>
    /// DiscountDaysDue and NetDays are int attributes, so the XML value must be a whole number or
    /// deserialization throws.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("ItemTermsOfSale")]
    public class ItemTermsOfSale {
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float DiscountPercent;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool DiscountPercentSpecified;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int DiscountDaysDue;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool DiscountDaysDueSpecified;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int NetDays;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool NetDaysSpecified;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Description;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PaymentMethod;
    }
    
    [System.Xml.Serialization.XmlRootAttribute("ItemDescription")]
    public class ItemDescription {
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Type;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Description;
    }
    
    /// <summary>
    /// Amount and Multiplier are independent optional floats. These classes do not decide which of
    /// the two applies to an item.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("DiscountInfo")]
    public class DiscountInfo {
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float Amount;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool AmountSpecified;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float Multiplier;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool MultiplierSpecified;
    }
    
    [System.Xml.Serialization.XmlRootAttribute("ItemTaxReference")]
    public class ItemTaxReference {
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Description;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float Amount;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool AmountSpecified;
    }
    
    /// <summary>
    /// LineNumber is a string, so a value such as "001" keeps its leading zeros. Quantity, Price
    /// and QuantityDiff are floats, each with its own Specified flag.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("ItemHeader")]
    public class ItemHeader {
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string LineNumber;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float Quantity;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool QuantitySpecified;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float Price;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool PriceSpecified;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string UnitOfMeasure;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string BuyerPart;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string VendorPart;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string UPC;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string BuyerCurrency;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float QuantityDiff;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool QuantityDiffSpecified;
    }
    
    /// <summary>
    /// ReferenceNumber is the same type used at invoice level, so any change to it affects both
    /// places.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("Item")]
    public class Item {
        
        [System.Xml.Serialization.XmlElementAttribute("ItemHeader")]
        public ItemHeader[] ItemHeader;
        
        [System.Xml.Serialization.XmlElementAttribute("ItemTaxReference")]
        public ItemTaxReference[] ItemTaxReference;
        
        [System.Xml.Serialization.XmlElementAttribute("DiscountInfo")]
        public DiscountInfo[] DiscountInfo;
        
        [System.Xml.Serialization.XmlElementAttribute("ItemDescription")]
        public ItemDescription[] ItemDescription;
        
        [System.Xml.Serialization.XmlElementAttribute("ItemTermsOfSale")]
        public ItemTermsOfSale[] ItemTermsOfSale;
        
        [System.Xml.Serialization.XmlElementAttribute("ReferenceNumber")]
        public ReferenceNumber[] ReferenceNumber;
    }
    
    /// <summary>
    /// Identifier and Number are both string attributes; a missing attribute leaves its field null.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("ReferenceNumber")]
    public class ReferenceNumber {
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Identifier;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Number;
    }
    
    /// <summary>
    /// Carries Amount where ItemTermsOfSale has NetDays and PaymentMethod, so the two classes do
    /// not read the same XML the same way.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("InvoiceTermsOfSale")]
    public class InvoiceTermsOfSale {
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float DiscountPercent;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool DiscountPercentSpecified;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int DiscountDaysDue;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool DiscountDaysDueSpecified;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float Amount;
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool AmountSpecified;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Description;
    }
    
    /// <summary>
    /// Buyer and Seller have the same shape and share the Address and ContactInfo classes, so edits
    /// to those classes change both parties.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("Buyer")]
    public class Buyer {
        
        [System.Xml.Serialization.XmlElementAttribute("Address")]
        public Address[] Address;
        
        [System.Xml.Serialization.XmlElementAttribute("ContactInfo")]
        public ContactInfo[] ContactInfo;
    }
    
    /// <summary>
    /// Every address part, including PostalCode, is a string attribute, so no format is checked
    /// when it is read.
    /// </summary>
    [System.Xml.Serialization.XmlRootAttribute("Address")]
    public class Address {
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Name;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Address1;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Address2;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string City;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string State;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PostalCode;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Country;
    }
    
    [System.Xml.Serialization.XmlRootAttribute("ContactInfo")]
    public class ContactInfo {
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ContactType;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ContactName;
        
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ContactNumber;
    }
    
    [System.Xml.Serialization.XmlRootAttribute("Seller")]
    public class Seller {
        
        [System.Xml.Serialization.XmlElementAttribute("Address")]
        public Address[] Address;
        
        [System.Xml.Serialization.XmlElementAttribute("ContactInfo")]
        public ContactInfo[] ContactInfo;
    }
}
