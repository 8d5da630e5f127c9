' Handles the order-detail grid (mrsMeisai): validating each typed cell, looking up products by
' code or part number, and keeping the detail array gudtMeisai in step with what the grid shows.
' Grid row n always maps to array element n + 1, so every helper adds one to the row index before
' touching gudtMeisai or gudtIniValue. The product-search double-click and the CellValidating
' handler both go through fncCheckSet_MrsValue, which dispatches on cell name to fncCell_JAN,
' fncCell_HINBAN, fncCell_KOSU and the price setters. A successful code lookup fills the array via
' subSet_MeisaiArray, and the display routines then copy the array back into the grid. A return
' value of 0 means accepted; -1 means the edit is refused.
Imports GrapeCity.Win.MultiRow

Partial Public Class frmH0209QF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    '''   品名検索 マルチモード
    ''' </summary>
    Private Sub EditingControl_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)

        ' Only a double-click in the JAN cell does anything; BUMON and every other cell fall
        ' through with no action.
        Select Case mrsMeisai.CurrentCell.Name
            Case "JAN"
                ' The search dialog gets the company, store and supplier from the header fields so
                ' its list can be limited to what this order may contain.
                Dim frmS As New frmSYOHN_SELECT.mFrmSYOHN_SELECT
                With frmS
                    .CommDB = gobjCommDB
                    .mintInKaisya = gintIni会社
                    .mintInTENPO = fncCheck_CInt(txtTenpo.Text)
                    .mblnMultiSelect = False
                    .mbln初期表示 = False
                    .mblnTaxMode = True
                    .mintSyohnTenpoLock = gintSyohnTenpoLock
                    .mintSiire_Type = gintSyohnSelectMode
                    .mintSiire_CD = fncCheck_CInt(txtSiire.Text)
                    .mstrSiire = lblSiireCD.Text
                    .mstrSiire_NM = lblSiireNM.Text
                    .mblnMultiSelect = True
                End With
                ' The dialog is modal, so the results below are read only after it closes; Refresh
                ' repaints the grid area it covered.
                frmS.ShowDialog()
                Me.Refresh()

                ' mblnOutFlag is set only when the user confirmed a choice; a cancelled search
                ' leaves the grid untouched.
                If frmS.mblnOutFlag = True Then
                    Dim udt As frmSYOHN_SELECT.mFrmSYOHN_SELECT.OUTData
                    Dim i As Integer
                    Dim intRow As Integer

                    ' Each selected product takes one grid row: the first goes into the current
                    ' row, and the rest go into the trailing blank row.
                    For i = 0 To frmS.mudtOutSYOHN.Length - 1
                        udt = frmS.mudtOutSYOHN(i)

                        If i = 0 Then
                            intRow = mrsMeisai.CurrentRow.Index
                            ' A synthetic validating event for column 0 of this row lets the first
                            ' pick pass through the same checks as a typed code, including the
                            ' product lookup and the row append.
                            Dim e2 As New CellValidatingEventArgs(intRow, 0, "JAN", udt.lngCD)
                            ' A refused code leaves the cell as it was, and the other picks are not taken.
                            If fncCheckSet_MrsValue(mrsMeisai, e2) <> 0 Then Exit Sub
                            ' The editing control still holds the typed text, so it is overwritten
                            ' with the chosen code; otherwise leaving the cell would validate the
                            ' old value.
                            CType(sender, NumericUpDownEditingControl).Value = udt.lngCD

                            ' Marks the row as a product line (kind 1) before redisplay, so the
                            ' KUBN cell shows 1.
                            gudtMeisai(intRow + 1).intKIKAKCD4 = 1
                            subDisp_MeisaiArray(intRow)
                        Else
                            ' GetLastRow gives the last grid row. Each accepted code on the last
                            ' row appends a new blank row, so the next pick lands in a fresh row.
                            intRow = mrsMeisai.Rows.GetLastRow(GrapeCity.Win.MultiRow.MultiRowElementStates.None)
                            ' Stops filling once the row limit gintMaxGYO is reached; the
                            ' remaining picks are dropped.
                            If intRow >= gintMaxGYO Then
                                Exit For
                            End If

                            Dim e2 As New CellValidatingEventArgs(intRow, 0, "JAN", udt.lngCD)
                            ' A refused code takes no row.
                            If fncCheckSet_MrsValue(mrsMeisai, e2) <> 0 Then Continue For
                            ' Writes the code into the cell directly, because only the current row
                            ' has an editing control.
                            mrsMeisai.Rows(intRow).Cells("JAN").Value = udt.lngCD

                            gudtMeisai(intRow + 1).intKIKAKCD4 = 1
                            subDisp_MeisaiArray(intRow)
                        End If
                    Next

                    ' Puts the first pick back into the editor after the loop. When the cell is
                    ' left, validation sees the code already stored for the row and returns early,
                    ' without a second product lookup.
                    CType(sender, NumericUpDownEditingControl).Value = frmS.mudtOutSYOHN(0).lngCD
                    ' Moving on commits the edit through CellValidating, which also refreshes the
                    ' totals.
                    SelectionActions.MoveToNextCell.Execute(mrsMeisai)

                End If
            Case "BUMON"
            Case Else
                Exit Select
        End Select

    End Sub

    Private Sub mrsMeisai_CellLeave(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles mrsMeisai.CellLeave

    End Sub

    ''' <summary>
    ''' Grid validation entry point: it runs the per-cell checks and either commits the row or keeps
    ''' the user in the cell.
    ''' </summary>
    Private Sub mrsMeisai_CellValidating(ByVal sender As System.Object, _
         ByVal e As GrapeCity.Win.MultiRow.CellValidatingEventArgs) Handles mrsMeisai.CellValidating

        Dim lngRow As Integer
        ' The row is taken from the current row, which is the row the edit belongs to when this
        ' handler runs for a user edit.
        lngRow = mrsMeisai.CurrentRow.Index

        ' A result of 0 commits the edit and redisplays the row; anything else cancels, so focus
        ' stays in the offending cell.
        Select Case fncCheckSet_MrsValue(sender, e)
            Case 0
                ' The value is committed before redisplay, so the refreshed cells are not
                ' overwritten by a still-open editor.
                mrsMeisai.EndEdit()

                subDisp_MeisaiArray(lngRow)
                subDisp_MeisaiArray2(lngRow)

                ' Totals are recomputed after every accepted cell, because quantity, price or kind
                ' may have changed.
                subTotal_Mrs()
            Case Else
                e.Cancel = True
        End Select

    End Sub

    ''' <summary>
    ''' Validates one cell value and writes it into gudtMeisai(row + 1). It returns 0 to accept and
    ''' -1 to refuse. Messages are suppressed while mblnChk_Cancel is True. It is called both from
    ''' CellValidating and with synthetic events from the search double-click.
    ''' </summary>
    Private Function fncCheckSet_MrsValue(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellValidatingEventArgs) As Integer
        Dim lngRow As Integer
        lngRow = e.RowIndex
        Dim strval As String


        Dim strMSG As String
        ' Works on the trimmed formatted text; numeric conversions below use Val or CDec on it.
        strval = Trim(e.FormattedValue)
        strMSG = ""

        'ありえないけどMaxがみだれた場合用にMultiRowの最大行より多めに行数を再設定
        If gudtMeisai.Length <= mrsMeisai.RowCount Then
            ' Keeps both arrays longer than the grid. For example, with RowCount 20 and array
            ' length 20, both are resized to upper bound 25, which leaves room for index row + 1
            ' up to 20 and a few appended rows.
            ReDim Preserve gudtMeisai(mrsMeisai.RowCount + 5)
            ReDim Preserve gudtIniValue(mrsMeisai.RowCount + 5)
        End If


        Dim lngCol As Integer
        Dim lngCD As Integer
        Select Case e.CellName
            ' KUBN holds the line kind; changing it discards everything stored for the row.
            Case "KUBN"
                lngCol = CInt(Val(strval))
                ' The row is reset only when the kind actually changes; re-entering the same kind
                ' keeps the row data.
                If gudtMeisai(lngRow + 1).intKIKAKCD4 <> lngCol Then
                    ' Clearing one element of each array wipes the product, prices and quantities
                    ' held for this row; TANI is blanked to match.
                    Array.Clear(gudtMeisai, lngRow + 1, 1)
                    Array.Clear(gudtIniValue, lngRow + 1, 1)
                    gudtMeisai(lngRow + 1).intKIKAKCD4 = lngCol
                    mrsMeisai(lngRow, "TANI").Value = ""

                    ' Kind 4 and kind 5 rows get a fixed department and a fixed name instead of a
                    ' product lookup. Kinds 1 and 9 need no setup. Any other value is refused.
                    Select Case lngCol
                        Case 0
                            '商品
                            If lngRow = mrsMeisai.RowCount - 1 Then
                                subDisp_MeisaiArray2(lngRow)
                                Return 0
                            Else
                                subDisp_MeisaiArray(lngRow)
                                subDisp_MeisaiArray2(lngRow)
                                Return -1
                            End If

                        Case 1
                            '商品
                        Case 4
                            '値引き
                            gudtMeisai(lngRow + 1).intBUMON = gintNebikiBumon
                            gudtMeisai(lngRow + 1).strImportFile = "値引き"

                        Case 5
                            '送料
                            gudtMeisai(lngRow + 1).intBUMON = gintUnchinBumon
                            gudtMeisai(lngRow + 1).strImportFile = "送料"
                        Case 9
                        Case Else
                            Return -1
                    End Select
                    subDisp_MeisaiArray2(lngRow)

                    ' A discount or shipping line entered on the last row needs no code, so a new
                    ' blank row is appended at once, as long as the count does not exceed
                    ' gintMaxGYO.
                    If lngCol > 1 And (lngRow + 1) = mrsMeisai.RowCount Then
                        If mrsMeisai.RowCount <= gintMaxGYO Then
                            mrsMeisai.RowCount += 1
                        End If
                    End If
                End If

            ' JAN is the product code cell; an empty or zero value is accepted as no product.
            Case "JAN"
                If Val(strval) = 0 Then
                    Return 0
                End If

                ' fncCheckJAN_Tool returns a negative number for an unusable code. Its
                ' non-negative result is passed to the quick-registration dialog as the maker.
                lngCD = fncCheckJAN_Tool(strval, mblnChk_Cancel)

                If lngCD < 0 Then
                    Return -1
                End If

                ' Re-entering the code already stored for the row is accepted without a new
                ' lookup, which keeps manual price edits intact.
                If gudtMeisai(lngRow + 1).lngJAN = CLng(strval) Then Return 0

                ' fncCell_JAN returns an empty string on success, otherwise a message that decides
                ' the branch below.
                strMSG = fncCell_JAN(lngRow, CLng(Val(strval)))

                ' An unknown code opens the quick product registration dialog, pre-filled with the
                ' header, the code and the row's current prices. If it is confirmed, the lookup is
                ' repeated.
                If strMSG = gstrMsg商品未登録 AndAlso mblnChk_Cancel = False Then
                    Dim pt As Point
                    ' The dialog is placed at a fixed screen point.
                    pt.X = 465 : pt.Y = 223

                    Dim frmM As New FrmSyohn_Quick.frmQuickSyohn
                    With frmM
                        .Location = pt
                        .gintInTenpo = fncCheck_CInt(txtTenpo.Text)
                        .glngInTanto = fncCheck_CLng(txtTanto.Text)
                        .gudtInSiire.mintCD = fncCheck_CInt(txtSiire.Text)
                        .gudtInSiire.mstrNM = lblSiireNM.Text
                        .gudtInSiire.mintSOUGAKU = IIf(lblSOUGAKU.Text.Trim <> "", 1, 0)
                        .glngInCD = CLng(strval)
                        .gintInMaker = lngCD
                        .gstrInPGMID = gstrPGMID
                        .gintIn端数処理 = gint端数処理
                        .gintInKinkyu = 1 '緊急区分
                        .gdecInDKIN = gudtMeisai(lngRow + 1).decDKIN
                        .gdecInDKINS = gudtMeisai(lngRow + 1).decDKINS
                        .gdecInUKIN = gudtMeisai(lngRow + 1).decUKIN
                        .gdecInUKINS = gudtMeisai(lngRow + 1).decUKINS
                        .gintInSyohnTenpoLock = gintSyohnTenpoLock

                        .CommDB = gobjCommDB
                        .gdtbBUMON = gdtbBUMON
                        .gdtbSIIRE = gdtbSIIRE
                        .gFrmMs_Get = gFrmMs_Get

                    End With
                    frmM.ShowDialog()
                    Me.Refresh()

                    ' Cancelling registration refuses the edit, so an unregistered code never
                    ' stays in the grid.
                    If frmM.gblnOutFlag = True Then
                        strMSG = fncCell_JAN(lngRow, CLng(strval))
                    Else
                        Return -1
                    End If

                End If

                ' A supplier mismatch is refused silently, because fncCell_JAN already asked the
                ' question.
                If strMSG = gstrMsg仕入先不一致 Then
                    Return -1
                ElseIf strMSG <> "" Then
                    If mblnChk_Cancel = False Then
                        MessageBox.Show(strMSG, _
                                                "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    Return -1
                Else
                    ' Rows flagged orange are recoloured once a valid code is accepted, and their
                    ' intMGYO marker is reset to 0.
                    If mrsMeisai.Rows(lngRow).Cells(0).Style.BackColor = Color.Orange Then
                        '黄色に色変える
                        ChangeRowColor(lngRow, Color.GreenYellow)
                        gudtMeisai(lngRow + 1).intMGYO = 0
                    End If

                    ' A valid code on the last row appends a blank row, up to gintMaxGYO.
                    If (lngRow + 1) = mrsMeisai.RowCount Then
                        If mrsMeisai.RowCount <= gintMaxGYO Then
                            mrsMeisai.RowCount += 1
                        End If
                    End If
                End If

            ' An empty part number is accepted unchanged. Otherwise the part number is resolved to
            ' a code and loaded like a typed code.
            Case "HINBAN"
                If strval <> "" Then
                    strMSG = fncCell_HINBAN(lngRow, strval)
                    If strMSG <> "" Then
                        ' As for a code, the supplier question has already been asked.
                        If mblnChk_Cancel = False AndAlso strMSG <> gstrMsg仕入先不一致 Then
                            MessageBox.Show(strMSG, _
                                                    "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                        Return -1
                    Else
                        ' As with a code, a part number resolved on the last row appends a blank
                        ' row.
                        If (lngRow + 1) = mrsMeisai.RowCount Then
                            If mrsMeisai.RowCount <= gintMaxGYO Then
                                mrsMeisai.RowCount += 1
                            End If
                        End If
                    End If
                End If

            ' The free-text name goes into strImportFile, the same field that holds the product
            ' name and the fixed discount or shipping label.
            Case "JAN_NM"
                gudtMeisai(lngRow + 1).strImportFile = "" & strval
                mrsMeisai(lngRow, "JAN_NM").Value = "" & strval

            ' Quantity is range-checked and stored by fncCell_KOSU, and its result becomes this
            ' cell's result.
            Case "KOSU"
                Return fncCell_KOSU(lngRow, CDec(strval))

            Case "TANI"
                ' The unit text is cut to 15 bytes by fncTrimByteSize before storing.
                gudtMeisai(lngRow + 1).strSIZENAME = fncTrimByteSize(strval, 15)

            ' Only for product lines (kind 1), the box count is turned into a quantity: with
            ' intIRISUU 12 and 3 boxes, fncCell_KOSU checks 36. The box count is stored only if
            ' that quantity passes.
            Case "HAKOSUU"
                If gudtMeisai(lngRow + 1).intKIKAKCD4 = 1 Then
                    If fncCell_KOSU(lngRow, gudtMeisai(lngRow + 1).intIRISUU * CInt(strval)) = 0 Then
                        gudtMeisai(lngRow + 1).intKIKAKCD3 = CInt(strval)
                    Else
                        Return -1
                    End If
                End If

            Case "DKIN"
                ' When intKIKAKCD6 is 1, the cost must equal the master cost saved in
                ' gudtIniValue. A different value only raises a warning and is not stored. The
                ' edit still returns 0, so the redisplay in CellValidating puts the stored price
                ' back in the cell.
                If gudtMeisai(lngRow + 1).intKIKAKCD6 = 1 AndAlso gudtIniValue(lngRow + 1).decDKINN <> CDec(strval) Then
                    strMSG = "この商品は商品マスターの原価の価格以外では登録出来ません。"
                    MessageBox.Show(strMSG, _
                                            "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    subCell_DKIN(lngRow, CDec(strval))
                End If

            ' The selling price is stored by subCell_UKIN, which also derives its paired amount.
            Case "UKIN"
                subCell_UKIN(lngRow, CDec(strval))

            Case "BIKO"
                ' The note is cut to 50 bytes before storing.
                gudtMeisai(lngRow + 1).strMEMO1 = fncTrimByteSize(strval, 50)

        End Select

        ' Cells not listed above, and branches that fell through, are accepted.
        Return 0

    End Function

    ''' <summary>
    ''' Loads the product for a code and fills the row from it. It returns "" on success, or the
    ''' message for the first failure: not registered or deleted, supplier refused, department
    ''' missing, or a bad tax kind. On success it also sets the TANI cell and the master prices in
    ''' gudtIniValue.
    ''' </summary>
    Private Function fncCell_JAN(ByVal intMRow As Integer, ByVal lngJan As Long) As String
        Dim strMsg As String
        strMsg = ""

        '商品マスター読込 _____________________________________________________
        gobjSYOHN.mudtSYOHN = New clsSYOHN.mclsSYOHN.Data() {New clsSYOHN.mclsSYOHN.Data}

        With gobjSYOHN.mudtSYOHN(0)
            .mintKAISYA = gintIni会社
            .mintTENPO = fncCheck_CInt(txtTenpo.Text)
            .mlngCD = lngJan
        End With

        ' A product whose mintDELDATE is non-zero counts as not registered.
        If gobjSYOHN.fnc商品_get() = False Or gobjSYOHN.mudtSYOHN(0).mintDELDATE <> 0 Then
            Return gstrMsg商品未登録
        End If

        If gobjSYOHN.mudtSYOHN(0).mintSIIRE <> fncCheck_CInt(txtSiire.Text) Then
            If mblnChk_Cancel = False Then
                ' For a product from another supplier the user is asked, with No as the default;
                ' No rejects the code. With mblnChk_Cancel set, no question is asked and the
                ' mismatch is let through.
                If MessageBox.Show(gstrMsg仕入先不一致, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) _
                = Windows.Forms.DialogResult.No Then
                    Return gstrMsg仕入先不一致
                End If
            End If
        End If

        '部門マスター読込 _____________________________________________________
        gobjBumon.mudtBUMON = New clsBUMON.mclsBUMON.Data() {New clsBUMON.mclsBUMON.Data}

        With gobjBumon.mudtBUMON(0)
            .mintKAISYA = gintIni会社
            ' The department is loaded from the product's mintBUMON; it is needed below when the
            ' product's tax kind defers to it.
            .mintCD = gobjSYOHN.mudtSYOHN(0).mintBUMON
        End With

        If gobjBumon.fnc部門_get() = False Then
            Return gstrMsg部門未登録
        End If

        ' A unit of 0 leaves TANI blank; any other value is looked up in gdtbTANI.
        If gobjSYOHN.mudtSYOHN(0).mintTANI = 0 Then
            mrsMeisai(intMRow, "TANI").Value = ""
        Else
            mrsMeisai(intMRow, "TANI").Value = fncGetNM_MyTable(gdtbTANI, gobjSYOHN.mudtSYOHN(0).mintTANI)
        End If

        ' The displayed unit name is copied into the product record, so subSet_MeisaiArray stores
        ' it as strSIZENAME.
        gobjSYOHN.mudtSYOHN(0).mstrSSIZE = mrsMeisai(intMRow, "TANI").Value.ToString

        'Set税区分
        Dim intSIRTAX As Integer

        ' Tax kind 9 means the product defers to its department's tax kind.
        If gobjSYOHN.mudtSYOHN(0).mintSIRTAX = 9 Then
            intSIRTAX = gobjBumon.mudtBUMON(0).mintSIRTAX
        Else
            intSIRTAX = gobjSYOHN.mudtSYOHN(0).mintSIRTAX
        End If

        ' When lblSOUGAKU has text, any tax kind other than 2 is forced to 1. For example, a
        ' product with kind 0 becomes kind 1 and uses the S prices.
        If lblSOUGAKU.Text.Trim <> "" And intSIRTAX <> 2 Then
            intSIRTAX = 1
        End If

        ' Kind 0 keeps the plain master prices as the reference; kinds 1 and 2 keep the S prices.
        ' The reference values are what the DKIN check and intGENKA use later.
        Select Case intSIRTAX
            Case 0
                gudtIniValue(intMRow + 1).decDKINN = gobjSYOHN.mudtSYOHN(0).mdecDKIN
                gudtIniValue(intMRow + 1).decUKINN = gobjSYOHN.mudtSYOHN(0).mdecUKIN
            Case 1
                gudtIniValue(intMRow + 1).decDKINN = gobjSYOHN.mudtSYOHN(0).mdecDKINS
                gudtIniValue(intMRow + 1).decUKINN = gobjSYOHN.mudtSYOHN(0).mdecUKINS
            Case 2
                gudtIniValue(intMRow + 1).decDKINN = gobjSYOHN.mudtSYOHN(0).mdecDKINS
                gudtIniValue(intMRow + 1).decUKINN = gobjSYOHN.mudtSYOHN(0).mdecUKINS
            Case Else
                Return gstrMsg税区分不正
        End Select

        ' The resolved kind is written back so the row's intTAXKUBN gets it, not 9 or the kind
        ' overridden above.
        gobjSYOHN.mudtSYOHN(0).mintSIRTAX = intSIRTAX

        ' The reference prices must already be set here, because subSet_MeisaiArray reads
        ' gudtIniValue for intGENKA.
        subSet_MeisaiArray(intMRow, gobjSYOHN.mudtSYOHN(0))
        subDisp_MeisaiArray2(intMRow)

        Return ""

    End Function

    ''' <summary>
    ''' Resolves a part number through GetHinban for the current store. One match loads that code,
    ''' several matches open a picker, and none returns a message.
    ''' </summary>
    Private Function fncCell_HINBAN(ByVal intMRow As Integer, ByVal strHINBAN As String) As String
        Dim strMsg As String
        strMsg = ""

        ' Part numbers containing double-byte characters are rejected before any lookup.
        If fncCheck_2ByteStr(strHINBAN) Then
            Return "全角文字は使用出来ません。"
        End If

        '商品マスター読込 _____________________________________________________
        Dim dt As DataTable
        dt = GetHinban(strHINBAN, txtTenpo.Text)

        If dt.Rows.Count = 1 Then
            ' A single match goes straight through fncCell_JAN, so all of its checks and messages
            ' apply.
            Return fncCell_JAN(intMRow, dt.Rows(0).Item("JAN"))

        ElseIf dt.Rows.Count > 1 Then
            ' With mblnChk_Cancel set, no picker is shown and strMsg stays empty, so the caller
            ' sees no error.
            If mblnChk_Cancel = False Then
                Dim frm As New frm品番(dt)
                frm.ShowDialog()
                Me.Refresh()

                ' A picked code above 0 is loaded; closing the picker without a choice gives the
                ' "選択なし" message.
                If frm.glngOutJan > 0 Then
                    strMsg = fncCell_JAN(intMRow, frm.glngOutJan)
                Else
                    strMsg = "選択なし"
                End If
                frm.Dispose()
                frm = Nothing
            End If
            Return strMsg
        Else
            Return "この品番の商品は在りません"
        End If
    End Function

    ''' <summary>
    ''' Checks a quantity against the product's allowed order range and stores it in decKOSU. It
    ''' shows its own message and returns -1 on failure.
    ''' </summary>
    Private Function fncCell_KOSU(ByVal intMRow As Integer, ByVal decKOSU As Decimal) As Integer
        Dim strMsg As String
        strMsg = ""
        Dim lngRow As Integer
        lngRow = intMRow + 1

        ' The range check runs only when gblnCheck発注範囲 is on and the row already has a product
        ' code. Rows without a code store any quantity.
        If gblnCheck発注範囲 = True And gudtMeisai(lngRow).lngJAN <> 0 Then
            gobjSYOHN.mudtSYOHN = New clsSYOHN.mclsSYOHN.Data() {New clsSYOHN.mclsSYOHN.Data}
            With gobjSYOHN.mudtSYOHN(0)
                .mintKAISYA = gintIni会社
                .mintTENPO = fncCheck_CInt(txtTenpo.Text)
                .mlngCD = gudtMeisai(lngRow).lngJAN
            End With

            If gobjSYOHN.fnc商品_get() = True Then
                ' A product with both limits at 0 has no range, and any quantity passes.
                If gobjSYOHN.mudtSYOHN(0).mintHMINSUU = 0 And gobjSYOHN.mudtSYOHN(0).mintHMAXSUU = 0 Then
                Else
                    ' Both bounds are inclusive: with a minimum of 10 and a maximum of 100, a
                    ' quantity of 5 or 101 is refused, while 10 and 100 pass.
                    If decKOSU < gobjSYOHN.mudtSYOHN(0).mintHMINSUU Or decKOSU > gobjSYOHN.mudtSYOHN(0).mintHMAXSUU Then
                        strMsg = "この商品の発注個数は " & gobjSYOHN.mudtSYOHN(0).mintHMINSUU.ToString & "個以上 " & _
                                    gobjSYOHN.mudtSYOHN(0).mintHMAXSUU.ToString & "個以下 でなければなりません。"
                        MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return -1
                    End If
                End If
            Else
                ' If the product cannot be re-read, the quantity is refused rather than stored
                ' unchecked.
                strMsg = "許容発注個数のチェックに失敗しました"
                MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            End If
        End If


        ' The quantity is stored only after all checks pass.
        gudtMeisai(lngRow).decKOSU = decKOSU
        Return 0

    End Function

    ''' <summary>
    ''' Stores a typed cost, treating it as the S amount or the plain amount according to the row's
    ''' tax kind, and derives the other from it for the department and the date in txtSDate.
    ''' </summary>
    Private Sub subCell_DKIN(ByVal intMRow As Integer, ByVal decDKINN As Decimal)
        Dim lngRow As Integer
        lngRow = intMRow + 1
        Dim intNDate As Integer

        intNDate = fncCheck_CInt(txtSDate.Text)
        Dim strMSG As String

        With gudtMeisai(lngRow)
            Select Case .intTAXKUBN
                Case 0
                    ' Kind 0: the typed value is the plain cost, and fncGet税込額 derives decDKINS.
                    ' An unchanged value returns early with no recalculation.
                    If .decDKIN = decDKINN Then Exit Sub
                    .decDKIN = decDKINN
                    .decDKINS = fncGet税込額(.decDKIN, gint端数処理, .intBUMON, intNDate)

                Case 1
                    If .decDKINS = decDKINN Then Exit Sub
                    .decDKINS = decDKINN
                    ' Kind 1: the typed value is decDKINS, and fncGet税抜額 derives decDKIN.
                    .decDKIN = fncGet税抜額(.decDKINS, gint端数処理, .intBUMON, intNDate)
                Case 2
                    ' Kind 2 stores the same value in both fields.
                    .decDKINS = decDKINN
                    .decDKIN = decDKINN
                ' Any other kind only shows a message; the stored prices are kept.
                Case Else
                    strMSG = "税区分データが不正です。  TAXKUBN = " & .intTAXKUBN.ToString()
                    MessageBox.Show(strMSG, _
                                                    "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select

        End With

    End Sub

    ''' <summary>
    ''' Stores a typed selling price by the same tax-kind rules as subCell_DKIN, deriving the paired
    ''' UKIN or UKINS.
    ''' </summary>
    Private Sub subCell_UKIN(ByVal intMRow As Integer, ByVal decUKINN As Decimal)
        Dim lngRow As Integer
        lngRow = intMRow + 1
        Dim intNDate As Integer

        intNDate = fncCheck_CInt(txtSDate.Text)
        Dim strMSG As String

        With gudtMeisai(lngRow)
            Select Case .intTAXKUBN
                Case 0
                    If .decUKIN = decUKINN Then Exit Sub
                    .decUKIN = decUKINN
                    .decUKINS = fncGet税込額(.decUKIN, gint端数処理, .intBUMON, intNDate)

                Case 1
                    If .decUKINS = decUKINN Then Exit Sub
                    .decUKINS = decUKINN
                    .decUKIN = fncGet税抜額(.decUKINS, gint端数処理, .intBUMON, intNDate)
                Case 2
                    .decUKINS = decUKINN
                    .decUKIN = decUKINN
                Case Else
                    strMSG = "税区分データが不正です。  TAXKUBN = " & .intTAXKUBN.ToString()
                    MessageBox.Show(strMSG, _
                                                    "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Fills gudtMeisai(row + 1) from a loaded product record, together with header values such as
    ''' the delivery date and the person in charge.
    ''' </summary>
    Private Sub subSet_MeisaiArray(ByVal intMRow As Integer, ByVal udtSYOHN As clsSYOHN.mclsSYOHN.Data)
        Dim lngRow As Integer
        lngRow = intMRow + 1

        With gudtMeisai(lngRow)

            ' intLine is the 1-based line number, the same as the array index.
            .intLine = intMRow + 1
            .intNDATE = fncCheck_CInt(txtNDate.Text)
            .lngTANTO = fncCheck_CLng(txtTanto.Text)
            .intITAK = udtSYOHN.mintITAK
            .intMAKER = udtSYOHN.mintMAKER
            .intBUMON = udtSYOHN.mintBUMON
            .lngJAN = udtSYOHN.mlngCD
            .intHAKUBN = gint発注区分
            .intHAHOU = gint発注方法
            .intTAXKUBN = udtSYOHN.mintSIRTAX
            .intIRISUU = CInt(udtSYOHN.mdecIRISUU)
            .decUKIN = udtSYOHN.mdecUKIN
            .decUKINS = udtSYOHN.mdecUKINS
            .decDKIN = udtSYOHN.mdecDKIN
            .decDKINS = udtSYOHN.mdecDKINS
            .intKIKAKCD6 = udtSYOHN.mintKIKAKCD6

            ' The special-sale and previous-receipt fields are reset only while the row has no
            ' intGYO.
            If .intGYO = 0 Then
                .intTOKUBAI = 0
                .intSIDATE = 0
                .decSIKOSU = 0
                .intSIDENP = 0
                .intSENDDATE = 0
            End If
            .strHINBAN = "" & udtSYOHN.mstrHINBAN
            .intCOLONO = udtSYOHN.mintCOLONO
            .intSIZENO = udtSYOHN.mintSIZENO
            .intKISETU = udtSYOHN.mintKISETU
            ' The reference cost set by fncCell_JAN is converted with CInt, which rounds to a
            ' whole number.
            .intGENKA = CInt(gudtIniValue(intMRow + 1).decDKINN)
            .intPRES = 0
            .strCOLONAME = "" & udtSYOHN.mstrCOLOR
            .strSIZENAME = "" & udtSYOHN.mstrSSIZE
            ' The product name overwrites strImportFile, replacing any name typed into JAN_NM
            ' earlier.
            .strImportFile = "" & udtSYOHN.mstrNM
        End With

    End Sub

    ''' <summary>
    ''' Copies row data from gudtMeisai back into the grid cells for one row, choosing which price
    ''' pair to show from the tax kind and computing the line totals.
    ''' </summary>
    Private Sub subDisp_MeisaiArray(ByVal intMRow As Integer)
        Dim lngRow As Integer
        lngRow = intMRow + 1


        With gudtMeisai(lngRow)
            Dim lngDKin As Decimal
            Dim lngUKin As Decimal

            lngDKin = .decDKIN
            lngUKin = .decUKIN

            mrsMeisai(intMRow, "KUBN").Value = (.intKIKAKCD4)
            mrsMeisai(intMRow, "BUMON").Value = (.intBUMON)
            mrsMeisai(intMRow, "KOSU").Value = (.decKOSU)

            ' Tax kind 1 rows show the S prices, and all other kinds show the plain ones, so the
            ' grid shows the pair that the price cells edit.
            If .intTAXKUBN = 1 Then
                lngDKin = .decDKINS
                lngUKin = .decUKINS
            End If

            mrsMeisai(intMRow, "DKIN").Value = lngDKin
            mrsMeisai(intMRow, "UKIN").Value = lngUKin

            '値引きはマイナス符号しとく
            If .intKIKAKCD4 = 4 Then
                ' A discount line (kind 4) shows its cost negated in red, not multiplied by
                ' quantity. With a cost of 500, DKEI is -500; a product line at 500 with quantity
                ' 3 shows 1500.
                mrsMeisai(intMRow, "DKEI").Value = lngDKin * -1
                mrsMeisai(intMRow, "DKEI").Style.ForeColor = Color.Red
            Else
                mrsMeisai(intMRow, "DKEI").Value = lngDKin * .decKOSU
                mrsMeisai(intMRow, "DKEI").Style.ForeColor = Color.Black
            End If
            ' The selling total is always price times quantity, even for discount lines.
            mrsMeisai(intMRow, "UKEI").Value = (lngUKin * .decKOSU)
            mrsMeisai(intMRow, "BIKO").Value = (.strMEMO1)

            ' TaxKubn is written only for kinds 0 to 2, so an unexpected kind leaves the cell's
            ' earlier value.
            If .intTAXKUBN >= 0 And .intTAXKUBN <= 2 Then
                mrsMeisai(intMRow, "TaxKubn").Value = (.intTAXKUBN)
            End If
        End With
    End Sub

End Class
