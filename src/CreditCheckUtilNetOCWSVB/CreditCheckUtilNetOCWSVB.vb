Option Strict Off
Option Explicit On

''' <summary>
''' These GUIDs must stay equal to the constants below.
''' </summary>
<Microsoft.VisualBasic.ComClassAttribute("086BFC1F-E40B-464c-B7EE-283DF5396955","2FBCD773-3A65-4a3f-9273-55A2037AA3E2","480EA561-AF6C-47df-8E40-5A2B383AC9E6")>  _
Public Class CreditCheckUtilNetOCWSVB
	
	#Region "COM GUIDs"
	' These  GUIDs provide the COM identity for this class 
	' and its com interfaces. If you change them, existing 
	' clients will no longer be able to access the class.
	Public Const ClassId As String = "086BFC1F-E40B-464c-B7EE-283DF5396955"
	Public Const InterfaceId As String = "2FBCD773-3A65-4a3f-9273-55A2037AA3E2"
	Public Const EventsId As String = "480EA561-AF6C-47df-8E40-5A2B383AC9E6"
	#End Region
	
	Private m_bApproved As Boolean
	
	
	' Function is exposed as method StartCreditCheck of the interface of this class.
	Public Function StartCreditCheck(ByVal ssn As Object) As Object
		StartCreditCheck = ssn
	End Function
	
	' Function is exposed as method IsCreditApproved of the interface of this class.
	Public Function IsCreditApproved() As Object
		IsCreditApproved = m_bApproved
	End Function
	
	' Function is exposed as method SetCreditApproval of the interface of this class.
	Public Function SetCreditApproval(ByVal bApproval1 As Object, ByVal bApproval2 As Object) As Object
		' Both values are always converted, since And does not short-circuit. A value CBool cannot
		' convert throws before m_bApproved changes.
		m_bApproved = CBool(bApproval1) And CBool(bApproval2)
	End Function
	Public Sub New()
		MyBase.New()
		' Credit stays unapproved until SetCreditApproval gets two yes answers.
		m_bApproved = False
	End Sub
	
End Class
