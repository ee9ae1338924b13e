Imports Xunit

Public Class CreditCheckerTests
    ''' <summary>
    ''' "1234567" has the same length as the approved "5551234" but is refused, and "123" is refused
    ''' too.
    ''' </summary>
    <Theory>
    <InlineData("5551234", True)>
    <InlineData("123", False)>
    <InlineData("1234567", False)>
    Public Sub CheckCredit1_applies_the_length_and_leading_digit_rules(ssn As String, approved As Boolean)
        Assert.Equal(approved, New CreditCheckerNetVB.CreditCheckerNetVB().CheckCredit1(ssn))
    End Sub

    ''' <summary>
    ''' The client should give the same answers for the same numbers as the direct checker in the
    ''' cases above.
    ''' </summary>
    <Fact>
    Public Sub Client_component_asks_the_served_credit_checker()
        Dim client As New CreditCheckerNetWSClientVB.CreditCheckerNetWSClientVB()
        Assert.True(client.CheckCredit1("5551234"))
        Assert.False(client.CheckCredit1("1234567"))
    End Sub
End Class
