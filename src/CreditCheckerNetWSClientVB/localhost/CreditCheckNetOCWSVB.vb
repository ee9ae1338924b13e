' Client proxy for a SOAP web service operation that takes one value and returns a Boolean. The
' SoapHttpClientProtocol base class sends each request to the endpoint set in the constructor.
' Calls can be made synchronously or as a Begin/End pair, where EndCheckCredit1 must receive the
' IAsyncResult returned by BeginCheckCredit1.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace localhost
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CreditCheckNetOCWSVBSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class CreditCheckNetOCWSVB
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The default endpoint is on localhost, and callers can reassign Url before invoking
            ' to reach another host.
            Me.Url = "http://localhost/CreditCheckerNetOCWSVB/CreditCheckerNetVB.asmx"
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckCredit1", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckCredit1(ByVal ssn As Object) As Boolean
            ' Invoke returns the response's values in order, and the wrapped literal style leaves
            ' the single Boolean result at index 0.
            Dim results() As Object = Me.Invoke("CheckCredit1", New Object() {ssn})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginCheckCredit1(ByVal ssn As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CheckCredit1", New Object() {ssn}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndCheckCredit1(ByVal asyncResult As System.IAsyncResult) As Boolean
            ' EndInvoke blocks until the request started by BeginInvoke finishes, then returns its
            ' values.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
    End Class
End Namespace
