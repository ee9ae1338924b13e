' Exposes a COM-visible class with one method. The method passes its value to the credit-check web
' service proxy and returns the proxy's Boolean answer.
Option Explicit On 

<ComClass(CreditCheckerNetWSClientVB.ClassId, CreditCheckerNetWSClientVB.InterfaceId, CreditCheckerNetWSClientVB.EventsId)> _
Public Class CreditCheckerNetWSClientVB

#Region "COM GUIDs"
    Public Const ClassId As String = "B9088A05-7C2D-4ea5-A559-177744E73A2D"
    Public Const InterfaceId As String = "3721C6F3-2C20-4a1c-8B2D-D73F97A545B9"
    Public Const EventsId As String = "9BEAE3F5-35ED-4436-8984-432216BBA20C"
#End Region

    Public Sub New()
        MyBase.New()
    End Sub

    Function CheckCredit1(ByVal ssn) As Boolean
        ' A new proxy is built on every call, so no settings or state carry over between calls.
        Dim hc = New Global.CreditCheckerNetWSClientVB.localhost.CreditCheckNetOCWSVB()
        CheckCredit1 = hc.CheckCredit1(ssn)
    End Function
End Class
