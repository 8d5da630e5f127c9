' Loads one order slip and shows it on this form, then writes the header inputs back into its
' detail records for saving. fncGet_1伝票 builds the key from the header controls and reads the slip
' through gobjHACY. sub表示_1伝票 then copies the detail records into gudtMeisai, fills the header
' controls and calls subDisp_MrsGrid followed by subTotal_Mrs. Grid row r always maps to
' gudtMeisai(r + 1), and the grid has one trailing row beyond the data. fncMake発注Data stamps the
' header values into every record and hands the array back to gobjHACY, while the lookup dialogs
' and GetHinban fill key fields and product rows.
Imports GrapeCity.Win.MultiRow
Partial Public Class frmH0209QF
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------------
    '   印字
    '   内 容：グリッドへの表示処理群
    '--------------------------------------------------------------------------------
    '********************************************************************************
    '   Grid 1明細set
    '   機 能：変数の情報をグリッドの明細へセットする
    '   引 数：in intMRow : グリッドに表示しようとする行
    '   補 足：
    '           gudtMeisai = 明細情報
    '********************************************************************************
    Private Sub subDisp_MeisaiArray2(ByVal intMRow As Integer)

        Dim index As Integer    '   配列添え字

        ' gudtMeisai is used from index 1, so grid row 0 shows record 1.
        index = intMRow + 1
        With gudtMeisai(index)

            mrsMeisai(intMRow, "JAN").Value = .lngJAN             ' JAN
            ' The name column is filled from strImportFile and the box-count column from
            ' intKIKAKCD3, as written here.
            mrsMeisai(intMRow, "JAN_NM").Value = .strImportFile             ' 品名漢字
            mrsMeisai(intMRow, "HINBAN").Value = .strHINBAN          '   品番
            mrsMeisai(intMRow, "COLOR").Value = .strCOLONAME             ' カラー
            mrsMeisai(intMRow, "TANI").Value = .strSIZENAME                      ' サイズ
            mrsMeisai(intMRow, "IRISUU").Value = .intIRISUU   ' 入数
            mrsMeisai(intMRow, "HAKOSUU").Value = .intKIKAKCD3                ' 箱数

        End With

    End Sub

    '********************************************************************************
    '   GridＳet
    '   機 能：グリッドにデータをセットする
    '   引 数：in intReadMax : データ件数
    '   補 足：
    '       gudtMeisai = 商品情報
    '       gudtIniValue = マスター情報
    '********************************************************************************
    Private Sub subDisp_MrsGrid(ByVal udtKey As clsHACY.ClsHACY.Data_Key, ByVal intReadMax As Integer)

        Dim index As Integer
        Dim MRow As Integer
        Dim blnFindFlag As Boolean  '   検索結果　True：あり

        'Gridに行をセット
        mrsMeisai.RowCount = intReadMax + 1
        ' RowCount was set to intReadMax + 1, leaving one empty row after the data. For example, 3
        ' records give rows 0 to 2 plus an empty row 3. With intReadMax 0 the loop does not run
        ' and only the empty row remains.
        For index = 1 To intReadMax

            MRow = index - 1

            Call subDisp_MeisaiArray(MRow)
            Call subDisp_MeisaiArray2(MRow)

            With gudtMeisai(index)

                ' Stores the record's 1-based position on the slip.
                .intLine = index

                ' A product lookup runs only for a positive JAN on lines whose intKIKAKCD4 is 1.
                ' gobjSYOHN's array is replaced with one element that carries the query key:
                ' company, the slip's store and the JAN.
                If 0 < .lngJAN And .intKIKAKCD4 = 1 Then
                    gobjSYOHN.mudtSYOHN = New clsSYOHN.mclsSYOHN.Data(0) {}
                    gobjSYOHN.mudtSYOHN(0).mintKAISYA = gintIni会社
                    gobjSYOHN.mudtSYOHN(0).mintTENPO = udtKey.intTENPO
                    gobjSYOHN.mudtSYOHN(0).mlngCD = gudtMeisai(index).lngJAN
                    blnFindFlag = gobjSYOHN.fnc商品_get()

                    ' intKIKAKCD6 is taken only from a product that was found with DELDATE 0;
                    ' otherwise the record keeps its loaded value. The unit and box cells become
                    ' selectable whether or not the product was found.
                    If blnFindFlag = True And gobjSYOHN.mudtSYOHN(0).mintDELDATE = 0 Then
                        .intKIKAKCD6 = gobjSYOHN.mudtSYOHN(0).mintKIKAKCD6
                    End If
                    mrsMeisai(MRow, "TANI").Selectable = True
                    mrsMeisai(MRow, "HAKOSUU").Selectable = True
                End If
                ' In modes other than new, rows with intMGYO = 1 are highlighted and their JAN
                ' cell can be selected, and every other row's JAN cell is locked. In new mode the
                ' JAN cell's selectability is not touched here.
                If genmMode <> 処理Mode.新規 Then
                    If .intMGYO = 1 Then
                        '対象行をオレンジに変化
                        Call ChangeRowColor(MRow, Color.Orange)
                        '対象行を選択状態に設定
                        mrsMeisai(MRow, "JAN").Selectable = True
                    Else
                        '対象行を選択状態に設定
                        mrsMeisai(MRow, "JAN").Selectable = False
                    End If
                End If

                ' Saves each line's loaded prices in gudtIniValue at the same index as the record.
                ' Lines with tax class 1 use the S-suffixed prices.
                If (.intTAXKUBN = 1) Then
                    gudtIniValue(MRow + 1).decDKINN = .decDKINS
                    gudtIniValue(MRow + 1).decUKINN = .decUKINS
                Else
                    gudtIniValue(MRow + 1).decDKINN = .decDKIN
                    gudtIniValue(MRow + 1).decUKINN = .decUKIN
                End If

            End With
        Next

    End Sub

    '********************************************************************************
    '   集計処理
    '   機 能：ｸﾞﾘｯﾄﾞ上の数量、金額、消費税の集計を行う
    '   引 数：なし
    '********************************************************************************
    Private Sub subTotal_Mrs()

        Dim decTkin As Decimal          'グリッド金額の合計（税抜）
        Dim decTOkin As Decimal         'グリッド金額の合計（税込）
        Dim decTTkin As Decimal         'グリッド個数の合計
        Dim decTAX As Decimal           '消費税
        Dim index As Integer
        Dim intNdate As Integer
        Dim DecWork As Decimal

        DecWork = 0
        decTkin = 0
        decTOkin = 0
        decTTkin = 0
        'ｸﾞﾘｯﾄﾞの計算
        ' The grid has one row more than the data, so the last row is skipped. Grid row r maps to
        ' gudtMeisai(r + 1).
        For index = 0 To mrsMeisai.RowCount - 2

            ' Records flagged with intchkDelete are left out of every total.
            If gudtMeisai(index + 1).intchkDelete = 0 Then

                ' The quantity total includes every undeleted line, including those with
                ' intKIKAKCD4 = 4.
                decTTkin = decTTkin + gudtMeisai(index + 1).decKOSU

                DecWork = gudtMeisai(index + 1).decKOSU

                ' For intKIKAKCD4 = 4 the multiplier becomes -1 instead of the quantity, so the
                ' line subtracts a single unit price. For example, price 500 with quantity 3 gives
                ' -500, not -1500 or 1500.
                If gudtMeisai(index + 1).intKIKAKCD4 = 4 Then
                    DecWork = -1

                End If

                ' Tax-class-1 lines add decDKINS into the tax-included total, and all other lines
                ' add decDKIN into the tax-excluded total.
                If gudtMeisai(index + 1).intTAXKUBN = 1 Then
                    decTOkin = decTOkin + gudtMeisai(index + 1).decDKINS * DecWork
                Else
                    decTkin = decTkin + gudtMeisai(index + 1).decDKIN * DecWork
                End If

            End If
        Next

        intNdate = fncCheck_CInt(txtSDate.Text)

        ' Tax is computed only on the tax-excluded total, using the rounding mode gint端数処理 and the
        ' processing date as a number. It is the tax-included amount minus the base. Tax-included
        ' lines add no tax.
        decTAX = fncGet税込額(decTkin, gint端数処理, 0, intNdate) - decTkin

        '小計、税、合計の表示と計算
        With Me

            .lblTkosu.Text = decTTkin.ToString("#,##0")
            .lblTax.Text = decTAX.ToString("#,##0")

            ' Example: tax-excluded 1000, tax-included 550, and a tax-included amount of 1100 for
            ' the 1000 give tax 100, a subtotal of 1550 and a grand total of 1650.
            .lblTDkei.Text = (decTkin + decTOkin).ToString("#,##0")
            .lblGoukei.Text = (decTkin + decTAX + decTOkin).ToString("#,##0")

        End With

    End Sub

    '********************************************************************************
    'データ設定
    '機 能：画面項目をModuleの構造体に移す
    '戻り値：なし
    '機 能：
    '引 数：in 処理区分:モード（新規、変更、削除）
    '********************************************************************************
    Private Function fncMake発注Data(ByVal enmMode As 処理Mode) As Integer

        Dim index As Integer
        Dim MRow As Integer

        ' The function never changes this value, so it always returns 0.
        fncMake発注Data = 0
        MRow = 0

        With gobjHACY

            ' The key comes from the header controls. intKUBN is the combo index plus one, so no
            ' selection (-1) gives 0.
            .mudtKey.intTENPO = fncCheck_CInt(txtTenpo.Text)
            .mudtKey.intS_DATE = fncCheck_CInt(txtSDate.Text)
            .mudtKey.intKUBN = cboKUBUN.SelectedIndex + 1
            .mudtKey.intSIIRE = fncCheck_CInt(txtSiire.Text)
            .mudtKey.intDENP = fncCheck_CInt(txtDenp.Text)

            ' Covers the data rows only, skipping the trailing empty row. The same header values
            ' go into every record.
            For MRow = 0 To mrsMeisai.RowCount - 2
                index = MRow + 1

                gudtMeisai(index).intNDATE = fncCheck_CInt(txtNDate.Text)
                gudtMeisai(index).lngTANTO = fncCheck_CLng(txtTanto.Text)
                gudtMeisai(index).intHAKUBN = gint発注区分
                gudtMeisai(index).intHAHOU = gint発注方法

                gudtMeisai(index).intKIKAKCD5 = cbo着時刻.SelectedIndex

                ' The memo is cut to at most 50 bytes before storing.
                gudtMeisai(index).strMEMO2 = fncTrimByteSize(cbo摘要.Text, 50)                ' おもて用コメント

                ' Line numbers are reset to 0 except in delete mode, where the loaded values are
                ' kept.
                If enmMode <> 処理Mode.削除 Then
                    gudtMeisai(index).intGYO = 0
                End If

            Next

        End With

        ReDim gobjHACY.mudtM(gudtMeisai.Length)

        ' Array assignment shares the reference, so gobjHACY.mudtM and gudtMeisai become the same
        ' array, including the spare elements past the data.
        gobjHACY.mudtM = gudtMeisai

    End Function

    ''' <summary>
    ''' Returns undeleted products for the configured company with their supplier name, filtered by
    ''' store and by item number prefix. Rows are filled through gobjTenpo.pfcSQL_DataTable_EXEC.
    ''' </summary>
    Public Function GetHinban(ByVal strHinban As String, ByVal strTenpo As String) As DataTable

        Dim objDt As DataTable = New DataTable
        Dim strSQL As String

        strSQL = " SELECT"
        strSQL = strSQL & "   SYOHN.CD AS JAN"
        strSQL = strSQL & "   , SYOHN.NM AS JAN_NM"
        ' NVL puts a space or 0 in place of NULL item number, color, list price and supplier code.
        strSQL = strSQL & "   , NVL(SYOHN.HINBAN, ' ') AS HINBAN"
        strSQL = strSQL & "   , NVL(SYOHN.COLOR , ' ') AS COLOR "
        strSQL = strSQL & "   , NVL(SYOHN.TEIKA, 0) AS TEIKA"
        strSQL = strSQL & "   , NVL(SYOHN.SIIRE, 0) AS SIIRE"
        strSQL = strSQL & "   , SIIRE.NM AS SIIRE_NM"
        strSQL = strSQL & " FROM"
        strSQL = strSQL & "   SYOHN"
        strSQL = strSQL & "   LEFT JOIN SIIRE"
        strSQL = strSQL & "     ON ("
        strSQL = strSQL & "       SIIRE.KAISYA = SYOHN.KAISYA"
        strSQL = strSQL & "       AND SIIRE.CD = SYOHN.SIIRE"
        strSQL = strSQL & "     )"
        strSQL = strSQL & " WHERE"

        strSQL = strSQL & "   SYOHN.KAISYA = " & gintIni会社 '会社コード

        ' When gintSyohnTenpoLock is 1 the lookup uses store 0 regardless of strTenpo. Otherwise
        ' strTenpo goes through Val, so non-numeric text gives store 0.
        If gintSyohnTenpoLock = 1 Then
            strSQL = strSQL & "   AND SYOHN.TENPO = 0"
        Else
            strSQL = strSQL & "   AND SYOHN.TENPO = " & CLng(Val(strTenpo)).ToString  '店番
        End If

        ' An empty or Nothing item number matches only products with no item number. Any other
        ' text is a prefix match, with single quotes doubled so they stay inside the literal.
        If String.IsNullOrEmpty(strHinban) = True Then
            strSQL = strSQL & "   AND SYOHN.HINBAN IS NULL"
        Else
            strSQL = strSQL & "   AND SYOHN.HINBAN like '" & Replace(strHinban, "'", "''") & "%'"
        End If
        strSQL = strSQL & " AND SYOHN.DELDATE = 0"

        Call gobjTenpo.pfcSQL_DataTable_EXEC(strSQL, objDt)

        Return objDt

    End Function

    '********************************************************************************
    '   伝票情報取得
    '   機 能：マスタより名称を取得する
    '   戻り値：True：成功  False：失敗
    '   機 能：マスタより名称を取得する
    '   引 数：なし
    '   備 考：上は店舗、仕入先、分類、担当者
    '          下は全てtrue　区分がおかしい場合は、falseを返し、処理をすすめない
    '********************************************************************************
    Private Function fncGet_1伝票() As Boolean

        Dim strMsg As String = ""
        Dim blnFindFlag As Boolean  '   検索結果　True：あり

        ' The key is set on gobjHACY before the read because FncHACYU_DATA_Get(0) works from
        ' mudtKey.
        fncGet_1伝票 = False
        '会社コード
        gobjHACY.mintKaisya = gintIni会社
        With gobjHACY
            .mudtKey.intKAISYA = gintIni会社
            .mudtKey.intS_DATE = fncCheck_CInt(txtSDate.Text)
            .mudtKey.intTENPO = fncCheck_CInt(txtTenpo.Text)
            .mudtKey.intKUBN = cboKUBUN.SelectedIndex + 1
            .mudtKey.intSIIRE = fncCheck_CInt(txtSiire.Text)
            .mudtKey.intDENP = fncCheck_CInt(txtDenp.Text)
        End With

        '発注データヘッダーの読込
        blnFindFlag = gobjHACY.FncHACYU_DATA_Get(0)

        ' A slip that is found must have detail lines, and its first line must have a nonzero
        ' intKIKAKCD4. Otherwise a message is shown and False is returned. When the slip is not
        ' found at all, False is returned with no message.
        If blnFindFlag = True Then

            If gobjHACY.mintM_Raed_Max > 0 Then
                If gobjHACY.mudtM(1).intKIKAKCD4 = 0 Then
                    strMsg = "この発注伝票は区分の値が正しくありません。" & vbCrLf
                    strMsg = strMsg & "            処理を中止します"
                    Call MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Function
                End If
            Else
                strMsg = "この発注伝票はありません。" & vbCrLf
                strMsg = strMsg & "    処理を中止します"
                Call MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Function
            End If


        End If

        fncGet_1伝票 = blnFindFlag

    End Function

    '********************************************************************************
    '   1伝票情報を画面に表示
    '   機 能：マスタより名称を取得する
    '   戻り値：なし
    '   機 能：マスタより名称を取得する
    '   引 数：なし
    '   備 考：上は店舗、仕入先、分類、担当者
    '          下は全てtrue　区分がおかしい場合は、falseを返し、処理をすすめない
    '********************************************************************************
    Private Sub sub表示_1伝票()

        Dim strMsg As String = ""

        gintReadMax = gobjHACY.mintM_Raed_Max
        ReDim gudtMeisai(gintReadMax + 5)     ' 初期化
        ReDim gudtIniValue(gintReadMax + 5)     ' 初期化

        gobjHACY.mudtM.CopyTo(gudtMeisai, 0)

        If fncGetSiireInfo(gobjHACY.mudtKey.intSIIRE) = False Then
            strMsg = "仕入先情報 なし"
        End If

        With Me

            ' A class of 0 or less clears the combo selection instead of giving index -1 from the
            ' subtraction.
            If gobjHACY.mudtKey.intKUBN > 0 Then
                cboKUBUN.SelectedIndex = gobjHACY.mudtKey.intKUBN - 1
            Else
                cboKUBUN.SelectedIndex = -1
            End If

            .lblTenpoNM.Text = modH0209MF_Get.fncGetNM_MyTable(modH0209MF_Get.gdtbTENPO, fncCheck_CInt(txtTenpo.Text))
            .lblTantoNM.Text = modH0209MF_Get.fncGetNM_MyTable(modH0209MF_Get.gdtbTANTO, gudtMeisai(1).lngTANTO)

            .txtTanto.Text = gudtMeisai(1).lngTANTO.ToString
            ' Dates are eight-digit integers; the format inserts slashes after the fourth and
            ' sixth digits.
            .txtSDate.Text = Format(gobjHACY.mudtKey.intS_DATE, "0000/00/00")
            .txtNDate.Text = Format(gudtMeisai(1).intNDATE, "0000/00/00")
            .cbo摘要.Text = gudtMeisai(1).strMEMO2
            .cbo着時刻.SelectedIndex = gudtMeisai(1).intKIKAKCD5
            .txtSiire.Text = gobjHACY.mudtKey.intSIIRE.ToString

        End With

        ' 2)グリッドに表示する
        Call subDisp_MrsGrid(gobjHACY.mudtKey, gintReadMax)

        ' 3)その他の項目に表示する
        Call subTotal_Mrs()

        ' 4)FunctionKey
        Call sub処理区分Fkey設定(genmMode)

        ' The key fields are locked after loading, so the slip being edited cannot be switched by
        ' changing them.
        With Me

            .txtTenpo.Enabled = False
            .cboTenpo.Enabled = False
            .txtSiire.Enabled = False
            .cboSiire.Enabled = False

            .txtSDate.Enabled = False
            .txtDenp.Enabled = False

        End With

        ' Change mode moves the cursor to the grid. Delete mode shows the F12 prompt and focuses
        ' that key.
        If genmMode = 処理Mode.変更 Then
            ' 5)カーソル位置制御
            mrsMeisai.Focus()

        ElseIf genmMode = 処理Mode.削除 Then

            CntFP.mcntFPstrMsg = " F12実行で、この伝票を削除します。"
            Call CntFP.cntsubFP_Disp(5)
            CntFP.cntsubFP_Focus(12)

        End If

    End Sub

    '********************************************************************************
    '   発注伝票 検索画面
    '   機 能：伝票指定することによって、１伝票データを操作する
    '   戻り値：なし
    '   機 能：伝票指定することによって、１伝票データを操作する
    '   引 数：なし
    '   流 れ：ＤＢよりデータ読込み
    '　　　　　ＤＢによるデータ処理
    '　　　　　表示　
    '        　　ヘッダーデータ
    '   　　　　明細データ
    '         (1)UP
    '         (2)DN
    '         (3)ENT
    '　　　　　ENTによるデータ処理
    '　　　　　ESCによるデータ処理
    '********************************************************************************
    Private Function fnc検索_FrmDENP_GET() As Boolean

        ' Prepares the slip search dialog with company, class, store and supplier from the screen,
        ' shows it modally and copies the chosen key back into the header controls.
        fnc検索_FrmDENP_GET = False
        ' 商品価格取得のみ本DBアクセス
        mobjDENP_Get.mcnnMate = gobjCommDB.mcnnMate
        mobjDENP_Get.gintInMode = 1                'モード（0:発注日付　1:処理日付)
        mobjDENP_Get.gintInDenpNo = 33        '伝票番号
        mobjDENP_Get.gintInIKaisya = gintIni会社               '会社
        mobjDENP_Get.gintIn区分 = cboKUBUN.SelectedIndex + 1                '区分
        ' The processing date filter is 0 when date mode is 0 or the date box is empty.
        If gintS_DateMode = 0 OrElse txtSDate.Text = "" Then
            mobjDENP_Get.gintIn処理日付 = 0   '処理日付
        Else
            mobjDENP_Get.gintIn処理日付 = fncCheck_CInt(txtSDate.Text) '処理日付
        End If
        mobjDENP_Get.gintIn伝票日付 = 99999999        '伝票日付
        mobjDENP_Get.gintIn店舗 = fncCheck_CInt(txtTenpo.Text)                '店舗
        mobjDENP_Get.glngIn担当者 = 0                '担当者
        mobjDENP_Get.gintIn伝票番号 = 0                '伝票番号
        mobjDENP_Get.gintIn仕入先 = fncCheck_CInt(txtSiire.Text)                '仕入先

        Call mobjDENP_Get.ShowDialog()

        Me.Refresh()

        ' A choice is applied only when the dialog reports a selection and the returned class is
        ' 1. Any other choice returns False and leaves the controls unchanged.
        If mobjDENP_Get.gblnOutFlag = True And _
           mobjDENP_Get.gintOut区分 = 1 Then

            With mobjDENP_Get
                cboKUBUN.SelectedIndex = .gintOut区分 - 1
                txtSDate.Text = Format(.gintOut処理日付, "0000/00/00")
                txtTenpo.Text = .gintOut店舗.ToString
                txtDenp.Text = .gintOut伝票番号.ToString
                txtSiire.Text = .gintOut仕入先.ToString
            End With

            fnc検索_FrmDENP_GET = True
        End If

    End Function


    '********************************************************************************
    '   マスタGET検索処理
    '   機 能：検索指示のあったマスタ名称を取得する
    '   戻り値：選択されたコード（未選択時は -1）
    '   機 能：検索指示のあったマスタ名称を取得する
    '   引 数：in intMaster:検索指示のあったマスタ
    '   　　　　in lblNM : 名称を表示するラベル
    '********************************************************************************
    Private Function fnc検索ByMasterGet(ByVal intMaster As Integer, Optional ByVal lblNM As Label = Nothing) As Long
        ' Stays -1 unless the dialog returns a selection.
        Dim lngCD As Long = -1                  'コード

        ' gFrmMs_Get is shared, so both range conditions are cleared first to drop settings from
        ' an earlier call.
        gFrmMs_Get.mblnInCond1_Flag = False
        gFrmMs_Get.mstrInCond1_Name = ""
        gFrmMs_Get.mlngInCond1_From = 0
        gFrmMs_Get.mlngInCond1_To = 0
        gFrmMs_Get.mblnInCond2_Flag = False
        gFrmMs_Get.mstrInCond2_Name = ""
        gFrmMs_Get.mlngInCond2_From = 0
        gFrmMs_Get.mlngInCond2_To = 0

        'マスタは正の数で定義
        If intMaster < 0 Then
            gFrmMs_Get.mintInMaster = intMaster * -1
        Else
            gFrmMs_Get.mintInMaster = intMaster
        End If
        gFrmMs_Get.mintInKaisya = gintIni会社

        ' Stores (3), departments (5) and suppliers (8) get a code-range condition; other masters
        ' open without one.
        Select Case gFrmMs_Get.mintInMaster
            Case 3          '店舗
                gFrmMs_Get.mblnInCond1_Flag = True
                gFrmMs_Get.mstrInCond1_Name = "店舗:"
                gFrmMs_Get.mlngInCond1_From = 0
                gFrmMs_Get.mlngInCond1_To = 999
            Case 5          '部門
                gFrmMs_Get.mblnInCond1_Flag = True
                gFrmMs_Get.mstrInCond1_Name = "部門:"
                gFrmMs_Get.mlngInCond1_From = 0
                gFrmMs_Get.mlngInCond1_To = 9999
            Case 8          '仕入先
                gFrmMs_Get.mblnInCond1_Flag = True
                gFrmMs_Get.mstrInCond1_Name = "仕入先:"
                gFrmMs_Get.mlngInCond1_From = 1
                gFrmMs_Get.mlngInCond1_To = 999999
        End Select

        ' The dialog is made taller to fit the condition rows: 500 for one condition, 525 for two.
        If gFrmMs_Get.mblnInCond1_Flag = True Then
            gFrmMs_Get.Height = 500
            If gFrmMs_Get.mblnInCond2_Flag = True Then
                gFrmMs_Get.Height = 525
            End If
        End If

        ' The flag stays True while the dialog is open, so an error during it is handled as a
        ' cancel.
        mblnChk_Cancel = True   'エラー発生時は、キャンセル扱い（終了させる)
        Call gFrmMs_Get.ShowDialog()
        mblnChk_Cancel = False

        With gFrmMs_Get

            If .mblnOutFlag = True Then
                ' The follow-up uses the signed code. -14 stores the code in header slot 8 and
                ' refreshes the person in charge. 5 does nothing, and any other code moves focus
                ' to the next control.
                Select Case intMaster
                    Case -14        '入力者
                        CntHP.mcntHP_NAME(8) = .mlngOutCD.ToString
                        Call subTANTO_Get(True)

                    Case 5          '分類

                    Case Else
                        Call SelectNextControl(Me.ActiveControl, True, True, True, True)
                End Select

                ' The code and the trimmed name are returned or shown only after a selection.
                lngCD = .mlngOutCD
                If lblNM IsNot Nothing Then
                    lblNM.Text = .mstrOutNM.TrimEnd
                End If
            End If

        End With

        fnc検索ByMasterGet = lngCD

    End Function


    '********************************************************************************
    '   伝票毎の存在件数取得
    '   機 能：指定した伝票の存在件数を返す
    '   戻り値：検索した件数
    '   機 能：指定した伝票の存在件数を返す
    '   引 数：なし
    '********************************************************************************
    Private Function fncGetDenpCount() As Integer

        fncGetDenpCount = 0

        'キー情報の設定
        gobjHACY.mintKaisya = gintIni会社
        With gobjHACY
            .mudtKey.intKAISYA = gintIni会社
            .mudtKey.intS_DATE = fncCheck_CInt(txtSDate.Text)
            .mudtKey.intTENPO = fncCheck_CInt(txtTenpo.Text)
            .mudtKey.intKUBN = cboKUBUN.SelectedIndex + 1
            .mudtKey.intSIIRE = fncCheck_CInt(txtSiire.Text)
            .mudtKey.intDENP = fncCheck_CInt(txtDenp.Text)
        End With

        '発注データの存在確認（キーのみ比較）
        fncGetDenpCount = gobjHACY.FncHACYU_Check(False)

    End Function

End Class
