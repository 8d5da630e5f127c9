Imports Oracle.DataAccess.Client

'================================================================================
'   H0209QF 発注伝票入力 共通モジュール
'   画面の状態、運用設定、共有オブジェクト、共通関数
'================================================================================
Public Module modH0209QF

#Region " 処理モード・項目定義 "
    Public Enum 処理Mode
        新規
        変更
        削除
    End Enum
    ''' <summary>
    ''' This holds the current screen mode (新規, 変更 or 削除). Nothing in this module assigns it.
    ''' </summary>
    Public genmMode As 処理Mode

    ' 画面定義XMLの項目番号(mctrlKey, gudt項目Data の添字)
    Public Enum KeyCtrl
        区分 = 2
        店舗 = 3
        仕入先 = 4
        担当者 = 5
        伝票印刷 = 6
        納品日付 = 7
        着時刻 = 8
        処理日付 = 9
        伝票番号 = 10
    End Enum

    Public Structure 項目
        Dim strName As String
        Dim intLevel As Integer
        Dim intInit As Integer
        Dim intIndex As Integer
        Dim intTabStop As Integer
        Dim intFocus As Integer
        Dim strNewSet As String
        Dim strMemo1 As String
        Dim strMemo2 As String
    End Structure
    ''' <summary>
    ''' The array is declared with bound 10, so it has indices 0 to 10. The KeyCtrl values 2 to 10
    ''' can therefore be used directly as indices.
    ''' </summary>
    Public gudt項目Data(10) As 項目

    '明細部 マスターの初期単価
    Public Structure IniValue
        Dim decDKINN As Decimal
        Dim decUKINN As Decimal
    End Structure

    Public gudtMeisai() As clsHACY.ClsHACY.Data_M
    Public gudtIniValue() As IniValue
    Public gintReadMax As Integer
    ''' <summary>
    ''' This is filled from Xml最大行 in fncStartMain.
    ''' </summary>
    Public gintMaxGYO As Integer
    Public gstrAPL_PATH As String
    ''' <summary>
    ''' This is the program ID written to the error log by fncInitDB.
    ''' </summary>
    Public gstrPGMID As String = "H0209QF"
#End Region

#Region " 画面の色・表示文字 "
    Public gcolB新規 As Color = Color.FromArgb(224, 255, 224)
    Public gcolF新規 As Color = Color.DarkGreen
    Public gcolB変更 As Color = Color.FromArgb(224, 240, 255)
    Public gcolF変更 As Color = Color.Blue
    Public gcolB削除 As Color = Color.FromArgb(255, 228, 228)
    Public gcolF削除 As Color = Color.Red
    Public gcolBフリー As Color = Color.LightGray
    Public gcolFフリー As Color = Color.Black
    Public gcolB印字 As Color = Color.Khaki
    Public gcolF印字 As Color = Color.Black
    Public gstr新規処理 As String = "新規入力"
    Public gstr変更処理 As String = "変更処理"
    Public gstr削除処理 As String = "削除処理"

    Public gstrMsg商品未登録 As String = "この商品は登録されていません"
    Public gstrMsg仕入先不一致 As String = "この商品は他の仕入先の商品です。 登録しますか？"
    Public gstrMsg部門未登録 As String = "この商品の部門が登録されていません"
    Public gstrMsg税区分不正 As String = "この商品の税区分が正しくありません"
#End Region

#Region " 運用設定 "
    ''' <summary>
    ''' fncStartMain fills these from gobjCommDB.Xml初期設定. Every numeric value goes through
    ''' fncCheck_CInt, so non-digit characters are dropped and an empty value becomes 0. gintIni会社
    ''' also filters the queries in fncMF_Get and fncGet税率.
    ''' </summary>
    Public gintIni会社 As Integer
    Public gintIni店舗 As Integer
    Public gintIni処理店舗 As Integer
    Public gintIni端末 As Integer
    Public glngIni担当者 As Long
    Public gintIni担当Level As Integer
    Public gintIni伝票変更Pass As Integer
    Public gblnIni実行chk As Boolean
    Public gstrIniCSV_WRITE_PATHLast As String

    Public gintSyohnTenpoLock As Integer
    Public gintSyohnSelectMode As Integer
    Public gintS_DateMode As Integer
    Public gint端数処理 As Integer
    Public gintNebikiBumon As Integer
    Public gintUnchinBumon As Integer
    Public gblnCheck発注範囲 As Boolean

    '仕入先から取得
    Public gintTAXKUBN As Integer
    Public gintTAXCOMP As Integer
    Public gint発注区分 As Integer
    Public gint発注方法 As Integer

    Public gblnFlgGuidMsg残す As Boolean
#End Region

