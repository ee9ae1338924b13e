Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents textAccountNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountNumber As System.Windows.Forms.Label
    Friend WithEvents btnCheckCredit As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.textAccountNumber = New System.Windows.Forms.TextBox
        Me.lblAccountNumber = New System.Windows.Forms.Label
        Me.btnCheckCredit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'textAccountNumber
        '
        Me.textAccountNumber.Location = New System.Drawing.Point(128, 40)
        Me.textAccountNumber.Name = "textAccountNumber"
        Me.textAccountNumber.Size = New System.Drawing.Size(176, 20)
        Me.textAccountNumber.TabIndex = 6
        Me.textAccountNumber.Text = "1"
        '
        'lblAccountNumber
        '
        Me.lblAccountNumber.Location = New System.Drawing.Point(0, 40)
        Me.lblAccountNumber.Name = "lblAccountNumber"
        Me.lblAccountNumber.Size = New System.Drawing.Size(128, 24)
        Me.lblAccountNumber.TabIndex = 5
        Me.lblAccountNumber.Text = "Enter account number:"
        '
        'btnCheckCredit
        '
        Me.btnCheckCredit.Location = New System.Drawing.Point(224, 80)
        Me.btnCheckCredit.Name = "btnCheckCredit"
        Me.btnCheckCredit.Size = New System.Drawing.Size(80, 32)
        Me.btnCheckCredit.TabIndex = 4
        Me.btnCheckCredit.Text = "Check Credit"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(328, 157)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.textAccountNumber, Me.lblAccountNumber, Me.btnCheckCredit})
        Me.Name = "Form1"
        Me.Text = ".NET OCWS"
        Me.ResumeLayout(False)

    End Sub

End Class
