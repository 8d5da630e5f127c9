' Stand-in for the company's cntHaedPanel assembly: the header panel (title bar, program id,
' store, terminal and staff) at the top of H0209QF's screen.
Public Class cntHeadPanel
    Inherits UserControl

    ' 0:タイトル 1:PGMID 2:Ver 3/4:店舗 5/6:端末 7/8:担当者 9:担当者名
    Public mcntHP_NAME(9) As String

    Public Sub New()
        DoubleBuffered = True
        Size = New Size(1163, 100)
        mcntHP_Init()
    End Sub

    Public Sub mcntHP_Init()
        ReDim mcntHP_NAME(9)
        For intI As Integer = 0 To 9 : mcntHP_NAME(intI) = "" : Next
    End Sub

    Public Sub mcntHP_Disp()
        Refresh()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        Dim n() As String = mcntHP_NAME
        Using fntT As New Font(Font.FontFamily, 16, FontStyle.Bold), fnt As New Font(Font.FontFamily, 10)
            g.FillRectangle(Brushes.MidnightBlue, 0, 4, Width, 34)
            g.DrawString(n(0), fntT, Brushes.White, 12, 8)
            Dim strR As String = n(1) & "  " & n(2)
            g.DrawString(strR, fnt, Brushes.White, Width - g.MeasureString(strR, fnt).Width - 12, 14)
            g.DrawString(String.Format("{0} {1}    {2} {3}    {4} {5} {6}", n(3), n(4), n(5), n(6), n(7), n(8), n(9)),
                         fnt, Brushes.Black, 12, 41)
        End Using
    End Sub
End Class
