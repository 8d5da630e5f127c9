' Loads order-slip rows from the HACYU table into the shared gobjHACY object, handles keyboard
' input and row colouring for the mrsMeisai grid, and builds and previews printed slips.
' NewGet_1伝票 fills gobjHACY.mudtM and mudtKey from the store and slip number typed on the form,
' and returns a message string that is empty on success. PreviewReport uses MakeNowSQL to query by
' store, date, supplier and slip number, and asks the user for a copy count. It then turns each
' row into an OrderSlipDetail and calls GetDenpGyo once per row to find the matching receipt line.
' The database methods share the connection gobjCommDB.mcnnMate and log SQL failures through
' psbログ出力ERR.
Option Explicit On
Option Strict On
Imports GrapeCity.Win.MultiRow
Imports Frm受注書類印刷QF

Partial Public Class frmH0209QF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds a settings name and header values, all kept as strings.
    ''' </summary>
    Public Structure XmlData
        '基本項目
        Dim Xml名称 As String

        'ヘッダー項目
        Dim XmlTitle As String
        Dim XmlMyPrinter As String
        Dim Xml区分 As String
        Dim Xml店舗 As String
        Dim Xml仕入先 As String
        Dim Xml担当者 As String
        Dim Xml伝票印刷 As String
        Dim Xml納品日付 As String
        Dim Xml着時刻 As String
        Dim Xml処理日付 As String
        Dim Xml伝票番号 As String
    End Structure

#Region "伝票データ取得 New関数"
    '(1)伝票データの取得 New
    Private Function NewGet_1伝票() As String

        Dim strSQL As String = ""
        Dim objOraCmd As New Oracle.DataAccess.Client.OracleCommand
        Dim objOraReader As Oracle.DataAccess.Client.OracleDataReader = Nothing
        Dim intRecCount As Integer = 0
        ' strKEY is the fixed-width key of the current row and strKEY_PRE is the key of the row
        ' before it. Comparing the two tells when a second slip shares the same slip number.
        Dim strKEY As String = ""
        Dim strKEY_PRE As String = ""
        Dim strMsg As String = ""

        '最新のHACYUデータの取得SELECT文の編集
        strSQL = " SELECT "
        ' Every column is wrapped in NVL so that the CInt, CLng, CDec and CStr conversions below
        ' never receive DBNull. Numeric columns default to 0 and text columns to a single space.
        strSQL &= "   NVL(S_DATE  ,0  ) AS S_DATE   "
        strSQL &= "  ,NVL(TENPO   ,0  ) AS TENPO    "
        strSQL &= "  ,NVL(KUBN    ,0  ) AS KUBN     "
        strSQL &= "  ,NVL(SIIRE   ,0  ) AS SIIRE    "
        strSQL &= "  ,NVL(DENP    ,0  ) AS DENP     "
        strSQL &= "  ,NVL(GYO     ,0  ) AS GYO      "
        strSQL &= "  ,NVL(NDATE   ,0  ) AS NDATE    "
        strSQL &= "  ,NVL(TANTO   ,0  ) AS TANTO    "
        strSQL &= "  ,NVL(ITAK    ,0  ) AS ITAK     "
        strSQL &= "  ,NVL(MAKER   ,0  ) AS MAKER    "
        strSQL &= "  ,NVL(BUMON   ,0  ) AS BUMON    "
        strSQL &= "  ,NVL(JAN     ,0  ) AS JAN      "
        strSQL &= "  ,NVL(TOKUBAI ,0  ) AS TOKUBAI  "
        strSQL &= "  ,NVL(HAKUBN  ,0  ) AS HAKUBN   "
        strSQL &= "  ,NVL(HAHOU   ,0  ) AS HAHOU    "
        strSQL &= "  ,NVL(TAXKUBN ,0  ) AS TAXKUBN  "
        strSQL &= "  ,NVL(KOSU    ,0  ) AS KOSU     "
        strSQL &= "  ,NVL(IRISUU  ,0  ) AS IRISUU   "
        strSQL &= "  ,NVL(UKIN    ,0  ) AS UKIN     "
        strSQL &= "  ,NVL(UKINS   ,0  ) AS UKINS    "
        strSQL &= "  ,NVL(DKIN    ,0  ) AS DKIN     "
        strSQL &= "  ,NVL(DKINS   ,0  ) AS DKINS    "
        strSQL &= "  ,NVL(SIDATE  ,0  ) AS SIDATE   "
        strSQL &= "  ,NVL(SIKOSU  ,0  ) AS SIKOSU   "
        strSQL &= "  ,NVL(SIDENP  ,0  ) AS SIDENP   "
        strSQL &= "  ,NVL(SENDDATE,0  ) AS SENDDATE "
        strSQL &= "  ,NVL(MEMO1   ,' ') AS MEMO1    "
        strSQL &= "  ,NVL(MEMO2   ,' ') AS MEMO2    "
        strSQL &= "  ,NVL(SIENDDATE   ,0  ) AS SIENDDATE "
        strSQL &= "  ,NVL(NDATE1      ,0  ) AS NDATE1    "
        strSQL &= "  ,NVL(HINBAN      ,' ') AS HINBAN    "
        strSQL &= "  ,NVL(COLONO      ,0  ) AS COLONO    "
        strSQL &= "  ,NVL(SIZENO      ,0  ) AS SIZENO    "
        strSQL &= "  ,NVL(KISETU      ,0  ) AS KISETU    "
        strSQL &= "  ,NVL(KIKAKCD1     ,0  ) AS KIKAKCD1 "
        strSQL &= "  ,NVL(KIKAKCD2     ,0  ) AS KIKAKCD2 "
        strSQL &= "  ,NVL(KIKAKCD3     ,0  ) AS KIKAKCD3 "
        strSQL &= "  ,NVL(KIKAKCD4     ,0  ) AS KIKAKCD4 "
        strSQL &= "  ,NVL(KIKAKCD5     ,0  ) AS KIKAKCD5 "
        strSQL &= "  ,NVL(KIKAKCD6     ,0  ) AS KIKAKCD6 "
        strSQL &= "  ,NVL(HINKUBN1    ,0  ) AS HINKUBN1  "
        strSQL &= "  ,NVL(HINKUBN2    ,0  ) AS HINKUBN2  "
        strSQL &= "  ,NVL(GENKA       ,0  ) AS GENKA     "
        strSQL &= "  ,NVL(PRES        ,0  ) AS PRES      "
        strSQL &= "  ,NVL(MGYO        ,0  ) AS MGYO      "
        strSQL &= "  ,NVL(LABELNO     ,0  ) AS LABELNO   "
        strSQL &= "  ,NVL(SSIZE      , ' ') AS SSIZE "
        strSQL &= "  ,NVL(COLOR      , ' ') AS COLOR "
        strSQL &= "  ,NVL(MPOS    ,0 ) AS MPOS    "
        strSQL &= "  ,NVL(SIZEPAT ,0 ) AS SIZEPAT "
        strSQL &= "  ,NVL(IMPORT_FILE, ' ') AS IMPORT_FILE "
        strSQL &= " FROM HACYU "
        strSQL &= " WHERE "
        strSQL &= "       KAISYA  = " & gintIni会社
        strSQL &= "   AND DELDATE = 0 "
        ' Only store and slip number narrow the query, so rows with the same slip number but a
        ' different date, type or supplier can also be returned. The key check in the loop detects
        ' those rows.
        strSQL &= "   AND DENP    = " & CStr(fncCheck_CInt(txtDenp.Text))
        strSQL &= "   AND TENPO  = " & CStr(fncCheck_CInt(txtTenpo.Text))
        ' Rows of one slip come out together because DENP sorts first. MGYO and GYO then order the
        ' lines within the slip.
        strSQL &= " ORDER BY DENP , MGYO ,GYO "

        Try
            '読込SELECT文の設定
            With objOraCmd
                .CommandText = strSQL
                .Connection = gobjCommDB.mcnnMate

            End With

            '読込SELECT文の実行
            objOraReader = objOraCmd.ExecuteReader

            '初期値の設定
            gobjHACY.mudtM = New clsHACY.ClsHACY.Data_M() {}
            ' The results are reset before reading, so a query that returns nothing leaves the
            ' count at 0. The empty-result message near the end relies on this.
            gobjHACY.mintM_Raed_Max = 0

            'SELECT文の結果をgobjHACYに格納
            Do While objOraReader.Read

                'カウントアップ
                intRecCount += 1

                '配列の要素数の拡張
                ReDim Preserve gobjHACY.mudtM(intRecCount)

                With gobjHACY.mudtM(intRecCount)
                    .intGYO = CInt(objOraReader("GYO"))
                    .intNDATE = CInt(objOraReader("NDATE"))
                    .lngTANTO = CLng(objOraReader("TANTO"))
                    .intITAK = CInt(objOraReader("ITAK"))
                    .intMAKER = CInt(objOraReader("MAKER"))
                    .intBUMON = CInt(objOraReader("BUMON"))
                    .lngJAN = CLng(objOraReader("JAN"))
                    .intTOKUBAI = CInt(objOraReader("TOKUBAI"))
                    .intHAKUBN = CInt(objOraReader("HAKUBN"))
                    .intHAHOU = CInt(objOraReader("HAHOU"))
                    .intTAXKUBN = CInt(objOraReader("TAXKUBN"))
                    .decKOSU = CDec(objOraReader("KOSU"))
                    .intIRISUU = CInt(objOraReader("IRISUU"))
                    .decUKIN = CDec(objOraReader("UKIN"))
                    .decUKINS = CDec(objOraReader("UKINS"))
                    .decDKIN = CDec(objOraReader("DKIN"))
                    .decDKINS = CDec(objOraReader("DKINS"))
                    .intSIDATE = CInt(objOraReader("SIDATE"))
                    .decSIKOSU = CDec(objOraReader("SIKOSU"))
                    .intSIDENP = CInt(objOraReader("SIDENP"))
                    .intSENDDATE = CInt(objOraReader("SENDDATE"))
                    .strMEMO1 = CStr(objOraReader("MEMO1"))
                    .strMEMO2 = CStr(objOraReader("MEMO2"))
                    .intSIENDDATE = CInt(objOraReader("SIENDDATE"))
                    .intNDATE1 = CInt(objOraReader("NDATE1"))
                    .strHINBAN = CStr(objOraReader("HINBAN"))
                    .intCOLONO = CInt(objOraReader("COLONO"))
                    .intSIZENO = CInt(objOraReader("SIZENO"))
                    .intKISETU = CInt(objOraReader("KISETU"))
                    .intKIKAKCD1 = CInt(objOraReader("KIKAKCD1"))
                    .intKIKAKCD2 = CInt(objOraReader("KIKAKCD2"))
                    .intKIKAKCD3 = CInt(objOraReader("KIKAKCD3"))
                    .intKIKAKCD4 = CInt(objOraReader("KIKAKCD4"))
                    .intKIKAKCD5 = CInt(objOraReader("KIKAKCD5"))
                    .intKIKAKCD6 = CInt(objOraReader("KIKAKCD6"))
                    .intHINKUBN1 = CInt(objOraReader("HINKUBN1"))
                    .intHINKUBN2 = CInt(objOraReader("HINKUBN2"))
                    .intGENKA = CInt(objOraReader("GENKA"))
                    .intPRES = CInt(objOraReader("PRES"))
                    .intMGYO = CInt(objOraReader("MGYO"))
                    .intLABELNO = CInt(objOraReader("LABELNO"))
                    .strCOLONAME = CStr(objOraReader("COLOR"))
                    .strSIZENAME = CStr(objOraReader("SSIZE"))
                    .intMPOS = CInt(objOraReader("MPOS"))
                    .intSIZEPAT = CInt(objOraReader("SIZEPAT"))
                    .strImportFile = CStr(objOraReader("IMPORT_FILE"))

                End With

                With objOraReader
                    ' Each part is right-aligned to a fixed width, so values cannot run together
                    ' when joined. For example, TENPO 12 becomes "   12" and KUBN 1 becomes " 1",
                    ' so store 12 with type 1 never matches store 1 with type 21.
                    strKEY = .Item("S_DATE").ToString.PadLeft(8) & _
                                 .Item("TENPO").ToString.PadLeft(5) & _
                                 .Item("KUBN").ToString.PadLeft(2) & _
                                 .Item("SIIRE").ToString.PadLeft(8) & _
                                 .Item("DENP").ToString.PadLeft(8)
                End With

                ' The first row defines the slip key that later rows must match, and that key is
                ' stored as integers in mudtKey.
                If intRecCount = 1 Then
                    With gobjHACY.mudtKey
                        .intS_DATE = CInt(objOraReader("S_DATE"))
                        .intTENPO = CInt(objOraReader("TENPO"))
                        .intKUBN = CInt(objOraReader("KUBN"))
                        .intSIIRE = CInt(objOraReader("SIIRE"))
                        .intDENP = CInt(objOraReader("DENP"))
                    End With
                Else
                    ' A row whose date, store, type, supplier or slip differs from the row before
                    ' stops reading. The user is then asked to choose the slip with F11 search.
                    If strKEY_PRE <> strKEY Then
                        'エラーメッセージの設定
                        strMsg = "この伝票番号は複数の伝票が在ります" & vbNewLine & "F11 検索で 伝票を指定して下さい"

                        '伝票の取得はここで終了
                        Exit Do
                    End If
                End If

                strKEY_PRE = strKEY

            Loop

            'HACYU_Mのレコード数の設定
            gobjHACY.mintM_Raed_Max = intRecCount

        Catch ex As Exception
            ' Failures from the command or from any conversion end up here. The SQL is logged and
            ' the user gets a failure message instead of an exception.
            gobjCommDB.psbログ出力ERR(gstrPGMID, strSQL, Nothing)

            'エラーメッセージの設定
            strMsg = "伝票データの取得に失敗しました"
        End Try

        ' The reader is closed and the command is disposed on every path, because these lines sit
        ' after the Try block rather than inside it.
        If Not objOraReader Is Nothing Then
            objOraReader.Close()
        End If
        objOraCmd.Dispose()

        ' The "no slip found" message is used only when no other message was set. A load failure
        ' or a duplicate-slip message is therefore never overwritten by it.
        If strMsg = "" AndAlso gobjHACY.mintM_Raed_Max = 0 Then
            'エラーメッセージの設定
            strMsg = "該当の伝票は在りません"
        End If

        Return strMsg

    End Function

#End Region

    ''' <summary>
    ''' Runs each time a grid cell starts editing. Every handler is removed before it is added, so
    ''' the same control keeps a single subscription even if it is shown for editing more than once.
    ''' </summary>
    Private Sub mrsMeisai_EditingControlShowing(sender As Object, e As EditingControlShowingEventArgs) Handles mrsMeisai.EditingControlShowing
        Dim c = e.Control
        If c Is Nothing Then
            Return
        End If

        RemoveHandler c.KeyDown, AddressOf EditingControl_KeyDown
        AddHandler c.KeyDown, AddressOf EditingControl_KeyDown

        RemoveHandler c.DoubleClick, AddressOf EditingControl_DoubleClick
        AddHandler c.DoubleClick, AddressOf EditingControl_DoubleClick

        ' The KeyPress filter is attached only for numeric cells, because EditingControl_KeyPress
        ' casts CurrentCell to NumericUpDownCell.
        If TypeOf mrsMeisai.CurrentCell Is NumericUpDownCell Then
            RemoveHandler c.KeyPress, AddressOf EditingControl_KeyPress
            AddHandler c.KeyPress, AddressOf EditingControl_KeyPress
        End If
    End Sub

    ''' <summary>
    ''' Filters keys typed into a numeric cell editor by setting e.Handled, which stops the
    ''' character from being entered.
    ''' </summary>
    Private Sub EditingControl_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs)
        Dim cell = DirectCast(mrsMeisai.CurrentCell, NumericUpDownCell)

        Select Case e.KeyChar
            ' Enter and BackSpace pass through unchanged.
            Case ControlChars.Cr
                Return
            Case ControlChars.Back
            'BackSpaceキーが押されるのであれば何もしない
            Case "-"c
                ' A minus sign is refused when the cell's minimum is zero or higher, so negatives
                ' can only be typed where the range allows them.
                If cell.Minimum >= 0 Then
                    'マイナス入力が不可である場合、キー入力を無効にする
                    e.Handled = True
                End If
            Case "."c
                ' A decimal point is refused when the cell shows no decimal places.
                If cell.DecimalPlaces = 0 Then
                    e.Handled = True
                End If
            Case Else
                '文字数を制限します
                Dim txt As System.Windows.Forms.Control
                txt = DirectCast(sender, System.Windows.Forms.Control)

                If txt.Text IsNot Nothing Then
                    Dim str As String = txt.Text
                    ' The digit limit counts only the integer part of the current text, without
                    ' thousands separators. For example, with Maximum 9999 (4 characters), the
                    ' text "12,345.6" becomes "12345", whose length 5 is over 4, so the key is
                    ' refused.
                    Dim dot As Integer = str.IndexOf("."c)
                    If dot >= 0 Then
                        str = str.Substring(0, dot)
                    End If
                    str = str.Replace(",", "")
                    If Len(str) > cell.Maximum.ToString.Length Then
                        e.Handled = True
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Paints every cell of the row except the row header in one colour.
    ''' </summary>
    Private Sub ChangeRowColor(intMRow As Integer, color As Color)

        '次の行番号リストに該当するセルの色を変更します
        Dim cell As GrapeCity.Win.MultiRow.Cell
        For Each cell In mrsMeisai.Rows(intMRow).Cells
            If cell.Name = "RowHeaderCell1" Then
            Else
                ' The gradient is turned off so that the plain back colour shows.
                ' DisabledBackColor is set as well so that read-only or disabled cells show the
                ' same colour.
                cell.Style.GradientStyle = GrapeCity.Win.MultiRow.GradientStyle.None
                cell.Style.BackColor = color
                cell.Style.DisabledBackColor = color
            End If
        Next

    End Sub

    Private Sub SetForeColor(intMRow As Integer)
        '負の数の場合は赤文字にします
        Dim cell As GrapeCity.Win.MultiRow.Cell
        For Each cell In mrsMeisai.Rows(intMRow).Cells

            If TypeOf cell Is NumericUpDownCell Then
                ' CDec of an empty (Nothing) value gives 0, so empty numeric cells are drawn in
                ' black.
                If CDec(cell.Value) < 0 Then
                    cell.Style.ForeColor = Color.Red
                Else
                    cell.Style.ForeColor = Color.Black
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' 印刷処理
    ''' </summary>
    ''' <returns></returns>
    Private Function PreviewReport() As String
        Dim sql As String = MakeNowSQL()
        Dim dt As New DataTable

        Dim OrderSlipNumber As Integer = 0

        gobjTenpo.pfcSQL_DataTable_EXEC(sql, dt)

        '印刷する伝票があるかを調べて枚数指定ダイアログを表示
        If dt.Rows.Count > 0 Then
            Dim frmPRT As New Frm印刷枚数指定

            '枚数指定のダイアログを表示
            If frmPRT.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                frmPRT.Dispose()
                Return ""
            End If

            OrderSlipNumber = frmPRT.OrderSlipNumber

            frmPRT.Dispose()
        Else
            Return "印刷する伝票はありません"
        End If

        'メニューからの印刷 OrderSlipNumberに0が入っているので印刷なし
        If OrderSlipNumber = 0 Then
            Return ""
        End If

        '印刷に使うリストを作成する
        Dim DataList As New List(Of OrderSlipDetail)

        Dim detail As OrderSlipDetail
        Dim tempText As String

        For Each row As DataRow In dt.Rows

            detail = New OrderSlipDetail

            With detail
                .SDate = CInt(row("S_DATE"))
                .Tenpo = CInt(row("TENPO"))
                .Siire = CInt(row("SIIRE"))
                ' The slip number is zero-padded to 8 digits after "H-". For example, DENP 42
                ' gives "H-00000042".
                .PlaceDenp = "H-" & CInt(row("DENP")).ToString("00000000") 'HACを強制挿入
                .SiireName = fncGetNM_MyTable(gdtbSIIRE, row("SIIRE"))

                ' S_DATE is zero-padded to 8 digits and split as four-digit year, two-digit month
                ' and two-digit day.
                tempText = .SDate.ToString.PadLeft(8, "0"c)
                .YY = CInt(tempText.Substring(0, 4))
                .MM = CInt(tempText.Substring(4, 2))
                .DD = CInt(tempText.Substring(6, 2))

                .EraName = Trim(gobjSystem.mudtSYSTM(0).mstrGENGONM)

                ' When an era name is set, the year is shifted by the system correction and only
                ' its last two digits are kept. For example, year 2000 with correction 5 gives
                ' 2005 Mod 100 = 5.
                If .EraName <> "" Then
                    .YY = (.YY + gobjSystem.mudtSYSTM(0).mintHOSEI) Mod 100
                End If

                .TantoName = fncGetNM_MyTable(gdtbTANTO, row("TANTO"))

                .Hinban = row("HINBAN").ToString

                .SyohnNm = row("JAN_NM").ToString
                .Color = row("COLOR").ToString
                .Teika = CDec(row("TEIKA"))
                .Kosu = CDec(row("KOSU"))
                ' Only the month and day of the delivery date are printed. For example, NDATE 123
                ' pads to "00000123" and prints as "01/23".
                tempText = row("NDATE").ToString.PadLeft(8, "0"c)
                .NokiMMDD = tempText.Substring(4, 2) & "/" & tempText.Substring(6, 2)    '納期MM/DD
                ' A KIKAKCD5 of 0 means no delivery time was chosen. Any other value is looked up
                ' in the gdt着時刻 table.
                If CInt(row("KIKAKCD5")) = 0 Then
                    .NokiSitei = "指定なし"
                Else
                    .NokiSitei = fncGetNM_MyTable(gdt着時刻, row("KIKAKCD5"))            '納期指定
                End If

                ' This runs one JYTZM query per printed line.
                .ReceiveDenpGyo = GetDenpGyo(row)

                .KyakuName = fncGetNM_MyTable(gdtbSIIRE, row("SIIRE"))

            End With
            DataList.Add(detail)
        Next

        ' CreateReports may return no reports even when rows exist. That case gets the same
        ' "nothing to print" message.
        Dim reports As List(Of GrapeCity.ActiveReports.SectionReport) = CreateReports(DataList, OrderSlipNumber).ToList

        '印刷リストの数が0なら印刷しない
        If reports.Count = 0 Then
            Return "印刷する伝票はありません"
        End If
        Dim frmRPT As New RptPrint(reports)

        ' The preview resolution comes from the XML settings as text and is converted to Integer
        ' here.
        frmRPT.Preview(CInt(gobjCommDB.Xml初期設定.Xml画面解像度))

        Return ""

    End Function

