' Helpers of the dialog stand-ins (frmMASTER_GET, frmDENP_GET, frmSYOHN_SELECT, FrmSyohn_Quick; compiled
' into each of them): a parameterised command, its rows as a DataTable, the list grid and the button row.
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

    ' Read-only whole-row list filling its form.
    Friend Function fncGrid() As DataGridView
        Return New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False, .RowHeadersVisible = False,
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .StandardTab = True}
    End Function

    ' Shows dtb in dgv with the header texts of its first columns; numbers right-aligned.
    Friend Sub subBind(dgv As DataGridView, dtb As DataTable, ParamArray strHead() As String)
        dgv.DataSource = dtb
        For i As Integer = 0 To Math.Min(strHead.Length, dgv.ColumnCount) - 1
            dgv.Columns(i).HeaderText = strHead(i)
            dgv.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            If dtb.Rows.Count > 0 AndAlso TypeOf dtb.Rows(0)(i) Is Decimal Then
                dgv.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
        Next
        dgv.AutoResizeColumns()
        If dgv.RowCount > 0 Then dgv.CurrentCell = dgv.Rows(0).Cells(0)
    End Sub

    ' Button row at the bottom of frm (buttons from the right).
    Friend Sub subButtons(frm As Form, ParamArray btn() As Button)
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 38, .FlowDirection = FlowDirection.RightToLeft}
        For Each b As Button In btn
            b.Size = New Size(110, 28)
            b.TabStop = False
        Next
        pnl.Controls.AddRange(btn)
        frm.Controls.Add(pnl)
    End Sub

End Module
