' Stand-in for the company's Frm受注書類印刷QF assembly: the dialog asking how many copies of the
' slip to print (OK = DialogResult.OK, キャンセル / Esc / F1 = Cancel).
Public Class Frm印刷枚数指定
    Inherits Form

    Public WithEvents nud枚数 As New NumericUpDown With {.Maximum = 99, .Value = 1, .Minimum = 1, .Location = New Point(120, 20), .Width = 80}
    Public WithEvents btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(30, 70), .Size = New Size(90, 30)}
    Public WithEvents btnCancel As New Button With {.Text = "キャンセル", .DialogResult = DialogResult.Cancel, .Location = New Point(140, 70), .Size = New Size(90, 30)}

    Public Property OrderSlipNumber As Integer
        Get
            Return CInt(nud枚数.Value)
        End Get
        Set(value As Integer)
            nud枚数.Value = value
        End Set
    End Property

    Public Sub New()
        Text = "印刷枚数指定"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(260, 120)
        Controls.Add(New Label With {.Text = "印刷枚数", .Location = New Point(30, 23), .AutoSize = True})
        Controls.AddRange({nud枚数, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = Keys.F1 Then
            btnCancel.PerformClick()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class
