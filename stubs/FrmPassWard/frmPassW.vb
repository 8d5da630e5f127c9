' Stand-in for the company's FrmPassWard assembly: the number prompt for passwords (伝票変更 of
' the shared settings; the staff password is compared by the caller through mintPassWord).
Public Class frmPassW
    Inherits Form

    Public mintPassWord As Integer = -1     '入力された番号（取消時 -1）
    Private mintPass As Integer             '伝票変更パスワード
    Private mtxt As New TextBox With {.Location = New Point(110, 16), .Width = 150, .PasswordChar = "*"c, .MaxLength = 9}
    Private mbtnOK As New Button With {.Text = "OK", .Location = New Point(90, 54), .Size = New Size(80, 30)}
    Private mbtnCancel As New Button With {.Text = "キャンセル", .Location = New Point(180, 54), .Size = New Size(80, 30), .DialogResult = DialogResult.No}

    Public Sub New()
        mintPass = CInt(Val(New clsCommDB.mclsCommDB().Xml初期設定.Xml伝票変更Pass))
        Text = "パスワード入力"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(280, 100)
        Controls.AddRange({New Label With {.Text = "パスワード", .Location = New Point(16, 19), .AutoSize = True}, mtxt, mbtnOK, mbtnCancel})
        AcceptButton = mbtnOK
        CancelButton = mbtnCancel
        ActiveControl = mtxt
        AddHandler mtxt.KeyPress, Sub(s, e) e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar))
        AddHandler mbtnOK.Click, Sub(s, e)
                                     mintPassWord = CInt(Val(mtxt.Text))
                                     DialogResult = If(mintPassWord = mintPass, DialogResult.Yes, DialogResult.No)
                                 End Sub
    End Sub

    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Visible Then mtxt.Clear() : mintPassWord = -1 : mtxt.Focus()
    End Sub
End Class
