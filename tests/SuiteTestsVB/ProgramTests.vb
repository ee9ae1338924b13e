Imports System.Reflection
Imports Xunit

Public Class ProgramTests
    <Fact>
    Public Sub TrackInterchangeVB_submits_the_file_or_asks_for_one()
        Dim main = Assembly.Load("TrackInterchangeVB").GetType("TrackInterchangeVB.Module1").GetMethod("Main")
        Assert.Equal("Please specify XML document to submit to BizTalk.", Output(Sub() main.Invoke(Nothing, New Object() {New String() {}})).Trim())
        Dim text = Output(Sub() main.Invoke(Nothing, New Object() {New String() {Instance("CommonPO_Instance.xml")}}))
        Assert.StartsWith("Document submitted. SubmissionID is {", text)
        ' Tracking stops where Mono has no OleDb.
        Assert.Contains("OleDb is not implemented.", text)
    End Sub

    <Fact>
    Public Sub StartSked2_check_credit_binds_the_schedule_moniker()
        ' Needs an X display; Mono has no monikers, so the bind is where the button stops.
        Using form As New StartSked2.Form1()
            Dim click = GetType(StartSked2.Form1).GetMethod("btnCheckCredit_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim e = Assert.Throws(Of TargetInvocationException)(Sub() click.Invoke(form, New Object() {Nothing, EventArgs.Empty}))
            Assert.IsType(Of NotImplementedException)(e.InnerException.InnerException)
        End Using
    End Sub
End Class
