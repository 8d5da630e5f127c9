' Stand-in for the company's cntFkeyPanel assembly: the function-key panel (F1..F12, Shift row 13..24
' and a message line) at the bottom of H0209QF's screen.
Public Class cntFkeyPanel
    Inherits UserControl

    Public Event cntFkey_Down(ByVal intI As Integer)
    Public Event cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer)

    Public mcntFPintF_FUNC(24) As Boolean
    Public mcntFPstrL_NAME(24) As String
    Public mcntFPstrB_NAME(24) As String
    Public mcntFPcolBColor(24) As Color
    Public mcntFPcolFColor(24) As Color
    Public mcntFPstrMsg As String = ""

    Private mlblMsg As New Label With {.Dock = DockStyle.Top, .Height = 26, .TextAlign = ContentAlignment.MiddleLeft,
        .BorderStyle = BorderStyle.FixedSingle, .BackColor = Color.White, .Font = New Font(Font.FontFamily, 10)}
    Private mbtnF(11) As Button     '0..11 = F1..F12
    Private mintOfs As Integer      '0:F1..F12  12:Shift段

    Public Sub New()
        For intI As Integer = 1 To 12
            Dim btn As New Button With {.Tag = intI, .TabStop = False, .FlatStyle = FlatStyle.Standard, .Font = New Font(Font.FontFamily, 10)}
            AddHandler btn.Click, Sub(s, e) subDown(CInt(s.Tag) + mintOfs)
            AddHandler btn.MouseEnter, Sub(s, e) RaiseEvent cntFkey_Mouse(True, CInt(s.Tag) + mintOfs)
            AddHandler btn.MouseLeave, Sub(s, e) RaiseEvent cntFkey_Mouse(False, CInt(s.Tag) + mintOfs)
            mbtnF(intI - 1) = btn
        Next
        Controls.AddRange(mbtnF)
        Controls.Add(mlblMsg)
        Size = New Size(1159, 100)
    End Sub

    Public Sub mcntFP_Init()
        ReDim mcntFPintF_FUNC(24), mcntFPstrL_NAME(24), mcntFPstrB_NAME(24), mcntFPcolBColor(24), mcntFPcolFColor(24)
        mcntFPstrMsg = ""
        mintOfs = 0
    End Sub

    ' 1:F1..F12 表示  2:Shift段表示  5:メッセージ表示
    Public Sub cntsubFP_Disp(ByVal intMode As Integer)
        If intMode = 5 Then
            mlblMsg.Text = mcntFPstrMsg
            mlblMsg.Update()
            Exit Sub
        End If
        mintOfs = If(intMode = 2, 12, 0)
        For intI As Integer = 1 To 12
            Dim j As Integer = intI + mintOfs
            With mbtnF(intI - 1)
                .Text = mcntFPstrL_NAME(j) & vbCrLf & mcntFPstrB_NAME(j)
                .Enabled = mcntFPintF_FUNC(j)
                .BackColor = If(.Enabled AndAlso Not mcntFPcolBColor(j).IsEmpty, mcntFPcolBColor(j), SystemColors.Control)
                .ForeColor = If(Not .Enabled, SystemColors.GrayText, If(mcntFPcolFColor(j).IsEmpty, SystemColors.ControlText, mcntFPcolFColor(j)))
            End With
        Next
    End Sub

    ' キー押下（F1..F12 = 1..12、Shift段表示中は 13..24）: 使用可のときだけ通知
    Public Sub cntFkey_Down_Chk(ByVal intI As Integer)
        subDown(If(intI <= 12, intI + mintOfs, intI))
    End Sub

    Private Sub subDown(ByVal intI As Integer)
        If intI >= 1 AndAlso intI <= 24 AndAlso mcntFPintF_FUNC(intI) Then RaiseEvent cntFkey_Down(intI)
    End Sub

    Public Sub cntsubFP_Focus(ByVal intI As Integer)
        mbtnF((intI - 1) Mod 12).Focus()
    End Sub

    Protected Overrides Sub OnLayout(e As LayoutEventArgs)
        MyBase.OnLayout(e)
        '4個ずつ3グループ
        Dim intW As Integer = (ClientSize.Width - 24) \ 12
        For intI As Integer = 0 To 11
            mbtnF(intI).SetBounds(4 + intI * intW + (intI \ 4) * 8, 30, intW - 2, ClientSize.Height - 33)
        Next
    End Sub
End Class
