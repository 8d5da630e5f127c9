' Header half of the order-slip form. It sets up the function-key panel and the detail grid, reads
' the screen-definition XML into gudt項目Data, and applies it to the header controls. It then drives
' header entry: defaults, first focus, guidance text, master lookups by Home key or double-click,
' and checks run when Enter is pressed on the slip number. gudt項目Data and mctrlKey are both
' indexed by KeyCtrl. subXml_画面定義_Read must run before subInit_KeyControl, subSetFocus_KeyControl
' or any GotFocus handler, because they all read gudt項目Data. mblnChk_Cancel is held True while
' those routines set values or move focus.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.MultiRow

Partial Public Class frmH0209QF
    Inherits Form

    ''' <summary>
    ''' Only slots 0, 1, 13 and 17 end up enabled here; every other configured key starts disabled
    ''' with its label and colours ready. The caller's blnFkeyUse receives the enable flags.
    ''' </summary>
    Private Sub subInit_FuncPanel(ByRef blnFkeyUse() As Boolean)

        With CntFP
            ' The init call comes before the slot assignments, so slots not assigned below keep
            ' whatever state it leaves.
            .mcntFP_Init()
            .mcntFPintF_FUNC(0) = True
            .mcntFPintF_FUNC(1) = True
            .mcntFPstrL_NAME(1) = "F1"          '終了
            .mcntFPstrB_NAME(1) = "終了"
            .mcntFPcolBColor(1) = Color.LightCoral
            .mcntFPcolFColor(1) = Color.Black
            .mcntFPintF_FUNC(3) = False
            .mcntFPstrL_NAME(3) = "F3"
            .mcntFPstrB_NAME(3) = "中止"
            .mcntFPcolBColor(3) = Color.LightPink
            .mcntFPcolFColor(3) = Color.Red
            .mcntFPintF_FUNC(5) = False
            .mcntFPstrL_NAME(5) = "F5"
            .mcntFPstrB_NAME(5) = "履歴"
            .mcntFPcolBColor(5) = gcolBフリー
            .mcntFPcolFColor(5) = gcolFフリー
            .mcntFPintF_FUNC(6) = False
            .mcntFPstrL_NAME(6) = "F6"
            .mcntFPstrB_NAME(6) = "新規"
            .mcntFPcolBColor(6) = gcolB新規
            .mcntFPcolFColor(6) = gcolF新規
            .mcntFPintF_FUNC(7) = False
            .mcntFPstrL_NAME(7) = "F7"
            .mcntFPstrB_NAME(7) = "変更"
            .mcntFPcolBColor(7) = gcolB変更
            .mcntFPcolFColor(7) = gcolF変更
            .mcntFPintF_FUNC(8) = False
            .mcntFPstrL_NAME(8) = "F8"
            .mcntFPstrB_NAME(8) = "削除"
            .mcntFPcolBColor(8) = gcolB削除
            .mcntFPcolFColor(8) = gcolF削除
            .mcntFPintF_FUNC(9) = False
            .mcntFPstrL_NAME(9) = "F9"
            .mcntFPstrB_NAME(9) = ""
            .mcntFPcolBColor(9) = gcolB印字
            .mcntFPcolFColor(9) = gcolF印字
            .mcntFPintF_FUNC(10) = False
            .mcntFPstrL_NAME(10) = "F10"
            .mcntFPstrB_NAME(10) = "印刷"
            .mcntFPcolBColor(10) = gcolB印字
            .mcntFPcolFColor(10) = gcolF印字
            .mcntFPintF_FUNC(11) = False
            .mcntFPstrL_NAME(11) = "F11"
            .mcntFPstrB_NAME(11) = "検索"
            .mcntFPcolBColor(11) = Color.LightGray
            .mcntFPcolFColor(11) = Color.Black
            .mcntFPintF_FUNC(12) = False
            .mcntFPstrL_NAME(12) = "F12"
            .mcntFPstrB_NAME(12) = "実行"
            .mcntFPcolBColor(12) = Color.WhiteSmoke
            .mcntFPcolFColor(12) = Color.DarkGreen
            .mcntFPintF_FUNC(13) = True
            .mcntFPstrL_NAME(13) = "F1 "
            .mcntFPstrB_NAME(13) = "担当者"
            .mcntFPcolBColor(13) = Color.LightGray
            .mcntFPcolFColor(13) = Color.Black
            .mcntFPintF_FUNC(17) = True
            .mcntFPstrL_NAME(17) = "F5 "
            .mcntFPstrB_NAME(17) = "設定"
            .mcntFPcolBColor(17) = Color.LightGray
            .mcntFPcolFColor(17) = Color.Black

            ' Copies flags 1 through 24, so blnFkeyUse needs an upper bound of at least 24; slot 0
            ' is set on the panel but never copied.
            For intI As Integer = 1 To 24
                blnFkeyUse(intI) = .mcntFPintF_FUNC(intI)
            Next
        End With
    End Sub

    '初期表示設定
    Private Sub subSet_MrsPropaty()


        ' Both gradient stops use the same colour, so alternate rows show as one flat tint. Enter
        ' moves to the next cell, and typing starts editing. With user row-adding off, rows exist
        ' only when code creates them, as txtDenp_KeyDown does.
        With mrsMeisai

            .AlternatingRowsDefaultCellStyle.GradientColors = New Color() {
                Color.FromArgb(192, 255, 255),
                Color.FromArgb(192, 255, 255)}
            .AlternatingRowsDefaultCellStyle.GradientDirection = GradientDirection.Center
            .AlternatingRowsDefaultCellStyle.GradientStyle = GradientStyle.Vertical
            .ShortcutKeyManager.Register(SelectionActions.MoveToNextCell, Keys.Return)
            .EditMode = EditMode.EditOnKeystrokeOrShortcutKey

            .AllowUserToAddRows = False
        End With

    End Sub
