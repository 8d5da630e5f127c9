' Handles the events of a purchase-entry style screen with store, supplier and staff combo boxes,
' two date boxes and the MultiRow detail sheet mrsMeisai. Each combo commits its choice into a
' matching code text box and name label, and focus then moves along a fixed order: store, then
' supplier, then staff. The detail sheet is mirrored in the arrays gudtMeisai and gudtIniValue,
' where grid row r lives at array index r+1. Every row edit, insert, delete or tick writes to that
' array, redraws rows through subDisp_MeisaiArray and subDisp_MeisaiArray2, and refreshes the
' header totals through subTotal_Mrs.
Imports GrapeCity.Win.MultiRow
Imports cntFkeyPanel
Imports cntFkeyPanel.cntFkeyPanel
Partial Public Class frmH0209QF
    Inherits System.Windows.Forms.Form


#Region "フォームプロパティー"

    '//  *************************************************************************************************
    '//  機能      :   フォームプロパティー
    '//
    '//  修　正    :
    '//
    '//  戻り値    :   なし
    '//  *************************************************************************************************

#End Region

#Region "KEYイベントプロシージャー"

    '//  *************************************************************************************************
    '//  機能      :   KEYイベントプロシージャー
    '//
    '//  修　正    :
    '//
    '//  戻り値    :   なし
    '//  *************************************************************************************************
#End Region

#Region "イベントプロシージャー"


#Region " 店舗 "

    '/************************************************************************************************
    '*  プロシージャ名  : cboTenpo_DropDownClosed
    '*  機能            :   ドロップダウンリストが閉じたときのイベント
    '*
    '*  修      正      : 
    '*
    '*  戻り値  :   なし
    '*
    '************************************************************************************************
    Private Sub cboTenpo_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenpo.DropDownClosed

        '//ドロップダウンリストのサイズを大きくする
        cboTenpo.Width = cboTenpo.Width - lblTenpoNM.Width

        ' After the list closes, the combo is narrowed by the name label's width and input moves
        ' on to the supplier code box.
        txtSiire.Focus()

    End Sub

    '/************************************************************************************************
    '*  プロシージャ名  : cboTenpo_SelectionChangeCommitted
    '*  機能            :   変更イベント
    '*
    '*  修      正      : 
    '*
    '*  戻り値  :   なし
    '*
    '************************************************************************************************
    Private Sub cboTenpo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboTenpo.SelectionChangeCommitted

        '//コンボとテキストボックスを同期させる
        txtTenpo.Text = gdtbTENPO.Rows(cboTenpo.SelectedIndex).Item("CD").ToString
        ' SelectedIndex is used directly as a row number in gdtbTENPO, so the combo items must be
        ' in the same order as the table rows.
        lblTenpoNM.Text = gdtbTENPO.Rows(cboTenpo.SelectedIndex).Item("NM").ToString


        ' Focus always moves to the supplier code box after a store is chosen, even if the same
        ' store was picked again.
        txtSiire.Focus()

    End Sub
#End Region

