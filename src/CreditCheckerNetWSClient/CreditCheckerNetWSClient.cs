/*
 * Sends a credit check for a given identifier to an ASMX web service over SOAP and returns the
 * service's boolean answer. A wrapper class behind an interface, both tagged with fixed GUIDs,
 * creates a new proxy on every call and uses its synchronous path, so each check blocks until the
 * reply arrives.
 */
namespace CreditCheckerNetWSClient.localhost {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="CreditCheckerSoap", Namespace="http://tempuri.org/")]
    public class CreditChecker : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        public CreditChecker() {
            // Default endpoint; callers may reassign Url before a call to reach another server.
            this.Url = "http://localhost/CreditCheckerNetOCWS/CreditCheckerNet.asmx";
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckCredit1", RequestNamespace="http://tempuri.org/", ResponseNamespace="http://tempuri.org/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CheckCredit1(object ssn) {
            object[] results = this.Invoke("CheckCredit1", new object[] {
                        ssn});
            // The reply's first element holds the result; the cast throws if it is not a bool.
            return ((bool)(results[0]));
        }
        
        public System.IAsyncResult BeginCheckCredit1(object ssn, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("CheckCredit1", new object[] {
                        ssn}, callback, asyncState);
        }
        
        /// <summary>
        /// Only accepts the IAsyncResult returned by BeginCheckCredit1.
        /// </summary>
        public bool EndCheckCredit1(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((bool)(results[0]));
        }
    }
}
namespace CreditCheckerNetWSClient
{
    using System;
	using System.ComponentModel;
	using Microsoft.Win32;
	using localhost;

    [System.Runtime.InteropServices.GuidAttribute("0E4A6DE3-B2A5-4bfe-84DC-8AC0244423D9")]
    public class CreditCheckerNetWSClient : ICreditChecker
    {
        public CreditCheckerNetWSClient()
        {

        }

        public bool CheckCredit1(string ssn)
        {
            // A new proxy per call keeps no URL or other settings between checks.
            CreditChecker cc = new CreditChecker();
            // The string is passed into the proxy's object parameter unchanged.
            return cc.CheckCredit1(ssn);
        }
    }

    [System.Runtime.InteropServices.GuidAttribute("72D598DB-ADA2-49ea-A0D1-413FD0BAD842")]
    public interface ICreditChecker
    {
         bool CheckCredit1(string ssn);
    }
}
