Imports Xunit
Imports Frm受注書類印刷QF
Imports clsHACY.ClsHACY

' The order history (F5) and the slip printing (F10).
Public Class HistoryPrintTests

    ' A saved slip of store 1, KUBN 1 (lines numbered GYO 1, 2, … as saved).
    Private Shared Sub Save(denp As Integer, sdate As Integer, siire As Integer, ParamArray m() As Data_M)
        gobjHACY.mudtKey = New Data_Key With {.intKAISYA = 1, .intS_DATE = sdate, .intTENPO = 1, .intKUBN = 1, .intSIIRE = siire, .intDENP = denp}
        gobjHACY.mudtM = m.Prepend(New Data_M).ToArray
        gobjHACY.mintM_udt_Max = m.Length
        Assert.True(gobjHACY.FncHACYU_Insert_Syori())
    End Sub

    Private Shared Function M(jan As Long, kosu As Decimal, Optional nm As String = "", Optional ndate As Integer = 20260110, Optional kikak5 As Integer = 0) As Data_M
        Return New Data_M With {.intKIKAKCD4 = 1, .lngJAN = jan, .decKOSU = kosu, .strImportFile = nm, .intNDATE = ndate, .intKIKAKCD5 = kikak5, .lngTANTO = 1}
    End Function

    ' A receipt line (JYTZM): DENP, GYO, JAN, HADENP, DELDATE.
    Private Shared Sub Jytzm(ParamArray v() As Object)
        Dim cmd As New Oracle.DataAccess.Client.OracleCommand("insert into JYTZM (KAISYA, DENP, GYO, JAN, HADENP, DELDATE) values (1, :P0, :P1, :P2, :P3, :P4)", gobjCommDB.mcnnMate)
        For i As Integer = 0 To 4
            cmd.Parameters.Add("P" & i, Oracle.DataAccess.Client.OracleDbType.Decimal).Value = v(i)
        Next
        cmd.ExecuteNonQuery()
    End Sub

    ' F5 opens the history with the header's supplier; F11 lists that supplier's lines of the range,
    ' newest first (a line without a product too), an empty range says so; F1 goes back.
    <Fact>
    Public Sub F5ListsTheSuppliersPastLines()
        OnUi(Sub()
                 Dim frm = Start()
                 Dim d = M(4901234000018, 5) : d.intTAXKUBN = 1 : d.decDKIN = 100 : d.decDKINS = 110
                 Save(60001, 20200110, 1001, d, M(0, 1))
                 Save(60002, 20200120, 1001, M(4901234000049, 2))
                 Save(60003, 20200201, 1001, M(4901234000018, 7))
                 Save(60004, 20200115, 1002, M(4901234000025, 8))
                 frm.txtSiire.Text = "1001"
                 Run(frm, "txtSiire_Validated", frm.txtSiire, EventArgs.Empty)
                 Dim strHead As String = "", rows As New List(Of String)
                 Answer(Sub(f)
                                Dim h = CType(f, frm発注履歴)
                                strHead = h.txtSiire.Text & h.lblSiireNM.Text & h.txt日付From.Text & h.txt日付To.Text
                                h.txt日付From.Text = "2020/01/01" : h.txt日付To.Text = "2020/01/31"
                                Run(h, "frm_KeyDown", h, New KeyEventArgs(Keys.F11))
                                rows.AddRange(h.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))))
                                h.txt日付From.Text = "2000/01/01" : h.txt日付To.Text = "2000/01/31"
                                Run(h, "frm_KeyDown", h, New KeyEventArgs(Keys.F11))
                                Run(h, "frm_KeyDown", h, New KeyEventArgs(Keys.F1))
                            End Sub, Reply(DialogResult.OK))
                 Run(frm, "CntFP_cntFkey_Down", 5)
                 Assert.Equal("1001東京食品" & Today.AddMonths(-1).ToString("yyyy/MM/dd") & Today.ToString("yyyy/MM/dd"), strHead)
                 Assert.Equal({"20200120 4901234000049 タオル 白 0 2 0", "20200110 4901234000018 りんごジュース 110 5 1", "20200110 0   0 1 0"}, rows)
                 Assert.Equal("該当条件のデータは在りません", Messages.Single)
                 frm.Close()
             End Sub)
    End Sub

    ' F7 and Enter on 伝票番号: the slip of store 1 is loaded.
    Private Shared Sub Load(frm As frmH0209QF, denp As Integer)
        Run(frm, "CntFP_cntFkey_Down", 7)
        frm.txtTenpo.Text = "1" : frm.txtDenp.Text = denp.ToString
        Run(frm, "txtDenp_KeyDown", frm.txtDenp, New KeyEventArgs(Keys.Enter))
    End Sub

    ' F10 on a loaded slip: the copies asked, one report per copy with the printable lines (not a
    ' line of 数量 0) as OrderSlipDetail; 令和 year, 納期, 着時刻, J- number of the linked receipt line
    ' else S- number of the line. Cancel shows nothing; a slip without printable lines says so.
    <Fact>
    Public Sub F10PrintsOneSlipPerCopy()
        Dim frm As frmH0209QF = Nothing
        OnUi(Sub()
                 frm = Start()
                 Save(60010, 20260105, 1001, M(4901234000018, 5, "りんごジュース", 20260110, 1), M(4901234000032, 0), M(4901234000049, 3, "タオル 白", 20260112))
                 Save(60011, 20260105, 1001, M(4901234000018, 0))
                 Jytzm(321, 4, 4901234000018, 60010, 0)
                 Load(frm, 60010)
                 Dim intPages As Integer, lst As New List(Of String)
                 Answer(Sub(f)
                            CType(f, Frm印刷枚数指定).OrderSlipNumber = 2
                            CType(f, Frm印刷枚数指定).btnOK.PerformClick()
                        End Sub,
                        Sub(f)
                            Dim p = CType(f, RptPrint)
                            intPages = p.PageCount
                            For Each r In p.Reports
                                lst.Add(String.Join("|", CType(r.DataSource, List(Of OrderSlipDetail)).Select(
                                    Function(d) String.Join(",", d.PlaceDenp, d.SiireName, d.EraName & d.YY & "/" & d.MM & "/" & d.DD, d.SyohnNm, d.NokiMMDD, d.NokiSitei, d.ReceiveDenpGyo))))
                            Next
                            p.Close()
                        End Sub)
                 Key(frm, Keys.F10)
                 Assert.Equal(2, intPages)
                 Dim strSlip As String = "H-00060010,東京食品,令和8/1/5,りんごジュース,01/10,午前,J-00000321-00004|H-00060010,東京食品,令和8/1/5,タオル 白,01/12,指定なし,S-00060010-00003"
                 Assert.Equal({strSlip, strSlip}, lst)
             End Sub)
        ' (each step on its own, so that an answer for a dialog that should not come is not left over)
        OnUi(Sub()
                 Answer(Reply(DialogResult.Cancel), Sub(f)
                                                        Messages.Add(f.Text)
                                                        f.Close()
                                                    End Sub)
                 Key(frm, Keys.F10)
                 Assert.Empty(Messages)
             End Sub)
        OnUi(Sub()
                 Run(frm, "CntFP_cntFkey_Down", 3)
                 Load(frm, 60011)
                 Answer(Reply(DialogResult.OK), Reply(DialogResult.Cancel))
                 Key(frm, Keys.F10)
                 Assert.Equal("印刷する伝票はありません", Messages.Single)
                 frm.Close()
             End Sub)
    End Sub

    ' The J- number needs a live receipt line of the same JAN and order slip (HADENP).
    <Fact>
    Public Sub DenpGyoTakesOnlyALiveReceiptOfTheSlip()
        OnUi(Sub()
                 Dim frm = Start()
                 Jytzm(330, 2, 4901234000025, 60020, 0)
                 Jytzm(331, 1, 4901234000025, 60021, 20260101)
                 Dim dt As New DataTable
                 dt.Columns.Add("JAN") : dt.Columns.Add("DENP") : dt.Columns.Add("GYO")
                 Assert.Equal("J-00000330-00002", frm.GetDenpGyo(dt.Rows.Add(4901234000025, 60020, 7)))
                 Assert.Equal("S-00060021-00007", frm.GetDenpGyo(dt.Rows.Add(4901234000025, 60021, 7)))
                 Assert.Equal("S-00060022-00007", frm.GetDenpGyo(dt.Rows.Add(4901234000025, 60022, 7)))
                 frm.Close()
             End Sub)
    End Sub

End Class
