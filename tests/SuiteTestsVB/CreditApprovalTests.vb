Imports Xunit

''' <summary>
''' The credit-approval components, bound by name as the schedule engine binds them.
''' </summary>
Public Class CreditApprovalTests
    <Theory>
    <InlineData("CreditCheckUtilNetOCWSVB.CreditCheckUtilNetOCWSVB")>
    <InlineData("CreditCheckUtilNetOCWS.CreditCheckUtilNetOCWSVB")>
    <InlineData("CreditCheckUtilNetOAWSVB.CreditCheckUtilNetOAWSVB")>
    Public Sub Credit_is_approved_only_for_two_yes_answers_that_convert(name As String)
        Dim util = CreateObject(name)
        Assert.Equal("5551234", util.StartCreditCheck("5551234"))
        Assert.Equal(False, util.IsCreditApproved())
        util.SetCreditApproval(True, False)
        Assert.Equal(False, util.IsCreditApproved())
        util.SetCreditApproval(True, True)
        Assert.Equal(True, util.IsCreditApproved())
        ' An answer that cannot be converted throws and leaves the approval standing.
        Assert.Throws(Of InvalidCastException)(Sub() util.SetCreditApproval(True, "perhaps"))
        Assert.Equal(True, util.IsCreditApproved())
    End Sub
End Class
