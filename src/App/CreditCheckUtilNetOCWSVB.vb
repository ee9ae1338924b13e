Namespace CreditCheckUtilNetOCWS
<ComClass(CreditCheckUtilNetOCWSVB.ClassId, CreditCheckUtilNetOCWSVB.InterfaceId, CreditCheckUtilNetOCWSVB.EventsId)> _
Public Class CreditCheckUtilNetOCWSVB

#Region "COM GUIDs"
    ' These  GUIDs provide the COM identity for this class 
    ' and its COM interfaces. If you change them, existing 
    ' clients will no longer be able to access the class.
    Public Const ClassId As String = "086BFC1F-E40B-464c-B7EE-283DF5396955"
    Public Const InterfaceId As String = "2FBCD773-3A65-4a3f-9273-55A2037AA3E2"
    Public Const EventsId As String = "480EA561-AF6C-47df-8E40-5A2B383AC9E6"
#End Region

    Public Function StartCreditCheck(ByVal ssn) As Object
        Return ssn
    End Function

    Public Function IsCreditApproved() As Object
        IsCreditApproved = m_bApproved
    End Function

    Public Function SetCreditApproval(ByVal bApproval1, ByVal bApproval2) As Object
        ' Both inputs go through CBool; if either cannot be converted, it throws and the previous
        ' approval is kept.
        m_bApproved = CBool(bApproval1) And CBool(bApproval2)
    End Function

#Region "State Variables"
    ''' <summary>
    ''' Stays False until SetCreditApproval runs, so IsCreditApproved reports no approval.
    ''' </summary>
    Private m_bApproved As Boolean = False
#End Region


End Class
End Namespace
