' Example: plays the schedule engine's part for the credit-check schedule. It binds each component
' by name, as the engine does: the credit-approval component named on the command line and the two
' web-service client components, whose answers decide the approval.
Module Schedule
    Sub Main(ByVal args() As String)
        If args.Length < 2 Then
            Console.WriteLine("usage: Schedule Namespace.CreditApprovalClass ssn")
            Exit Sub
        End If
        Dim approval = CreateObject(args(0))
        Dim ssn = approval.StartCreditCheck(args(1))
        Dim answer1 = CreateObject("CreditCheckerNetWSClient.CreditCheckerNetWSClient").CheckCredit1(ssn)
        Dim answer2 = CreateObject("CreditCheckerNetWSClientVB.CreditCheckerNetWSClientVB").CheckCredit1(ssn)
        approval.SetCreditApproval(answer1, answer2)
        Console.WriteLine(approval.IsCreditApproved())
    End Sub
End Module