#Region " 仕入れ先 "

    '/************************************************************************************************
    '* プロシージャ名  : cboSiire_DropDown
    '* 機能            :
    '*
    '* 修  正      : 
    '*
    '* 戻り値  :   なし
    '*
    '************************************************************************************************
    Private Sub cboSiire_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSiire.DropDown

        '//ドロップダウンリストのサイズを大きくする
        cboSiire.Width = cboSiire.Width + lblSiireNM.Width

    End Sub

    '/************************************************************************************************
    '*  プロシージャ名  : cboSiire_DropDownClosed
    '*  機能            :   DropDownClosedイベント
    '*
    '*  修      正      : 
    '*
    '*  戻り値  :   なし
    '*
    '************************************************************************************************
    Private Sub cboSiire_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSiire.DropDownClosed

        '//ドロップダウンリストのサイズを大きくする
        cboSiire.Width = cboSiire.Width - lblSiireNM.Width

        ' This subtracts exactly the label width that cboSiire_DropDown added, so the combo
        ' returns to its design width, and focus moves on to the staff box.
        txtTanto.Focus()

    End Sub


    '/************************************************************************************************
    '*  プロシージャ名  : cboSiire_SelectionChangeCommitted
    '*  機能            :   変更イベント
    '*
    '*  修      正      : 
    '*
    '*  戻り値  :   なし
    '*
    '************************************************************************************************
    Private Sub cboSiire_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSiire.SelectionChangeCommitted

        '//コンボとテキストボックスを同期させる
        txtSiire.Text = gdtbSIIRE.Rows(cboSiire.SelectedIndex).Item("CD").ToString
        ' The row is picked by SelectedIndex, so the combo items and the gdtbSIIRE rows must stay
        ' in the same order.
        lblSiireNM.Text = gdtbSIIRE.Rows(cboSiire.SelectedIndex).Item("NM").ToString

        ' The code chosen from the combo is checked again through fncGetSiireInfo, with the text
        ' converted by fncCheck_CInt.
        If fncGetSiireInfo(fncCheck_CInt(txtSiire.Text)) = False Then
            ' On a failed lookup, the name picked from the list is overwritten with the "not
            ' registered" text and the total label is blanked, so no stale figures stay on screen.
            lblSiireNM.Text = "未登録"
            lblSOUGAKU.Text = ""
            Exit Sub
        End If

    End Sub
#End Region

#Region " 担当者 "

    '/************************************************************************************************
    '* プロシージャ名  : cboTanto_DropDown
    '* 機能            :
    '*
    '* 修  正      : 
    '*
    '* 戻り値  :   なし
    '*
    '************************************************************************************************
    Private Sub cboTanto_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto.DropDown

        '//ドロップダウンリストのサイズを大きくする
        cboTanto.Width = cboTanto.Width + lblTantoNM.Width

    End Sub


    '/************************************************************************************************
    '*  プロシージャ名  : cboTanto_DropDownClosed
    '*  機能            :   DropDownClosedイベント
    '*
    '*  修      正      : 
    '*
    '*  戻り値  :   なし
    '*
    '************************************************************************************************
    Private Sub cboTanto_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto.DropDownClosed

        '//ドロップダウンリストのサイズを大きくする
        cboTanto.Width = cboTanto.Width - lblTantoNM.Width

    End Sub


    '/************************************************************************************************
    '*  プロシージャ名  : cboTanto_SelectionChangeCommitted
    '*  機能            :   変更イベント
    '*
    '*  修      正      : 
    '*
    '*  戻り値  :   なし
    '*
    '************************************************************************************************
    Private Sub cboTanto_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto.SelectionChangeCommitted

        '//コンボとテキストボックスを同期させる
        txtTanto.Text = gdtbTANTO.Rows(cboTanto.SelectedIndex).Item("CD").ToString
        ' Unlike the store and supplier combos, choosing a staff member does not move focus, and
        ' cboTanto_DropDownClosed does not move it either.
        lblTantoNM.Text = gdtbTANTO.Rows(cboTanto.SelectedIndex).Item("NM").ToString

    End Sub
#End Region

#Region "受領日"

    '/************************************************************************************************
    '*  プロシージャ名  : txtSDate_DoubleClick
    '*  機能            :   DoubleClickイベント
    '*
    '*  修      正      : 
    '*
    '*  戻り値  :   なし
    '*
    '************************************************************************************************
    Private Sub txtSDate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDate.DoubleClick

        ' Focus moves to the next control only when subShowCalendar returns True. Otherwise the
        ' caret stays in the date box.
        If subShowCalendar(sender, Me) = True Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub


    '/************************************************************************************************
    '*  プロシージャ名  : lblSDate_Click
    '*  機能            :   ラベルのClickイベント
    '*
    '*  修      正      : 
    '*
    '*  戻り値  :   なし
    '*
    '************************************************************************************************
    Private Sub lblSDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSDate.Click

        ' The text box, not the clicked label, is passed in, so the calendar writes into txtSDate.
        If subShowCalendar(txtSDate, Me) = True Then
            ' The date box is made active first so that SelectNextControl moves on from the date
            ' box rather than from the label.
            Me.ActiveControl = txtSDate
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    '/************************************************************************************************
    '*  プロシージャ名  : txtSDate_KeyDown
    '*  機能            :   KeyDownイベント
    '*
    '*  修　正    : 
    '*
    '*  戻り値  :   なし
    '*
    '************************************************************************************************
    Private Sub txtSDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSDate.KeyDown

        ' The Home key opens the same calendar as a double-click. Every other key goes on to the
        ' box's normal handling.
        If e.KeyCode = Keys.Home Then
            If subShowCalendar(sender, Me) = True Then
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            End If

        End If

    End Sub
