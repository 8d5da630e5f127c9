Imports Oracle.DataAccess.Client

'================================================================================
'   H0209QF マスター取得モジュール
'   店舗・仕入先・担当者・部門・名称(SNAME)を CD, NM の表に読み込み、コンボに並べる
'================================================================================
Public Module modH0209MF_Get

    ''' <summary>
    ''' These shared tables hold CD (Long) and NM (String) rows, filled by the subMF_Index_Get_*
    ''' calls. They stay Nothing until the first load, and fncGetNM_MyTable answers "未登録" in that
    ''' case.
    ''' </summary>
    Public gdtbTENPO As DataTable
    Public gdtbSIIRE As DataTable
    Public gdtbTANTO As DataTable
    Public gdtbBUMON As DataTable
    Public gdtbTANI As DataTable
    Public gdt着時刻 As DataTable
    Public gdt摘要 As DataTable

    ''' <summary>
    ''' Each call reloads the table from the database, replaces the shared variable and refills the
    ''' combo with "CD:NM" items, so calling it again picks up master changes.
    ''' </summary>
    Public Sub subMF_Index_Get_Tenpo(ByVal cbo As ComboBox)
        gdtbTENPO = fncMF_Get("TENPO", 0)
        subMF_SetCombo(gdtbTENPO, cbo, True)
    End Sub

    Public Sub subMF_Index_Get_Siire(ByVal cbo As ComboBox)
        gdtbSIIRE = fncMF_Get("SIIRE", 0)
        subMF_SetCombo(gdtbSIIRE, cbo, True)
    End Sub

    Public Sub subMF_Index_Get_Tanto(ByVal cbo As ComboBox)
        gdtbTANTO = fncMF_Get("TANTO", 0)
        subMF_SetCombo(gdtbTANTO, cbo, True)
    End Sub

    Public Sub subMF_Index_Get_Bumon(ByVal cbo As ComboBox)
        gdtbBUMON = fncMF_Get("BUMON", 0)
        subMF_SetCombo(gdtbBUMON, cbo, True)
    End Sub

    ' SNAME の種別 intKBN (18 単位, 357 摘要, 359 着時刻)。コンボには名称だけを並べる
    Public Sub subMF_Index_Get_その他名(ByRef dtb As DataTable, ByVal intKBN As Integer, ByVal cbo As ComboBox)
        ' dtb is ByRef, so the caller's own variable (for example gdt摘要 or gdt着時刻) receives the
        ' new table.
        dtb = fncMF_Get("SNAME", intKBN)
        subMF_SetCombo(dtb, cbo, False)
    End Sub

    ' 名称を返す。ないとき(マスター読込前を含む)は "未登録"
    Public Function fncGetNM_MyTable(ByVal dtb As DataTable, ByVal objCD As Object) As String
        If dtb Is Nothing Then Return "未登録"
        For Each row As DataRow In dtb.Rows
            ' This is a linear scan that compares as Long, and the first matching row wins.
            If CLng(row("CD")) = CLng(objCD) Then Return row("NM").ToString
        Next
        Return "未登録"
    End Function

    Private Function fncMF_Get(ByVal strTable As String, ByVal intKBN As Integer) As DataTable
        Dim dtb As New DataTable
        ' NVL turns a null name into ' ', which TrimEnd below reduces to "". Only rows of company
        ' gintIni会社 with DELDATE = 0 are read.
        Dim strSQL As String = " SELECT CD, NVL(NM, ' ') AS NM FROM " & strTable &
                               " WHERE KAISYA = :KAISYA AND DELDATE = 0"
        ' intKBN 0 means no KBN filter; the four fixed masters use it. SNAME callers pass a
        ' positive kind.
        If intKBN > 0 Then strSQL &= " AND KBN = :KBN"
        Dim cmd As New OracleCommand(strSQL & " ORDER BY CD", gobjCommDB.mcnnMate)

        ' ODP.NET binds parameters by position unless BindByName is set, so KAISYA must be added
        ' before KBN, in the same order as in the SQL.
        cmd.Parameters.Add("KAISYA", OracleDbType.Decimal).Value = gintIni会社
        If intKBN > 0 Then cmd.Parameters.Add("KBN", OracleDbType.Decimal).Value = intKBN
        ' CD is typed Long so that the CLng comparison in fncGetNM_MyTable matches.
        dtb.Columns.Add("CD", GetType(Long))
        dtb.Columns.Add("NM", GetType(String))

        Dim rdr As OracleDataReader = cmd.ExecuteReader
        Do While rdr.Read
            dtb.Rows.Add(CLng(rdr("CD")), rdr("NM").ToString.TrimEnd)
        Loop
        rdr.Close()
        cmd.Dispose()
        Return dtb
    End Function

    ' コンボの並びは表の行の並びと同じ (SelectedIndex を行番号として使うため)
    Private Sub subMF_SetCombo(ByVal dtb As DataTable, ByVal cbo As ComboBox, ByVal blnCD As Boolean)
        If cbo Is Nothing Then Exit Sub
        cbo.Items.Clear()
        For Each row As DataRow In dtb.Rows
            ' "{0,6}" right-aligns CD in six characters. For example, CD 12 with NM "本店" gives "
            ' 12:本店".
            cbo.Items.Add(If(blnCD, String.Format("{0,6}:{1}", row("CD"), row("NM")), row("NM").ToString))
        Next
    End Sub

End Module
