Imports Oracle.DataAccess.Client
Imports Xunit

' The slip header and a slip's life in HACYU.
Public Class SlipTests

    ' A new slip with one 送料 line (3 x 120) saved by F12; gives its number.
    Private Shared Function Saved(ByVal frm As frmH0209QF) As String
        ' On the current row this types 区分 5, quantity 3 and price 120, each followed by Enter,
        ' for a cost of 3 × 120 = 360. The number is read before F12 because saving clears
        ' txtDenp.
        TypeCell(frm.mrsMeisai, "5") : TypeCell(frm.mrsMeisai, "3") : TypeCell(frm.mrsMeisai, "120")
        Dim strDenp = frm.txtDenp.Text
        Key(frm, Keys.F12)
        Return strDenp
    End Function

    ' KOSU of the slip's HACYU rows in line order.
    Private Shared Function Kosu(ByVal strDenp As String) As List(Of Decimal)
        ' The rows are read through the form's own connection in gobjCommDB, so the form must
        ' still be open; only company 1 is read, ordered by line number GYO.
        Dim cmd As New OracleCommand("select KOSU from HACYU where KAISYA = 1 and DENP = :DENP order by GYO", gobjCommDB.mcnnMate)
        ' DENP is bound as a decimal, so the number text goes through CDec, and text that is not a
        ' number throws here.
        cmd.Parameters.Add("DENP", OracleDbType.Decimal).Value = CDec(strDenp)
        Dim l As New List(Of Decimal), rdr = cmd.ExecuteReader()
        ' Each KOSU is read as a Decimal; with no rows the list stays empty, which the delete test
        ' relies on.
        While rdr.Read : l.Add(CDec(rdr(0))) : End While
        rdr.Close()
        Return l
    End Function

    ' F7 or F8, then Enter on the slip number.
    Private Shared Sub Load(ByVal frm As frmH0209QF, ByVal k As Keys, ByVal strDenp As String)
        ' The mode key comes first, so the Enter on txtDenp loads the slip in that mode.
        Key(frm, k)
        frm.txtDenp.Text = strDenp
        Run(frm, "txtDenp_KeyDown", frm.txtDenp, New KeyEventArgs(Keys.Enter))
    End Sub

    <Fact>
    Public Sub F12SavesNewSlipAndClearsScreen()
        OnUi(Sub()
                 Dim frm = GridTests.NewSlip()
                 ' NewSlip gives a slip already started, with a positive number drawn and the
                 ' supplier field locked.
                 Assert.True(CInt(frm.txtDenp.Text) > 0)
                 Assert.False(frm.txtSiire.Enabled)
                 Dim strDenp = Saved(frm)
                 Assert.Equal({3D}, Kosu(strDenp))
                 ' The save message is read from the F-key panel's field rather than from a
                 ' message box, so no Answer is queued.
                 Assert.Equal("伝票番号 :    " & strDenp & " を新規登録しました。", frm.CntFP.mcntFPstrMsg)
                 Assert.Equal("", frm.txtDenp.Text)
                 Assert.Equal(0, frm.mrsMeisai.RowCount)
                 frm.Close()
             End Sub)
    End Sub

    ' F7 then Enter on the number, or F11 and a pick in the slip search, bring the lines and totals back.
    <Fact>
    Public Sub F7LoadsSlipByNumberOrSearch()
        OnUi(Sub()
                 Dim frm = GridTests.NewSlip()
                 Dim strDenp = Saved(frm)
                 Load(frm, Keys.F7, strDenp)
                 ' One saved line plus the empty row makes two rows, and 360 is 3 × 120.
                 Assert.Equal(2, frm.mrsMeisai.RowCount)
                 Assert.Equal("360", frm.lblTDkei.Text)
                 Assert.Equal("1001", frm.txtSiire.Text)
                 Assert.False(frm.txtDenp.Enabled)

                 Key(frm, Keys.F3)
                 Assert.Equal(0, frm.mrsMeisai.RowCount)
                 ' The first row of the slip search is expected to be the slip just saved.
                 Answer(Sub(f) CType(f, frmDENP_GET.mfrmDENP_GET).psbSelect(0))
                 Key(frm, Keys.F11)
                 Assert.Equal(strDenp, frm.txtDenp.Text)
                 Assert.Equal(2, frm.mrsMeisai.RowCount)
                 ' 396 = 360 + 10 % tax of 36.
                 Assert.Equal("396", frm.lblGoukei.Text)
                 frm.Close()
             End Sub)
    End Sub

    ' A line changed in a loaded slip: F12 replaces the slip's rows (Delete_Insert).
    <Fact>
    Public Sub F12InChangeModeReplacesSlipRows()
        OnUi(Sub()
                 Dim frm = GridTests.NewSlip()
                 Dim strDenp = Saved(frm)
                 Load(frm, Keys.F7, strDenp)
                 Dim g = frm.mrsMeisai
                 ' Moving to the first cell of row 0 makes the three values retype the line: 7 ×
                 ' 120 = 840.
                 GrapeCity.Win.MultiRow.SelectionActions.MoveToFirstCell.Execute(g)
                 TypeCell(g, "5") : TypeCell(g, "7") : TypeCell(g, "120")
                 Assert.Equal("840", frm.lblTDkei.Text)
                 Key(frm, Keys.F12)
                 Assert.Equal("伝票番号 :    " & strDenp & " を変更登録しました。", frm.CntFP.mcntFPstrMsg)
                 ' HACYU now holds one row with 7 and no longer the old row with 3.
                 Assert.Equal({7D}, Kosu(strDenp))
                 frm.Close()
             End Sub)
    End Sub

    ' F8, the slip loaded, F12: its rows are gone and it cannot be loaded again.
    <Fact>
    Public Sub F8AndF12DeleteSlip()
        OnUi(Sub()
                 Dim frm = GridTests.NewSlip()
                 Dim strDenp = Saved(frm)
                 Load(frm, Keys.F8, strDenp)
                 Assert.Equal(2, frm.mrsMeisai.RowCount)
                 Key(frm, Keys.F12)
                 Assert.Empty(Kosu(strDenp))
                 Assert.Equal("伝票番号 :    " & strDenp & " を削除しました。", frm.CntFP.mcntFPstrMsg)

                 ' Reloading the deleted number shows exactly one message box, answered OK, and
                 ' leaves the grid empty.
                 Answer(Reply(DialogResult.OK))
                 Load(frm, Keys.F8, strDenp)
                 Assert.Equal("該当の伝票は在りません", Messages.Single)
                 Assert.Equal(0, frm.mrsMeisai.RowCount)
                 frm.Close()
             End Sub)
    End Sub

    ' Store, supplier and staff by code, by the Home search and by the combos; a date by the calendar.
    <Fact>
    Public Sub HeaderTakesCodesSearchesCombosAndCalendar()
        OnUi(Sub()
                 ' Start gives the plain screen, not a started slip, so the header is still open
                 ' for entry.
                 Dim frm = Start()
                 frm.txtSiire.Text = "1002"
                 ' Validated is run by hand because the text is set directly, with no focus
                 ' change.
                 Run(frm, "txtSiire_Validated", frm.txtSiire, EventArgs.Empty)
                 Assert.Equal("大阪商事", frm.lblSiireNM.Text)
                 Assert.Equal("内税", frm.lblSOUGAKU.Text)

                 Dim pick = Function(i As Integer) New Action(Of Form)(Sub(f) CType(f, frmMASTER_GET.mfrmMASTER_GET).psbSelect(i))
                 ' The three picks are used in the order the searches open: store row 1, supplier
                 ' row 0, staff row 1.
                 Answer(pick(1), pick(0), pick(1))
                 Run(frm, "txtTenpo_KeyDown", frm.txtTenpo, New KeyEventArgs(Keys.Home))
                 Run(frm, "txtSiire_KeyDown", frm.txtSiire, New KeyEventArgs(Keys.Home))
                 Run(frm, "txtTanto_KeyDown", frm.txtTanto, New KeyEventArgs(Keys.Home))
                 ' Supplier 1001 shows an empty tax label, whereas 1002 shows 内税.
                 Assert.Equal({"2", "駅前店", "1001", "東京食品", "", "2", "佐藤"},
                              {frm.txtTenpo.Text, frm.lblTenpoNM.Text, frm.txtSiire.Text, frm.lblSiireNM.Text, frm.lblSOUGAKU.Text, frm.txtTanto.Text, frm.lblTantoNM.Text})

                 ' a pick in an opened list, which widens the combo while it is open
                 Dim combos = {frm.cboTenpo, frm.cboSiire, frm.cboTanto}
                 ' The widths are kept so that the check below can show DropDownClosed restoring
                 ' them.
                 Dim widths = combos.Select(Function(c) c.Width).ToArray
                 For Each c In combos
                     ' The handlers run in the order a user causes them: open, choice, commit,
                     ' close.
                     Run(frm, c.Name & "_DropDown", c, EventArgs.Empty)
                     c.SelectedIndex = If(c Is frm.cboSiire, 1, 0)
                     Run(frm, c.Name & "_SelectionChangeCommitted", c, EventArgs.Empty)
                     Run(frm, c.Name & "_DropDownClosed", c, EventArgs.Empty)
                 Next
                 Assert.Equal({"1", "本店", "1002", "大阪商事", "内税", "1", "山田"},
                              {frm.txtTenpo.Text, frm.lblTenpoNM.Text, frm.txtSiire.Text, frm.lblSiireNM.Text, frm.lblSOUGAKU.Text, frm.txtTanto.Text, frm.lblTantoNM.Text})
                 Assert.Equal(widths, combos.Select(Function(c) c.Width))

                 ' The calendar dialog takes the date and closes on an Enter sent to its own
                 ' OnKeyDown.
                 Answer(Sub(f)
                            f.Controls.OfType(Of MonthCalendar).First.SetDate(#12/15/2026#)
                            Run(f, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                        End Sub)
                 Run(frm, "txtNDate_KeyDown", frm.txtNDate, New KeyEventArgs(Keys.Home))
                 Assert.Equal("2026/12/15", frm.txtNDate.Text)
                 frm.Close()
             End Sub)
    End Sub

    ' F3 clears the slip being entered; F6 returns from change mode to new mode.
    <Fact>
    Public Sub F3ClearsAndF6ReturnsToNewMode()
        OnUi(Sub()
                 Dim frm = GridTests.NewSlip()
                 ' 区分 5 and quantity 3 are typed, with no price yet; F3 drops them without saving.
                 TypeCell(frm.mrsMeisai, "5") : TypeCell(frm.mrsMeisai, "3")
                 Key(frm, Keys.F3)
                 Assert.Equal({"", "", "0"}, {frm.txtSiire.Text, frm.txtDenp.Text, frm.lblTkosu.Text})
                 Assert.Equal(0, frm.mrsMeisai.RowCount)
                 Assert.True(frm.txtSiire.Enabled)

                 ' F7 enters change mode with no number typed, and F6 goes back to new mode, after
                 ' which F11 is disabled.
                 Key(frm, Keys.F7)
                 Key(frm, Keys.F6)
                 Assert.Equal(処理Mode.新規, genmMode)
                 Assert.Equal("新規入力", frm.lbl処理区分.Text)
                 Assert.False(frm.CntFP.mcntFPintF_FUNC(11))
                 frm.Close()
             End Sub)
    End Sub

    ' A new slip is refused without a supplier, with an unknown one and with a number already used.
    <Fact>
    Public Sub NewSlipRefusedOnHeaderOrUsedNumber()
        OnUi(Sub()
                 Dim frm = GridTests.NewSlip()
                 Dim strDenp = Saved(frm)
                 ' Three OK replies are queued for the three refusals, and Messages must then hold
                 ' exactly those three texts in that order.
                 Answer(Reply(DialogResult.OK), Reply(DialogResult.OK), Reply(DialogResult.OK))
                 ' The screen cleared by Saved has no supplier, so Enter on txtDenp is refused and
                 ' the focus goes to txtSiire.
                 Run(frm, "txtDenp_KeyDown", frm.txtDenp, New KeyEventArgs(Keys.Enter))
                 Assert.Same(frm.txtSiire, frm.ActiveControl)
                 frm.txtSiire.Text = "9999"
                 Run(frm, "txtDenp_KeyDown", frm.txtDenp, New KeyEventArgs(Keys.Enter))
                 frm.txtSiire.Text = "1001"
                 ' Reusing the number just saved hits a slip that already exists.
                 frm.txtDenp.Text = strDenp
                 Run(frm, "txtDenp_KeyDown", frm.txtDenp, New KeyEventArgs(Keys.Enter))
                 Assert.Equal({"仕入先の入力がありません", "仕入先の登録がありません", "既にこの伝票はあります。 処理を中止します。"}, Messages)
                 ' None of the three attempts opens the slip: the grid has no rows and the
                 ' supplier is still editable.
                 Assert.Equal(0, frm.mrsMeisai.RowCount)
                 Assert.True(frm.txtSiire.Enabled)
                 frm.Close()
             End Sub)
    End Sub

    ' With a 伝票変更 password set, a wrong one keeps F7 out of change mode; the right one lets F8 in.
    <Fact>
    Public Sub ChangeAndDeleteNeedThePassword()
        OnUi(Sub()
                 ' Start(4321) writes this password into the settings file before the form loads.
                 Dim frm = Start(4321)
                 ' The password dialog's first TextBox takes the text, and its AcceptButton
                 ' confirms it.
                 Dim typed = Function(s As String) New Action(Of Form)(Sub(f)
                                                                          f.Controls.OfType(Of TextBox).First.Text = s
                                                                          CType(f.AcceptButton, Button).PerformClick()
                                                                      End Sub)
                 ' 1234 goes to the F7 dialog and is wrong, so the mode stays new; 4321 goes to
                 ' the F8 dialog and lets it into delete mode.
                 Answer(typed("1234"), typed("4321"))
                 Key(frm, Keys.F7)
                 Assert.Equal(処理Mode.新規, genmMode)
                 Key(frm, Keys.F8)
                 Assert.Equal(処理Mode.削除, genmMode)
                 frm.Close()
             End Sub)
    End Sub

End Class
