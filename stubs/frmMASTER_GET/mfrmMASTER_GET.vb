' Stand-in for the company's frmMASTER_GET assembly: the master search dialog. Lists CD and NM of one
' master (mintInMaster 0/14 担当者 TANTO, 3 店舗 TENPO, 5 部門 BUMON, 8 仕入先 SIIRE) of the company,
' within the code range of condition 1 when its flag is set, and hands back the picked row.
' Keys: Enter / double-click picks, Esc / F1 cancels, Enter in a range box lists again.
Imports Oracle.DataAccess.Client

Public Class mfrmMASTER_GET
    Inherits frmList

    Public mcnnMate As OracleConnection
    Public mobjCmn As clsCommDB.mclsCommDB
    Public mintInMaster As Integer
    Public mintInKaisya As Integer
    Public mblnInCond1_Flag As Boolean
    Public mstrInCond1_Name As String = ""
    Public mlngInCond1_From As Long
    Public mlngInCond1_To As Long
    ' 条件2 is kept for the callers; no master here uses it.
    Public mblnInCond2_Flag As Boolean
    Public mstrInCond2_Name As String = ""
    Public mlngInCond2_From As Long
    Public mlngInCond2_To As Long
    Public mblnOutFlag As Boolean
    Public mlngOutCD As Long
    Public mstrOutNM As String = ""

    Private pnlCond As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
    Private lblCond As New Label With {.AutoSize = True, .Margin = New Padding(3, 7, 3, 0)}
    Private txtFrom As New TextBox With {.Width = 80, .TextAlign = HorizontalAlignment.Right}
    Private txtTo As New TextBox With {.Width = 80, .TextAlign = HorizontalAlignment.Right}

    Public Sub New()
        MyBase.New("選択(Enter)")
        Size = New Size(420, 450)
        pnlCond.Controls.AddRange({lblCond, txtFrom, New Label With {.Text = "～", .AutoSize = True, .Margin = New Padding(3, 7, 3, 0)}, txtTo})
        subLayout(dgvList, pnlCond)
        mctlFilter = {txtFrom, txtTo}
    End Sub

    ' Each showing starts without a result and lists the master afresh.
    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Not Visible Then Exit Sub
        mblnOutFlag = False
        mlngOutCD = 0
        mstrOutNM = ""
        pnlCond.Visible = mblnInCond1_Flag
        lblCond.Text = mstrInCond1_Name
        txtFrom.Text = mlngInCond1_From.ToString
        txtTo.Text = mlngInCond1_To.ToString
        subList()
        dgvList.Focus()
    End Sub

    Public Overrides Sub subList()
        Dim strTbl As String = "TANTO"
        Select Case mintInMaster
            Case 3 : strTbl = "TENPO" : Text = "店舗検索"
            Case 5 : strTbl = "BUMON" : Text = "部門検索"
            Case 8 : strTbl = "SIIRE" : Text = "仕入先検索"
            Case Else : Text = "担当者検索"
        End Select
        Dim strSQL As String = "SELECT CD, NM FROM " & strTbl & " WHERE KAISYA = :KAISYA AND DELDATE = 0"
        Dim objPrm As New List(Of Object) From {"KAISYA", mintInKaisya}
        If mblnInCond1_Flag Then
            strSQL &= " AND CD BETWEEN :CDFROM AND :CDTO"
            objPrm.AddRange({"CDFROM", Val(txtFrom.Text), "CDTO", Val(txtTo.Text)})
        End If
        subBind(fncTable(mcnnMate, strSQL & " ORDER BY CD", objPrm.ToArray), "コード", "名称")
        dgvList.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    ' Picks row intRow (0-based; none given = the current row) and closes.
    Public Overrides Sub psbSelect(ParamArray intRow() As Integer)
        Dim row As DataGridViewRow = fncRow(intRow)
        If row Is Nothing Then Exit Sub
        mlngOutCD = CLng(row.Cells(0).Value)
        mstrOutNM = row.Cells(1).Value.ToString
        subClose(True)
    End Sub

    Protected Overrides Sub subOut(blnOK As Boolean)
        mblnOutFlag = blnOK
    End Sub

End Class
