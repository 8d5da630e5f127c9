Imports Xunit

' The screen as it starts, closes, changes staff and takes keys.
Public Class StartTests

    <Fact>
    Public Sub StartShowsHeaderMastersAndDefaults()
        OnUi(Sub()
                 Dim frm = Start()
                 ' Header slot 0 holds the screen title, and slot 9 holds the staff name.
                 Assert.Equal("発注伝票入力", frm.CntHP.mcntHP_NAME(0))
                 Assert.Equal("山田", frm.CntHP.mcntHP_NAME(9))
                 ' The combo counts match the master rows read at start.
                 Assert.Equal(2, frm.cboTenpo.Items.Count)
                 Assert.Equal(2, frm.cboSiire.Items.Count)
                 Assert.Equal(2, frm.cboTanto.Items.Count)
                 Assert.Equal(3, frm.cbo着時刻.Items.Count)
                 Assert.Equal(2, frm.cbo摘要.Items.Count)
                 Assert.Equal("本店", frm.lblTenpoNM.Text)
                 Assert.Equal("山田", frm.lblTantoNM.Text)
                 Assert.Equal(Today.ToString("yyyy/MM/dd"), frm.txtSDate.Text)
                 Assert.Equal(0, frm.mrsMeisai.RowCount)
                 ' At start F1 is enabled and F12 is disabled, since nothing has been entered.
                 Assert.True(frm.CntFP.mcntFPintF_FUNC(1))
                 Assert.False(frm.CntFP.mcntFPintF_FUNC(12))
                 frm.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub F1ClosesAndWritesStaffBack()
        OnUi(Sub()
                 Dim frm = Start()
                 ' The staff number set here is the one that F1 must write back.
                 glngIni担当者 = 2
                 Key(frm, Keys.F1)
                 ' Pump lets the close finish on the message loop before the form and the
                 ' connection are checked.
                 Pump()
                 Assert.False(frm.Visible)
                 Assert.Equal(ConnectionState.Closed, gobjCommDB.mcnnMate.State)
             End Sub)
        ' The file is read outside OnUi, after the form has closed and written it; Start had first
        ' restored it from the shipped copy.
        Assert.Contains("<Xml担当者>2</Xml担当者>", IO.File.ReadAllText(IniFile))
    End Sub

    ' Shift+F1: the staff picked in the master search takes over the header after that staff's password.
    <Fact>
    Public Sub ShiftF1ChangesStaffAfterPassword()
        OnUi(Sub()
                 Dim frm = Start()
                 Answer(Sub(f) CType(f, frmMASTER_GET.mfrmMASTER_GET).psbSelect(1),
                        Sub(f)
                            f.Controls.OfType(Of TextBox).First.Text = "1234"
                            CType(f.AcceptButton, Button).PerformClick()
                        End Sub)
                 ' KeyDown for Shift with no KeyUp keeps the second F-key row up, so the F1 that
                 ' follows is the staff change.
                 Run(frm, "frmH0209QF_KeyDown", frm, New KeyEventArgs(Keys.ShiftKey))
                 Run(frm, "frmH0209QF_KeyDown", frm, New KeyEventArgs(Keys.F1))
                 Assert.Equal("佐藤", frm.CntHP.mcntHP_NAME(9))
                 ' The staff picked from row 1 becomes number 2 in glngIni担当者.
                 Assert.Equal(2L, glngIni担当者)

                 ' a wrong password is refused and the search opens again (cancelled here)
                 Answer(Sub(f) CType(f, frmMASTER_GET.mfrmMASTER_GET).psbSelect(1),
                        Sub(f)
                            f.Controls.OfType(Of TextBox).First.Text = "9"
                            CType(f.AcceptButton, Button).PerformClick()
                        End Sub,
                        Reply(DialogResult.OK),
                        Sub(f) CType(f, frmMASTER_GET.mfrmMASTER_GET).psbCancel())
                 ' The panel handler is called directly, and the four queued answers cover the
                 ' pick, the wrong password, the message's OK and the cancel of the reopened
                 ' search.
                 Run(frm, "CntFP_cntFkey_Down", 13)
                 Assert.Equal("パスワードが違います。担当者入力できません", Messages.Single)
                 ' The header keeps the staff set before.
                 Assert.Equal("佐藤", frm.CntHP.mcntHP_NAME(9))
                 frm.Close()
             End Sub)
    End Sub

    ' Shift shows the second F-key row; a disabled F-key does nothing; Up/Down walk the header.
    <Fact>
    Public Sub KeysFollowThePanelAndHeaderOrder()
        OnUi(Sub()
                 Dim frm = Start()
                 ' Shift down swaps the panel to the row with 担当者, and KeyUp swaps it back to the
                 ' row with 終了.
                 Run(frm, "frmH0209QF_KeyDown", frm, New KeyEventArgs(Keys.ShiftKey))
                 Assert.Contains(frm.CntFP.Controls.OfType(Of Button), Function(b) b.Text.Contains("担当者"))
                 Run(frm, "frmH0209QF_KeyUp", frm, New KeyEventArgs(Keys.ShiftKey))
                 Assert.Contains(frm.CntFP.Controls.OfType(Of Button), Function(b) b.Text.Contains("終了"))

                 ' F12 is disabled at start, so the key changes neither the mode nor the grid.
                 Key(frm, Keys.F12)
                 Assert.Equal(処理Mode.新規, genmMode)
                 Assert.Equal(0, frm.mrsMeisai.RowCount)

                 frm.ActiveControl = frm.txtSiire
                 ' Down from the supplier field goes to the staff field, and Up comes back.
                 Key(frm, Keys.Down)
                 Assert.Same(frm.txtTanto, frm.ActiveControl)
                 Key(frm, Keys.Up)
                 Assert.Same(frm.txtSiire, frm.ActiveControl)
                 frm.Close()
             End Sub)
    End Sub

End Class
