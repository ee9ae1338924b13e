Imports System.Runtime.InteropServices
Imports System.Reflection

Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    <STAThread()> _
    Public Shared Sub Main()

        ' Start form
        System.Windows.Forms.Application.Run(New Form1)

    End Sub

    Private Function RunSked(ByVal skedMoniker As String, ByVal accountNo As Integer) As Object

        ' Needs
        '   Project Reference to System.Reflection
        '   Project Import of System.Reflection
        '   Project Import of System.Runtime.InteropServices
        '   Project Import of System.Windows.Forms

        ' Initialize reflection references
        Dim skedTypeInfo As Type
        Dim skedComObj As Object

        ' Initialize array for variable number of parameters
        Dim parameterArray(0) As Object

        ' Initialize status and expected value
        Dim accessStatus As Object
        ' A Nothing result converts to False and shows "Credit Denied".
        Dim returnValue As Boolean = True

        ' IsCreditApproved takes no arguments, so the account number reaches the component only
        ' through StartCreditCheck, which runs first.
        Try

            ' Instantiate the COM object
            skedComObj = Marshal.BindToMoniker(skedMoniker)

            ' Do reflection
            skedTypeInfo = skedComObj.GetType

            ' Setup parameters
            parameterArray(0) = accountNo

            ' Invoke member
            accessStatus = skedTypeInfo.InvokeMember("StartCreditCheck", _
                BindingFlags.InvokeMethod, _
                Nothing, _
                skedComObj, _
                parameterArray)

            ' Invoke member
            accessStatus = skedTypeInfo.InvokeMember("IsCreditApproved", _
                BindingFlags.InvokeMethod, _
                Nothing, _
                skedComObj, _
                Nothing)

            ' Check return value
            If CBool(accessStatus) = returnValue Then
                ' Credit approved
                MessageBox.Show("Credit Approved")
            Else
                ' Credit not approved
                MessageBox.Show("Credit Denied")
            End If

        Catch e As Exception
            ' Something went wrong - probably a problem with the sked logic
            Debug.WriteLine(e.Message)
            ' The original exception is kept as InnerException.
            Throw New Exception(e.Message, e)
        Finally
            ' Runs even when an exception is rethrown. On success it returns the IsCreditApproved
            ' result, because the StartCreditCheck result is overwritten.
            RunSked = accessStatus
        End Try
    End Function

    Private Sub btnCheckCredit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckCredit.Click

        ' The file path is relative to the program's folder: from C:\App\bin\Debug, it goes up two
        ' levels to C:\App\CreditCheckApp.
        Dim sMoniker As String = "sked:///" & _
            Application.StartupPath & "\..\..\CreditCheckApp\CreditCheckOCWS.skx" & _
            "/" & "CreditCheck"
        Try
            ' CInt throws on empty, non-numeric or out-of-range text before any component call, and
            ' rounds "2.5" to 2.
            Dim accountNumber As Integer = CInt(textAccountNumber.Text)

            RunSked(sMoniker, accountNumber)
        Catch ex As Exception
            ' A bad account number or a failed schedule call is shown, and the form stays open.
            MessageBox.Show(ex.Message)
        End Try

    End Sub
End Class
