/*
 * Sends purchase orders and payments as SOAP requests to a supplier web service, and defines the
 * classes that those two documents are turned into. Supplier_services sends a PurchaseOrder or a
 * CommonPayment as a document/literal wrapped SOAP message to its Url and returns the one string
 * the service sends back. Each operation has a blocking method and a Begin/End pair for
 * asynchronous calls. In the data classes, repeated child elements become arrays and simple values
 * become XML attributes. Each value-type attribute has an XmlIgnore'd companion ...Specified bool:
 * XmlSerializer sets it to true when it reads that attribute, and writes the attribute only when
 * it is true.
 */
namespace Test_supplier.localhost {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.Web.Services.Protocols;
    using System.ComponentModel;
    using System.Web.Services;

    /// <summary>
    /// DebuggerStepThrough makes the debugger step over these proxy methods.
    /// DesignerCategory("code") makes Visual Studio open the class as code rather than in a
    /// component designer, since SoapHttpClientProtocol is a Component. The binding attribute names
    /// the SOAP binding and namespace that every operation below belongs to.
    /// </summary>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="Supplier_servicesSoap", Namespace="http://tempuri.org/")]
    public class Supplier_services : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Only the endpoint is set here. Timeout, credentials and proxy settings keep the defaults
        /// inherited from SoapHttpClientProtocol, and a caller can change them on the instance
        /// before calling an operation.
        /// </summary>
        public Supplier_services() {
            // Every request is posted to this endpoint on the local machine. To reach a service on
            // another host, assign a different Url on the instance rather than editing this line.
            this.Url = "http://localhost/E_proc_Supplier_ws/Supplier_services.asmx";
        }
        /// <summary>
        /// The first argument becomes the SOAPAction HTTP header. Literal use means the
        /// XmlSerializer attributes on PurchaseOrder and its parts decide the XML shape, not SOAP
        /// encoding rules. Wrapped places the parameter inside an element named Process_PO in the
        /// request namespace. IsNullable=true means a null CommonPO is still sent, as an element
        /// marked xsi:nil.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Process_PO", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string Process_PO([System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] PurchaseOrder CommonPO) {
            // Invoke finds this method's SOAP attributes by the name string, so the string must
            // match the method name exactly. It serializes the argument array in parameter order
            // and blocks until the reply arrives. A SOAP fault from the service is thrown as a
            // SoapException, and transport failures such as a timeout or an HTTP error are thrown
            // as a WebException.
            object[] results = this.Invoke("Process_PO", new object[] {
                        CommonPO});
            // results holds the return value first, followed by any out parameters. This operation
            // has none, so index 0 is the whole reply. It is null if the service returned a nil
            // result.
            return ((string)(results[0]));
        }

        /// <summary>
        /// Starts the same request as Process_PO but returns at once. The callback runs when the
        /// reply arrives, typically on a thread-pool thread, so it must marshal to the UI thread
        /// before touching form controls. asyncState is handed back unchanged as
        /// IAsyncResult.AsyncState.
        /// </summary>
        public System.IAsyncResult BeginProcess_PO(PurchaseOrder CommonPO, System.AsyncCallback callback, object asyncState) {
            // Passes the synchronous operation's name, so BeginInvoke uses the SOAP metadata
            // declared on Process_PO. There is no separate attribute for the asynchronous form.
            return this.BeginInvoke("Process_PO", new object[] {
                        CommonPO}, callback, asyncState);
        }

        /// <summary>
        /// Must receive the IAsyncResult that came from BeginProcess_PO on this proxy. If the call
        /// has not finished yet, this waits for it.
        /// </summary>
        public string EndProcess_PO(System.IAsyncResult asyncResult) {
            // A fault or transport error from the request is raised here, not in BeginProcess_PO
            // or in the callback.
            object[] results = this.EndInvoke(asyncResult);
            // Unpacked the same way as the synchronous reply: the string result is at index 0.
            return ((string)(results[0]));
        }


        /// <summary>
        /// Same binding rules as Process_PO, with its own SOAPAction and wrapper element name,
        /// Process_payment. A null CommonPayment is sent as a nil element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Process_payment", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string Process_payment([System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] CommonPayment CommonPayment) {
            // The name string must match this method's name so that Invoke picks up the attribute
            // above. The call blocks the calling thread for the whole network round trip.
            object[] results = this.Invoke("Process_payment", new object[] {
                        CommonPayment});
            // The only value returned, since the operation declares no out parameters.
            return ((string)(results[0]));
        }

        /// <summary>
        /// Asynchronous form of Process_payment. The callback and state behave as described for
        /// BeginProcess_PO.
        /// </summary>
        public System.IAsyncResult BeginProcess_payment(CommonPayment CommonPayment, System.AsyncCallback callback, object asyncState) {
            // Reuses the Process_payment operation name, so the request on the wire is the same as
            // the blocking call.
            return this.BeginInvoke("Process_payment", new object[] {
                        CommonPayment}, callback, asyncState);
        }

        /// <summary>
        /// Completes a call started by BeginProcess_payment and waits if it is still running.
        /// </summary>
        public string EndProcess_payment(System.IAsyncResult asyncResult) {
            // Service or transport exceptions from the asynchronous request are rethrown here.
            object[] results = this.EndInvoke(asyncResult);
            // The string reply is read from index 0, as in Process_payment.
            return ((string)(results[0]));
        }
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("CommonPO")]
    public class PurchaseOrder {
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("POHeader")]
        public Header[] POHeader;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Currency")]
        public Currency[] Currency;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("TaxReference")]
        public TaxReference[] TaxReference;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("FOB")]
        public FOB[] FOB;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("SpecialCharge")]
        public SpecialCharge[] SpecialCharge;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("TermsOfSale")]
        public TermsOfSale[] TermsOfSale;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("CarrierDetail")]
        public CarrierDetail[] CarrierDetail;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("BillTo")]
        public BillTo[] BillTo;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("ShipTo")]
        public ShipTo[] ShipTo;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Item")]
        public Item[] Item;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Total")]
        public Total[] Total;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("Header")]
    public class Header {
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Purpose;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Type;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Number;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="date")]
        public System.DateTime CreationDate;

        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool CreationDateSpecified;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ReturnURL;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("PaymentDetail")]
    public class PaymentDetail {
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Company;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Address1;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Address2;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string City;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string State;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Zip;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("PaymentHeader")]
    public class PaymentHeader {
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string InvoiceNumber;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PONumber;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("CommonPayment")]
    public class CommonPayment {
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("PaymentHeader")]
        public PaymentHeader[] PaymentHeader;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("PaymentDetail")]
        public PaymentDetail[] PaymentDetail;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("Total")]
    public class Total {
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int LineItemTotal;

        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool LineItemTotalSpecified;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float QuantityTotal;

        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool QuantityTotalSpecified;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float POTotal;

        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool POTotalSpecified;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("DateReference")]
    public class DateReference {
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Description;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="date")]
        public System.DateTime Date;

        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool DateSpecified;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("ItemDescription")]
    public class ItemDescription {
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Type;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Description;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("ItemHeader")]
    public class ItemHeader {
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string LineNumber;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float Quantity;

        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool QuantitySpecified;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float Price;

        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool PriceSpecified;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string UnitOfMeasure;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float ExtendedPrice;

        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ExtendedPriceSpecified;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string BuyerPart;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string VendorPart;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string UPC;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("Item")]
    public class Item {
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("ItemHeader")]
        public ItemHeader[] ItemHeader;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("ItemDescription")]
        public ItemDescription[] ItemDescription;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("DateReference")]
        public DateReference[] DateReference;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("ShipTo")]
    public class ShipTo {
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Address")]
        public Address[] Address;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("ContactInfo")]
        public ContactInfo[] ContactInfo;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("Address")]
    public class Address {
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Name;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Address1;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Address2;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string City;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string State;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PostalCode;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Country;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("ContactInfo")]
    public class ContactInfo {
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ContactType;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ContactName;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string NumberType;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ContactNumber;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("BillTo")]
    public class BillTo {
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Address")]
        public Address[] Address;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("ContactInfo")]
        public ContactInfo[] ContactInfo;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("CarrierDetail")]
    public class CarrierDetail {
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Name;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string TransportType;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Routing;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string TransitTimeQualifier;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float TransitTime;

        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool TransitTimeSpecified;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("TermsOfSale")]
    public class TermsOfSale {
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float DiscountPercent;

        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool DiscountPercentSpecified;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int DiscountDaysDue;

        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool DiscountDaysDueSpecified;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int NetDays;

        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool NetDaysSpecified;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Description;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PaymentMethod;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("SpecialCharge")]
    public class SpecialCharge {
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Type;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string HandlingMethod;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float Amount;

        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool AmountSpecified;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Description;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("FOB")]
    public class FOB {
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string ShipPaymentMethod;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string TransferPoint;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Description;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("TaxReference")]
    public class TaxReference {
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string TaxIDNumber;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string LocationQualifier;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string Location;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string TaxExemptCode;
    }

    /// <remarks/>
    [System.Xml.Serialization.XmlRootAttribute("Currency")]
    public class Currency {
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string EntityID;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string CurrencyCode;

        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public float ExchangeRate;

        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool ExchangeRateSpecified;
    }
}