#Region " 共有オブジェクト "
    ''' <summary>
    ''' gobjCommDB must be assigned before fncStartMain or fncInitDB runs, because both dereference
    ''' it. Its mcnnMate connection is shared by every query in these modules.
    ''' </summary>
    Public gobjCommDB As clsCommDB.mclsCommDB
    Public gobjHACY As clsHACY.ClsHACY
    Public gobjSYOHN As clsSYOHN.mclsSYOHN
    Public gobjBumon As clsBUMON.mclsBUMON
    Public gobjSiire As clsSIIRE.mclsSIIRE
    Public gobjTanto As clsTANTO.mclsTANTO
    Public gobjTenpo As clsTENPO.mclsTENPO
    Public gobjSystem As clsSYSTM.mclsSYSTM
    Public gobjPassWord As FrmPassWard.frmPassW
    Public gFrmMs_Get As frmMASTER_GET.mfrmMASTER_GET
    Public mobjDENP_Get As frmDENP_GET.mfrmDENP_GET
#End Region

    '================================================================================
    '   機能：起動時処理 共通設定を運用設定値へ移す
    '================================================================================
    Public Function fncStartMain() As Boolean
        ' fncStartMain must run before fncInitDB, which passes gintSyohnTenpoLock and gintIni会社 on
        ' to the master objects.
        gstrAPL_PATH = Application.StartupPath

        With gobjCommDB.Xml初期設定
            gintIni会社 = fncCheck_CInt(.Xml会社)
            gintIni店舗 = fncCheck_CInt(.Xml店舗)
            gintIni処理店舗 = fncCheck_CInt(.Xml処理店舗)
            gintIni端末 = fncCheck_CInt(.Xml端末)
            glngIni担当者 = fncCheck_CLng(.Xml担当者)
            gintIni担当Level = fncCheck_CInt(.Xml担当Level)
            gintIni伝票変更Pass = fncCheck_CInt(.Xml伝票変更Pass)
            ' Only a value whose digits read as 1 gives True. For example, "1" and "01" both give
            ' True, while "10" gives False.
            gblnIni実行chk = (fncCheck_CInt(.Xml実行chk) = 1)
            ' Concatenating with "" turns Nothing into an empty string.
            gstrIniCSV_WRITE_PATHLast = "" & .XmlCSV_WRITE_PATHLast
            gint端数処理 = fncCheck_CInt(.Xml端数処理)
            gintNebikiBumon = fncCheck_CInt(.Xml値引部門)
            gintUnchinBumon = fncCheck_CInt(.Xml送料部門)
            gintSyohnTenpoLock = fncCheck_CInt(.Xml商品店舗Lock)
            gintSyohnSelectMode = fncCheck_CInt(.Xml商品選択Mode)
            gintS_DateMode = fncCheck_CInt(.Xml処理日付Mode)
            gblnCheck発注範囲 = (fncCheck_CInt(.Xml発注範囲Check) = 1)
            gintMaxGYO = fncCheck_CInt(.Xml最大行)
        End With

        ' Startup succeeds only with a positive company number. For example, "001" gives 1 and
        ' True, while "" gives 0 and False.
        Return gintIni会社 > 0
    End Function

    '================================================================================
    '   機能：DB接続と共有オブジェクトの作成
    '   戻値："" 正常、異常時はメッセージ
    '================================================================================
    Public Function fncInitDB() As String
        Try
            ' The connection is opened only when it is Closed; any other state is left as it is.
            If gobjCommDB.mcnnMate.State = ConnectionState.Closed Then gobjCommDB.mcnnMate.Open()

            ' Every master object receives the same gobjCommDB, so they all share one connection.
            ' The tenpo lock is copied in after construction.
            gobjHACY = New clsHACY.ClsHACY(gobjCommDB)
            gobjSYOHN = New clsSYOHN.mclsSYOHN(gobjCommDB)
            gobjSYOHN.mintSyohnTenpoLock = gintSyohnTenpoLock
            gobjBumon = New clsBUMON.mclsBUMON(gobjCommDB)
            gobjSiire = New clsSIIRE.mclsSIIRE(gobjCommDB)
            gobjTanto = New clsTANTO.mclsTANTO(gobjCommDB)
            gobjTenpo = New clsTENPO.mclsTENPO(gobjCommDB)
            gobjSystem = New clsSYSTM.mclsSYSTM(gobjCommDB)
            gobjSystem.fncSYSTM_get(gintIni会社)

            gobjPassWord = New FrmPassWard.frmPassW
            gFrmMs_Get = New frmMASTER_GET.mfrmMASTER_GET
            gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate
            gFrmMs_Get.mobjCmn = gobjCommDB
            mobjDENP_Get = New frmDENP_GET.mfrmDENP_GET
        Catch ex As Exception
            gobjCommDB.psbログ出力ERR(gstrPGMID, "", ex)
            Return "データベースに接続できません" & vbCrLf & ex.Message
        End Try
        ' An empty string means success; any other value is the message to show.
        Return ""
    End Function

    '================================================================================
    '   機能：文字列の数字だけを数値にする ("2026/12/15" → 20261215、数字なし → 0)
    '================================================================================
    Public Function fncCheck_CInt(ByVal strValue As String) As Integer
        ' The digits are read as Long and then narrowed. "2026/12/15" gives 20261215. CInt throws
        ' OverflowException above 2147483647.
        Return CInt(fncCheck_CLng(strValue))
    End Function

    Public Function fncCheck_CLng(ByVal strValue As String) As Long
        Dim strNum As String = ""
        ' Signs and decimal points are dropped along with every other non-digit, so "-1.5" gives
        ' 15. Nothing is treated as an empty string.
        For Each c As Char In "" & strValue
            If Char.IsDigit(c) Then strNum &= c
        Next
        If strNum = "" Then Return 0
        Return CLng(strNum)
    End Function

    '================================================================================
    '   機能：Shift_JIS のバイト数で切り詰める (全角文字は分けない)
    '================================================================================
    Public Function fncTrimByteSize(ByVal strValue As String, ByVal intByte As Integer) As String
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        Dim strRet As String = "" & strValue
        ' The loop removes one character at a time from the end until the Shift_JIS byte count
        ' fits. Because a double-byte character counts 2, it is never split. For example, "ABあ" (4
        ' bytes) with intByte 3 gives "AB".
        Do While enc.GetByteCount(strRet) > intByte
            strRet = strRet.Substring(0, strRet.Length - 1)
        Loop
        Return strRet
    End Function

    ' 全角(Shift_JIS で2バイト)の文字を含むとき True
    Public Function fncCheck_2ByteStr(ByVal strValue As String) As Boolean
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        ' A character that encodes to 2 bytes makes the byte count differ from the character
        ' count. Half-width katakana is 1 byte, so it gives False.
        Return enc.GetByteCount("" & strValue) <> ("" & strValue).Length
    End Function

    '================================================================================
    '   機能：JANコード(13桁・8桁)のチェックデジット確認
    '   戻値：メーカーコード(13桁は3～7桁目、8桁は3～6桁目、他の桁数は0)、誤りは -1
    '================================================================================
    Public Function fncCheckJAN_Tool(ByVal strJAN As String, ByVal blnCancel As Boolean) As Integer
        Dim intSum As Integer = 0
        strJAN = strJAN.Trim
        ' Lengths other than 8 or 13 return 0 without any check or message.
        If strJAN.Length <> 13 AndAlso strJAN.Length <> 8 Then Return 0

        ' The weight depends on the distance from the last character. For "49123456", the digits
        ' 4,9,1,2,3,4,5 get weights 3,1,3,1,3,1,3, giving a sum of 54. Val of a non-digit
        ' character is 0, so letters count as zero rather than failing.
        For intI As Integer = 0 To strJAN.Length - 2
            ' 右端(チェックデジットの左)から奇数桁に3を掛ける
            intSum += Val(strJAN.Substring(intI, 1)) * If((strJAN.Length - 1 - intI) Mod 2 = 1, 3, 1)
        Next
        ' Mod binds tighter than subtraction, so this is (10 - sum Mod 10) Mod 10. A sum of 54
        ' gives 6, which matches the last digit of "49123456". A sum of 50 gives 10 Mod 10, which
        ' is 0.
        If (10 - intSum Mod 10) Mod 10 <> Val(strJAN.Substring(strJAN.Length - 1)) Then
            ' With blnCancel True the message box is suppressed, but -1 is still returned.
            If blnCancel = False Then
                MessageBox.Show("JANコードのチェックデジットが正しくありません", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return -1
        End If
        ' For "49123456" the result is "1234", which gives 1234. Val drops leading zeros, so
        ' "0123" gives 123.
        Return CInt(Val(strJAN.Substring(2, If(strJAN.Length = 13, 5, 4))))
    End Function

    '================================================================================
    '   機能：税込額・税抜額 (TAXMF の日付・部門の税率、端数処理 0:切捨 1:四捨五入 2:切上)
    '================================================================================
    Public Function fncGet税込額(ByVal decKin As Decimal, ByVal int端数 As Integer, ByVal intBumon As Integer, ByVal intDate As Integer) As Decimal
        ' Each call runs one TAXMF query. For example, 1000 at rate 10 gives 1100. With no rate
        ' row the rate is 0, and only the rounding applies.
        Return fnc端数処理(decKin * (100 + fncGet税率(intBumon, intDate)) / 100, int端数)
    End Function

    Public Function fncGet税抜額(ByVal decKin As Decimal, ByVal int端数 As Integer, ByVal intBumon As Integer, ByVal intDate As Integer) As Decimal
        ' For example, 1000 at rate 10 gives 909.09…, which becomes 909 with 端数 0 or 1 and 910
        ' with 端数 2.
        Return fnc端数処理(decKin * 100 / (100 + fncGet税率(intBumon, intDate)), int端数)
    End Function

    Private Function fnc端数処理(ByVal decKin As Decimal, ByVal int端数 As Integer) As Decimal
        Select Case int端数
            Case 1
                Return Math.Round(decKin, MidpointRounding.AwayFromZero)
            Case 2
                ' Rounding up goes away from zero, so -1.2 gives -2.
                Return Math.Sign(decKin) * Math.Ceiling(Math.Abs(decKin))
            Case Else
                ' Any other code also truncates toward zero, so -1.8 gives -1.
                Return Math.Truncate(decKin)
        End Select
    End Function

    ' 部門の行があればその税率、なければ部門0の税率
    Private Function fncGet税率(ByVal intBumon As Integer, ByVal intDate As Integer) As Decimal
        Dim decRate As Decimal = 0
        ' BUMON DESC puts the department's own rows ahead of BUMON 0 (for a positive intBumon),
        ' then the latest SDATE not after intDate; only the first row is read. For example, with
        ' rows (0, 20191001, 10) and (5, 20191001, 8), department 5 gets 8 and department 3 gets
        ' 10. With no row at all, the rate is 0.
        Dim cmd As New OracleCommand(" SELECT RATE FROM TAXMF WHERE KAISYA = :KAISYA AND BUMON IN (:BUMON, 0)" &
                                     " AND SDATE <= :SDATE ORDER BY BUMON DESC, SDATE DESC", gobjCommDB.mcnnMate)
        cmd.Parameters.Add("KAISYA", OracleDbType.Decimal).Value = gintIni会社
        cmd.Parameters.Add("BUMON", OracleDbType.Decimal).Value = intBumon
        cmd.Parameters.Add("SDATE", OracleDbType.Decimal).Value = intDate
        Dim rdr As OracleDataReader = cmd.ExecuteReader
        If rdr.Read Then decRate = CDec(rdr("RATE"))
        rdr.Close()
        cmd.Dispose()
        Return decRate
    End Function

    '================================================================================
    '   機能：日付入力欄の下にカレンダーを表示する
    '   戻値：日付を選んだとき True (入力欄に yyyy/MM/dd で入る)
    '================================================================================
    Public Function subShowCalendar(ByVal sender As Object, ByVal frmOwner As Form) As Boolean
        ' sender must be a TextBox.
        Dim txt As TextBox = CType(sender, TextBox)
        Dim frm As New Form
        Dim cal As New MonthCalendar
        Dim dtm As Date

        ' The text's digits are formatted as a date, so "2026/12/15" gives 20261215 and then
        ' "2026/12/15". Empty or invalid text fails the parse, and the calendar keeps its default
        ' date.
        If Date.TryParseExact(Format(fncCheck_CInt(txt.Text), "0000/00/00"), "yyyy/MM/dd", Nothing, Globalization.DateTimeStyles.None, dtm) Then
            cal.SetDate(dtm)
        End If
        cal.MaxSelectionCount = 1
        With frm
            .FormBorderStyle = FormBorderStyle.FixedToolWindow
            .StartPosition = FormStartPosition.Manual
            ' The popup is placed just below the text box, in screen coordinates.
            .Location = txt.PointToScreen(New Point(0, txt.Height))
            ' KeyPreview lets the form see Enter and Esc before the calendar does.
            .KeyPreview = True
            .Controls.Add(cal)
            .ClientSize = cal.Size
        End With
        ' Picking a date sets DialogResult, which closes the modal form at once.
        AddHandler cal.DateSelected, Sub() frm.DialogResult = DialogResult.OK
        AddHandler frm.KeyDown, Sub(s As Object, e As KeyEventArgs)
                                    If e.KeyCode = Keys.Return Then frm.DialogResult = DialogResult.OK
                                    If e.KeyCode = Keys.Escape Then frm.DialogResult = DialogResult.Cancel
                                End Sub
        ' Only OK writes the date. Esc, or closing the window, leaves the text unchanged and
        ' returns False.
        If frm.ShowDialog(frmOwner) = DialogResult.OK Then
            txt.Text = cal.SelectionStart.ToString("yyyy/MM/dd")
            frm.Dispose()
            Return True
        End If
        frm.Dispose()
        Return False
    End Function

End Module
