Imports Xunit

' Lines typed into the detail grid of a new slip.
Public Class GridTests

    ' A new slip for supplier 1001 (or the one given) with the grid open on its first line.
    Friend Shared Function NewSlip(Optional ByVal strSiire As String = "1001") As frmH0209QF
        ' Setting Text raises no Validated event, so the handler is run by hand to take the
        ' supplier before Enter on the emptied 伝票番号 starts the slip.
        Dim frm = Start()
        frm.txtSiire.Text = strSiire
        Run(frm, "txtSiire_Validated", frm.txtSiire, EventArgs.Empty)
        frm.txtDenp.Text = ""
        Run(frm, "txtDenp_KeyDown", frm.txtDenp, New KeyEventArgs(Keys.Enter))
        Return frm
    End Function

    ' 数量計, 原価計, 消費税, 原価合計 as shown.
    Private Shared Function Totals(ByVal frm As frmH0209QF) As String
        Return String.Join(" ", frm.lblTkosu.Text, frm.lblTDkei.Text, frm.lblTax.Text, frm.lblGoukei.Text)
    End Function

    ' 送料 2 x 100 on line 1, 値引 30 on line 2; the cursor left on the blank line 3.
    Private Shared Function TwoLines() As frmH0209QF
        Dim frm = NewSlip()
        ' Row 1 gets KUBN 5, KOSU 2 and DKIN 100, and two blanks pass BIKO into row 2. There KUBN
        ' 4 jumps straight to DKIN, so 30 needs no KOSU. The total is 2 × 100 − 30 = 170.
        For Each s In {"5", "2", "100", "", "", "4", "30", "", ""}
            TypeCell(frm.mrsMeisai, s)
        Next
        Assert.Equal("170", frm.lblTDkei.Text)
        Return frm
    End Function

    <Fact>
    Public Sub LinesTypedIntoTheGridGiveTotals()
        OnUi(Sub()
                 Dim frm = NewSlip()
                 Dim g = frm.mrsMeisai
                 Assert.Equal(1, g.RowCount)
                 TypeCell(g, "5")
                 ' Each TypeCell confirms the cell, and a valid KUBN moves on to KOSU.
                 Assert.Equal("KOSU", g.CurrentCell.Name)
                 TypeCell(g, "3")
                 Assert.Equal("DKIN", g.CurrentCell.Name)
                 TypeCell(g, "125")
                 Assert.Equal("BIKO", g.CurrentCell.Name)
                 TypeCell(g, "") : TypeCell(g, "")
                 ' Two blanks pass BIKO and the end of the line, opening row 1 at KUBN.
                 Assert.Equal(1, g.CurrentRow.Index)
                 Assert.Equal("KUBN", g.CurrentCell.Name)
                 TypeCell(g, "4")
                 ' KUBN 4 skips KOSU: the 値引 line is priced by DKIN alone, and its DKEI comes out
                 ' negative.
                 Assert.Equal("DKIN", g.CurrentCell.Name)
                 TypeCell(g, "50") : TypeCell(g, "") : TypeCell(g, "")
                 TypeCell(g, "9")
                 ' KUBN 9 leads to JAN_NM, whose text is kept as the line's strImportFile.
                 ' gudtMeisai counts from 1, so row 2 is gudtMeisai(3).
                 Assert.Equal("JAN_NM", g.CurrentCell.Name)
                 TypeCell(g, "午前着")
                 Assert.Equal("BIKO", g.CurrentCell.Name)
                 Assert.Equal(375D, CDec(g(0, "DKEI").Value))
                 Assert.Equal(-50D, CDec(g(1, "DKEI").Value))
                 Assert.Equal("午前着", gudtMeisai(3).strImportFile)
                 ' The grid holds three filled lines plus the new blank one, with 数量計 3 and 375 −
                 ' 50 = 325.
                 Assert.Equal(4, g.RowCount)
                 ' 325 の 10% は 32.5: 端数処理 0 で切り捨て
                 Assert.Equal("3 325 32 357", Totals(frm))
             End Sub)
    End Sub

    <Fact>
    Public Sub RowOperationsOnKubnMoveTheLinesAndTotals()
        OnUi(Sub()
                 Dim frm = TwoLines()
                 Dim g = frm.mrsMeisai
                 ' Two Ups from the blank row 2 reach row 0. F9 inserts a blank line there,
                 ' pushing 送料 to row 1 and 値引 to row 2. The blank line has KIKAKCD4 0 and adds
                 ' nothing to the totals.
                 GridKey(g, Keys.Up) : GridKey(g, Keys.Up)
                 GridKey(g, Keys.F9)
                 Assert.Equal(4, g.RowCount)
                 Assert.Equal({0, 5, 4}, {gudtMeisai(1).intKIKAKCD4, gudtMeisai(2).intKIKAKCD4, gudtMeisai(3).intKIKAKCD4})
                 Assert.Equal(200D, CDec(g(1, "DKEI").Value))
                 Assert.Equal("2 170 17 187", Totals(frm))
                 GridKey(g, Keys.Down)
                 ' F8 deletes the 送料 line, so 値引 moves up and only −30 with tax −3 remains.
                 GridKey(g, Keys.F8)
                 Assert.Equal(3, g.RowCount)
                 Assert.Equal(4, gudtMeisai(2).intKIKAKCD4)
                 Assert.Equal(-30D, CDec(g(1, "DKEI").Value))
                 Assert.Equal("0 -30 -3 -33", Totals(frm))
                 ' Delete clears the line's values but keeps the row, so every total falls to 0.
                 GridKey(g, Keys.Delete)
                 Assert.Equal(3, g.RowCount)
                 Assert.Equal(0D, gudtMeisai(2).decDKIN)
                 Assert.Equal("0 0 0 0", Totals(frm))
                 GridKey(g, Keys.Down)
                 ' F8 on the trailing blank line removes nothing.
                 GridKey(g, Keys.F8)
                 Assert.Equal(3, g.RowCount)
             End Sub)
    End Sub

    <Fact>
    Public Sub CancelCheckDropsTheLineFromTheTotals()
        OnUi(Sub()
                 Dim frm = TwoLines()
                 Dim click = New GrapeCity.Win.MultiRow.CellEventArgs(0, 0, "chkDelete")
                 ' The click ticks chkDelete on row 0, dropping its 送料 from the totals. A second
                 ' click unticks it and restores them.
                 Run(frm, "mrsMeisai_CellContentClick", frm.mrsMeisai, click)
                 Assert.Equal(1, gudtMeisai(1).intchkDelete)
                 Assert.Equal("0 -30 -3 -33", Totals(frm))
                 Run(frm, "mrsMeisai_CellContentClick", frm.mrsMeisai, click)
                 Assert.Equal("2 170 17 187", Totals(frm))
             End Sub)
    End Sub

    <Fact>
    Public Sub RejectedValueKeepsTheCursorAndTheEdit()
        OnUi(Sub()
                 Dim frm = NewSlip()
                 Dim g = frm.mrsMeisai
                 TypeCell(g, "7")
                 Assert.Equal("KUBN", g.CurrentCell.Name)
                 ' KUBN 7 is refused: the cursor stays and the editor still holds 7.
                 Assert.Equal("7", g.EditingControl.Text)
                 g.EditingControl.Text = "1" : GridKey(g, Keys.Enter)
                 TypeCell(g, "4901234000032") : TypeCell(g, "")
                 ' 発注範囲 2〜10 の商品に 12
                 Answer(Reply(DialogResult.OK))
                 ' The queued OK answers the message that 12 raises. KOSU stays current and its
                 ' stored value stays 0.
                 TypeCell(g, "12")
                 Assert.Equal("KOSU", g.CurrentCell.Name)
                 Assert.Contains("2個以上 10個以下", Messages.Single)
                 Assert.Equal(0D, gudtMeisai(1).decKOSU)
             End Sub)
    End Sub

End Class
