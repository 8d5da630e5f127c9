' A modal dialog that lists one supplier's order history for a date range in a read-only grid. The
' caller's supplier code and name seed the fields, and the range defaults to the past month. A
' supplier can be typed in, chosen from the combo bound to gdtbSIIRE, or picked from the master
' lookup form with Home or a double-click. Dates can be picked from a calendar with Home or a
' double-click. The search button or F11 builds the query in MakeSQL from the current text boxes,
' runs it through gobjTenpo and binds the resulting table to the grid; the Exit button or F1
' closes the form.
Option Strict Off
Option Explicit On

Public Class frm発注履歴
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Concatenating with "" turns a Nothing argument into an empty string, so the text boxes never
    ''' receive Nothing.
    ''' </summary>
    Public Sub New(ByVal strSiire As String, ByVal strSiireNM As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ''メッセージボックスにするプロパティ設定
        With Me
            .MaximizeBox = False                                    '最大化ボタン(True:有効、False:無効)
            .MinimizeBox = False                                    '最小化ボタン(True:有効、False:無効)
            .ControlBox = False
            .StartPosition = FormStartPosition.CenterParent         '画面中央表示
            .KeyPreview = True                                      'キープレビュー
            '●SITE-1062
            .FormBorderStyle = FormBorderStyle.FixedToolWindow      'キャプションの「X」を消すため
        End With

        ' Rows are view-only and selected whole, one at a time, so the grid only displays search
        ' results.
        With DataGridView1
            .AllowUserToAddRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .MultiSelect = False
            .ReadOnly = True
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .ScrollBars = ScrollBars.Vertical
        End With

        txtSiire.Text = "" & strSiire
        lblSiireNM.Text = "" & strSiireNM
        ' The default range runs from the same day one month earlier up to today, in yyyy/MM/dd
        ' form.
        txt日付From.Text = Today.AddMonths(-1).ToString("yyyy/MM/dd")
        txt日付To.Text = Today.ToString("yyyy/MM/dd")

    End Sub

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With Me
            ' MakeSQL and the selection handler read the same gdtbSIIRE table, so the combo list
            ' and the code lookup stay in step.
            .cboSiire.DataSource = gdtbSIIRE                        '仕入先マスター

            '表示
            .cboSiire.DisplayMember = "NM"                          '表示項目

            .lblMessage.Text = ""                                   'システムメッセージ

        End With

    End Sub

    Private Sub frm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

    End Sub

    '------------------------------------------------------------------------------------------------------------------
    'キー押下処理
    '------------------------------------------------------------------------------------------------------------------
    Private Sub frm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' KeyPreview is set in the constructor, so the form sees these keys before the focused
        ' control does. Only F1 and F11 act; the other listed keys fall through and do nothing.
        Select Case e.KeyCode
            Case Keys.F1
                btnExit_Click(sender, e)                            '戻る
            Case Keys.F5
            Case Keys.F7
            Case Keys.F8
            Case Keys.F9
            Case Keys.F11
                btnSearch_Click(sender, e)                          '検索
            Case Keys.ShiftKey
            Case Else
        End Select
    End Sub

    '********************************************************************************
    '　機能：戻るボタン押下時
    '　引数：sender     オブジェクトを生成したオブジェクト
    '　　　：e          イベントオブジェクト内のデータ
    '　備考：
    '********************************************************************************
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim dtbTable As New DataTable
        Dim strSQL As String
        Dim strERRMSG As String

        strSQL = MakeSQL()
        strERRMSG = ""
        ' If the query fails, the grid is unbound so stale rows from an earlier search are not
        ' left on screen.
        If gobjTenpo.pfcSQL_DataTable_EXEC(strSQL, dtbTable) = False Then
            strERRMSG = "データの検索に失敗しました"
            DataGridView1.DataSource = Nothing
        Else
            ' An empty result empties the grid too, so no earlier search's rows stay on screen.
            DataGridView1.DataSource = dtbTable
            If dtbTable.Rows.Count = 0 Then
                strERRMSG = "該当条件のデータは在りません"
            End If
        End If

        If strERRMSG <> "" Then
            MessageBox.Show(strERRMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' Each filter value is converted to Integer before it is concatenated, so only numeric text
    ''' reaches the SQL string.
    ''' </summary>
    Private Function MakeSQL() As String
        Dim intDateFrom As Integer
        Dim intDateTo As Integer
        Dim intSiire As Integer

        Dim strSQL As String = ""

        intSiire = fncCheck_CInt(txtSiire.Text)
        intDateFrom = fncCheck_CInt(txt日付From.Text)
        intDateTo = fncCheck_CInt(txt日付To.Text)

        strSQL += " SELECT "
        strSQL += "   NVL(A.S_DATE,0 )  AS S_DATE "
        strSQL += "  ,NVL(A.JAN  , 0 )  AS JAN "
        strSQL += "  ,NVL(B.NM  ,' ' )  AS JAN_NM "
        strSQL += "  ,NVL(A.KOSU , 0 )  AS KOSU   "
        ' DECODE picks the unit price by tax class: when TAXKUBN is 1 it returns DKINS, and for 0,
        ' null or any other value it returns DKIN.
        strSQL += "  ,DECODE( NVL(A.TAXKUBN, 0), 1, NVL(A.DKINS, 0), NVL(A.DKIN, 0)) AS DKINN "
        strSQL += "  ,NVL(A.TAXKUBN, 0) AS TAXKUBN "
        strSQL += " FROM HACYU A, SYOHN B "
        strSQL += " where "
        strSQL += "      A.KAISYA  = " + gintIni会社.ToString
        strSQL += "  and A.KUBN    = 1 "
        strSQL += "  and A.DELDATE = 0 "
        strSQL += "  and A.SIIRE = " + intSiire.ToString
        strSQL += "  and A.S_DATE between " + intDateFrom.ToString + " and " + intDateTo.ToString
        ' The (+) markers make SYOHN an outer-joined table, so an order line with no matching
        ' product row is still listed, with JAN_NM shown as a single space.
        strSQL += "  and A.KAISYA = B.KAISYA(+)"
        ' When gintSyohnTenpoLock is 1, product names come from the SYOHN rows with TENPO 0.
        ' Otherwise they come from the rows of the order's own store.
        If gintSyohnTenpoLock = 1 Then
            strSQL += "  and 0 = B.TENPO(+)"
        Else
            strSQL += "  and A.TENPO  = B.TENPO(+)"
        End If
        strSQL += "  and A.JAN    = B.CD(+)"
        ' Newest dates come first, and lines within a date are ordered by slip and then by line.
        strSQL += " order by S_DATE desc, DENP, GYO "

        Return strSQL
    End Function

    Private Sub txtSiire_Validated(sender As Object, e As EventArgs) Handles txtSiire.Validated
        ' The label is re-derived from whatever code remains after editing, so a typed code and
        ' its shown name cannot drift apart.
        lblSiireNM.Text = fncGetNM_MyTable(gdtbSIIRE, fncCheck_CInt(txtSiire.Text))
        lblSiireNM.Refresh()
    End Sub

    Private Sub txtSiire_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSiire.KeyDown
        Dim lngItemCD As Long
        Dim intMaster As Integer

        If e.KeyCode = Keys.Home Then
            intMaster = 8

            ' The lookup form has already written the chosen name into lblSiireNM, so only the
            ' code is copied here. A return of -1 means nothing was chosen, and the text box is
            ' left unchanged.
            lngItemCD = fnc検索ByMasterGet(intMaster, lblSiireNM)

            If lngItemCD > -1 Then
                txtSiire.Text = lngItemCD.ToString
            End If
        End If
    End Sub

    Private Sub txtSiire_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSiire.DoubleClick
        Dim lngItemCD As Long
        Dim intMaster As Integer

        intMaster = 8

        lngItemCD = fnc検索ByMasterGet(intMaster, lblSiireNM)

        If lngItemCD > -1 Then
            txtSiire.Text = lngItemCD.ToString
        End If

    End Sub

    ''' <summary>
    ''' The combo grows by the label's width while open and shrinks by the same amount on close. The
    ''' two handlers must stay paired, or the width drifts with each use.
    ''' </summary>
    Private Sub cboSiire_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSiire.DropDown
        'リストボックスにコンボボックスと同じ幅を表示する。
        Me.cboSiire.Width += lblSiireNM.Width
    End Sub

    Private Sub cboSiire_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSiire.DropDownClosed
        'リストボックスにコンボボックスと同じ幅を表示する。
        Me.cboSiire.Width -= lblSiireNM.Width

        txt日付From.Focus()
    End Sub

    Private Sub cboSiire_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSiire.SelectionChangeCommitted
        '選択された要素を取得する
        txtSiire.Text = gdtbSIIRE.Rows(cboSiire.SelectedIndex).Item("CD").ToString
        lblSiireNM.Text = gdtbSIIRE.Rows(cboSiire.SelectedIndex).Item("NM").ToString
    End Sub

    Private Sub txtSDate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt日付From.DoubleClick, txt日付To.DoubleClick
        ' Focus advances only when subShowCalendar returns True.
        If subShowCalendar(sender, Me) Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txtSDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt日付From.KeyDown, txt日付To.KeyDown

        If e.KeyCode = Keys.Home Then

            If subShowCalendar(sender, Me) Then

                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the master lookup form for the given master number and returns the chosen code, or -1
    ''' if the user closed it without a choice. When a label is passed, it also receives the trimmed
    ''' name.
    ''' </summary>
    Private Function fnc検索ByMasterGet(ByVal intMaster As Integer _
                                , Optional ByVal lblNM As Label = Nothing _
                                ) As Long
        Dim lngItemRet As Long = -1

        Dim mfrmMASTER_GET As frmMASTER_GET.mfrmMASTER_GET

        mfrmMASTER_GET = New frmMASTER_GET.mfrmMASTER_GET

        mfrmMASTER_GET.mcnnMate = gobjCommDB.mcnnMate
        mfrmMASTER_GET.mobjCmn = gobjCommDB

        With mfrmMASTER_GET
            .mblnInCond1_Flag = False                               '抽出条件指定フラグ
            .mstrInCond1_Name = ""                                  '抽出条件名称
            .mlngInCond1_From = 0                                   '抽出条件開始
            .mlngInCond1_To = 0                                     '抽出条件終了
            .mblnInCond2_Flag = False
            .mstrInCond2_Name = ""
            .mlngInCond2_From = 0
            .mlngInCond2_To = 0
            .mintInKaisya = gintIni会社

            .mintInMaster = intMaster

            ' The form is made taller only when extraction conditions are enabled: 500 for one
            ' condition and 525 for two.
            If .mblnInCond1_Flag = True Then
                .Height = 500
                If .mblnInCond2_Flag = True Then
                    .Height = 525
                End If
            End If
        End With

        mfrmMASTER_GET.ShowDialog()

        With mfrmMASTER_GET
            If .mblnOutFlag Then

                ' Focus moves past the calling control only after a successful pick.
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                lngItemRet = .mlngOutCD

                If (lblNM Is Nothing) = False Then
                    lblNM.Text = Trim(.mstrOutNM)
                End If
            End If
        End With
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' after its output fields have been read.
        mfrmMASTER_GET.Dispose()

        Return lngItemRet

    End Function


End Class
