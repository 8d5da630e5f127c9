' Stand-in for the company's Frm受注書類印刷QF assembly: the preview window that shows the pages of
' all the reports one after another (PgUp/PgDn, Home/End, Esc/F1 閉じる).
Imports GrapeCity.ActiveReports

Public Class RptPrint
    Inherits Form

    Public ReadOnly Reports As List(Of SectionReport)
    ' 全頁 (報告書, その頁番号) を順に
    Public ReadOnly Pages As New List(Of Tuple(Of SectionReport, Integer))
    Private mintPage As Integer
    Private WithEvents picPage As New PictureBox With {.Dock = DockStyle.Fill, .BackColor = Color.DimGray}
    Private lblPage As New Label With {.AutoSize = True, .Margin = New Padding(12, 11, 3, 3)}

    Public Sub New(reports As List(Of SectionReport))
        Me.Reports = reports
        For Each r As SectionReport In reports
            For i As Integer = 0 To r.PageCount - 1
                Pages.Add(Tuple.Create(r, i))
            Next
        Next
        Text = "発注書 印刷プレビュー"
        Size = New Size(720, Math.Min(960, Screen.PrimaryScreen.WorkingArea.Height))
        StartPosition = FormStartPosition.CenterScreen
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 38}
        Dim keyBtn() As Keys = {Keys.F1, Keys.PageUp, Keys.PageDown}
        Dim strBtn() As String = {"F1 閉じる", "PgUp 前頁", "PgDn 次頁"}
        For i As Integer = 0 To 2
            Dim k As Keys = keyBtn(i)
            Dim btn As New Button With {.Text = strBtn(i), .Size = New Size(100, 30)}
            AddHandler btn.Click, Sub() fncKey(k)
            pnl.Controls.Add(btn)
        Next
        pnl.Controls.Add(lblPage)
        Controls.Add(picPage)
        Controls.Add(pnl)
        PageIndex = 0
    End Sub

    Public ReadOnly Property PageCount As Integer
        Get
            Return Pages.Count
        End Get
    End Property

    ' 表示中の頁 (0 から)
    Public Property PageIndex As Integer
        Get
            Return mintPage
        End Get
        Set(value As Integer)
            mintPage = Math.Max(0, Math.Min(value, PageCount - 1))
            lblPage.Text = (mintPage + 1) & " / " & PageCount & " 頁"
            picPage.Invalidate()
        End Set
    End Property

    ' intResolution: 画面解像度の設定。0 以外は最大化して表示
    Public Sub Preview(intResolution As Integer)
        If intResolution <> 0 Then WindowState = FormWindowState.Maximized
        ShowDialog()
        Dispose()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        Return fncKey(keyData) OrElse MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Function fncKey(k As Keys) As Boolean
        Select Case k
            Case Keys.Escape, Keys.F1 : Close()
            Case Keys.PageUp : PageIndex -= 1
            Case Keys.PageDown : PageIndex += 1
            Case Keys.Home : PageIndex = 0
            Case Keys.End : PageIndex = PageCount - 1
            Case Else : Return False
        End Select
        Return True
    End Function

    Private Sub picPage_Resize(sender As Object, e As EventArgs) Handles picPage.Resize
        picPage.Invalidate()
    End Sub

    Private Sub picPage_Paint(sender As Object, e As PaintEventArgs) Handles picPage.Paint
        If PageCount = 0 Then Return
        Dim rpt As SectionReport = Pages(mintPage).Item1
        Dim sng As Single = CSng(Math.Min((picPage.Width - 20) / rpt.PageWidth, (picPage.Height - 20) / rpt.PageHeight))
        If sng <= 0 Then Return
        e.Graphics.TranslateTransform((picPage.Width - rpt.PageWidth * sng) / 2, 10)
        e.Graphics.ScaleTransform(sng, sng)
        e.Graphics.FillRectangle(Brushes.White, 0, 0, rpt.PageWidth, rpt.PageHeight)
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        rpt.DrawPage(e.Graphics, Pages(mintPage).Item2)
    End Sub
End Class