#Region "現在のSQLを作成"
    ''' <summary>
    ''' Builds the print query from the store, date, supplier and slip number currently on the form.
    ''' Each value goes through fncCheck_CInt before it is placed in the SQL text.
    ''' </summary>
    Private Function MakeNowSQL() As String
        Dim tenpo As Integer
        Dim denp As Integer
        Dim siire As Integer
        Dim sdate As Integer

        Dim sql As String = ""

        tenpo = fncCheck_CInt(txtTenpo.Text)
        sdate = fncCheck_CInt(txtSDate.Text)
        siire = fncCheck_CInt(txtSiire.Text)
        denp = fncCheck_CInt(txtDenp.Text)

        sql &= " SELECT "
        sql &= "   NVL(A.TENPO , 0 ) AS TENPO "
        sql &= "  ,NVL(A.SIIRE , 0 ) AS SIIRE "
        sql &= "  ,NVL(A.S_DATE, 0 ) AS S_DATE "
        sql &= "  ,NVL(A.KOSU  , 0 ) AS KOSU   "

        sql &= "  ,NVL(A.DENP  , 0 ) AS DENP  "
        sql &= "  ,NVL(A.TANTO , 0 ) AS TANTO "
        sql &= "  ,NVL(A.NDATE , 0 ) AS NDATE "
        sql &= "  ,NVL(A.GYO   , 0 ) AS GYO   "

        sql &= "  ,NVL(A.MEMO1 ,' ') AS MEMO1 "
        sql &= "  ,NVL(A.JAN  , 0 ) AS JAN "
        ' The IMPORT_FILE column is returned under the alias JAN_NM, and PreviewReport prints it
        ' as the product name.
        sql &= "  ,NVL(A.IMPORT_FILE, ' ') AS JAN_NM "
        sql &= "  ,NVL(B.TEIKA, 0 ) AS TEIKA "
        sql &= "  ,NVL(A.HINBAN, ' ' ) AS HINBAN "
        sql &= "  ,NVL(A.COLOR , ' ' ) AS COLOR "
        sql &= "  ,NVL(A.KIKAKCD5 , 0 ) AS KIKAKCD5 "

        sql &= " FROM HACYU A, SYOHN B "
        sql &= " WHERE "
        sql &= "       A.KAISYA = " & gintIni会社.ToString
        sql &= "   and A.KUBN = 1 "
        sql &= "   and A.DELDATE  = 0 "
        ' Lines with KIKAKCD4 = 1 are printed only when their quantity is non-zero. All other
        ' lines are printed whatever their quantity.
        sql &= "   and ( A.KIKAKCD4 <> 1 or A.KIKAKCD4 = 1 and A.KOSU <> 0 )"
        sql &= " and A.TENPO  = " & tenpo.ToString
        sql &= " and A.S_DATE = " & sdate.ToString
        sql &= " and A.SIIRE = " & siire.ToString
        sql &= " and A.DENP = " & denp.ToString
        ' The (+) marks make SYOHN an outer join, so an order line with no matching product row is
        ' still returned. Its TEIKA becomes 0 through NVL.
        sql &= "  and A.KAISYA = B.KAISYA(+)"
        ' When gintSyohnTenpoLock is 1, prices come from the product rows with store 0. Otherwise
        ' they come from the product rows of the order's own store.
        If gintSyohnTenpoLock = 1 Then
            sql &= "  and 0 = B.TENPO(+)"
        Else

            sql &= "  and A.TENPO  = B.TENPO(+)"
        End If
        sql &= "  and A.JAN    = B.CD(+)"
        sql &= " ORDER BY GYO "

        Return sql
    End Function

