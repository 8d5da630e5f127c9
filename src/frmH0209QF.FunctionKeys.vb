' Drives the order-slip entry form: startup loading, function-key handling, switching between new,
' change and delete modes, and committing a slip to the HACYU table. subInitDB loads master lists,
' forces a valid staff code and resets the screen through sub画面初期化. Key presses reach CntFP, which
' raises cntFkey_Down, and CntFP_cntFkey_Down dispatches on the key number. Shared form state ties
' the steps together: mblnFkeyUse holds which keys are enabled and is pushed to CntFP by
' subFkey_Function, genmMode selects colours and grid editability, mblnChk_Cancel suppresses field
' checks during resets, and mblnDoubleAction blocks a second F12 while one is still running.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.MultiRow

Imports System.Text
Imports System.IO
Imports System.Xml.Serialization
Imports Oracle.DataAccess.Client
Imports H0209QF.modH0209QF
Imports H0209QF.modH0209MF_Get


Partial Public Class frmH0209QF
    Inherits System.Windows.Forms.Form
#Region " 共通宣言 "

#End Region

#Region " コントロール宣言 "

#End Region

#Region " 初期処理 "
    ''' <summary>
    ''' Runs once at startup. It shows a wait message, loads master data into the combos and module
    ''' tables, fills the arrival-time combo, and keeps asking until a usable staff code is in
    ''' place. It then resets the screen and fills in the staff and store fields.
    ''' </summary>
    Private Sub subInitDB()
        Dim intI As Integer
        Dim strMSG As String

        CntFP.mcntFPstrMsg = " 初期情報を取得中・・・  しばらくお待ち下さい"
        CntFP.cntsubFP_Disp(5)
        Me.CntFP.Refresh()

        ' A non-empty return is an error text. End stops the whole process at once, so no form
        ' close handling runs after the message.
        strMSG = fncInitDB()
        If strMSG <> "" Then
            MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End If

        subMF_Index_Get_Tenpo(cboTenpo)
        subMF_Index_Get_Siire(cboSiire)
        subMF_Index_Get_Tanto(cboTanto)
        subMF_Index_Get_Bumon(Nothing)
        subMF_Index_Get_その他名(gdtbTANI, 18, Nothing)
        subMF_Index_Get_その他名(gdt着時刻, 359, Nothing)
        subMF_Index_Get_その他名(gdt摘要, 357, cbo摘要)

        ' The fixed first entry keeps index 0 free for the default selection. Each row is
        ' formatted with the code right-aligned in two characters, so CD 5 with NM "X" becomes "
        ' 5:X".
        cbo着時刻.Items.Add(" 0:指定")
        For intI = 0 To gdt着時刻.Rows.Count - 1
            cbo着時刻.Items.Add(String.Format("{0,2}:{1}", gdt着時刻.Rows(intI).Item("CD"), gdt着時刻.Rows(intI).Item("NM")))
        Next
        cbo着時刻.SelectedIndex = 0

        '初期担当者Check
        subTANTO_Get(False)
        ' The header slot 8 is reset from glngIni担当者, and the loop repeats subTANTO_Get until that
        ' slot parses to a positive number. subTANTO_OK is what rewrites both the slot and
        ' glngIni担当者 with an accepted code.
        CntHP.mcntHP_NAME(8) = glngIni担当者.ToString
        Do Until CLng(CntHP.mcntHP_NAME(8)) > 0
            subTANTO_Get(False)
        Loop

        CntHP.mcntHP_Disp()

        ' The reset runs before the staff and store text boxes are filled, so its own clearing of
        ' key controls cannot wipe these values.
        sub画面初期化(False)
        Me.txtTanto.Text = glngIni担当者.ToString
        Me.lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, glngIni担当者)

        ' 99999 means no fixed processing store. Any other value locks the store to that number
        ' and moves focus to the supplier. sub画面初期化 only re-enables the store controls when the
        ' value is 99999, so a locked store stays locked across resets.
        If gintIni処理店舗 <> 99999 Then
            txtTenpo.Text = gintIni処理店舗.ToString
            txtTenpo.Enabled = False
            Me.lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, gintIni処理店舗)
            Me.cboTenpo.Enabled = False
            Me.ActiveControl = txtSiire
        Else
            Me.txtTenpo.Text = gintIni店舗.ToString
            Me.lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, gintIni店舗)
            Me.ActiveControl = txtTenpo
        End If
        mblnChk_Cancel = False

    End Sub

    ''' <summary>
    ''' Copies all 24 enabled flags into the key panel and redraws it in display mode 1, so
    ''' mblnFkeyUse needs an upper bound of at least 24.
    ''' </summary>
    Private Sub subFkey_Function()
        Dim intI As Integer

        For intI = 1 To 24
            CntFP.mcntFPintF_FUNC(intI) = mblnFkeyUse(intI)
        Next
        CntFP.cntsubFP_Disp(1)

    End Sub

    ''' <summary>
    ''' mblnChk_Cancel is held True for the whole reset, so handlers that test it, such as
    ''' subTANTO_Get, skip their checks while fields are being cleared. When blnKeyInit is False,
    ''' the header fields are re-enabled, the standard key set is restored, and the detail grid and
    ''' its arrays are emptied.
    ''' </summary>
    Private Sub sub画面初期化(ByVal blnKeyInit As Boolean)
        '画面初期化
        mblnChk_Cancel = True
        subInit_KeyControl(blnKeyInit)

        With Me
            .lblTkosu.Text = "0"
            .lblTDkei.Text = "0"
            .lblTax.Text = "0"
            .lblGoukei.Text = "0"
            .cbo摘要.Text = ""


        End With

        ' Reapplies the colours and grid read-only state for the current genmMode, so a reset
        ' never leaves the screen styled for another mode.
        sub処理区分画面設定(genmMode)

        '項目のINITIAL
        If blnKeyInit = False Then
            ' In this full-reset set, search (F11) is only offered outside new mode, because it
            ' loads an existing slip. Execute (F12) is turned off until a later step enables it.
            With Me
                If .pnlKey.Enabled = False Then .pnlKey.Enabled = True
                If gintIni処理店舗 = 99999 Then
                    If .txtTenpo.Enabled = False Then .txtTenpo.Enabled = True
                    If .cboTenpo.Enabled = False Then .cboTenpo.Enabled = True
                End If
                If .txtSiire.Enabled = False Then .txtSiire.Enabled = True
                If .cboSiire.Enabled = False Then .cboSiire.Enabled = True
                If .txtSDate.Enabled = False Then .txtSDate.Enabled = True
                If .txtDenp.Enabled = False Then .txtDenp.Enabled = True
            End With

            mblnFkeyUse(1) = True
            mblnFkeyUse(3) = True
            mblnFkeyUse(5) = True
            mblnFkeyUse(6) = True
            mblnFkeyUse(7) = True
            mblnFkeyUse(8) = True
            mblnFkeyUse(10) = False
            If genmMode = 処理Mode.新規 Then
                mblnFkeyUse(11) = False
            Else
                mblnFkeyUse(11) = True
            End If
            mblnFkeyUse(12) = False
            mblnFkeyUse(13) = True
            mblnFkeyUse(17) = False
            subFkey_Function()

            ' The grid rows are dropped before the arrays are rebuilt, so rows and arrays start
            ' empty together.
            If mrsMeisai.RowCount > 0 Then
                mrsMeisai.RowCount = 0
            End If

            ' ReDim without Preserve discards the old contents. An upper bound of 5 gives six
            ' fresh elements, indexes 0 to 5.
            ReDim gudtMeisai(5)       '受領したﾃﾞｰﾀ 明細部
            ReDim gudtIniValue(5)     '明細部 INIﾃﾞｰﾀ
        End If

        mblnChk_Cancel = False

    End Sub

#End Region

#Region " キー制御 "

    ''' <summary>
    ''' KeyPreview is set in subInit_HeadPanel so the form sees keys before the focused control.
    ''' Keys.F1 is 112, so KeyCode - 111 turns F1 into 1 and F12 into 12 for the key panel.
    ''' </summary>
    Private Sub frmH0209QF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        With e
            Select Case .KeyCode
                Case Keys.ShiftKey
                    CntFP.cntsubFP_Disp(2)

                Case Keys.F1 To Keys.F24
                    CntFP.cntFkey_Down_Chk(.KeyCode - 111)

                Case Keys.Up

                    ' Up and Down are left alone on the arrival-time combo, which uses them to
                    ' change items, and on GrapeCity controls such as the MultiRow grid, which
                    ' handle their own arrows.
                    If Me.ActiveControl IsNot cbo着時刻 AndAlso
                        Me.ActiveControl.CompanyName <> "GrapeCity" Then
                        ' mblnFlgUpKey is True only while focus moves backward, so handlers fired
                        ' by that move can tell it from a forward move. It is cleared right after.
                        mblnFlgUpKey = True
                        Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
                    End If
                    mblnFlgUpKey = False

                Case Keys.Down
                    ' Down also does nothing from txtDenp, so the arrow cannot move focus forward
                    ' out of the slip number field.
                    If Me.ActiveControl IsNot cbo着時刻 AndAlso
                        Me.ActiveControl.CompanyName <> "GrapeCity" AndAlso
                    Me.ActiveControl IsNot txtDenp Then
                        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                    End If
                Case Keys.PageUp
                Case Keys.PageDown
                Case Else
            End Select
        End With

    End Sub

    Private Sub frmH0209QF_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        With e
            Select Case .KeyCode
                Case Keys.ShiftKey
                    'SHIFT
                    CntFP.cntsubFP_Disp(1)
            End Select
        End With

    End Sub

    ''' <summary>
    ''' When the panel reports False, both flags go back to normal checking. When it reports True
    ''' for F1 (close), F3 (clear) or F13, exit checks on the current text box and the form's own
    ''' checks are suppressed, so leaving an invalid field through these keys does not trigger
    ''' validation.
    ''' </summary>
    Private Sub CntFP_cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer) Handles CntFP.cntFkey_Mouse

        If (e = False) Then
            mblnChk_Cancel = False
            NnsTextBox.NnsTextBox.NnsExitCheckSh = True

        Else
            If 1 = intI Or 3 = intI Or 13 = intI Then
                NnsTextBox.NnsTextBox.NnsExitCheckSh = False
                mblnChk_Cancel = True

            End If
        End If

    End Sub

    ''' <summary>
    ''' Acts on the key number from the panel; numbers with no case do nothing. The order inside
    ''' each case matters: mode and flags are set before subFkey_Function redraws the panel, and
    ''' focus is placed last.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal intI As Integer) Handles CntFP.cntFkey_Down
        Dim strMSG As String
        strMSG = ""

        'Shift + Fkey
        'KEY動作は環境設定等なし

        'ｼｽﾃﾑ固有処理
        Select Case intI
            Case 1        '終了
                Me.Close()
                Exit Sub

            Case 3
                Call sub画面初期化(False)
                CntFP.mcntFPstrMsg = ""
                CntFP.cntsubFP_Disp(5)
                Call subSetFocus_KeyControl()

            Case 5
                ' The history dialog gets the current supplier code and name. It is modal and
                ' disposed right after, then the form is repainted.
                Dim frm発注履歴 As New frm発注履歴(Me.txtSiire.Text, Me.lblSiireNM.Text)
                frm発注履歴.ShowDialog()
                frm発注履歴.Dispose()
                Me.Refresh()

            Case 6
                ' Switches to new mode. The slip number is blanked and search (F11) is turned off,
                ' since a new slip has nothing to look up.
                Call subInit_KeyControl(True)

                '処理区分、伝票番号のテキストボックスバックカラー、プロパティ設定
                genmMode = modH0209QF.処理Mode.新規
                Call sub処理区分画面設定(genmMode)

                Me.txtDenp.Text = ""

                mblnFkeyUse(11) = False
                subFkey_Function()
                Call subSetFocus_KeyControl()

            Case 7
                'PassWord CHECK
                Dim frmPassWD1 As FrmPassWard.frmPassW = Nothing
                ' A password is asked only when the setting is above 0. With a setting of 0,
                ' OrElse never reads the dialog variable, which stays Nothing.
                If gintIni伝票変更Pass > 0 Then
                    frmPassWD1 = New FrmPassWard.frmPassW()
                    frmPassWD1.ShowDialog()
                End If

                If gintIni伝票変更Pass = 0 OrElse
                            frmPassWD1.DialogResult = Windows.Forms.DialogResult.Yes Then
                    '変更
                    genmMode = modH0209QF.処理Mode.変更
                    sub処理区分画面設定(genmMode)
                    mblnFkeyUse(11) = True
                    subFkey_Function()

                    Call subSetFocus_KeyControl()
                End If

            Case 8
                'PassWord CHECK
                Dim frmPassWD2 As FrmPassWard.frmPassW = Nothing
                ' Same password gate as F7, leading to delete mode, where sub処理区分画面設定 makes the
                ' grid read-only.
                If gintIni伝票変更Pass > 0 Then
                    frmPassWD2 = New FrmPassWard.frmPassW()
                    frmPassWD2.ShowDialog()
                End If

                If gintIni伝票変更Pass = 0 OrElse
                            frmPassWD2.DialogResult = Windows.Forms.DialogResult.Yes Then

                    '削除
                    genmMode = modH0209QF.処理Mode.削除
                    sub処理区分画面設定(genmMode)
                    mblnFkeyUse(11) = True
                    subFkey_Function()
                    Call subSetFocus_KeyControl()
                End If

            Case 10
                strMSG = PreviewReport()
                If strMSG <> "" Then
                    MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            Case 11 '検索
                ' Search only works in change and delete mode. Each step runs only if the previous
                ' one returned True: pick a slip, load it, then show it.
                If genmMode = modH0209QF.処理Mode.変更 Or
                   genmMode = modH0209QF.処理Mode.削除 Then
                    If fnc検索_FrmDENP_GET() = True Then
                        If fncGet_1伝票() = True Then
                            sub表示_1伝票()
                        End If
                    End If
                End If

            Case 12        'F12 : 実行
                '二重処理は抑止しているのだが、帳票を印刷してダイアログ対応していたりすると
                '該当処理の中でキーが押されても認識されず、結果、二重処理となるので以下で抑止する
                If mblnDoubleAction = True Then
                    Exit Sub
                End If

                If fnc実行処理(modH0209QF.genmMode) = True Then
                    If Me.chkPrint.Checked Then
                        strMSG = PreviewReport()
                        If strMSG <> "" Then
                            MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If

                    ' After a successful new entry, the slip number is blanked and repainted
                    ' before the reset, so the next slip starts without a number.
                    If genmMode = modH0209QF.処理Mode.新規 Then
                        Me.txtDenp.Text = ""
                        txtDenp.Refresh()

                    End If

                    Call sub画面初期化(False)
                    gblnFlgGuidMsg残す = True
                    Call subSetFocus_KeyControl()

                End If
                mblnDoubleAction = False

            Case 13
                mblnChk_Cancel = False
                ' The cancel flag is cleared before the master search runs, so checks run normally
                ' afterward. The panel is redrawn after the search returns.
                fnc検索ByMasterGet(-14, Nothing)
                CntFP.cntsubFP_Disp(1)

            Case 14

            Case 15

            Case 16
            Case 17

            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Writes the current key-field definitions to the XML file under the application path,
    ''' replacing any old file (append is False). The text uses the system default ANSI code page.
    ''' Each field is flattened into one comma-separated line by fncMake1Line before the whole
    ''' object is serialized.
    ''' </summary>
    Private Sub subSaveMyXML()
        Dim strFILE_XML As String
        Dim xmlWrite As StreamWriter
        Dim xmlSerializer As XmlSerializer


        strFILE_XML = gstrAPL_PATH & C_FILE_MyXML
        xmlWrite = New StreamWriter(strFILE_XML, False, Encoding.Default)
        xmlSerializer = New XmlSerializer(GetType(XmlData))

        'Xml() 入力データ
        mXml画面定義.Xml区分 = fncMake1Line(gudt項目Data(KeyCtrl.区分))
        mXml画面定義.Xml店舗 = fncMake1Line(gudt項目Data(KeyCtrl.店舗))
        mXml画面定義.Xml仕入先 = fncMake1Line(gudt項目Data(KeyCtrl.仕入先))
        mXml画面定義.Xml担当者 = fncMake1Line(gudt項目Data(KeyCtrl.担当者))
        mXml画面定義.Xml伝票印刷 = fncMake1Line(gudt項目Data(KeyCtrl.伝票印刷))
        mXml画面定義.Xml納品日付 = fncMake1Line(gudt項目Data(KeyCtrl.納品日付))
        mXml画面定義.Xml着時刻 = fncMake1Line(gudt項目Data(KeyCtrl.着時刻))
        mXml画面定義.Xml処理日付 = fncMake1Line(gudt項目Data(KeyCtrl.処理日付))
        mXml画面定義.Xml伝票番号 = fncMake1Line(gudt項目Data(KeyCtrl.伝票番号))


        xmlSerializer.Serialize(xmlWrite, mXml画面定義)

        xmlWrite.Close()

    End Sub

    ''' <summary>
    ''' Sets the form and panel background colours and the mode label for the given mode. Only
    ''' delete mode makes the detail grid read-only, so lines can be edited in new and change mode
    ''' but not when a slip is being deleted.
    ''' </summary>
    Private Sub sub処理区分画面設定(enmMode As 処理Mode)

        Select Case enmMode
            Case 処理Mode.新規
                Me.BackColor = gcolB新規
                Me.pnlKey.BackColor = gcolB新規
                Me.pnlTAIL.BackColor = gcolB新規

                Me.lbl処理区分.Text = gstr新規処理
                Me.lbl処理区分.ForeColor = gcolF新規
                Me.lbl処理区分.Text = gstr新規処理

                mrsMeisai.ReadOnly = False
            Case 処理Mode.変更
                Me.BackColor = gcolB変更
                Me.pnlKey.BackColor = gcolB変更
                Me.pnlTAIL.BackColor = gcolB変更


                Me.lbl処理区分.Text = gstr新規処理
                Me.lbl処理区分.ForeColor = gcolF変更
                Me.lbl処理区分.Text = gstr変更処理

                mrsMeisai.ReadOnly = False

            Case 処理Mode.削除
                Me.BackColor = gcolB削除
                Me.pnlKey.BackColor = gcolB削除
                Me.pnlTAIL.BackColor = gcolB削除


                Me.lbl処理区分.Text = gstr新規処理
                Me.lbl処理区分.ForeColor = gcolF削除
                Me.lbl処理区分.Text = gstr削除処理

                mrsMeisai.ReadOnly = True

        End Select

    End Sub

    ''' <summary>
    ''' Gives the key set for a mode and pushes it to the panel. All three modes turn off F1, F6,
    ''' F7, F8, F11, F13 and F17 and turn on F3, F5 and F12. F10 (preview) is enabled only in change
    ''' and delete mode.
    ''' </summary>
    Private Sub sub処理区分Fkey設定(enmMode As 処理Mode)
        Select Case enmMode
            Case 処理Mode.新規
                mblnFkeyUse(1) = False
                mblnFkeyUse(3) = True
                mblnFkeyUse(5) = True
                mblnFkeyUse(6) = False
                mblnFkeyUse(7) = False
                mblnFkeyUse(8) = False
                mblnFkeyUse(10) = False
                mblnFkeyUse(11) = False
                mblnFkeyUse(12) = True
                mblnFkeyUse(13) = False
                mblnFkeyUse(17) = False
            Case 処理Mode.変更
                mblnFkeyUse(1) = False
                mblnFkeyUse(3) = True
                mblnFkeyUse(5) = True
                mblnFkeyUse(6) = False
                mblnFkeyUse(7) = False
                mblnFkeyUse(8) = False
                mblnFkeyUse(10) = True
                mblnFkeyUse(11) = False
                mblnFkeyUse(12) = True
                mblnFkeyUse(13) = False
                mblnFkeyUse(17) = False
            Case 処理Mode.削除
                mblnFkeyUse(1) = False
                mblnFkeyUse(3) = True
                mblnFkeyUse(5) = True
                mblnFkeyUse(6) = False
                mblnFkeyUse(7) = False
                mblnFkeyUse(8) = False
                mblnFkeyUse(10) = True
                mblnFkeyUse(11) = False
                mblnFkeyUse(12) = True
                mblnFkeyUse(13) = False
                mblnFkeyUse(17) = False
        End Select

        subFkey_Function()

    End Sub

    ''' <summary>
    ''' Reads the staff code from header slot 8 and checks it against the staff master. mblnERR_On
    ''' starts True and only subTANTO_OK clears it. With blnCheck False, or a staff password of 0,
    ''' the code is accepted at once; otherwise the entered password must match. An unknown code or
    ''' a wrong password leads to a master search with argument 0. The whole check is skipped while
    ''' mblnChk_Cancel is True, and that flag is cleared on exit.
    ''' </summary>
    Private Sub subTANTO_Get(ByVal blnCheck As Boolean)
        Dim blnRet As Boolean
        Dim lngTANTO As Long
        Dim strMSG As String


        mblnERR_On = True
        If mblnChk_Cancel = False Then

            ' CLng throws if the slot holds non-numeric text, so the slot must always contain
            ' digits.
            lngTANTO = CLng(CntHP.mcntHP_NAME(8))

            gobjTanto.mintKAISYA = gintIni会社
            gobjTanto.mlngCD = lngTANTO

            blnRet = gobjTanto.fncTANTO_Check()


            If blnRet Then
                'blnCheck : passcheck

                If blnCheck = False Then
                    '担当者OKの場合
                    subTANTO_OK(lngTANTO)

                ElseIf gobjTanto.mintPassWord = 0 Then
                    '担当者OKの場合
                    subTANTO_OK(lngTANTO)
                Else
                    'check PassWord
                    gobjPassWord.ShowDialog()

                    If gobjTanto.mintPassWord = gobjPassWord.mintPassWord Then
                        '担当者OKの場合
                        subTANTO_OK(lngTANTO)
                    Else
                        '担当者PassWordが違う場合
                        strMSG = "パスワードが違います。担当者入力できません"
                        MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        mblnERR_On = True

                        fnc検索ByMasterGet(0, Nothing)

                    End If
                End If
            Else
                '未登録担当者の場合
                CntHP.mcntHP_NAME(9) = "担当者未登録"

                mblnERR_On = True

                fnc検索ByMasterGet(0, Nothing)

            End If
        End If

        ' The header is redrawn on every path, so a name or the "not registered" text written
        ' above appears at once.
        CntHP.mcntHP_Disp()

        mblnChk_Cancel = False

    End Sub

    ''' <summary>
    ''' Stores an accepted staff code: the header shows it zero-padded to five digits (42 becomes
    ''' "00042") with its name. The global staff code and level are updated, and the error flag is
    ''' cleared.
    ''' </summary>
    Private Sub subTANTO_OK(ByVal lngTANTO As Long)
        'OK値セット
        CntHP.mcntHP_NAME(8) = Format(lngTANTO, "00000")
        CntHP.mcntHP_NAME(9) = gobjTanto.mstrTANTO_Name

        glngIni担当者 = lngTANTO
        gintIni担当Level = gobjTanto.mintLevel

        mblnERR_On = False

    End Sub

    ''' <summary>
    ''' Carries out F12 in the given mode and returns whether the database work succeeded. In order,
    ''' it rejects an incomplete grid, checks the header keys (except in delete mode), optionally
    ''' asks for confirmation, builds the order data, fills gobjHACY and runs the matching insert,
    ''' change or delete. Each early return leaves mblnDoubleAction True, and the F12 handler clears
    ''' it.
    ''' </summary>
    Private Function fnc実行処理(ByVal enmMode As 処理Mode) As Boolean
        Dim blnRet As Boolean
        Dim dlgRet As Windows.Forms.DialogResult
        Dim strMSG As String
        Dim msgTitle As String
        strMSG = ""
        msgTitle = ""

        mblnDoubleAction = True

        ' A grid with exactly one row is treated as not fully entered.
        If Me.mrsMeisai.RowCount = 1 Then
            strMSG = "データが完全に入力されていません。 処理を中止します。"
            MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        If enmMode <> modH0209QF.処理Mode.削除 Then
            'key未入力Check
            If fncCheck_HeddaKeyValue() = False Then
                Return False
            End If
        End If

        ' Confirmation is shown only when this setting is on. Otherwise msgTitle stays empty and
        ' the status line shows only the running text.
        If gblnIni実行chk = True Then
            Select Case enmMode
                Case 処理Mode.新規
                    msgTitle = "　新規登録処理　"
                Case 処理Mode.変更
                    msgTitle = "　変更登録処理　"
                Case 処理Mode.削除
                    msgTitle = "　削除処理　"
            End Select

            strMSG = msgTitle & "を実行してもいよろしいですか？　"
            dlgRet = MessageBox.Show(strMSG, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)


            If dlgRet = Windows.Forms.DialogResult.No Then
                Return False
            End If
        End If

        CntFP.mcntFPstrMsg = msgTitle & " 実行中・・・"
        CntFP.cntsubFP_Disp(5)



        ' A negative result aborts before any database call. It is passed genmMode, which is the
        ' same value the F12 handler gives as enmMode.
        If fncMake発注Data(genmMode) < 0 Then
            'ABORT
            strMSG = "実行時のデータチェックで失敗しました。 処理を中止します。"
            MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            CntFP.mcntFPstrMsg = ""
            CntFP.cntsubFP_Disp(5)

            Return False

        End If

        With gobjHACY
            .mintTNMTNO = gintIni端末
            .mlngTANTO = fncCheck_CLng(Me.txtTanto.Text)
            .mintKaisya = gintIni会社
            .mstrPGMID = gstrPGMID
            ' The detail upper bound is one less than the grid row count, for example 4 rows give
            ' 3.
            .mintM_udt_Max = mrsMeisai.RowCount - 1
            .mintM_Raed_Max = gintReadMax
        End With


        ' A change is done as a delete plus a re-insert in one transaction by Delete_Insert. New
        ' entries and deletes go to gobjHACY directly.
        Select Case enmMode
            Case 処理Mode.新規
                blnRet = gobjHACY.FncHACYU_Insert_Syori()
                strMSG = "伝票番号 :    " & Me.txtDenp.Text & " を新規登録しました。"

            Case 処理Mode.変更
                blnRet = Delete_Insert()
                strMSG = "伝票番号 :    " & Me.txtDenp.Text & " を変更登録しました。"

            Case 処理Mode.削除
                blnRet = gobjHACY.FncHACYU_Delete_Syori()
                strMSG = "伝票番号 :    " & Me.txtDenp.Text & " を削除しました。"

        End Select

        If blnRet Then
            CntFP.mcntFPstrMsg = strMSG
            CntFP.cntsubFP_Disp(5)

        Else
            strMSG = "伝票番号 :    " & Me.txtDenp.Text & " の登録(削除)に失敗しました。"
            MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            CntFP.mcntFPstrMsg = ""
            CntFP.cntsubFP_Disp(5)
        End If


        Return blnRet

    End Function

    ''' <summary>
    ''' Joins one field definition into a comma-separated line. Numbers are zero-padded to four
    ''' digits, except focus, which uses five; strNewSet is left-padded with spaces to eight
    ''' characters. For example, name A, level 1, init 0, index 2, tab stop 1, focus 10 and NewSet
    ''' "1" give "A,0001,0000,0002,0001,00010,       1,..." followed by the two memos. Values wider
    ''' than the pattern are not cut.
    ''' </summary>
    Private Function fncMake1Line(ByVal udt項目Data As 項目) As String
        Dim strWORK As String

        strWORK = udt項目Data.strName
        strWORK &= "," & Format(udt項目Data.intLevel, "0000")
        strWORK &= "," & Format(udt項目Data.intInit, "0000")
        strWORK &= "," & Format(udt項目Data.intIndex, "0000")
        strWORK &= "," & Format(udt項目Data.intTabStop, "0000")
        strWORK &= "," & Format(udt項目Data.intFocus, "00000")
        strWORK &= "," & udt項目Data.strNewSet.PadLeft(8)
        strWORK &= "," & udt項目Data.strMemo1
        strWORK &= "," & udt項目Data.strMemo2

        Return strWORK
    End Function

    ''' <summary>
    ''' Replaces an existing slip inside one Oracle transaction on the shared connection. A sequence
    ''' is fetched first, then the rows matching the six-part key are deleted. Only if at least one
    ''' row was deleted are the new rows inserted without commit, using that sequence. The
    ''' transaction is then committed on success or rolled back, so a slip with no matching rows is
    ''' never re-inserted.
    ''' </summary>
    Private Function Delete_Insert() As Boolean

        Dim blnRet As Boolean
        blnRet = False

        Dim cmdACCESS As OracleCommand
        Dim strSQL As String
        strSQL = ""

        cmdACCESS = New OracleCommand

        gobjCommDB.pfcGetHacyuSEQ_888()
        'Oracle更新処理

        '******Delete
        With gobjHACY
            strSQL = " delete from HACYU " & vbCrLf
            strSQL = strSQL & " where KAISYA = :KAISYA" & vbCrLf
            strSQL = strSQL & "   and TENPO  = :TENPO" & vbCrLf
            strSQL = strSQL & "   and S_DATE = :S_DATE" & vbCrLf
            strSQL = strSQL & "   and KUBN   = :KUBN" & vbCrLf
            strSQL = strSQL & "   and SIIRE  = :SIIRE" & vbCrLf
            strSQL = strSQL & "   and DENP   = :DENP" & vbCrLf

        End With

        Try
            With cmdACCESS
                .CommandType = CommandType.Text
                .CommandText = strSQL
                .Connection = gobjCommDB.mcnnMate
                ' Parameters are added in the same order as the placeholders. That order matters
                ' because ODP.NET binds by position unless BindByName is set.
                .Parameters.Add("KAISYA", OracleDbType.Decimal).Value = gintIni会社
                .Parameters.Add("TENPO", OracleDbType.Decimal).Value = gobjHACY.mudtKey.intTENPO
                .Parameters.Add("S_DATE", OracleDbType.Decimal).Value = gobjHACY.mudtKey.intS_DATE
                .Parameters.Add("KUBN", OracleDbType.Decimal).Value = gobjHACY.mudtKey.intKUBN
                .Parameters.Add("SIIRE", OracleDbType.Decimal).Value = gobjHACY.mudtKey.intSIIRE
                .Parameters.Add("DENP", OracleDbType.Decimal).Value = gobjHACY.mudtKey.intDENP

            End With

            'TRANSACTION開始
            gobjHACY.mtrnOracle = cmdACCESS.Connection.BeginTransaction()


            If cmdACCESS.ExecuteNonQuery > 0 Then
                '登録成功
                blnRet = gobjHACY.FncSITZ_Insert_NonCmmit(gobjCommDB.mintHacyuSEQ_888)
            End If

        Catch exp As Exception

            ' Any exception is logged with the SQL text. blnRet then stays False, so the
            ' transaction below is rolled back.
            gobjCommDB.psbログ出力ERR_LOG(Windows.Forms.Application.ProductName, strSQL, Nothing)
        End Try

        If Not gobjHACY.mtrnOracle Is Nothing Then
            If blnRet = True Then
                'TRANSACTION commit
                gobjHACY.mtrnOracle.Commit()
            Else
                gobjHACY.mtrnOracle.Rollback()
            End If

        End If

        cmdACCESS.Dispose()

        Return blnRet

    End Function

#End Region
#Region " 画面項目初期化 "

#End Region
#Region " コントロールの初期化 "
    ''' <summary>
    ''' Fills header slots 0 to 8; slot 8 holds the staff code that subTANTO_Get reads back. The
    ''' form is set up without window buttons and with KeyPreview on, so F-keys reach the form's
    ''' KeyDown handler. Each key control is tagged with its KeyCtrl value and stored in mctrlKey at
    ''' that index. These are the same indexes used for gudt項目Data when the definitions are saved.
    ''' </summary>
    Private Sub subInit_HeadPanel()
        With CntHP
            .mcntHP_Init()
            .mcntHP_NAME(0) = mXml画面定義.XmlTitle
            .mcntHP_NAME(1) = gstrPGMID
            .mcntHP_NAME(2) = "Ver " & Me.ProductVersion
            .mcntHP_NAME(3) = "店舗番号:"
            .mcntHP_NAME(4) = gintIni店舗.ToString
            .mcntHP_NAME(5) = "端末番号:"
            .mcntHP_NAME(6) = gintIni端末.ToString
            .mcntHP_NAME(7) = "担当者:"
            .mcntHP_NAME(8) = glngIni担当者.ToString

        End With

        With Me
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            .StartPosition = FormStartPosition.CenterScreen
            .KeyPreview = True
            .Text = " "

            .lbl処理区分.BorderStyle = BorderStyle.None

        End With

        '# ｺﾝﾄﾛｰﾙの属性付加
        With Me
            .cboKUBUN.Tag = KeyCtrl.区分
            .txtTenpo.Tag = KeyCtrl.店舗
            .txtSiire.Tag = KeyCtrl.仕入先
            .txtTanto.Tag = KeyCtrl.担当者
            .chkPrint.Tag = KeyCtrl.伝票印刷
            .txtNDate.Tag = KeyCtrl.納品日付
            .cbo着時刻.Tag = KeyCtrl.着時刻
            .txtSDate.Tag = KeyCtrl.処理日付
            .txtDenp.Tag = KeyCtrl.伝票番号

            mctrlKey(KeyCtrl.区分) = .cboKUBUN
            mctrlKey(KeyCtrl.店舗) = .txtTenpo
            mctrlKey(KeyCtrl.仕入先) = .txtSiire
            mctrlKey(KeyCtrl.担当者) = .txtTanto
            mctrlKey(KeyCtrl.伝票印刷) = .chkPrint
            mctrlKey(KeyCtrl.納品日付) = .txtNDate
            mctrlKey(KeyCtrl.着時刻) = .cbo着時刻
            mctrlKey(KeyCtrl.処理日付) = .txtSDate
            mctrlKey(KeyCtrl.伝票番号) = .txtDenp

        End With


    End Sub
#End Region

End Class
