' Helpers of the dialog stand-ins (frmMASTER_GET, frmDENP_GET, frmSYOHN_SELECT, FrmSyohn_Quick; compiled
' into each of them): a parameterised command, its rows as a DataTable, the base form of the dialogs
' (frmDlg: the button row and its keys) and of the list dialogs (frmList: the list grid).
Imports Oracle.DataAccess.Client

Friend Module modDlg

    ' Command for strSQL with the pairs name, value of objPrm (:NAME; text as Varchar2, numbers as Decimal).
    Friend Function fncCmd(cnn As OracleConnection, strSQL As String, objPrm() As Object) As OracleCommand
        Dim cmd As New OracleCommand(strSQL, cnn)
        For i As Integer = 0 To objPrm.Length - 2 Step 2
            If TypeOf objPrm(i + 1) Is String Then
                cmd.Parameters.Add(CStr(objPrm(i)), OracleDbType.Varchar2).Value = objPrm(i + 1)
            Else
                cmd.Parameters.Add(CStr(objPrm(i)), OracleDbType.Decimal).Value = CDec(objPrm(i + 1))
            End If
        Next
        Return cmd
    End Function

    ' Rows of strSQL (UPPER-CASE column names as the reader reports them). The connection is opened
    ' for the call when it is closed.
    Friend Function fncTable(cnn As OracleConnection, strSQL As String, ParamArray objPrm() As Object) As DataTable
        Dim dtb As New DataTable
        Dim blnOpen As Boolean = cnn.State <> ConnectionState.Open
        If blnOpen Then cnn.Open()
        Try
            Dim rdr As OracleDataReader = fncCmd(cnn, strSQL, objPrm).ExecuteReader()
            For i As Integer = 0 To rdr.FieldCount - 1
                dtb.Columns.Add(rdr.GetName(i), GetType(Object))
            Next
            While rdr.Read()
                Dim objRow(rdr.FieldCount - 1) As Object
                For i As Integer = 0 To rdr.FieldCount - 1
                    objRow(i) = rdr.GetValue(i)
                Next
                dtb.Rows.Add(objRow)
            End While
            rdr.Close()
        Finally
            If blnOpen Then cnn.Close()
        End Try
        Return dtb
    End Function

End Module

' Base of the dialogs: btnOK / btnCancel in a button row at the bottom (from the right). btnOK does subOK;
' btnCancel, Esc and F1 cancel; other keys go to fncKey. The dialog's own out flag (subOut) is set together
' with the DialogResult (subClose).
Public MustInherit Class frmDlg
    Inherits Form

    Public WithEvents btnOK As New Button
    Public WithEvents btnCancel As New Button With {.Text = "取消(F1)"}

    Protected Sub New(strOK As String)
        btnOK.Text = strOK
        ShowInTaskbar = False
        MinimizeBox = False
    End Sub

    Protected MustOverride Sub subOut(blnOK As Boolean)
    Protected MustOverride Sub subOK()
    ' True when keyData was handled.
    Protected MustOverride Function fncKey(keyData As Keys) As Boolean

    ' Adds ctl in order (the Fill one first), then the button row.
    Protected Sub subLayout(ParamArray ctl() As Control)
        Controls.AddRange(ctl)
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 38, .FlowDirection = FlowDirection.RightToLeft}
        For Each b As Button In {btnCancel, btnOK}
            b.Size = New Size(110, 28)
            b.TabStop = False
        Next
        pnl.Controls.AddRange({btnCancel, btnOK})
        Controls.Add(pnl)
    End Sub

    Protected Sub subClose(blnOK As Boolean)
        subOut(blnOK)
        DialogResult = If(blnOK, DialogResult.OK, DialogResult.Cancel)
    End Sub

    Public Sub psbCancel()
        subClose(False)
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = Keys.Escape OrElse keyData = Keys.F1 Then
            psbCancel()
        ElseIf Not fncKey(keyData) Then
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
        Return True
    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        subOK()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        psbCancel()
    End Sub

End Class

' Base of the list dialogs: the read-only whole-row list dgvList filling the form. Enter in one of the
' filter boxes (mctlFilter) lists again (subList) and moves to the list; Enter elsewhere and btnOK pick
' (psbSelect); a double-click picks its row (subDblClick).
Public MustInherit Class frmList
    Inherits frmDlg

    Public WithEvents dgvList As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
        .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False, .RowHeadersVisible = False,
        .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .StandardTab = True}
    Protected mctlFilter() As Control = {}

    Protected Sub New(strOK As String)
        MyBase.New(strOK)
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Public MustOverride Sub subList()
    Public MustOverride Sub psbSelect(ParamArray intRow() As Integer)

    ' Shows dtb in the list with the header texts of its first columns; numbers right-aligned.
    Protected Sub subBind(dtb As DataTable, ParamArray strHead() As String)
        dgvList.DataSource = dtb
        For i As Integer = 0 To Math.Min(strHead.Length, dgvList.ColumnCount) - 1
            dgvList.Columns(i).HeaderText = strHead(i)
            dgvList.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            If dtb.Rows.Count > 0 AndAlso TypeOf dtb.Rows(0)(i) Is Decimal Then
                dgvList.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
        Next
        dgvList.AutoResizeColumns()
        If dgvList.RowCount > 0 Then dgvList.CurrentCell = dgvList.Rows(0).Cells(0)
    End Sub

    ' Makes row intRow(0) current when given; the current row (Nothing when none).
    Protected Function fncRow(intRow() As Integer) As DataGridViewRow
        If intRow.Length > 0 Then dgvList.CurrentCell = dgvList.Rows(intRow(0)).Cells(0)
        Return dgvList.CurrentRow
    End Function

    Protected Overrides Sub subOK()
        psbSelect()
    End Sub

    Protected Overrides Function fncKey(keyData As Keys) As Boolean
        If keyData <> Keys.Enter Then Return False
        If Array.IndexOf(mctlFilter, ActiveControl) >= 0 Then
            subList()
            dgvList.Focus()
        Else
            psbSelect()
        End If
        Return True
    End Function

    Protected Overridable Sub subDblClick(intRow As Integer)
        psbSelect(intRow)
    End Sub

    Private Sub dgvList_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvList.CellDoubleClick
        If e.RowIndex >= 0 Then subDblClick(e.RowIndex)
    End Sub

End Class
