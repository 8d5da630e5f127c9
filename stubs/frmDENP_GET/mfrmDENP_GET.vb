' Stand-in for the company's frmDENP_GET assembly: the order-slip search dialog. Lists the HACYU slips
' (one row per slip, newest first) of the company that match the given 区分, 処理日付, 店舗, 担当者,
' 伝票番号 and 仕入先 (0 = any), and hands back the key of the picked slip.
' Keys: Enter / double-click picks, Esc / F1 cancels.
Imports Oracle.DataAccess.Client

Public Class mfrmDENP_GET
    Inherits frmList

    Public mcnnMate As OracleConnection
    ' gintInMode, gintInDenpNo and gintIn伝票日付 are kept for the callers (the list is by 処理日付).
    Public gintInMode As Integer
    Public gintInDenpNo As Integer
    Public gintInIKaisya As Integer
    Public gintIn区分 As Integer
    Public gintIn処理日付 As Integer
    Public gintIn伝票日付 As Integer
    Public gintIn店舗 As Integer
    Public glngIn担当者 As Long
    Public gintIn伝票番号 As Integer
    Public gintIn仕入先 As Integer
    Public gblnOutFlag As Boolean
    Public gintOut区分 As Integer
    Public gintOut処理日付 As Integer
    Public gintOut店舗 As Integer
    Public gintOut伝票番号 As Integer
    Public gintOut仕入先 As Integer

    Private lblCond As New Label With {.Dock = DockStyle.Top, .Height = 26, .TextAlign = ContentAlignment.MiddleLeft}

    Public Sub New()
        MyBase.New("選択(Enter)")
        Text = "発注伝票検索"
        Size = New Size(720, 450)
        subLayout(dgvList, lblCond)
    End Sub

    ' Each showing starts without a result and searches afresh.
    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Not Visible Then Exit Sub
        gblnOutFlag = False
        gintOut区分 = 0
        gintOut処理日付 = 0
        gintOut店舗 = 0
        gintOut伝票番号 = 0
        gintOut仕入先 = 0
        subList()
        dgvList.Focus()
    End Sub

    Public Overrides Sub subList()
        ' 原価計は画面の原価計と同じ (値引行は -原単価、内税行は税込原単価)
        Dim strSQL As String = "SELECT A.S_DATE, A.TENPO, A.KUBN, A.SIIRE, MAX(B.NM) AS SIIRE_NM, A.DENP," &
            " COUNT(*) AS GYOSU, SUM(CASE WHEN A.KIKAKCD4 = 4 THEN -1 ELSE A.KOSU END" &
            " * CASE WHEN A.TAXKUBN = 1 THEN A.DKINS ELSE A.DKIN END) AS GENKA" &
            " FROM HACYU A LEFT JOIN SIIRE B ON B.KAISYA = A.KAISYA AND B.CD = A.SIIRE" &
            " WHERE A.KAISYA = :KAISYA AND A.DELDATE = 0"
        Dim objPrm As New List(Of Object) From {"KAISYA", gintInIKaisya}
        Dim strCond As String = ""
        Dim strCol() As String = {"KUBN", "S_DATE", "TENPO", "TANTO", "DENP", "SIIRE"}
        Dim strName() As String = {"区分", "処理日付", "店舗", "担当者", "伝票番号", "仕入先"}
        Dim lngVal() As Long = {gintIn区分, gintIn処理日付, gintIn店舗, glngIn担当者, gintIn伝票番号, gintIn仕入先}
        For i As Integer = 0 To strCol.Length - 1
            If lngVal(i) <> 0 Then
                strSQL &= " AND A." & strCol(i) & " = :" & strCol(i)
                objPrm.AddRange({strCol(i), lngVal(i)})
                strCond &= "  " & strName(i) & ":" & lngVal(i)
            End If
        Next
        lblCond.Text = "条件" & If(strCond = "", "  なし", strCond)
        subBind(fncTable(mcnnMate, strSQL & " GROUP BY A.S_DATE, A.TENPO, A.KUBN, A.SIIRE, A.DENP" &
                " ORDER BY A.S_DATE DESC, A.DENP DESC", objPrm.ToArray),
                "処理日付", "店舗", "区分", "仕入先", "仕入先名", "伝票番号", "行数", "原価計")
        dgvList.Columns(0).DefaultCellStyle.Format = "0000/00/00"
        dgvList.Columns(7).DefaultCellStyle.Format = "#,0"
        dgvList.AutoResizeColumns()
    End Sub

    ' Picks row intRow (0-based; none given = the current row) and closes.
    Public Overrides Sub psbSelect(ParamArray intRow() As Integer)
        Dim row As DataGridViewRow = fncRow(intRow)
        If row Is Nothing Then Exit Sub
        With row
            gintOut処理日付 = CInt(.Cells(0).Value)
            gintOut店舗 = CInt(.Cells(1).Value)
            gintOut区分 = CInt(.Cells(2).Value)
            gintOut仕入先 = CInt(.Cells(3).Value)
            gintOut伝票番号 = CInt(.Cells(5).Value)
        End With
        subClose(True)
    End Sub

    Protected Overrides Sub subOut(blnOK As Boolean)
        gblnOutFlag = blnOK
    End Sub

End Class
