<ComClass(CreditCheckUtilNetOAWSVB.ClassId, CreditCheckUtilNetOAWSVB.InterfaceId, CreditCheckUtilNetOAWSVB.EventsId)> _
Public Class CreditCheckUtilNetOAWSVB
#Region "COM GUIDs"
	' These  GUIDs provide the COM identity for this class 
	' and its COM interfaces. If you change them, existing 
	' clients will no longer be able to access the class.
	Public Const ClassId As String = "CB6BE9CA-CC5D-4ec0-A75F-8820BEB0FCEE"
	Public Const InterfaceId As String = "3434E2E2-9650-44d3-A586-D1818B768FBC"
	Public Const EventsId As String = "5C83BA95-6DA9-4a1a-A0C7-6CABF19F7F1F"
#End Region

	Private m_bApproved As Boolean

#Region "IFace"

	Public Function StartCreditCheck(ByVal ssn As Object) As Object
		Return (ssn)
	End Function

	Public Function IsCreditApproved() As Object
		Return (m_bApproved)
	End Function

	Public Function SetCreditApproval(ByVal bApproval1 As Object, ByVal bApproval2 As Object) As Object
		' Approval is stored only when both arguments convert to True; an argument CBool
		' cannot convert throws and leaves the earlier result in place.
		m_bApproved = (CBool(bApproval1) And CBool(bApproval2))
	End Function
#End Region

	Public Sub New()
		MyBase.New()
		' IsCreditApproved reports False until SetCreditApproval is called.
		m_bApproved = False
	End Sub
End Class
