Imports Xunit

Public Class CreditCheckerTests
    <Theory>
    <InlineData("5551234", True)>
    <InlineData("123", False)>
    <InlineData("1234567", False)>
    Public Sub CheckCredit1_applies_the_length_and_leading_digit_rules(ssn As String, approved As Boolean)
        Assert.Equal(approved, New CreditCheckerNetVB.CreditCheckerNetVB().CheckCredit1(ssn))
    End Sub
End Class
