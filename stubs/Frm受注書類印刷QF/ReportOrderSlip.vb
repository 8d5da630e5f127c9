' Stand-in for the company's Frm受注書類印刷QF assembly: the order slip (発注書) report. One report
' is one slip; its DataSource is the list of OrderSlipDetail, LinesPerPage lines to a page.
Public Class ReportOrderSlip
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Const LinesPerPage As Integer = 25
    Private Shared ReadOnly mstrHead() As String = {"No", "品番", "商品名", "カラー", "定価", "数量", "納期", "納期指定", "入荷伝票"}
    Private Shared ReadOnly mintWidth() As Integer = {30, 95, 190, 70, 65, 55, 50, 70, 122}
    Private Const mintLeft As Integer = 40, mintTop As Integer = 210, mintRowH As Integer = 30

    Public ReadOnly Property Lines As List(Of OrderSlipDetail)
        Get
            If DataSource Is Nothing Then Return New List(Of OrderSlipDetail)
            Return CType(DataSource, IEnumerable).OfType(Of OrderSlipDetail).ToList
        End Get
    End Property

    Public Overrides ReadOnly Property PageCount As Integer
        Get
            Return Math.Max(1, (Lines.Count + LinesPerPage - 1) \ LinesPerPage)
        End Get
    End Property

    ' 発注日: 元号があれば 令和8年12月15日、なければ 2026年12月15日
    Public Shared Function fncDateText(h As OrderSlipDetail) As String
        Return h.EraName & h.YY & "年" & h.MM & "月" & h.DD & "日"
    End Function

    Public Overrides Sub DrawPage(g As Graphics, intPage As Integer)
        Dim lst As List(Of OrderSlipDetail) = Lines
        Dim h As OrderSlipDetail = If(lst.Count > 0, lst(0), New OrderSlipDetail)
        Dim intPages As Integer = PageCount
        Dim intRight As Integer = mintLeft + mintWidth.Sum
        Dim sfL As New StringFormat With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap}
        Dim sfC As StringFormat = CType(sfL.Clone, StringFormat), sfR As StringFormat = CType(sfL.Clone, StringFormat)
        sfC.Alignment = StringAlignment.Center
        sfR.Alignment = StringAlignment.Far

        Using fntT As New Font(FontName, 30, FontStyle.Bold, GraphicsUnit.World),
              fntL As New Font(FontName, 20, FontStyle.Regular, GraphicsUnit.World),
              fnt As New Font(FontName, 13, FontStyle.Regular, GraphicsUnit.World),
              pen As New Pen(Color.Black, 1)
            ' 見出し
            g.DrawString("発　注　書", fntT, Brushes.Black, New RectangleF(mintLeft, 40, intRight - mintLeft, 50), sfC)
            g.DrawString((intPage + 1) & " / " & intPages & " 頁", fnt, Brushes.Black, New RectangleF(560, 40, intRight - 560, 20), sfR)
            Dim strSiire As String = If(String.IsNullOrEmpty(h.KyakuName), h.SiireName, h.KyakuName)
            g.DrawString(h.Siire & "  " & strSiire & "  御中", fntL, Brushes.Black, New RectangleF(mintLeft, 105, 470, 30), sfL)
            g.DrawLine(pen, mintLeft, 137, 510, 137)
            g.DrawString("下記の通り発注いたします。", fnt, Brushes.Black, New RectangleF(mintLeft, 150, 470, 22), sfL)
            Dim strItem() As String = {"伝票番号", "発注日", "店舗", "担当"}
            Dim strVal() As String = {h.PlaceDenp, fncDateText(h), h.Tenpo.ToString, h.TantoName}
            For i As Integer = 0 To 3
                g.DrawString(strItem(i), fnt, Brushes.Black, New RectangleF(560, 105 + i * 22, 70, 22), sfL)
                g.DrawString(strVal(i), fnt, Brushes.Black, New RectangleF(630, 105 + i * 22, intRight - 630, 22), sfL)
            Next

            ' 明細: 見出し行と LinesPerPage 行の枠
            g.FillRectangle(Brushes.Gainsboro, mintLeft, mintTop, intRight - mintLeft, mintRowH)
            Dim intBottom As Integer = mintTop + mintRowH * (LinesPerPage + 1)
            Dim x As Integer = mintLeft
            For c As Integer = 0 To mstrHead.Length - 1
                g.DrawString(mstrHead(c), fnt, Brushes.Black, New RectangleF(x, mintTop, mintWidth(c), mintRowH), sfC)
                g.DrawLine(pen, x, mintTop, x, intBottom)
                x += mintWidth(c)
            Next
            g.DrawLine(pen, intRight, mintTop, intRight, intBottom)
            For r As Integer = 0 To LinesPerPage + 1
                g.DrawLine(pen, mintLeft, mintTop + r * mintRowH, intRight, mintTop + r * mintRowH)
            Next

            For r As Integer = 0 To LinesPerPage - 1
                Dim n As Integer = intPage * LinesPerPage + r
                If n >= lst.Count Then Exit For
                Dim d As OrderSlipDetail = lst(n)
                Dim strCell() As String = {(n + 1).ToString, d.Hinban, d.SyohnNm, d.Color, d.Teika.ToString("#,##0"), d.Kosu.ToString("#,##0.##"), d.NokiMMDD, d.NokiSitei, d.ReceiveDenpGyo}
                x = mintLeft
                For c As Integer = 0 To strCell.Length - 1
                    Dim sf As StringFormat = If(c = 4 OrElse c = 5, sfR, If(c = 0 OrElse c = 6, sfC, sfL))
                    g.DrawString(strCell(c), fnt, Brushes.Black, New RectangleF(x + 4, mintTop + (r + 1) * mintRowH, mintWidth(c) - 8, mintRowH), sf)
                    x += mintWidth(c)
                Next
            Next

            ' 最終頁: 数量合計
            If intPage = intPages - 1 Then
                Dim intQtyX As Integer = mintLeft + mintWidth.Take(5).Sum
                g.DrawRectangle(pen, mintLeft, intBottom, intRight - mintLeft, mintRowH)
                g.DrawRectangle(pen, intQtyX, intBottom, mintWidth(5), mintRowH)
                g.DrawString("合計  " & lst.Count & " 行", fnt, Brushes.Black, New RectangleF(mintLeft + 3, intBottom, intQtyX - mintLeft - 6, mintRowH), sfR)
                g.DrawString(lst.Sum(Function(d) d.Kosu).ToString("#,##0.##"), fnt, Brushes.Black, New RectangleF(intQtyX + 4, intBottom, mintWidth(5) - 8, mintRowH), sfR)
            End If
        End Using
    End Sub
End Class
