<ComClass(CreditCheckerNetVB.ClassId, CreditCheckerNetVB.InterfaceId, CreditCheckerNetVB.EventsId)> _
Public Class CreditCheckerNetVB

	''' <summary>
	''' COM clients bind to these GUIDs, so changing them breaks existing callers.
	''' </summary>
	Public Const ClassId As String = "F0A191DB-973B-414b-B76E-3C540B7321A1"
	Public Const InterfaceId As String = "D540F4CE-DF16-4596-9365-3E75D1F09647"
	Public Const EventsId As String = "500BC665-D6F1-40a2-A28C-7068506108AE"

	'Sample Component which does all the work


	<System.Web.Services.WebMethod()> _
	Public Function CheckCredit1(ByVal ssn As Object) As Boolean


		'If ssn starts with a 1, is invalid
		If ssn.ToString.Length < 4 Then
			Return False
		ElseIf ssn.ToString.Substring(0, 1) = "1" Then
			Return False
		Else
			Return True
		End If


	End Function

	''' <summary>
	''' COM needs this public parameterless constructor to create the class.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub
End Class
