' Lazily produces one order-slip report per requested copy, each bound to a freshly built model of
' the same details.
Option Strict Off
Option Explicit On

Imports GrapeCity.ActiveReports

Partial Public Class frmH0209QF

    ''' <summary>
    ''' Reports are built only as the caller enumerates, and a copies value below 1 yields nothing.
    ''' </summary>
    Private Iterator Function CreateReports(ByVal details As List(Of Frm受注書類印刷QF.OrderSlipDetail), ByVal copies As Integer) As IEnumerable(Of SectionReport)
        For i As Integer = 1 To copies
            ' モデルをデータから作成する。 
            Dim rptModel As Frm受注書類印刷QF.OrderSlip = New Frm受注書類印刷QF.OrderSlip(details)

            ' A model whose Count is zero yields no report for that copy.
            If rptModel.Count > 0 Then
                Dim rpt As SectionReport = New Frm受注書類印刷QF.ReportOrderSlip()
                rpt.DataSource = rptModel.Data
                Yield rpt
            End If
        Next
    End Function

End Class
