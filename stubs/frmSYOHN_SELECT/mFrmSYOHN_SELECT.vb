' Stand-in for the company's frmSYOHN_SELECT assembly: the product search dialog. Lists the SYOHN rows
' of the store (store 0 when mintSyohnTenpoLock = 1) and, while 仕入先で絞込 is checked, of the supplier
' mintSiire_CD, filtered by a part of the name, 品番 or code; hands back the picked rows (several when
' mblnMultiSelect). Keys: Enter in the filter box lists and moves to the list, Down moves to the list,
' Enter / F12 / double-click takes the selected rows (in list order), Esc / F1 cancels; with several
' rows Space / Shift+Up,Down / Ctrl+Up,Down mark rows (see subMultiKey).
Public Class mFrmSYOHN_SELECT
    Inherits frmList

    Public Structure OUTData
        Public lngCD As Long
        Public strNM As String
    End Structure

    Public CommDB As clsCommDB.mclsCommDB
    Public mintInKaisya As Integer
    Public mintInTENPO As Integer
    Public mblnMultiSelect As Boolean
    ' mbln初期表示 and mintSiire_Type are kept for the callers: the list is always shown at once.
    Public mbln初期表示 As Boolean
    ' True: the tax-included prices are listed too.
    Public mblnTaxMode As Boolean
    Public mintSyohnTenpoLock As Integer
    Public mintSiire_Type As Integer
    Public mintSiire_CD As Integer
    Public mstrSiire As String = ""
    Public mstrSiire_NM As String = ""
    Public mblnOutFlag As Boolean
    Public mudtOutSYOHN() As OUTData = {}

    Public WithEvents txtKey As New TextBox With {.Width = 200}
    Public WithEvents chkSiire As New CheckBox With {.AutoSize = True, .TabStop = False}

    Public Sub New()
        MyBase.New("確定(F12)")
        Text = "商品検索"
        Size = New Size(760, 480)
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        pnl.Controls.AddRange({New Label With {.Text = "商品名・品番・コード", .AutoSize = True, .Margin = New Padding(3, 7, 3, 0)}, txtKey, chkSiire})
        subLayout(dgvList, pnl)
        mctlFilter = {txtKey}
    End Sub

    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Not Visible Then Exit Sub
        mblnOutFlag = False
        mudtOutSYOHN = {}
        dgvList.MultiSelect = mblnMultiSelect
        chkSiire.Text = "仕入先で絞込 " & mstrSiire & " " & mstrSiire_NM
        chkSiire.Visible = mintSiire_CD > 0
        chkSiire.Checked = mintSiire_CD > 0
        subList()
        txtKey.Focus()
    End Sub

    Public Overrides Sub subList()
        Dim strSQL As String = "SELECT CD, NM, HINBAN, SIIRE, IRISUU, DKIN, UKIN" & If(mblnTaxMode, ", DKINS, UKINS", "") &
            " FROM SYOHN WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND DELDATE = 0"
        Dim objPrm As New List(Of Object) From {"KAISYA", mintInKaisya, "TENPO", If(mintSyohnTenpoLock = 1, 0, mintInTENPO)}
        If chkSiire.Checked Then
            strSQL &= " AND SIIRE = :SIIRE"
            objPrm.AddRange({"SIIRE", mintSiire_CD})
        End If
        If txtKey.Text.Trim <> "" Then
            strSQL &= " AND (UPPER(NM) LIKE :KEY OR UPPER(HINBAN) LIKE :KEY OR CD || '' LIKE :KEY)"
            objPrm.AddRange({"KEY", "%" & txtKey.Text.Trim.ToUpper & "%"})
        End If
        subBind(fncTable(CommDB.mcnnMate, strSQL & " ORDER BY CD", objPrm.ToArray),
                "コード", "商品名", "品番", "仕入先", "入数", "原単価", "売単価", "原単価(税込)", "売単価(税込)")
        dgvList.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    ' Takes rows intRow (0-based; none given = the selected rows, else the current row) and closes.
    Public Overrides Sub psbSelect(ParamArray intRow() As Integer)
        Dim lst As New List(Of Integer)(intRow)
        If lst.Count = 0 Then
            For Each r As DataGridViewRow In dgvList.SelectedRows
                lst.Add(r.Index)
            Next
            If lst.Count = 0 AndAlso dgvList.CurrentRow IsNot Nothing Then lst.Add(dgvList.CurrentRow.Index)
            lst.Sort()
        End If
        If lst.Count = 0 Then Exit Sub
        If Not mblnMultiSelect Then lst.RemoveRange(1, lst.Count - 1)
        ReDim mudtOutSYOHN(lst.Count - 1)
        For i As Integer = 0 To lst.Count - 1
            mudtOutSYOHN(i).lngCD = CLng(dgvList.Rows(lst(i)).Cells(0).Value)
            mudtOutSYOHN(i).strNM = dgvList.Rows(lst(i)).Cells(1).Value.ToString
        Next
        subClose(True)
    End Sub

    Protected Overrides Sub subOut(blnOK As Boolean)
        mblnOutFlag = blnOK
    End Sub

    ' Enter is the list's (frmList.fncKey).
    Protected Overrides Function fncKey(keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.F12
                psbSelect()
            Case Keys.Down
                If ActiveControl IsNot txtKey Then Return False
                dgvList.Focus()
            Case Keys.Space, Keys.Shift Or Keys.Down, Keys.Shift Or Keys.Up, Keys.Control Or Keys.Down, Keys.Control Or Keys.Up
                If ActiveControl IsNot dgvList OrElse Not mblnMultiSelect OrElse dgvList.CurrentRow Is Nothing Then Return False
                subMultiKey(keyData)
            Case Else
                Return MyBase.fncKey(keyData)
        End Select
        Return True
    End Function

    ' Several rows by keyboard: Space marks / unmarks the current row, Shift+Up/Down moves and marks,
    ' Ctrl+Up/Down moves keeping the marks.
    Private Sub subMultiKey(keyData As Keys)
        Dim intRow As Integer = dgvList.CurrentRow.Index
        If keyData = Keys.Space Then
            dgvList.Rows(intRow).Selected = Not dgvList.Rows(intRow).Selected
            Exit Sub
        End If
        Dim intNew As Integer = intRow + If((keyData And Keys.KeyCode) = Keys.Down, 1, -1)
        If intNew < 0 OrElse intNew >= dgvList.RowCount Then Exit Sub
        Dim lstSel As New List(Of DataGridViewRow)(dgvList.SelectedRows.Cast(Of DataGridViewRow))
        Dim blnSel As Boolean = dgvList.Rows(intNew).Selected OrElse (keyData And Keys.Shift) = Keys.Shift
        dgvList.CurrentCell = dgvList.Rows(intNew).Cells(0)
        For Each r As DataGridViewRow In lstSel
            r.Selected = True
        Next
        dgvList.Rows(intNew).Selected = blnSel
    End Sub

    Private Sub chkSiire_CheckedChanged(sender As Object, e As EventArgs) Handles chkSiire.CheckedChanged
        If Visible Then subList()
    End Sub

    ' A double-click takes the selected rows.
    Protected Overrides Sub subDblClick(intRow As Integer)
        psbSelect()
    End Sub

End Class
