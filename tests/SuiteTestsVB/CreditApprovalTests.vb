Imports Xunit

''' <summary>
''' The credit-approval components, bound by name as the schedule engine binds them.
''' </summary>
Public Class CreditApprovalTests
    <Theory>
    <InlineData("CreditCheckUtilNetOCWSVB.CreditCheckUtilNetOCWSVB")>
    <InlineData("CreditCheckUtilNetOCWS.CreditCheckUtilNetOCWSVB")>
    <InlineData("CreditCheckUtilNetOAWSVB.CreditCheckUtilNetOAWSVB")>
    Public Sub Credit_is_approved_only_for_two_yes_answers(name As String)
        Dim util = CreateObject(name)
        Assert.Equal("5551234", util.StartCreditCheck("5551234"))
        Assert.Equal(False, util.IsCreditApproved())
        util.SetCreditApproval(True, True)
        Assert.Equal(True, util.IsCreditApproved())
        util.SetCreditApproval(True, False)
        Assert.Equal(False, util.IsCreditApproved())
    End Sub

    <Theory>
    <InlineData("CreditCheckUtilNetOCWSVB.CreditCheckUtilNetOCWSVB")>
    <InlineData("CreditCheckUtilNetOCWS.CreditCheckUtilNetOCWSVB")>
    <InlineData("CreditCheckUtilNetOAWSVB.CreditCheckUtilNetOAWSVB")>
    Public Sub An_answer_that_cannot_be_converted_throws_and_leaves_the_approval_standing(name As String)
        Dim util = CreateObject(name)
        util.SetCreditApproval(True, True)
        Assert.Throws(Of InvalidCastException)(Sub() util.SetCreditApproval(True, "perhaps"))
        Assert.Equal(True, util.IsCreditApproved())
    End Sub
End Class