#End Region

#Region "納品日"

    '/************************************************************************************************
    '*  プロシージャ名  : txtNDate_DoubleClick
    '*  機能            :   テキストボックスのDoubleClickイベント
    '*
    '*  修      正      : 
    '*
    '*  戻り値  :   なし
    '*
    '************************************************************************************************
    Private Sub txtNDate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNDate.DoubleClick

        ' This behaves the same as the receipt-date box: the next control gets focus only when the
        ' calendar returns True.
        If subShowCalendar(sender, Me) = True Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    '/************************************************************************************************
    '*  プロシージャ名  : lblDDate_Click
    '*  機能            :   ラベルのClickイベント
    '*
    '*  修      正      : 
    '*
    '*  戻り値  :   なし
    '*
    '************************************************************************************************
    Private Sub lblDDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDDate.Click

        ' The label click targets txtNDate explicitly, because sender here is the label and not
        ' the box.
        If subShowCalendar(txtNDate, Me) = True Then
            ' ActiveControl must be set before SelectNextControl, or tab order would be counted
            ' from the label.
            Me.ActiveControl = txtNDate
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    '/************************************************************************************************
    '*  プロシージャ名  : txtNDate_KeyDown
    '*  機能            :   KeyDownイベント
    '*
    '*  修　正    : 
    '*
    '*  戻り値  :   なし
    '*
    '************************************************************************************************
    Private Sub txtNDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNDate.KeyDown

        ' Home opens the calendar here, matching txtSDate_KeyDown.
        If e.KeyCode = Keys.Home Then
            If subShowCalendar(sender, Me) = True Then
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            End If
        End If

    End Sub