#Region "画面項目の定義を取得"
    ''' <summary>
    ''' The XML file sits in the application path and is read with the system default encoding.
    ''' Deserializing, storing the fields and applying them to controls all happen inside the Try. A
    ''' failure in any of them shows the error and ends the program through End.
    ''' </summary>
    Private Sub subXml_画面定義_Read()
        Dim strFilePath As String = gstrAPL_PATH & C_FILE_MyXML
        Dim objStreamReader As System.IO.StreamReader
        Dim objXmlDeserializer As System.Xml.Serialization.XmlSerializer
        objXmlDeserializer = New System.Xml.Serialization.XmlSerializer(GetType(XmlData))
        objStreamReader = New System.IO.StreamReader(strFilePath, System.Text.Encoding.Default)
        Try
            mXml画面定義 = CType(objXmlDeserializer.Deserialize(objStreamReader), XmlData)
            ' The reader is closed as soon as deserializing finishes, before the parsed data is
            ' used.
            objStreamReader.Close()
            subXml_to_項目Data()    '読み込んだXMLデータを項目管理テーブルへ格納する
            sub画面項目セット処理()
        Catch ex As Exception
            objStreamReader.Close()
            Dim strMsg As String = "運用設定情報の取得エラー" & vbCrLf & "プログラムを終了します"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End Try

    End Sub
    ''' <summary>
    ''' Each XML property holds one comma-separated record, stored in gudt項目Data under its KeyCtrl
    ''' index. Entries 0 and 1 keep only the title and printer name. 着時刻 is converted here even
    ''' though sub画面項目セット処理 gives it no control.
    ''' </summary>
    Private Sub subXml_to_項目Data()

        Dim strData() As String

        gudt項目Data(0).strName = mXml画面定義.XmlTitle
        gudt項目Data(1).strName = mXml画面定義.XmlMyPrinter

        strData = Split(mXml画面定義.Xml区分, ",")
        Call sub各項目定義変換処理(strData, KeyCtrl.区分)

        strData = Split(mXml画面定義.Xml店舗, ",")
        Call sub各項目定義変換処理(strData, KeyCtrl.店舗)

        strData = Split(mXml画面定義.Xml仕入先, ",")
        Call sub各項目定義変換処理(strData, KeyCtrl.仕入先)

        strData = Split(mXml画面定義.Xml担当者, ",")
        Call sub各項目定義変換処理(strData, KeyCtrl.担当者)

        strData = Split(mXml画面定義.Xml伝票印刷, ",")
        Call sub各項目定義変換処理(strData, KeyCtrl.伝票印刷)

        strData = Split(mXml画面定義.Xml納品日付, ",")
        Call sub各項目定義変換処理(strData, KeyCtrl.納品日付)

        strData = Split(mXml画面定義.Xml着時刻, ",")
        Call sub各項目定義変換処理(strData, KeyCtrl.着時刻)

        strData = Split(mXml画面定義.Xml処理日付, ",")
        Call sub各項目定義変換処理(strData, KeyCtrl.処理日付)

        strData = Split(mXml画面定義.Xml伝票番号, ",")
        Call sub各項目定義変換処理(strData, KeyCtrl.伝票番号)

    End Sub
    ''' <summary>
    ''' Positions are fixed: 0 name, 1 level, 2 init flag, 3 tab index, 4 tab stop, 5 focus flag, 6
    ''' default value, 7 guidance text, 8 second memo. A record with fewer than nine fields, or
    ''' non-numeric text in fields 1 to 5, throws, and the caller's Catch turns that into shutdown.
    ''' Example: "X,1,0,5,1,0,,msg," gives level 1, tab index 5, a tab stop and guidance "msg".
    ''' </summary>
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)

        With gudt項目Data(intI)
            .strName = strData(0)
            ' With Option Strict Off these string-to-integer assignments convert implicitly.
            .intLevel = strData(1)
            .intInit = strData(2)
            .intIndex = strData(3)
            .intTabStop = strData(4)
            .intFocus = strData(5)
            .strNewSet = strData(6).Trim
            .strMemo1 = strData(7).Trim.TrimEnd
            .strMemo2 = strData(8).TrimEnd
        End With

    End Sub
    ''' <summary>
    ''' Applies visibility, caption and tab order to each header control group. 着時刻 is not listed,
    ''' so its control is left as designed.
    ''' </summary>
    Private Sub sub画面項目セット処理()

        With Me
            '画面の初期化(Visibleのみ)
            Call subSet画面項目属性(KeyCtrl.区分, .lbl区分, .cboKUBUN)
            Call subSet画面項目属性(KeyCtrl.伝票印刷, Nothing, .chkPrint)
            Call subSet画面項目属性(KeyCtrl.店舗, .lblTenpoCD, .txtTenpo, .lblTenpoNM)
            Call subSet画面項目属性(KeyCtrl.仕入先, .lblSiireCD, .txtSiire, .lblSiireNM)
            Call subSet画面項目属性(KeyCtrl.担当者, .lblTantoCD, .txtTanto, .lblTantoNM)
            Call subSet画面項目属性(KeyCtrl.処理日付, .lblSDate, .txtSDate)
            Call subSet画面項目属性(KeyCtrl.納品日付, .lblDDate, .txtNDate)
            Call subSet画面項目属性(KeyCtrl.伝票番号, .lblDenp, .txtDenp)
        End With

    End Sub
    ''' <summary>
    ''' Hides the label, input and comment label first, then shows them only when intLevel is above
    ''' 0, so level 0 items stay hidden. Caption, TabIndex and TabStop are set only for visible
    ''' items. The caption label may be Nothing, as for the print checkbox.
    ''' </summary>
    Private Sub subSet画面項目属性(ByVal intI As Integer, ByVal lbl項目名 As Label, ByVal NnsTxt As Control, Optional ByVal lblコメント As Label = Nothing)

        If Not lbl項目名 Is Nothing Then
            lbl項目名.Visible = False
        End If
        NnsTxt.Visible = False
        If Not lblコメント Is Nothing Then
            lblコメント.Visible = False
        End If
        With gudt項目Data(intI)
            If .intLevel > 0 Then
                If Not lbl項目名 Is Nothing Then
                    lbl項目名.Visible = True
                End If
                NnsTxt.Visible = True
                If lbl項目名 IsNot Nothing Then
                    lbl項目名.Text = Trim(.strName)
                End If
                NnsTxt.TabIndex = .intIndex
                NnsTxt.TabStop = (.intTabStop <> 0)
                If Not lblコメント Is Nothing Then
                    lblコメント.Visible = True
                End If
                ' The tax-style label belongs to the supplier group, so it follows the supplier's
                ' visibility.
                If intI = KeyCtrl.仕入先 Then
                    lblSOUGAKU.Visible = True
                End If
            End If
        End With
    End Sub
#End Region
#Region "画面のイベント制御"
    ''' <summary>
    ''' SelectNextControl moves forward through tab-stop controls only, including nested ones, and
    ''' wraps at the end.
    ''' </summary>
    Private Sub subNextCtrl_KeyDown(sender As Object, e As KeyEventArgs) Handles chkPrint.KeyDown, cboKUBUN.KeyDown

        If e.KeyCode = Keys.Return Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If


    End Sub
    ''' <summary>
    ''' Enter on the slip number accepts the header. In new mode it numbers, checks and locks the
    ''' header, then opens the grid. In change or delete mode it loads an existing slip. In any
    ''' other mode the key does nothing.
    ''' </summary>
    Private Sub txtDenp_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDenp.KeyDown
        Dim strMSG As String = ""

        If e.KeyCode <> Keys.Enter Then Exit Sub

        Select Case genmMode

            Case 処理Mode.新規
                ' A sequence number is fetched only when the box is blank, so a typed number is
                ' kept.
                If txtDenp.Text = "" Then
                    gobjCommDB.pfcGetHacyuSEQ_999()
                    txtDenp.Text = gobjCommDB.mintHacyuSEQ_999.ToString
                    txtDenp.Refresh()
                End If
                If fncCheck_HeddaKeyValue() = False Then Exit Sub
                ' A count above 0 means the slip number is already used, so the header is not
                ' accepted.
                If 0 < fncGetDenpCount() Then
                    strMSG = "既にこの伝票はあります。 処理を中止します。"
                    MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                With Me
                    ' Once the header is accepted, store and supplier can no longer be changed
                    ' from their boxes or combos.
                    .txtTenpo.Enabled = False : .cboTenpo.Enabled = False
                    .txtSiire.Enabled = False : .cboSiire.Enabled = False
                End With
                ' The grid gets its first row here only if it has none, then the cursor is put in
                ' its first cell.
                If mrsMeisai.RowCount = 0 Then
                    mrsMeisai.RowCount = 1
                    Me.ActiveControl = mrsMeisai
                    SelectionActions.MoveToFirstCell.Execute(mrsMeisai)
                End If
                Call sub処理区分Fkey設定(genmMode)

                mrsMeisai.Focus()

            Case 処理Mode.変更, 処理Mode.削除

                If fncCheck_HeddaKey検索() = False Then Exit Sub
                strMSG = NewGet_1伝票()
                ' NewGet_1伝票 returns an empty string on success; otherwise the string is the
                ' message to show.
                If strMSG = "" Then
                    Call sub表示_1伝票()
                Else
                    MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
        End Select

    End Sub
    Private Sub txtTenpo_Validated(sender As Object, e As EventArgs) Handles txtTenpo.Validated

        ' The name label is rebuilt from the store table every time the box is validated, whatever
        ' was typed.
        lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, fncCheck_CInt(txtTenpo.Text))
        lblTenpoNM.Refresh()

    End Sub
    Private Sub txtSiire_Validated(sender As Object, e As EventArgs) Handles txtSiire.Validated

        ' On success fncGetSiireInfo has already filled the labels; only failure is handled here.
        If fncGetSiireInfo(fncCheck_CInt(txtSiire.Text)) = False Then
            lblSiireNM.Text = "未登録" : lblSOUGAKU.Text = ""
        End If

    End Sub
    Private Sub txtTanto_Validated(sender As Object, e As EventArgs) Handles txtTanto.Validated

        lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(txtTanto.Text))
        lblTantoNM.Refresh()

    End Sub

    ''' <summary>
    ''' Reloads gobjSiire with a single keyed entry (company from settings, supplier code) and looks
    ''' it up. On success it shows the name and shows 内税 when mintSOUGAKU is 1. It also copies tax
    ''' and ordering settings into globals that other code reads. On failure labels and globals are
    ''' left unchanged, and callers write 未登録 themselves. The result tells whether the supplier was
    ''' found.
    ''' </summary>
    Private Function fncGetSiireInfo(ByVal intSiire As Integer) As Boolean

        Dim blnRet As Boolean = False

        ReDim gobjSiire.mudtSIIRE(0)
        gobjSiire.mudtSIIRE(0).mintKAISYA = gintIni会社
        gobjSiire.mudtSIIRE(0).mintCD = intSiire
        blnRet = gobjSiire.fnc仕入先_get()
        If blnRet = True Then
            lblSiireNM.Text = gobjSiire.mudtSIIRE(0).mstrNM.TrimEnd
            lblSOUGAKU.Text = ""
            If gobjSiire.mudtSIIRE(0).mintSOUGAKU = 1 Then lblSOUGAKU.Text = "内税"
            gintTAXKUBN = gobjSiire.mudtSIIRE(0).mintTAXKUBN
            gintTAXCOMP = gobjSiire.mudtSIIRE(0).mintTAXCOMP
            gint発注区分 = gobjSiire.mudtSIIRE(0).mintHAKUBN
            gint発注方法 = gobjSiire.mudtSIIRE(0).mintHAHOU
        End If

        lblSiireNM.Refresh() : lblSOUGAKU.Refresh()

        Return blnRet


    End Function

    ''' <summary>
    ''' Walks every item from 区分 to 伝票番号 in KeyCtrl order. An item is reset when its init flag is
    ''' above 0, or for all items when bln初期化 is True.
    ''' </summary>
    Private Sub subInit_KeyControl(ByVal bln初期化 As Boolean)

        For intI As Integer = KeyCtrl.区分 To KeyCtrl.伝票番号
            If gudt項目Data(intI).intInit > 0 Or bln初期化 Then
                mblnChk_Cancel = True
                Select Case intI
                    Case KeyCtrl.区分
                        cboKUBUN.SelectedIndex() = 0
                    Case KeyCtrl.店舗
                        ' When gintIni処理店舗 is 99999 the store falls back to gintIni店舗; otherwise
                        ' gintIni処理店舗 is used.
                        If gintIni処理店舗 <> 99999 Then
                            mctrlKey(intI).Text = gintIni処理店舗.ToString
                            lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, gintIni処理店舗)
                        Else
                            mctrlKey(intI).Text = gintIni店舗.ToString
                            lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, gintIni店舗)
                        End If
                    Case KeyCtrl.仕入先
                        mctrlKey(intI).Text = gudt項目Data(intI).strNewSet
                        lblSiireNM.Text = "" : lblSOUGAKU.Text = ""
                    Case KeyCtrl.担当者
                        mctrlKey(intI).Text = glngIni担当者.ToString
                        lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, glngIni担当者)
                    Case KeyCtrl.伝票印刷
                        ' With Option Strict Off the default text converts to Boolean, so "True"
                        ' or "1" checks the box and "False" or "0" clears it. Other text throws.
                        chkPrint.Checked = gudt項目Data(intI).strNewSet
                    Case KeyCtrl.納品日付, KeyCtrl.処理日付 '納品日付
                        ' OrElse keeps CInt from running on blank text. A blank or 0 default
                        ' leaves the date empty; any other number, for example "1", fills today's
                        ' date as yyyy/MM/dd.
                        If Trim(gudt項目Data(intI).strNewSet) = "" _
                            OrElse CInt(gudt項目Data(intI).strNewSet) = 0 Then
                            mctrlKey(intI).Text = ""
                        Else
                            mctrlKey(intI).Text = Format(Today(), "yyyy/MM/dd")
                        End If
                    Case KeyCtrl.着時刻
                        ' Setting SelectedIndex 0 on an empty combo would throw, so the list is
                        ' checked first.
                        If cbo着時刻.Items.Count > 0 Then
                            cbo着時刻.SelectedIndex = 0
                        End If
                    ' Items with no case of their own, such as 伝票番号, take the default text as is.
                    Case Else
                        mctrlKey(intI).Text = gudt項目Data(intI).strNewSet
                End Select
            End If
        Next
        mblnChk_Cancel = False
    End Sub

    ''' <summary>
    ''' Focuses the first item in KeyCtrl order whose focus flag is above 0. If none is flagged,
    ''' focus goes to 区分.
    ''' </summary>
    Private Sub subSetFocus_KeyControl()

        mblnChk_Cancel = True
        For intI As Integer = KeyCtrl.区分 To KeyCtrl.伝票番号
            If gudt項目Data(intI).intFocus > 0 Then
                mctrlKey(intI).Focus()
                mblnChk_Cancel = False
                Exit Sub
            End If
        Next
        mctrlKey(KeyCtrl.区分).Focus()
        mblnChk_Cancel = False

    End Sub

    ''' <summary>
    ''' Runs three checks in order: required input, master registration, then a nonzero slip number.
    ''' On the first two failures it shows a message and puts focus on the failing control. The
    ''' blank scan stops at the first empty item; only the six listed items carry a message.
    ''' </summary>
    Private Function fncCheck_HeddaKeyValue() As Boolean
        Dim strMSG As String = ""
        Dim intI As Integer = KeyCtrl.店舗 '最初にフォーカスを受ける予定の項目番号

        For intI = KeyCtrl.店舗 To KeyCtrl.伝票番号
            If mctrlKey(intI).Text = "" Then
                Select Case intI
                    Case KeyCtrl.店舗
                        strMSG = "店舗番号の入力がありません"
                    Case KeyCtrl.仕入先
                        strMSG = "仕入先の入力がありません"
                    Case KeyCtrl.担当者
                        strMSG = "担当者の入力がありません"
                    Case KeyCtrl.納品日付
                        strMSG = "納品日付の入力がありません"
                    Case KeyCtrl.処理日付
                        strMSG = "処理日の入力がありません"
                    Case KeyCtrl.伝票番号
                        strMSG = "伝票番号の入力がありません"
                End Select
                Exit For
            End If
        Next

        If strMSG <> "" Then
            MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            mctrlKey(intI).Focus() : Return False
        End If

        ' Store, supplier and staff are checked in that order, and AndAlso keeps only the first
        ' unregistered one. CInt throws if a box holds non-numeric text.
        If fncGetNM_MyTable(gdtbTENPO, CInt(txtTenpo.Text)) = "未登録" Then
            strMSG = "店舗番号の登録がありません"
            intI = KeyCtrl.店舗
        End If

        If strMSG = "" AndAlso fncGetNM_MyTable(gdtbSIIRE, CInt(txtSiire.Text)) = "未登録" Then
            strMSG = "仕入先の登録がありません"
            intI = KeyCtrl.仕入先
        End If

        If strMSG = "" AndAlso fncGetNM_MyTable(gdtbTANTO, CInt(txtTanto.Text)) = "未登録" Then
            strMSG = "担当者番号の登録がありません"
            intI = KeyCtrl.担当者
        End If

        If strMSG <> "" Then
            MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            mctrlKey(intI).Focus() : Return False
        End If

        ' A slip number that converts to 0, such as "000", fails silently with no message.
        If CInt(mctrlKey(KeyCtrl.伝票番号).Text.Trim) = 0 Then Return False
        Return True

    End Function
    ''' <summary>
    ''' Search-mode check. Only 店舗 and 伝票番号 are required to be nonzero. Other zero items, and 着時刻
    ''' and 伝票印刷 entirely, pass.
    ''' </summary>
    Private Function fncCheck_HeddaKey検索() As Boolean
        Dim strMSG As String = ""
        ' Exit For leaves intI at the failing item, so focus goes to that control.
        Dim intI As Integer = 0 '最初にフォーカスを受ける予定の項目番号

        For intI = KeyCtrl.店舗 To KeyCtrl.伝票番号
            If intI <> KeyCtrl.着時刻 And intI <> KeyCtrl.伝票印刷 Then '着時刻
                If fncCheck_CLng(Me.mctrlKey(intI).Text) = 0 Then
                    Select Case intI
                        Case KeyCtrl.店舗
                            strMSG = "店舗の入力がありません"
                            Exit For
                        Case KeyCtrl.伝票番号
                            strMSG = "伝票番号の入力がありません"
                            Exit For
                    End Select
                End If
            End If
        Next

        If strMSG <> "" Then
            MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            mctrlKey(intI).Focus() : Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Index 0 shows black on white; any other selection turns the combo white on red.
    ''' </summary>
    Private Sub cboKUBUN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboKUBUN.SelectedIndexChanged
        If cboKUBUN.SelectedIndex = 0 Then
            cboKUBUN.ForeColor = Color.Black : cboKUBUN.BackColor = Color.White
        Else
            cboKUBUN.ForeColor = Color.White : cboKUBUN.BackColor = Color.Red
        End If

    End Sub
    ''' <summary>
    ''' When gblnFlgGuidMsg残す is set, it is cleared and this one focus change leaves the current
    ''' guidance on the panel. Otherwise the control's Tag must hold its KeyCtrl index, used to show
    ''' that item's guidance text.
    ''' </summary>
    Private Sub HeddaControl_GotFocus(sender As Object, e As EventArgs) Handles txtSDate.GotFocus, txtDenp.GotFocus, txtNDate.GotFocus, txtTenpo.GotFocus, txtTanto.GotFocus, txtSiire.GotFocus, chkPrint.GotFocus, cboKUBUN.GotFocus
        Dim intKey As Integer = 0
        If gblnFlgGuidMsg残す Then gblnFlgGuidMsg残す = False : Exit Sub

        intKey = CInt(CType(sender, Control).Tag)

        CntFP.mcntFPstrMsg = gudt項目Data(intKey).strMemo1
        CntFP.cntsubFP_Disp(5)

        ' An exact type match is used, so a class derived from CheckBox is not coloured.
        ' chkPrint_Leave restores the colour.
        If sender.GetType Is GetType(CheckBox) Then
            CType(sender, Control).BackColor = Color.Orange
        End If
    End Sub

    Private Sub chkPrint_Leave(sender As Object, e As EventArgs) Handles chkPrint.Leave
        chkPrint.BackColor = Color.Transparent
    End Sub
    Private Sub cbo着時刻_KeyDown(sender As Object, e As KeyEventArgs) Handles cbo着時刻.KeyDown

        If e.KeyCode = Keys.Return Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub


    ''' <summary>
    ''' Home opens the store master search (list index 3). A return of -1 means nothing was chosen,
    ''' so the name is looked up from the current code instead.
    ''' </summary>
    Private Sub txtTenpo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTenpo.KeyDown
        Dim lngData As Long = 0
        Dim intCBOidx As Integer = 3

        If e.KeyCode = Keys.Home Then

            lngData = fnc検索ByMasterGet(intCBOidx, lblTenpoNM)
            If -1 < lngData Then
                txtTenpo.Text = lngData.ToString
            Else
                lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, fncCheck_CInt(txtTenpo.Text))
            End If

        End If
        lblTenpoNM.Refresh()

    End Sub
    ''' <summary>
    ''' Also fires on a click of the code label. The box is ignored while disabled, as it is after a
    ''' new slip is accepted. A chosen store moves focus on to the supplier box.
    ''' </summary>
    Private Sub txtTenpo_DoubleClick(sender As Object, e As EventArgs) Handles lblTenpoCD.Click, txtTenpo.DoubleClick
        Dim lngData As Long = 0
        Dim intCBOidx As Integer = 3

        If txtTenpo.Enabled = False Then Exit Sub

        lngData = fnc検索ByMasterGet(intCBOidx, lblTenpoNM)
        If -1 < lngData Then
            txtTenpo.Text = lngData.ToString : txtSiire.Focus()
        Else
            lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, fncCheck_CInt(txtTenpo.Text))
            txtTenpo.Focus()
        End If
        lblTenpoNM.Refresh()

    End Sub

    ''' <summary>
    ''' Supplier master search uses list index 8. Whether or not a code was chosen, supplier details
    ''' are reloaded from whatever the box now holds.
    ''' </summary>
    Private Sub txtSiire_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSiire.KeyDown
        Dim lngData As Long = 0
        Dim intCBOidx As Integer = 8

        If e.KeyCode = Keys.Home Then

            lngData = fnc検索ByMasterGet(intCBOidx, lblSiireNM)
            If -1 < lngData Then txtSiire.Text = lngData.ToString

            If fncGetSiireInfo(fncCheck_CInt(txtSiire.Text)) = False Then
                lblSiireNM.Text = "未登録" : lblSOUGAKU.Text = ""
            End If

        End If


    End Sub

    ''' <summary>
    ''' A found supplier moves focus on to the staff box; a missing one keeps focus here.
    ''' </summary>
    Private Sub txtSiire_DoubleClick(sender As Object, e As EventArgs) Handles lblSiireCD.Click, txtSiire.DoubleClick
        Dim lngData As Long = 0
        Dim intCBOidx As Integer = 8

        If txtSiire.Enabled = False Then Exit Sub
        lngData = fnc検索ByMasterGet(intCBOidx, lblSiireNM)

        If -1 < lngData Then txtSiire.Text = lngData.ToString

        If fncGetSiireInfo(fncCheck_CInt(txtSiire.Text)) = False Then
            lblSiireNM.Text = "未登録" : lblSOUGAKU.Text = ""
            txtSiire.Focus()
        Else
            txtTanto.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Staff master search uses list index 14, with the same -1 means nothing chosen rule as the
    ''' store search.
    ''' </summary>
    Private Sub txtTanto_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTanto.KeyDown
        Dim lngData As Long = 0
        Dim intCBOidx As Integer = 14

        If e.KeyCode = Keys.Home Then

            lngData = fnc検索ByMasterGet(intCBOidx, lblTantoNM)
            If -1 < lngData Then
                txtTanto.Text = lngData.ToString
            Else
                lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(txtTanto.Text))
            End If
            lblTantoNM.Refresh()

        End If

    End Sub

    ''' <summary>
    ''' Nothing happens while the box is disabled. If nothing is chosen, the name is looked up again
    ''' from the typed code and focus stays here.
    ''' </summary>
    Private Sub txtTanto_DoubleClick(sender As Object, e As EventArgs) Handles lblTantoCD.Click, txtTanto.DoubleClick
        Dim lngData As Long = 0
        Dim intCBOidx As Integer = 14

        If txtTanto.Enabled = False Then Exit Sub

        lngData = fnc検索ByMasterGet(intCBOidx, lblTantoNM)
        If -1 < lngData Then
            txtTanto.Text = lngData.ToString
        Else
            lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(txtTanto.Text))
            txtTanto.Focus()
        End If

        lblTantoNM.Refresh()

    End Sub

    ''' <summary>
    ''' Widens the store combo by the width of the name label each time its list opens.
    ''' </summary>
    Private Sub cboTenpo_DropDown(sender As Object, e As EventArgs) Handles cboTenpo.DropDown
        cboTenpo.Width += lblTenpoNM.Width
    End Sub

#End Region
End Class
