Imports System.Reflection
Imports System.Windows.Forms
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
    Public Sub StartSked2_check_credit_shows_a_bad_account_number_and_the_failed_bind()
        ' Needs an X display; Mono has no monikers, so the bind is where the button stops.
        Using form As New StartSked2.Form1()
            Dim click = GetType(StartSked2.Form1).GetMethod("btnCheckCredit_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
            Assert.Equal(New NotImplementedException().Message, Shown(Sub() click.Invoke(form, New Object() {Nothing, EventArgs.Empty})))
            form.Controls("textAccountNumber").Text = "abc"
            Assert.Contains("""abc""", Shown(Sub() click.Invoke(form, New Object() {Nothing, EventArgs.Empty})))
        End Using
    End Sub

    ''' <summary>The text of the message box that the action shows; the test closes the box.</summary>
    Private Function Shown(action As Action) As String
        Dim text As String = Nothing
        Using timer As New Timer() With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    For Each box As Form In Application.OpenForms
                        ' Mono's message box keeps its text in this field.
                        Dim field = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        If field IsNot Nothing AndAlso text Is Nothing Then text = field.GetValue(box) : box.Close() : Exit For
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return text
    End Function
End Class