#End Region

    ''' <summary>
    '''  マルチロースレッドシート 新しいセル
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mrsMeisai_NewCellPositionNeeded(sender As Object, e As NewCellPositionNeededEventArgs) Handles mrsMeisai.NewCellPositionNeeded

        ' Holds the text still being edited in the current cell, read before the value is
        ' committed.
        Dim strValue As String

        '//選択位置がマイナスなら処理しない
        If e.RowIndex < 0 Then Exit Sub

        '//商品選択無し時にできないセル
        Dim mblncheck = True  'TRUEなら商品未選択時に選択不可（0）

        ' Routing depends on the cell being left (e.CellName), not on the cell being entered.
        Select Case e.CellName

            ' The KUBN value decides which cells in the row can take input and where the cursor
            ' jumps. For a value other than 1, 4, 5 or 9, nothing is changed and the grid moves on
            ' as usual.
            Case "KUBN"
                ' EditedFormattedValue is read because the edit may not be committed yet when the
                ' grid asks for the next position.
                strValue = mrsMeisai.CurrentCell.EditedFormattedValue

                Select Case strValue
                    Case "1"

                        '//JANコード
                        mrsMeisai(e.RowIndex, "JAN_NM").Selectable = True
                        ' mblncheck is always True here, so JAN is always selectable for KUBN 1
                        ' and the jump below to JAN always happens.
                        mrsMeisai(e.RowIndex, "JAN").Selectable = mblncheck

                        mrsMeisai(e.RowIndex, "KOSU").Selectable = True
                        mrsMeisai(e.RowIndex, "DKIN").Selectable = True
                        mrsMeisai(e.RowIndex, "UKIN").Selectable = True
                        mrsMeisai(e.RowIndex, "TANI").Selectable = True
                        mrsMeisai(e.RowIndex, "HAKOSUU").Selectable = True
                        If mblncheck = True Then
                            e.NewCellPosition = New CellPosition(e.RowIndex, "JAN") '//入力JAN欄へ
                        End If
                    Case "4"
                        ' The array index is RowIndex + 1 because gudtMeisai is offset by one from
                        ' the grid rows.
                        gudtMeisai(e.RowIndex + 1).strImportFile = "値引き" '//dgvJICSYクリアーに必須
                        mrsMeisai(e.RowIndex, "JAN_NM").Selectable = False
                        mrsMeisai(e.RowIndex, "JAN").Selectable = False
                        mrsMeisai(e.RowIndex, "KOSU").Selectable = False
                        mrsMeisai(e.RowIndex, "DKIN").Selectable = True
                        mrsMeisai(e.RowIndex, "UKIN").Selectable = True
                        mrsMeisai(e.RowIndex, "TANI").Selectable = False
                        mrsMeisai(e.RowIndex, "HAKOSUU").Selectable = False
                        ' A discount line takes only prices, so the quantity, unit and box cells
                        ' are locked and input starts at the cost unit price.
                        e.NewCellPosition = New CellPosition(e.RowIndex, "DKIN") '//原単価欄へ
                    Case "5"
                        gudtMeisai(e.RowIndex + 1).strImportFile = "送料" '//dgvJICSYクリアーに必須
                        mrsMeisai(e.RowIndex, "JAN_NM").Selectable = False
                        mrsMeisai(e.RowIndex, "JAN").Selectable = False
                        mrsMeisai(e.RowIndex, "KOSU").Selectable = True
                        mrsMeisai(e.RowIndex, "DKIN").Selectable = True
                        mrsMeisai(e.RowIndex, "UKIN").Selectable = True
                        mrsMeisai(e.RowIndex, "TANI").Selectable = False
                        mrsMeisai(e.RowIndex, "HAKOSUU").Selectable = False
                        ' A shipping line keeps the quantity and both prices open but locks the
                        ' product cells, and input starts at quantity.
                        e.NewCellPosition = New CellPosition(e.RowIndex, "KOSU") '//数量欄へ
                    Case "9"
                        gudtMeisai(e.RowIndex + 1).strImportFile = "" '//dgvJICSYクリアーに必須
                        mrsMeisai(e.RowIndex, "JAN_NM").Selectable = True
                        mrsMeisai(e.RowIndex, "JAN").Selectable = False
                        mrsMeisai(e.RowIndex, "KOSU").Selectable = False
                        mrsMeisai(e.RowIndex, "DKIN").Selectable = False
                        mrsMeisai(e.RowIndex, "UKIN").Selectable = False
                        mrsMeisai(e.RowIndex, "TANI").Selectable = False
                        mrsMeisai(e.RowIndex, "HAKOSUU").Selectable = False
                        ' KUBN 9 locks every figure cell and leaves only the name cell open, so
                        ' that line holds only text.
                        e.NewCellPosition = New CellPosition(e.RowIndex, "JAN_NM") '//摘要欄へ
                End Select

            Case "JAN"
                strValue = mrsMeisai.CurrentCell.EditedFormattedValue
                ' Val returns 0 for an empty or non-numeric code, so a missing JAN opens HINBAN
                ' and sends the cursor there. A non-zero code locks HINBAN so it is skipped.
                If Val(strValue) = 0 Then
                    mrsMeisai(e.RowIndex, "HINBAN").Selectable = True
                    e.NewCellPosition = New CellPosition(e.RowIndex, "HINBAN") '//品番へ
                Else
                    mrsMeisai(e.RowIndex, "HINBAN").Selectable = False
                End If

            Case "HINBAN"
                strValue = mrsMeisai.CurrentCell.EditedFormattedValue
                ' A blank part number sends the cursor back to KUBN, so a row with neither a JAN
                ' nor a part number cannot move on to quantities.
                If Trim(strValue) = "" Then
                    e.NewCellPosition = New CellPosition(e.RowIndex, "KUBN") '//区分欄へ
                End If

        End Select

    End Sub

    ''' <summary>
    '''  マルチロースレッドシート   セル内容の編集が確定されたときに発生する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mrsMeisai_CellEditedFormattedValueChanged(sender As Object, e As CellEditedFormattedValueChangedEventArgs) Handles mrsMeisai.CellEditedFormattedValueChanged

        ' Grid row index. The array slot is intRow + 1.
        Dim intRow As Integer = e.RowIndex
        Dim intValue As Integer

        '//一覧表のデータを変数に落とす
        If intRow >= 0 Then
            ' Only the tax-class cell is copied into the array here. Other cells are not stored in
            ' this handler.
            If e.CellName = "TaxKubn" Then
                ' EndEdit commits the edit so that CurrentCell.Value holds the new choice before
                ' it is read.
                mrsMeisai.EndEdit()
                intValue = CInt(Val(mrsMeisai.CurrentCell.Value))
                ' Only values 0 to 2 are stored. For example, 3 is ignored and the array keeps its
                ' old tax class, so the totals are not recomputed.
                If intValue >= 0 And intValue <= 2 Then
                    gudtMeisai(intRow + 1).intTAXKUBN = intValue
                    ' The row is redrawn from the array and then the header totals are recomputed,
                    ' in that order, so the totals use the new tax class.
                    subDisp_MeisaiArray(intRow)
                    subTotal_Mrs() '//明細合計表示（ヘッダー部）
                End If
            End If
        End If

        '削除フラグON時に入る 20200602
        If mblnDelete = True Then
            ' The flag is cleared before EndEdit, so it is acted on only once per Delete key press
            ' in EditingControl_KeyDown.
            mblnDelete = False
            mrsMeisai.EndEdit()
        End If

    End Sub


    ''' <summary>
    ''' マルチロースレッドシート セルの内容がクリックされた時の処理（削除チェック）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mrsMeisai_CellContentClick(sender As Object, e As CellEventArgs) Handles mrsMeisai.CellContentClick

        ' Grid row of the clicked cell. The array slot is intRow + 1.
        Dim intRow As Integer

        ' The tick is toggled by hand and copied into intchkDelete, so the grid cell and the array
        ' always hold the same 0 or 1.
        intRow = e.RowIndex
        If e.CellName = "chkDelete" Then
            '//クリック時に数量を変えているので、結果としては全計算していることになります。
            If CInt(mrsMeisai.Item(intRow, "chkDelete").Value) = 0 Then
                ' A value that converts to 0 becomes 1. Any other value becomes 0 in the Else
                ' branch.
                mrsMeisai(intRow, "chkDelete").Value = 1
                gudtMeisai(intRow + 1).intchkDelete = 1
            Else
                mrsMeisai(intRow, "chkDelete").Value = 0
                gudtMeisai(intRow + 1).intchkDelete = 0
            End If
            ' Totals are recomputed on every toggle, so a ticked row is dropped from, or put back
            ' into, the header total at once.
            subTotal_Mrs() '//明細合計表示（ヘッダー部）
        End If
    End Sub


    ''' <summary>
    ''' マルチロースレッドシート セルに入った時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mrsMeisai_CellEnter(sender As Object, e As CellEventArgs) Handles mrsMeisai.CellEnter

        ' numericの対応　編集時全選択
        Dim editCtrl As System.Windows.Forms.NumericUpDown

        ' Rows are counted from 0, so with gintMaxGYO = 30, rows 0 to 29 can be entered and
        ' entering row 30 shows the message and moves back one row.
        If gintMaxGYO <= e.RowIndex Then
            Dim strMsg As String
            strMsg = "登録は最大 " & CStr(gintMaxGYO) & "行までです。  追加出来ません。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            SelectionActions.MoveToPreviousRow.Execute(mrsMeisai)
            Exit Sub
        End If

        ' When the cell edits through a NumericUpDown, its text is selected so that typing
        ' replaces the old number.
        editCtrl = TryCast(mrsMeisai.EditingControl, System.Windows.Forms.NumericUpDown)
        If editCtrl IsNot Nothing Then
            ' 全選択
            editCtrl.Select(0, 100)
        End If

        ' Sets the guidance text for the entered cell. Cells not listed keep whatever message was
        ' set before.
        Select Case mrsMeisai.CurrentCell.Name
            Case "KUBN"
                CntFP.mcntFPstrMsg = "区分を入力して下さい。 F8:行削除 F9:行挿入 Delete:行クリア"
            Case "JAN"
                ' JAN input is allowed only on rows marked as product lines (intKIKAKCD4 = 1). On
                ' other rows the cursor is sent to the row's first cell.
                If gudtMeisai(e.RowIndex + 1).intKIKAKCD4 = 1 Then
                    CntFP.mcntFPstrMsg = "商品コードを入力して下さい。 Homeｷｰ 又は ﾀﾞﾌﾞﾙｸﾘｯｸ で商品検索"
                Else
                    ' No message is set on this path, so the previous guidance text stays shown.
                    SelectionActions.MoveToFirstCellInRow.Execute(mrsMeisai)
                End If
            Case "HINBAN"
                CntFP.mcntFPstrMsg = "品番を入力して下さい。"
            Case "JAN_NM"
                ' The name cell shows a different hint for product lines (1) and text-only lines
                ' (9), and an empty hint otherwise.
                If gudtMeisai(e.RowIndex + 1).intKIKAKCD4 = 1 Then
                    CntFP.mcntFPstrMsg = "商品名を確認、入力してください"
                Else
                    If gudtMeisai(e.RowIndex + 1).intKIKAKCD4 = 9 Then
                        CntFP.mcntFPstrMsg = "摘要内容を商品名の欄に入力して下さい。"
                    Else
                        CntFP.mcntFPstrMsg = ""
                    End If
                End If
            Case "BUMON"
                CntFP.mcntFPstrMsg = "部門コードを入力して下さい。 Homeｷｰ 又は ﾀﾞﾌﾞﾙｸﾘｯｸ で部門一覧"
            Case "KOSU"
                CntFP.mcntFPstrMsg = "数量を入力してください"
            Case "TANI"
                CntFP.mcntFPstrMsg = "単位を入力してください"
            Case "HAKOSUU"
                CntFP.mcntFPstrMsg = "箱数を入力してください"
            Case "DKIN"
                CntFP.mcntFPstrMsg = "原単価を確認、入力してください"
            Case "UKIN"
                CntFP.mcntFPstrMsg = "売単価を確認、入力してください"
            Case "BIKO"
                CntFP.mcntFPstrMsg = "備考を入力して下さい。"
            Case "TaxKubn"
                CntFP.mcntFPstrMsg = "税区分を確認、選択してください"
                '//20200710
            Case "chkDelete"
                ' The wording changes with genmMode: in new-entry mode a ticked row is simply not
                ' saved, otherwise it is deleted.
                If genmMode = 処理Mode.新規 Then
                    CntFP.mcntFPstrMsg = "この行を取り消す（登録しない）場合、チェックして下さい"
                Else
                    CntFP.mcntFPstrMsg = "この行を削除する場合、チェックして下さい"
                End If
        End Select
        ' Pushes the message just chosen to the function-key panel.
        CntFP.cntsubFP_Disp(5)
    End Sub

    ''' <summary>
    ''' Key handling for the sheet's editing control. The Home branch casts sender to NumericUpDown,
    ''' so it expects that kind of editing control.
    ''' </summary>
    Private Sub EditingControl_KeyDown(sender As Object, e As KeyEventArgs)

        ' Without a current row, none of the row operations below has a target.
        If mrsMeisai.CurrentRow Is Nothing Then
            Exit Sub
        End If

        ' Grid row index. Array slots are offset by one, so this row lives at gudtMeisai(intRow +
        ' 1).
        Dim intRow As Integer = mrsMeisai.CurrentRow.Index '//現在の行を取得

        Select Case e.KeyCode

            ' Arrow, plus and End keys are listed with no action, so they reach only the grid's
            ' own handling.
            Case Keys.Left, Keys.Right
            Case Keys.Up, Keys.Down, Keys.Add, Keys.Oemplus
            Case Keys.Home
                ' Home opens product search only from the JAN cell. Home in other cells does
                ' nothing here.
                If mrsMeisai.CurrentCell.Name = "JAN" Then
                    Dim frmS As New frmSYOHN_SELECT.mFrmSYOHN_SELECT

                    With frmS
                        .CommDB = gobjCommDB
                        .mintInKaisya = gintIni会社
                        ' The search is limited by the current store and supplier codes, converted
                        ' with fncCheck_CInt.
                        .mintInTENPO = fncCheck_CInt(txtTenpo.Text)
                        .mblnMultiSelect = False
                        .mbln初期表示 = False

                        ' 20200221
                        .mblnTaxMode = True

                        .mintSyohnTenpoLock = gintSyohnTenpoLock
                        .mintSiire_Type = gintSyohnSelectMode
                        .mintSiire_CD = fncCheck_CInt(txtSiire.Text)
                        .mstrSiire = lblSiireCD.Text
                        .mstrSiire_NM = lblSiireNM.Text
                        ' mblnMultiSelect is set again here, and this later True is the value the
                        ' dialog sees.
                        .mblnMultiSelect = True
                    End With

                    frmS.ShowDialog()
                    ' Repaints this form after the modal dialog closes, before the chosen rows are
                    ' written in.
                    Me.Refresh()

                    ' mblnOutFlag is tested before mudtOutSYOHN is read, so a cancelled search
                    ' changes nothing.
                    If frmS.mblnOutFlag = True Then

                        '//複数選択時対応 20200713
                        Dim i As Integer
                        Dim udtOUTData As frmSYOHN_SELECT.mFrmSYOHN_SELECT.OUTData
                        Dim e2 As CellValidatingEventArgs

                        ' The first pick fills the current row. Each later pick is written to the
                        ' row GetLastRow returns, and that row is checked against gintMaxGYO
                        ' before it is filled.
                        For i = 0 To frmS.mudtOutSYOHN.Length - 1 Step 1
                            udtOUTData = frmS.mudtOutSYOHN(i)
                            If i = 0 Then
                                e2 = New CellValidatingEventArgs(intRow, 0, "JAN", udtOUTData.lngCD)
                                ' A refused code leaves the cell as it was, and the other picks are not taken.
                                If fncCheckSet_MrsValue(mrsMeisai, e2) <> 0 Then Exit Sub '入力許可のチェック
                                ' The value is set on the editing control itself, so the cell
                                ' being edited shows the chosen code.
                                DirectCast(sender, System.Windows.Forms.NumericUpDown).Value = udtOUTData.lngCD
                                ' Marking the row as a product line lets its JAN cell be entered
                                ' later (see mrsMeisai_CellEnter).
                                gudtMeisai(intRow + 1).intKIKAKCD4 = 1
                                subDisp_MeisaiArray(intRow)
                            Else
                                Dim intLastRow = mrsMeisai.Rows.GetLastRow(MultiRowElementStates.None)
                                ' Stops adding picks once the last row has reached gintMaxGYO. The
                                ' remaining picks are dropped with no message.
                                If intLastRow >= gintMaxGYO Then
                                    Exit For
                                End If
                                e2 = New CellValidatingEventArgs(intLastRow, 0, "JAN", udtOUTData.lngCD)
                                ' A refused code takes no row.
                                If fncCheckSet_MrsValue(mrsMeisai, e2) <> 0 Then Continue For '入力許可のチェック
                                mrsMeisai.Rows(intLastRow).Cells("JAN").Value = udtOUTData.lngCD
                                gudtMeisai(intLastRow + 1).intKIKAKCD4 = 1
                                subDisp_MeisaiArray(intLastRow)
                            End If
                        Next
                        ' After the picks are written, the cursor moves to the next cell, and
                        ' e.Handled stops the Home key from being handled further.
                        SelectionActions.MoveToNextCell.Execute(mrsMeisai)
                        e.Handled = True
                    End If
                End If
            Case Keys.Enter
            Case Keys.End
            Case Keys.F8
                ' F8 removes the row only from the KUBN cell, and not when the cursor is on the
                ' grid's last row.
                If intRow < mrsMeisai.RowCount - 1 AndAlso mrsMeisai.CurrentCell.Name = "KUBN" Then
                    ' Each slot takes the slot below it, and both rows are redrawn. For example,
                    ' deleting row 2 of 5 copies slot 4 to 3, 5 to 4 and 6 to 5.
                    For i As Integer = intRow To mrsMeisai.RowCount - 1 Step 1
                        gudtMeisai(i + 1) = gudtMeisai(i + 2)
                        gudtIniValue(i + 1) = gudtIniValue(i + 2)
                        subDisp_MeisaiArray(i)
                        subDisp_MeisaiArray2(i)
                    Next
                    ' Clears the array slot at the old RowCount, the slot left over once the row
                    ' count drops by one on the next line.
                    Array.Clear(gudtMeisai, mrsMeisai.RowCount, 1)
                    Array.Clear(gudtIniValue, mrsMeisai.RowCount, 1)
                    ' The row count is lowered after the arrays are shifted, and totals are
                    ' recomputed last.
                    mrsMeisai.RowCount -= 1
                    subTotal_Mrs()
                End If

            Case Keys.F9
                ' F9 inserts a blank row above the current one, and only from the KUBN cell.
                If mrsMeisai.CurrentCell.Name = "KUBN" Then
                    mrsMeisai.RowCount += 1
                    ' The arrays grow with five slots to spare when the new row count reaches
                    ' their length, and Preserve keeps the existing rows.
                    If gudtMeisai.Length <= mrsMeisai.RowCount Then
                        ReDim Preserve gudtMeisai(mrsMeisai.RowCount + 5)
                        ReDim Preserve gudtIniValue(mrsMeisai.RowCount + 5)
                    End If
                    ' The loop moves down from the bottom so no slot is overwritten before it is
                    ' copied. For example, with RowCount 5 after the increment and intRow 1, it
                    ' copies slot 4 to 5, 3 to 4 and 2 to 3.
                    For i As Integer = mrsMeisai.RowCount - 2 To intRow Step -1
                        gudtMeisai(i + 2) = gudtMeisai(i + 1)
                        gudtIniValue(i + 2) = gudtIniValue(i + 1)
                        subDisp_MeisaiArray(i + 1)
                        subDisp_MeisaiArray2(i + 1)
                    Next
                    ' The freed slot at intRow + 1 is cleared and its row redrawn, so the inserted
                    ' row shows empty.
                    Array.Clear(gudtMeisai, intRow + 1, 1)
                    Array.Clear(gudtIniValue, intRow + 1, 1)
                    subDisp_MeisaiArray(intRow)
                    subDisp_MeisaiArray2(intRow)
                    subTotal_Mrs()
                End If

            Case Keys.Delete
                ' Delete on the KUBN cell empties the row's data but keeps the row, and totals are
                ' recomputed at once.
                If mrsMeisai.CurrentCell.Name = "KUBN" Then
                    Array.Clear(gudtMeisai, intRow + 1, 1)
                    Array.Clear(gudtIniValue, intRow + 1, 1)
                    subDisp_MeisaiArray(intRow)
                    subDisp_MeisaiArray2(intRow)
                    subTotal_Mrs()

                    '//削除フラグON時に入る 20200602
                    mblnDelete = True
                End If

        End Select

    End Sub

#End Region


End Class