#End Region

    ''' <summary>
    ''' 入荷伝票の番号を取得します
    ''' </summary>
    ''' <param name="row"></param>
    ''' <returns></returns>
    Public Function GetDenpGyo(row As DataRow) As String
        Dim strSQL As String = ""
        Dim objOraCmd As New Oracle.DataAccess.Client.OracleCommand
        Dim objOraReader As Oracle.DataAccess.Client.OracleDataReader = Nothing
        Dim denp As String = ""

        strSQL &= " SELECT "
        strSQL &= "   NVL(A.DENP  , 0 ) AS DENP  "
        strSQL &= "  ,NVL(A.GYO   , 0 ) AS GYO   "
        strSQL &= " FROM JYTZM A "
        strSQL &= " WHERE "
        strSQL &= "       A.KAISYA = " & gintIni会社.ToString
        ' JAN and DENP are inserted as text taken straight from the row, so they must be numeric
        ' for the SQL to run.
        strSQL &= "   and A.JAN = " & row("JAN").ToString
        strSQL &= "   and A.HADENP  = " & row("DENP").ToString
        strSQL &= "   and A.DELDATE  = 0 "


        Try
            '読込SELECT文の設定
            With objOraCmd
                .CommandText = strSQL
                .Connection = gobjCommDB.mcnnMate

            End With

            '読込SELECT文の実行
            objOraReader = objOraCmd.ExecuteReader

            ' Only the first row read is used. The query has no ORDER BY, so which row that is
            ' when several match is not fixed.
            If objOraReader.Read Then
                denp = "J-" & objOraReader("DENP").ToString.PadLeft(8, "0"c) & "-" & objOraReader("GYO").ToString.PadLeft(5, "0"c)
            End If

        Catch ex As Exception
            ' On a failure the SQL is logged and denp stays empty, so the order-slip fallback
            ' below is used.
            gobjCommDB.psbログ出力ERR(gstrPGMID, strSQL, Nothing)

        End Try

        If Not objOraReader Is Nothing Then
            objOraReader.Close()
        End If
        objOraCmd.Dispose()

        ' When there is no receipt line, or the lookup failed, the order's own slip and line are
        ' shown with an "S-" prefix in the same 8-and-5-digit format.
        If denp = "" Then
            denp = "S-" & row("DENP").ToString.PadLeft(8, "0"c) & "-" & row("GYO").ToString.PadLeft(5, "0"c)
        End If

        Return denp
    End Function

End Class
