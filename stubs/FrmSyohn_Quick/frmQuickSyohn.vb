' Stand-in for the company's FrmSyohn_Quick assembly: quick registration of an unknown product code.
' Registers glngInCD as a SYOHN row of the store (store 0 when gintInSyohnTenpoLock = 1) and supplier
' with the name, 品番, 部門, 入数 and unit prices typed in (SIRTAX 0; the prices as typed are also
' stored as the tax-included ones). Keys: Enter goes to the next field and registers from 売単価,
' Home on 部門 opens the 部門 search (gFrmMs_Get), F12 registers, Esc / F1 cancels.
Public Class frmQuickSyohn
    Inherits frmDlg

    Public Structure SIIRE_Data
        Public mintCD As Integer
        Public mstrNM As String
        Public mintSOUGAKU As Integer
    End Structure

    Public gintInTenpo As Integer
    Public glngInTanto As Long
    Public gudtInSiire As SIIRE_Data
    Public glngInCD As Long
    Public gintInMaker As Integer
    ' glngInTanto, gstrInPGMID, gintInKinkyu and gdtbSIIRE are kept for the callers.
    Public gstrInPGMID As String = ""
    Public gintIn端数処理 As Integer
    Public gintInKinkyu As Integer
    Public gdecInDKIN As Decimal
    Public gdecInDKINS As Decimal
    Public gdecInUKIN As Decimal
    Public gdecInUKINS As Decimal
    Public gintInSyohnTenpoLock As Integer
    Public CommDB As clsCommDB.mclsCommDB
    Public gdtbBUMON As DataTable
    Public gdtbSIIRE As DataTable
    Public gFrmMs_Get As frmMASTER_GET.mfrmMASTER_GET
    Public gblnOutFlag As Boolean

    Public txtNM As New TextBox With {.Width = 320, .MaxLength = 50}
    Public txtHINBAN As New TextBox With {.Width = 200, .MaxLength = 30}
    Public cboBUMON As New ComboBox With {.Width = 200, .DropDownStyle = ComboBoxStyle.DropDownList}
    Public txtIRISUU As New TextBox With {.Width = 100, .TextAlign = HorizontalAlignment.Right}
    Public txtDKIN As New TextBox With {.Width = 100, .TextAlign = HorizontalAlignment.Right}
    Public txtUKIN As New TextBox With {.Width = 100, .TextAlign = HorizontalAlignment.Right}
    Public lblMsg As New Label With {.ForeColor = Color.Red}
    Private lblCD As New Label, lblSiire As New Label, lblDKIN As New Label, lblUKIN As New Label

    Public Sub New()
        MyBase.New("登録(F12)")
        Text = "商品簡易登録"
        ClientSize = New Size(480, 320)
        StartPosition = FormStartPosition.Manual
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        Dim tbl As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(8)}
        Dim objC() As Object = {"商品コード", lblCD, "仕入先", lblSiire, "商品名", txtNM, "品番", txtHINBAN,
                                "部門 (Home 検索)", cboBUMON, "入数", txtIRISUU, lblDKIN, txtDKIN, lblUKIN, txtUKIN}
        For i As Integer = 0 To objC.Length - 1 Step 2
            Dim lbl As Label = If(TypeOf objC(i) Is Label, CType(objC(i), Label), New Label With {.Text = objC(i).ToString})
            lbl.AutoSize = True
            lbl.Anchor = AnchorStyles.Left
            tbl.Controls.Add(lbl)
            tbl.Controls.Add(CType(objC(i + 1), Control))
        Next
        lblCD.AutoSize = True
        lblSiire.AutoSize = True
        lblMsg.AutoSize = True
        tbl.Controls.Add(lblMsg)
        tbl.SetColumnSpan(lblMsg, 2)
        subLayout(tbl)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Dim bln内税 As Boolean = gudtInSiire.mintSOUGAKU = 1
        lblCD.Text = glngInCD.ToString
        lblSiire.Text = gudtInSiire.mintCD & " " & gudtInSiire.mstrNM & If(bln内税, " (内税)", "")
        lblDKIN.Text = "原単価" & If(bln内税, "(税込)", "(税抜)")
        lblUKIN.Text = "売単価" & If(bln内税, "(税込)", "(税抜)")
        txtDKIN.Text = If(bln内税, gdecInDKINS, gdecInDKIN).ToString("0.##")
        txtUKIN.Text = If(bln内税, gdecInUKINS, gdecInUKIN).ToString("0.##")
        txtIRISUU.Text = "1"
        If gdtbBUMON IsNot Nothing Then
            For Each r As DataRow In gdtbBUMON.Rows
                cboBUMON.Items.Add(CLng(r("CD")) & ":" & r("NM").ToString)
            Next
        End If
        ActiveControl = txtNM
    End Sub

    ' Checks the input and inserts the SYOHN row; closes with gblnOutFlag True, or shows why not in lblMsg.
    ' 端数処理 0:切捨 1:四捨五入 2:切上
    Private Function fnc端数(ByVal decKin As Decimal) As Decimal
        If gintIn端数処理 = 1 Then Return Math.Round(decKin, MidpointRounding.AwayFromZero)
        If gintIn端数処理 = 2 Then Return Math.Ceiling(decKin)
        Return Math.Truncate(decKin)
    End Function

    Public Function pfcRegister() As Boolean
        Dim decIRISUU, decDKIN, decUKIN As Decimal
        Dim ctlErr As Control = Nothing
        lblMsg.Text = ""
        If txtNM.Text.Trim = "" Then
            lblMsg.Text = "商品名を入力してください。"
            ctlErr = txtNM
        ElseIf cboBUMON.SelectedIndex < 0 Then
            lblMsg.Text = "部門を選んでください。"
            ctlErr = cboBUMON
        ElseIf Not (Decimal.TryParse(txtIRISUU.Text, decIRISUU) AndAlso Decimal.TryParse(txtDKIN.Text, decDKIN) AndAlso
                    Decimal.TryParse(txtUKIN.Text, decUKIN)) Then
            lblMsg.Text = "入数・単価は数字で入力してください。"
            ctlErr = txtIRISUU
        End If
        If ctlErr IsNot Nothing Then
            ctlErr.Focus()
            Return False
        End If

        Dim strSQL As String = "INSERT INTO SYOHN (KAISYA, TENPO, CD, NM, HINBAN, COLOR, SSIZE, TEIKA, SIIRE, ITAK, MAKER," &
            " BUMON, SIRTAX, IRISUU, UKIN, UKINS, DKIN, DKINS, KIKAKCD6, COLONO, SIZENO, KISETU, TANI, HMINSUU, HMAXSUU, DELDATE)" &
            " VALUES (:KAISYA, :TENPO, :CD, :NM, :HINBAN, '', '', :UKIN, :SIIRE, 0, :MAKER," &
            " :BUMON, 0, :IRISUU, :UKIN, :UKINS, :DKIN, :DKINS, 0, 0, 0, 0, 0, 0, 0, 0)"
        Dim cnn = CommDB.mcnnMate
        Dim blnOpen As Boolean = cnn.State <> ConnectionState.Open
        Try
            If blnOpen Then cnn.Open()
            ' 税率 (TAXMF の今日の率、部門の行がなければ部門0) で税込・税抜のもう一方を求める。内税の仕入先は入力が税込
            Dim decRate As Decimal = CDec(If(fncCmd(cnn, "SELECT RATE FROM TAXMF WHERE KAISYA = :KAISYA AND BUMON IN (:BUMON, 0)" &
                " AND SDATE <= :SDATE ORDER BY BUMON DESC, SDATE DESC", {"KAISYA", Val(CommDB.Xml初期設定.Xml会社), "BUMON", Val(cboBUMON.Text),
                "SDATE", CDec(Today.ToString("yyyyMMdd"))}).ExecuteScalar, 0D))
            Dim decK() As Decimal = {decDKIN, decUKIN}, decS() As Decimal = {decDKIN, decUKIN}
            For i As Integer = 0 To 1
                If gudtInSiire.mintSOUGAKU = 1 Then decK(i) = fnc端数(decS(i) * 100 / (100 + decRate)) Else decS(i) = fnc端数(decK(i) * (100 + decRate) / 100)
            Next
            fncCmd(cnn, strSQL, {"KAISYA", Val(CommDB.Xml初期設定.Xml会社), "TENPO", If(gintInSyohnTenpoLock = 1, 0, gintInTenpo),
                   "CD", glngInCD, "NM", txtNM.Text.Trim, "HINBAN", txtHINBAN.Text.Trim, "UKIN", decK(1), "UKINS", decS(1),
                   "SIIRE", gudtInSiire.mintCD, "MAKER", gintInMaker, "BUMON", Val(cboBUMON.Text),
                   "IRISUU", decIRISUU, "DKIN", decK(0), "DKINS", decS(0)}).ExecuteNonQuery()
        Catch ex As Exception
            CommDB.psbログ出力ERR("FrmSyohn_Quick", strSQL, ex)
            lblMsg.Text = "登録できません: " & ex.Message
            Return False
        Finally
            If blnOpen Then cnn.Close()
        End Try
        subClose(True)
        Return True
    End Function

    Protected Overrides Sub subOut(blnOK As Boolean)
        gblnOutFlag = blnOK
    End Sub

    Protected Overrides Sub subOK()
        pfcRegister()
    End Sub

    ' 部門 search with the shared master dialog; a pick is set in the combo and 入数 is next.
    Private Sub subBumonSearch()
        If gFrmMs_Get Is Nothing Then gFrmMs_Get = New frmMASTER_GET.mfrmMASTER_GET
        With gFrmMs_Get
            .mcnnMate = CommDB.mcnnMate
            .mobjCmn = CommDB
            .mintInMaster = 5
            .mintInKaisya = CInt(Val(CommDB.Xml初期設定.Xml会社))
            .mblnInCond1_Flag = False
            .mblnInCond2_Flag = False
            .ShowDialog(Me)
            If .mblnOutFlag Then cboBUMON.SelectedIndex = cboBUMON.FindString(.mlngOutCD & ":")
        End With
        If cboBUMON.SelectedIndex < 0 Then cboBUMON.Focus() Else txtIRISUU.Focus()
    End Sub

    Protected Overrides Function fncKey(keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.F12
                pfcRegister()
            Case Keys.Enter
                If ActiveControl Is txtUKIN Then
                    pfcRegister()
                Else
                    SelectNextControl(ActiveControl, True, True, True, True)
                End If
            Case Keys.Home
                If ActiveControl IsNot cboBUMON Then Return False
                subBumonSearch()
            Case Else
                Return False
        End Select
        Return True
    End Function

End Class
