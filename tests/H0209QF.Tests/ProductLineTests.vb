Imports Xunit
Imports GrapeCity.Win.MultiRow

' Product lines (区分 1) filled from the masters by code, 品番 and the searches.
Public Class ProductLineTests

    ' 区分 1 then a code on the current row.
    Private Shared Sub Product(ByVal g As GcMultiRow, ByVal strCode As String)
        ' The first TypeCell sets 区分 1 and its Enter moves on; the second types the code, and its
        ' Enter looks the product up. With the code "0" the cursor goes to HINBAN instead, as the
        ' later tests assert.
        TypeCell(g, "1")
        TypeCell(g, strCode)
    End Sub

    ' A click on a cell of one of the first rows (shown from the top).
    Private Shared Sub ClickCell(ByVal g As GcMultiRow, ByVal r As Integer, ByVal name As String, Optional ByVal blnDouble As Boolean = False)
        Dim c = g(r, name)
        ' The point is placed as the grid draws itself scrolled to the top: X is 2 pixels into the
        ' cell, and Y adds the heights of all column headers, r row heights, the cell's own offset
        ' and 2. For r = 1 that is one row height below the headers, so a scrolled grid or rows of
        ' another height would miss the cell.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, c.Location.X + 2,
                                    g.Template.ColumnHeaders.Sum(Function(s) s.Height) + r * g.Template.Row.Height + c.Location.Y + 2, 0)
        ' A double click goes to OnMouseDoubleClick alone, with no mouse-down before it.
        Run(g, If(blnDouble, "OnMouseDoubleClick", "OnMouseDown"), e)
    End Sub

    <Fact>
    Public Sub ProductCodeFillsTheLineAndTotalsFollow()
        OnUi(Sub()
                 Dim frm = GridTests.NewSlip()
                 Dim g = frm.mrsMeisai
                 Product(g, "4901234000018")
                 ' Row 0's cells come from the master record of this code, and one empty row
                 ' follows it, so there are two rows.
                 Assert.Equal({"りんごジュース", "個", "12", "100", "150", "0", "10"},
                              {"JAN_NM", "TANI", "IRISUU", "DKIN", "UKIN", "TaxKubn", "BUMON"}.Select(Function(n) CStr(g(0, n).Value)))
                 Assert.Equal(2, g.RowCount)
                 ' Enter on the filled line skips past the filled cells to KOSU.
                 GridKey(g, Keys.Enter)
                 Assert.Equal("KOSU", g.CurrentCell.Name)
                 TypeCell(g, "5")
                 ' The totals are 5 × 100 = 500 cost, 10 % tax = 50 and 550 in all, while UKEI is
                 ' 5 × 150 = 750, read through the cell's DisplayText.
                 Assert.Equal({"5", "500", "50", "550"}, {frm.lblTkosu.Text, frm.lblTDkei.Text, frm.lblTax.Text, frm.lblGoukei.Text})
                 Assert.Equal("750", Run(g(0, "UKEI"), "DisplayText"))
             End Sub)
    End Sub

    ' A wrong check digit and a product of another supplier are refused with the cursor kept on the code.
    <Fact>
    Public Sub WrongCheckDigitAndOtherSuppliersCodeAreRefused()
        OnUi(Sub()
                 Dim frm = GridTests.NewSlip()
                 Dim g = frm.mrsMeisai
                 ' Each Answer entry meets the next modal dialog in order, and Messages.Single
                 ' proves that exactly one message box came up.
                 Answer(Reply(DialogResult.OK))
                 Product(g, "4901234000019")
                 Assert.Equal("JANコードのチェックデジットが正しくありません", Messages.Single)
                 Assert.Equal("JAN", g.CurrentCell.Name)

                 ' Escape leaves the refused edit so that the next code goes into the same cell.
                 GridKey(g, Keys.Escape)
                 ' The supplier question is met first by No, which refuses the line, so
                 ' gudtMeisai(1), the entry behind row 0, holds no code. Enter on the same cell
                 ' asks again, and Yes takes the product and moves on to JAN_NM.
                 Answer(Reply(DialogResult.No), Reply(DialogResult.Yes))
                 TypeCell(g, "4901234000025")
                 Assert.Equal(gstrMsg仕入先不一致, Messages.Last)
                 Assert.Equal("JAN", g.CurrentCell.Name)
                 Assert.Equal(0L, gudtMeisai(1).lngJAN)
                 GridKey(g, Keys.Enter)
                 Assert.Equal("醤油せんべい", g(0, "JAN_NM").Value)
                 Assert.Equal("JAN_NM", g.CurrentCell.Name)

                 ' the same product by its 品番, refused: no line and no second message
                 ClickCell(g, 1, "KUBN")
                 ' The code "0" sends the cursor to HINBAN. Only one No is queued, so a second
                 ' question would be closed as "unanswered", land last in Messages and fail the
                 ' check below.
                 Product(g, "0")
                 Answer(Reply(DialogResult.No))
                 TypeCell(g, "SB-200")
                 Assert.Equal(gstrMsg仕入先不一致, Messages.Last)
                 Assert.Equal("HINBAN", g.CurrentCell.Name)
                 ' The row count stays at 2 because the refused 品番 line adds no row.
                 Assert.Equal({0L, 2L}, {gudtMeisai(2).lngJAN, CLng(g.RowCount)})
             End Sub)
    End Sub

    ' An unknown code is registered through the quick registration; a 品番 of two products is picked in frm品番.
    <Fact>
    Public Sub UnknownCodeAndSharedHinbanAreResolvedInDialogs()
        OnUi(Sub()
                 Dim frm = GridTests.NewSlip()
                 Dim g = frm.mrsMeisai
                 ' The quick registration form is filled and registered from inside its own
                 ' dialog, so this Answer must be queued before the unknown code opens it.
                 Answer(Sub(f)
                            With CType(f, FrmSyohn_Quick.frmQuickSyohn)
                                .txtNM.Text = "新商品" : .txtIRISUU.Text = "6" : .txtDKIN.Text = "200" : .txtUKIN.Text = "300"
                                .cboBUMON.SelectedIndex = 0
                                .pfcRegister()
                            End With
                        End Sub)
                 Product(g, "4901234000100")
                 Assert.Equal({"新商品", "6", "200", "300", "10"}, {"JAN_NM", "IRISUU", "DKIN", "UKIN", "BUMON"}.Select(Function(n) CStr(g(0, n).Value)))
                 ' The tax-in prices are 200 × 1.1 = 220 and 300 × 1.1 = 330.
                 Assert.Equal({220D, 330D}, {gudtMeisai(1).decDKINS, gudtMeisai(1).decUKINS})

                 ClickCell(g, 1, "KUBN")
                 ' The 品番 dialog lists the products that share AB-100; the row with the wanted JAN
                 ' is made current, and btnSelect_Click runs as the button would run it.
                 Answer(Sub(f)
                            Dim dgv = f.Controls.OfType(Of DataGridView).Single
                            dgv.CurrentCell = dgv.Rows.Cast(Of DataGridViewRow).Single(Function(r) CLng(r.Cells("JAN").Value) = 4901234000056).Cells(0)
                            Run(f, "btnSelect_Click", f, EventArgs.Empty)
                        End Sub)
                 Product(g, "0")
                 Assert.Equal("HINBAN", g.CurrentCell.Name)
                 TypeCell(g, "AB-100")
                 Assert.Equal({"タオル 青", "4901234000056"}, {CStr(g(1, "JAN_NM").Value), CStr(g(1, "JAN").Value)})
                 ' Each filled line is followed by one empty row, so two lines give three rows.
                 Assert.Equal(3, g.RowCount)
             End Sub)
    End Sub

    ' Home on the code opens the product search: three picks fill three rows; a double-click does the same.
    <Fact>
    Public Sub ProductSearchPicksFillRows()
        OnUi(Sub()
                 Dim frm = GridTests.NewSlip()
                 Dim g = frm.mrsMeisai
                 TypeCell(g, "1")
                 ' psbSelect with three indices returns three products at once, and they fill rows
                 ' 0 to 2 downwards from the current row.
                 Answer(Sub(f) CType(f, frmSYOHN_SELECT.mFrmSYOHN_SELECT).psbSelect(0, 1, 2))
                 GridKey(g, Keys.Home)
                 Assert.Equal({"りんごジュース", "ミネラルウォーター", "タオル 白"}, Enumerable.Range(0, 3).Select(Function(r) CStr(g(r, "JAN_NM").Value)))
                 Assert.Equal(4, g.RowCount)
                 ' gudtMeisai is indexed from 1 for row 0, and intKIKAKCD4 is 1 on each line taken
                 ' from the search.
                 Assert.Equal({1, 1, 1}, Enumerable.Range(1, 3).Select(Function(i) gudtMeisai(i).intKIKAKCD4))

                 ClickCell(g, 3, "KUBN")
                 TypeCell(g, "1")
                 Answer(Sub(f) CType(f, frmSYOHN_SELECT.mFrmSYOHN_SELECT).psbSelect(4))
                 ' Here the search opens on a double-click on row 3's JAN cell rather than on
                 ' Home.
                 ClickCell(g, 3, "JAN", True)
                 Assert.Equal("ハンドソープ", g(3, "JAN_NM").Value)
                 Assert.Equal(5, g.RowCount)

                 ' all suppliers listed; a pick of another supplier's product refused first or later takes no row
                 ClickCell(g, 4, "KUBN")
                 TypeCell(g, "1")
                 ' Each pick first clears chkSiire so that the search lists every supplier's
                 ' products, then returns the given rows in that order.
                 Dim allPicks = Function(rows As Integer()) New Action(Of Form)(Sub(f)
                                                                                   With CType(f, frmSYOHN_SELECT.mFrmSYOHN_SELECT)
                                                                                       .chkSiire.Checked = False
                                                                                       .psbSelect(rows)
                                                                                   End With
                                                                               End Sub)
                 ' List row 1 belongs to another supplier. When it is refused as the first pick,
                 ' nothing is taken, the row count stays at 5 and the cursor stays on JAN.
                 Answer(allPicks({1, 0}), Reply(DialogResult.No))
                 GridKey(g, Keys.Home)
                 Assert.Equal("JAN", g.CurrentCell.Name)
                 Assert.Equal(5, g.RowCount)
                 ' When it is refused as the second pick, only the first product lands on row 4.
                 ' Row 5 is left with no code, and its entry, gudtMeisai(6), has no flag.
                 Answer(allPicks({0, 1}), Reply(DialogResult.No))
                 GridKey(g, Keys.Home)
                 Assert.Equal("りんごジュース", g(4, "JAN_NM").Value)
                 Assert.Equal({0L, 0L}, {CLng(gudtMeisai(6).intKIKAKCD4), CLng(g(5, "JAN").Value)})
                 Assert.Equal(6, g.RowCount)
             End Sub)
    End Sub

    ' The product's order range (2 to 10) holds for a typed quantity and for 箱数 × 入数 (入数 6).
    <Fact>
    Public Sub QuantityOutsideTheOrderRangeIsRefusedAndBoxesGiveTheQuantity()
        OnUi(Sub()
                 Dim frm = GridTests.NewSlip()
                 Dim g = frm.mrsMeisai
                 Product(g, "4901234000032")
                 ClickCell(g, 0, "KOSU")
                 Answer(Reply(DialogResult.OK))
                 ' 12 is above the upper bound of 10, so one message box shows and the cursor
                 ' stays on KOSU; the 4 typed after Escape is taken.
                 TypeCell(g, "12")
                 Assert.Equal("この商品の発注個数は 2個以上 10個以下 でなければなりません。", Messages.Single)
                 Assert.Equal("KOSU", g.CurrentCell.Name)
                 GridKey(g, Keys.Escape)
                 TypeCell(g, "4")
                 Assert.Equal(4D, gudtMeisai(1).decKOSU)

                 ClickCell(g, 0, "HAKOSUU")
                 Answer(Reply(DialogResult.OK))
                 ' 2 boxes × 入数 6 = 12 is again above 10, giving a second message and keeping the
                 ' cursor on HAKOSUU.
                 TypeCell(g, "2")
                 Assert.Equal("HAKOSUU", g.CurrentCell.Name)
                 Assert.Equal(2, Messages.Count)
                 GridKey(g, Keys.Escape)
                 ' 1 box × 6 = 6 pieces is within range, so KOSU becomes 6 and the cost total
                 ' becomes 360, which is 60 per piece.
                 TypeCell(g, "1")
                 Assert.Equal({"6", "6", "360"}, {CStr(g(0, "KOSU").Value), frm.lblTkosu.Text, frm.lblTDkei.Text})
             End Sub)
    End Sub

    ' 外税 lines take the cost tax-out, 内税 lines (supplier 1002, or 税区分 9 with a 内税 department) tax-in;
    ' the other price follows at 10 %, rounded by 端数処理 (0 切捨, 1 四捨五入, 2 切上).
    <Fact>
    Public Sub CostFollowsTheTaxClassAndRounding()
        OnUi(Sub()
                 Dim frm = GridTests.NewSlip()
                 Dim g = frm.mrsMeisai
                 Product(g, "4901234000018")
                 ClickCell(g, 0, "DKIN")
                 ' On a 外税 line, 95 is typed and 95 × 1.1 = 104.5, which is kept tax-in as 104.
                 TypeCell(g, "95")
                 Assert.Equal(104D, gudtMeisai(1).decDKINS)

                 ClickCell(g, 1, "KUBN")
                 Product(g, "4901234000063")
                 Assert.Equal({"1", "220", "327"}, {"TaxKubn", "DKIN", "UKIN"}.Select(Function(n) CStr(g(1, n).Value)))
                 ' The shared rounding setting is changed to 2 (切上) before the next price is
                 ' typed.
                 gint端数処理 = 2
                 ClickCell(g, 1, "DKIN")
                 ' The line has TaxKubn 1, so 105 is taken tax-in: 105 / 1.1 = 95.45…, rounded up
                 ' to 96.
                 TypeCell(g, "105")
                 Assert.Equal(96D, gudtMeisai(2).decDKIN)

                 ' A second slip is started for supplier 1002, whose lines are tax-in.
                 frm = GridTests.NewSlip("1002")
                 g = frm.mrsMeisai
                 Product(g, "4901234000025")
                 Assert.Equal({"1", "88", "132"}, {"TaxKubn", "DKIN", "UKIN"}.Select(Function(n) CStr(g(0, n).Value)))
                 gint端数処理 = 1
                 ClickCell(g, 0, "DKIN")
                 ' With rounding 1, 100 / 1.1 = 90.909… rounds half-up to 91.
                 TypeCell(g, "100")
                 Assert.Equal(91D, gudtMeisai(1).decDKIN)
             End Sub)
    End Sub

End Class
